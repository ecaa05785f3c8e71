''' <summary>
''' Summary description for wzd_PosLoop.
''' </summary>
Public Class wzdPosLoop

    Public Event GplBackupConfiguration()
    Public Event GpDisconnect()
    Public Event GplGetFtpFile(ByVal FromFtpFile As String, ByVal ToPcFile As String)
    Public NumberOfRobots As Integer = 0
    Public RobotNames() As String
    Public SelectedRobot As Integer = 0
    Public SelectedAxis As Integer = 0
    Public SelectedAxisIsValid As Boolean = False
    Public noUpdate As Boolean = False
    Public isPosbusy As Boolean = False
    Public isRequestStop As Boolean = False
    Public Event GPLCreateWebDocument(ByVal URL As String)
    Dim pState(60) As String
    Dim pColor(60) As Color
    Private updateIsBusy As Boolean = False
    Private robotIsHomed As Boolean = False
    Private currentPowerState As Integer = 0
    Dim pLoopLog(12) As Boolean
    Dim pLoopIds(12) As Integer
    Dim PLoopCustom As String = ""
    Dim pLoopSample As String = ".016"

    ''' <summary>
    ''' Builds the designer controls first, because initControl reads and writes wizard pages and
    ''' the position-loop timer that InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Reads the controller's setup once, when the form is constructed. Later page handlers
        ' rely on NumberOfRobots and SelectedRobot having been filled here.
        initControl()
    End Sub

#Region "Methods"

    Private Sub initControl()
        ' When there is no connection, every setup step is skipped. NumberOfRobots then stays 0,
        ' and Wizard1_SelectionChanged leaves the robot and axis pages uninitialised.
        If IsConnected Then
            If GDSCommon.GDSCommon.GDSIsOEM Then
                ' A missing or unreadable logo only leaves the default watermark in place. The
                ' exception is dropped.
                Try
                    Dim lImage As Image = Image.FromFile(GDSCommon.GDSCommon.GDSSharedPath & "Oem\oem_logo_small.jpg")
                    WizardWelcomePage1.WatermarkImage = lImage
                Catch ex As Exception

                End Try
            End If
            '** Setup Log **
            Try
                Dim MyDlgLog As New dlgLogSetup
                ' Replaces the declared 13-entry arrays with the dialog's default log flags and
                ' its matching ID map. WaveTest later walks pLoopLog by index into pLoopIds, so
                ' the map needs at least as many entries as the flag array.
                pLoopLog = MyDlgLog.SetDefaultLog()
                pLoopIds = MyDlgLog.GetIdMap
                '** Get Number of Robots **
                Dim dataObj As New TcpGplEdit.Communications.DataIDObj
                dataObj.objDataID = 111
                GPLCOMM.DataIdGet(dataObj)
                NumberOfRobots = dataObj.objDataValue
                '** Get Robot Names **
                ReDim RobotNames(NumberOfRobots)
                For x As Integer = 1 To NumberOfRobots
                    dataObj.objDataID = 2002
                    dataObj.objDataUnit1 = x
                    GPLCOMM.DataIdGet(dataObj)
                    RobotNames(x) = dataObj.objDataValue
                Next
                ' Robot 1 becomes the starting selection. If any read above throws, this line is
                ' skipped, SelectedRobot keeps its initial 0, and the error is shown in a message
                ' box.
                SelectedRobot = 1
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Wizard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' The timer ticks every 100 ms once a test is started. Each tick blocks for longer
            ' than that, and isPosbusy keeps the ticks from overlapping.
            TimerPosLoop.Interval = 100
            TimerPosLoop.Enabled = False
        End If
    End Sub

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        RaiseEvent GplBackupConfiguration()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click

        If GPLCOMM.IsActive = False Then
            MessageBox.Show("No connection to controller", "Not Connected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Nothing is written unless the user answers Yes. Answering No returns before the status
        ' dialog appears.
        If MessageBox.Show("Save changes to flash?", "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        Dim MyDlgStatus As New dlgStatus
        MyDlgStatus.SetStatus = "Save data to flash." & vbCrLf & "Please Stand By ..."
        MyDlgStatus.Owner = Me
        ' The status dialog is shown non-modally and DoEvents lets it paint before the blocking
        ' write. Closing it right after the write means it stays up only while WriteDataID runs.
        MyDlgStatus.Show()
        Application.DoEvents()
        WriteDataID(901, 0, 0, 0, 1)
        MyDlgStatus.Close()

        MessageBox.Show("All changes have been updated to flash memory on the controller.", "Save Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.FinishButtonClick
        Me.Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs before the wizard moves forward. Leaving either test page with a nonzero value in the
    ''' page's data ID (14000 for MotorSigns, 241 for PositionLoop) asks the user first. Answering
    ''' No sets e.Cancel, so the page does not change. Answering Yes writes 0 to that ID and lets
    ''' the page change.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles Wizard1.NextButtonClick
        Dim lCurState As Integer
        If Wizard1.SelectedPage Is MotorSigns Then
            If GPLCOMM.IsActive = True Then
                If ReadDataIdInt(14000, 0, 0, 0, lCurState) <> 0 Then
                    If MessageBox.Show("Power must be disabled before continuing.", "Disable High Power?", MessageBoxButtons.YesNo) = DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    End If
                    WriteDataID(14000, 0, 0, 0, 0)
                End If
            End If
        End If
        If Wizard1.SelectedPage Is PositionLoop Then
            If GPLCOMM.IsActive = True Then
                If ReadDataIdInt(241, 0, 0, 0, lCurState) <> 0 Then
                    If MessageBox.Show("Power must be disabled before continuing.", "Disable High Power?", MessageBoxButtons.YesNo) = DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    End If
                    WriteDataID(241, 0, 0, 0, 0)
                End If
            End If
        End If
    End Sub

    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.SelectionChanged
        ' Guards against pages being changed before initControl found any robots. Without it, the
        ' selector and power controls would be set up with robot 0.
        If Wizard1.SelectedPage Is Nothing Then Exit Sub
        If NumberOfRobots = 0 Then Exit Sub
        If Wizard1.SelectedPage Is MotorSigns Then
            '** Initialize Robot Select **
            RobotAxisSelect1.GplActivate()
            ' The handler is removed before it is added, so visiting the page several times leaves
            ' exactly one subscription. Removing a handler that is not attached does nothing.
            RemoveHandler RobotAxisSelect1.GPLSelectionChanged, AddressOf robotAxisSelectEvent
            AddHandler RobotAxisSelect1.GPLSelectionChanged, AddressOf robotAxisSelectEvent
            SelectedRobot = RobotAxisSelect1.GplSelectRobot
            SelectedAxis = RobotAxisSelect1.GplSelectAxis
            HighPowerControl1.GplActivate(SelectedRobot, SelectedAxis, True)
            ' Both data-ID editors on this page are limited to a single channel before
            ' updateRobotSelect2 binds them to the selected robot and axis.
            WizDataID10609.GPLSetNumOfChannels = 1
            WizDataID10202.GPLSetNumOfChannels = 1
            updateRobotSelect2()
        Else
            ' Any page other than MotorSigns deactivates its power control with robot and axis 0.
            ' The PositionLoop branch below does the same for HighPowerControl2.
            HighPowerControl1.GplActivate(0, 0, False)
        End If

        If Wizard1.SelectedPage Is PositionLoop Then
            '** Initialize Robot Select **
            RobotAxisSelect2.GplActivate()
            RemoveHandler RobotAxisSelect2.GPLSelectionChanged, AddressOf robotAxisSelectEvent
            AddHandler RobotAxisSelect2.GPLSelectionChanged, AddressOf robotAxisSelectEvent
            SelectedRobot = RobotAxisSelect2.GplSelectRobot
            SelectedAxis = RobotAxisSelect2.GplSelectAxis
            ' Entering the page resets the sample rate to ".004", replacing both the ".016"
            ' default and any rate picked in the log dialog before the visit. A rate chosen with
            ' btnLog while on the page is kept until the page is entered again.
            pLoopSample = ".004"
            HighPowerControl2.GplActivate(SelectedRobot, SelectedAxis, True)
            ' PidControl1 is handed the new selection and redrawn here. Later selector changes
            ' reach it through updateRobotSelect3.
            PidControl1.SelectedRobot = SelectedRobot
            PidControl1.SelectedAxis = SelectedAxis
            PidControl1.UpdateDisplay()
        Else
            HighPowerControl2.GplActivate(0, 0, False)
        End If

    End Sub

    ''' <summary>
    ''' Both selectors feed this one handler and are told apart by Id. Id 2 refreshes the motor-sign
    ''' controls from RobotAxisSelect1, and Id 3 refreshes the position-loop controls from
    ''' RobotAxisSelect2. Any other Id only stores the robot and axis.
    ''' </summary>
    Private Sub robotAxisSelectEvent(ByVal Robot As Integer, ByVal Axis As Integer, ByVal Id As Integer)
        SelectedRobot = Robot
        SelectedAxis = Axis
        Select Case Id
            Case 2
                updateRobotSelect2()
            Case 3
                updateRobotSelect3()
        End Select
    End Sub

    Private Sub updateRobotSelect2()
        ' The robot is re-read from RobotAxisSelect1, but the axis is not. SelectedAxis is
        ' whatever the caller last stored, from the selection event or from
        ' Wizard1_SelectionChanged.
        SelectedAxisIsValid = RobotAxisSelect1.GplAxisIsValid
        SelectedRobot = RobotAxisSelect1.GplSelectRobot
        Dim Response As Integer
        Try
            '** only enable if it is an axis, not the virtual axis. **
            CurrentStepControl1.Enabled = SelectedAxisIsValid
            HighPowerControl1.Enabled = SelectedAxisIsValid
            WizDataID10202.Enabled = SelectedAxisIsValid
            WizDataID10609.Enabled = SelectedAxisIsValid
            CurrentStepControl1.GPLSelectedRobot = SelectedRobot
            CurrentStepControl1.GPLSelectedAxis = SelectedAxis
            HighPowerControl1.GplSelectRobot = SelectedRobot
            HighPowerControl1.gplselectAxis = SelectedAxis
            WizDataID10202.GplAxesSelect = SelectedAxis
            WizDataID10609.GplAxesSelect = SelectedAxis

            ' The data-ID editors are pointed at the robot only after their axis has been set
            ' above, so they read with both values in place.
            WizDataID10202.GPLSetDataID(10202, SelectedRobot, 1)
            WizDataID10609.GPLSetDataID(10609, SelectedRobot, 1)

            ' When this read returns 4, the user is told the sign test cannot run and the step
            ' control is disabled again. That overrides the enable set from SelectedAxisIsValid
            ' above. Any exception in this block skips the remaining steps without a message.
            If ReadDataIdInt(10030, SelectedRobot, 0, SelectedAxis, Response) = 4 Then
                MessageBox.Show("The selected motor is configured as a DC Brush or Voice Coil type." & vbCrLf & "The Encoder and Torque sign test cannot be performed on this motor type.", "DC Brush Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                CurrentStepControl1.Enabled = False
            End If


        Catch ex As Exception
        End Try
    End Sub

    Private Sub updateRobotSelect3()
        SelectedRobot = RobotAxisSelect2.GplSelectRobot
        SelectedAxisIsValid = RobotAxisSelect2.GplAxisIsValid
        ' Power, PID and wave-test controls are enabled only for a valid axis. As on the
        ' motor-sign page, only the robot is re-read from the selector, and the axis comes from
        ' SelectedAxis.
        HighPowerControl2.Enabled = SelectedAxisIsValid
        PidControl1.Enabled = SelectedAxisIsValid
        gbWaveTest.Enabled = SelectedAxisIsValid
        Try
            HighPowerControl2.GplSelectRobot = SelectedRobot
            HighPowerControl2.gplselectAxis = SelectedAxis
            PidControl1.GPLSelectedAxis = SelectedAxis
            PidControl1.GPLSelectedRobot = SelectedRobot
            PidControl1.UpdateDisplay()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CurrentStepControl1_GplValuesUpdated() Handles CurrentStepControl1.GplValuesUpdated
        ' noUpdate is public and never set in this class, so a caller can set it to stop a value
        ' change in the step control from re-reading all the motor-sign controls.
        If noUpdate = True Then Exit Sub
        updateRobotSelect2()
    End Sub

    Private Sub wzdPosLoop_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing with a live connection disables power first. It then unloads the command server
        ' project if it is loaded, so a server started by PointToPointStart is not left running.
        If GPLCOMM.IsActive = True Then
            Call DisableHighPower(True)
            '** make sure pcu cmd server is unloaded **
            Try
                ' ftp receives GPLFTP when it is unset, before the loaded-project check and the
                ' unload run.
                If ftp Is Nothing Then
                    ftp = GPLFTP
                End If
                If IsProjectLoaded("Pcu_cmd_server") = True Then
                    PcuUnloadServer()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Wizard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub btnEncSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEncSign.Click
        HelpOpenLink("Controller_Software/Software_Setup/Setup_Check_Lists/first_time_interfacing.htm")
    End Sub

    Private Sub btnPosLoop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPosLoop.Click
        HelpOpenLink("Controller_Software/Software_Reference/PDB/Robot_Cfg/Servo_Parameters/s_pid_parm.htm")
    End Sub

    Private Sub BtnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
        ' The same button starts and stops continuous runs. While the timer runs, a click only
        ' sets isRequestStop. The next tick finishes its capture, stops the timer and resets this
        ' caption and colour.
        If TimerPosLoop.Enabled Then
            isRequestStop = True
            btnRun.Text = "Stand by..."

        Else
            btnRun.Text = "Stop Test"
            btnRun.BackColor = Color.Yellow
            ' The controller is armed before the timer starts, so the first tick already finds the
            ' log list, the sample rate and the wave command in place.
            WaveTest(True)
            'get info from screen and send to pcu
            isRequestStop = False
            TimerPosLoop.Enabled = True
        End If
    End Sub

    Private Sub WaveTest(ByVal Activate As Boolean)
        If GPLCOMM.IsActive Then

            Dim MyAxis As Integer = SelectedAxis
            ' Magnitude and frequency are converted here, outside the Try, so text that cannot
            ' convert throws to the caller instead of reaching the message box below.
            Dim MyMag As Integer = CInt(txtMag.Text)
            Dim MyFreq As Single = CSng(txtFreq.Text)
            Dim vars As New TcpGplEdit.Communications.DataIDObj
            Try
                Dim tmp As String
                If Activate Then
                    Dim x As Integer
                    Dim cnt As Integer = 0
                    '** Post Data Log Items **
                    For x = 0 To pLoopLog.Length - 1
                        If pLoopLog(x) Then
                            If pLoopIds(x) > 0 Then
                                tmp = pLoopIds(x) & "," & SelectedRobot & ",0," & SelectedAxis
                                WriteDataID(701 + cnt, 1, 0, 0, tmp)
                                cnt += 1
                            End If
                        End If
                    Next
                    '** Post Custom Items **
                    '** Custom Log Values **
                    Dim Seperate() As String = PLoopCustom.Split(","c)
                    For x = 0 To Seperate.Length - 1
                        If Not Seperate(x).Length = 0 Then
                            tmp = Seperate(x) & "," & CStr(SelectedRobot) & ",0," & CStr(SelectedAxis)
                            WriteDataID(701 + cnt, 1, 0, 0, tmp)
                            cnt += 1
                        End If
                    Next
                    ' A "0" follows the last entry to close the list. With the example above plus
                    ' custom "12,,15", ID 703 holds "12,1,0,2", ID 704 holds "15,1,0,2" and ID 705
                    ' holds "0".
                    WriteDataID(701 + cnt, 1, 0, 0, "0")

                    '** RunOnce may have changed the ID 14001 (SetPointSend) so let's make sure
                    '** that it is set to automatically update
                    tmp = "1, 0, 0, 0, 1, 0, 2, 0, 0, 0, 0"
                    WriteDataID(741, 1, 0, 0, tmp)

                    'SetPointSend, Send the current set point during torque writes

                    '** set default sample rate  **
                    tmp = "20"
                    WriteDataID(756, 1, 0, 0, tmp)

                    ' The sample rate comes from pLoopSample, which is ".004" after entering the
                    ' page, or whatever the log dialog returned afterwards.
                    WriteDataID(751, 1, 0, 0, pLoopSample)

                    ' Point-to-point mode sends nothing here. Its motion is started on every tick
                    ' by PerformTest through the command server.
                    If rbPoint.Checked = False Then
                        'pass axis to GPL and let it do all the work
                        tmp = Chr(34) & "15000 " & MyAxis & " 1" & Chr(34)
                        WriteDataID(11000, SelectedRobot, 0, 0, tmp)
                        If rbSquare.Checked Then
                            tmp = Chr(34) & "15050 " & MyAxis & " " & MyMag & " " & MyFreq & " 1" & Chr(34)
                        Else
                            tmp = Chr(34) & "15051 " & MyAxis & " " & MyMag & " " & MyFreq & " 1" & Chr(34)
                        End If
                        WriteDataID(11000, SelectedRobot, 0, 0, tmp)
                    End If

                Else '***************************** Turn off Wave Test ***************************
                    ' Stopping sends the two shutdown commands in this order, the one led by 15052
                    ' before the one led by 15000. Point-to-point mode again sends nothing.
                    If rbPoint.Checked = False Then
                        tmp = Chr(34) & "15052 " & MyAxis & " 0" & Chr(34)
                        WriteDataID(11000, SelectedRobot, 0, 0, tmp)
                        tmp = Chr(34) & "15000 " & MyAxis & " 0" & Chr(34)
                        WriteDataID(11000, SelectedRobot, 0, 0, tmp)
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Wave Test Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub updatePosLoopCond()
        ' While a test runs, every input that would change the wave or the logging is locked.
        If TimerPosLoop.Enabled = True Then
            rbSquare.Enabled = False
            rbSine.Enabled = False
            txtMag.Enabled = False
            txtFreq.Enabled = False
            RobotAxisSelect2.Enabled = False
            btnLog.Enabled = False
            btnPtoP.Enabled = False
        Else
            rbSquare.Enabled = True
            rbSine.Enabled = True
            txtMag.Enabled = True
            txtFreq.Enabled = True
            RobotAxisSelect2.Enabled = True
            btnLog.Enabled = True
            btnPtoP.Enabled = True
            ' When the timer is stopped, the wave modes need magnitude and frequency, while
            ' point-to-point uses its own setup dialog instead. The two branches below therefore
            ' enable one of these sets and disable the other, overriding the blanket enable above.
            If rbSquare.Checked = True Or rbSine.Checked = True Then
                btnPtoP.Enabled = False
                txtMag.Enabled = True
                txtFreq.Enabled = True
            Else
                btnPtoP.Enabled = True
                txtMag.Enabled = False
                txtFreq.Enabled = False
            End If
        End If

    End Sub

    Private Sub getResults()
        '** get result file **
        lblRetrieve.Text = "Retrieving Data..."
        lblRetrieve.BackColor = Color.Yellow
        Application.DoEvents()
        GPLCOMM.SendCmd("datalog 0,ROMDISK/PosLoop.pdl")
        ' The controller writes the captured log to ROMDISK/PosLoop.pdl. The transfer is left to
        ' whoever handles GplGetFtpFile. RaiseEvent returns only after the handlers have run, so
        ' the label is cleared after the copy.
        RaiseEvent GplGetFtpFile("ROMDISK/PosLoop.pdl", PcuAppPath & "PosLoop.pdl")
        lblRetrieve.Text = ""
        lblRetrieve.BackColor = Me.BackColor
    End Sub

    ''' <summary>
    ''' Each tick is one capture cycle. It posts a caption built from the PID gains, starts the
    ''' datalog, drives one test, stops the log, fetches the file and plots it. The DoEvents waits
    ''' inside let timer events and clicks arrive mid-cycle.
    ''' </summary>
    Private Sub TimerPosLoop_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerPosLoop.Tick
        Dim stt As Integer
        ' The busy flag blocks re-entry while the DoEvents waits below are pumping messages.
        ' Without it, a second tick could start another capture on top of this one.
        If isPosbusy Then Exit Sub
        isPosbusy = True
        updatePosLoopCond()
        Try
            ' A lost connection stops the timer and returns at once. It skips the stop block, so
            ' the button captions are not reset here.
            If GPLCOMM.IsActive = False Then
                TimerPosLoop.Enabled = False
                isPosbusy = False
                Exit Sub
            End If
            '** Turn off wave test? **
            If ReadDataIdInt(14000, 0, 0, 0, stt) <> 1 Then
                isRequestStop = True
            Else
                '** Send post to PCU **
                Dim cmd As String = Chr(34)
                cmd += "Position Loop: "
                cmd += "Kp=" & PidControl1.PID_Proportional & " "
                cmd += "Ki=" & PidControl1.PID_Integral & " "
                cmd += "Kd=" & PidControl1.PID_Derivative
                cmd += Chr(34)
                WriteDataID(755, 1, 0, 0, cmd)

                Dim vars As New TcpGplEdit.Communications.DataIDObj

                vars.objDataID = 752
                vars.objDataUnit1 = 1
                vars.objDataUnit2 = 0
                vars.objArrayIdx = 0
                vars.objDataValue = 1
                GPLCOMM.DataIdPut(vars)
                '** id 753 to one starts datalog **
                vars.objDataID = 753
                vars.objDataUnit1 = 1
                vars.objDataUnit2 = 0
                vars.objArrayIdx = 0
                vars.objDataValue = 1
                GPLCOMM.DataIdPut(vars)
                Dim MyTime As Double = DateAndTime.Timer
                ' The log runs for a quarter second before the test, so each plot starts with
                ' samples before the motion begins.
                While DateAndTime.Timer - MyTime < 0.25
                    Application.DoEvents()
                End While
                '** do wave test for one period **
                If rbPoint.Checked Then
                    PerformTest()
                    MyTime = DateAndTime.Timer
                    While DateAndTime.Timer - MyTime < 0.25
                        Application.DoEvents()
                    End While
                Else '** do wave test for one period **
                    Dim test As Integer
                    If rbSquare.Checked Then
                        test = 1
                    Else
                        test = 2
                    End If
                    vars.objDataID = 11000
                    vars.objDataUnit1 = SelectedRobot
                    vars.objDataUnit2 = 0
                    vars.objArrayIdx = 0
                    ' A trailing test number of 1 selects the square wave and 2 the sine wave,
                    ' matching the radio buttons.
                    vars.objDataValue = Chr(34) & "15052 " & SelectedAxis & " " & test & " 1" & Chr(34)
                    GPLCOMM.DataIdPut(vars)
                    ' 60 / (f × 60) reduces to 1 / f seconds. At 2 Hz, the period is 0.5 s and the
                    ' wait is 0.55 s, 10 % longer, so one whole period is logged.
                    Dim period As Single = 60 / (CSng(txtFreq.Text) * 60)
                    MyTime = DateAndTime.Timer
                    While DateAndTime.Timer - MyTime < (period * 1.1)
                        Application.DoEvents()
                    End While
                End If

                '** turn off data log **
                vars.objDataID = 753
                vars.objDataUnit1 = 1
                vars.objDataUnit2 = 0
                vars.objArrayIdx = 0
                vars.objDataValue = 0
                GPLCOMM.DataIdPut(vars)
                MyTime = DateAndTime.Timer
                ' A 0.1 s pause after writing 0 to ID 753 comes before the file is requested.
                While DateAndTime.Timer - MyTime < 0.1
                    Application.DoEvents()
                End While

                getResults()
                Dim puc_file As String = PcuAppPath & "PosLoop.pdl"
                ' The viewer is reused while it is open and recreated only after it has been
                ' closed. Repeated runs therefore replot into one window.
                If dlgView Is Nothing OrElse dlgView.IsDisposed Then
                    dlgView = New dlgDataLogView
                End If
                dlgView.Owner = Me.Owner
                dlgView.Show()
                dlgView.GplPlotFile(puc_file)
            End If
        Catch ex As Exception
        End Try
        ' This block sits outside the Try, so it runs even when a step above threw and was
        ' dropped. Run Once reaches it on its first tick, because btnRunOnce set isRequestStop
        ' before enabling the timer.
        If isRequestStop Then
            WaveTest(False)
            TimerPosLoop.Enabled = False
            ' The flag is left True, which keeps it set until BtnRun_Click clears it for the next
            ' continuous run.
            isRequestStop = True
            btnRun.Text = "Run Continous"
            btnRunOnce.Text = "Run Once"
            btnRunOnce.BackColor = Color.LightGray
            btnRun.BackColor = Color.LightGray
            updatePosLoopCond()
        End If
        isPosbusy = False
    End Sub

    Private Sub PerformTest()

        ' Robot and axis are set as globals of the command server before "runtest" is written to
        ' cmdin. The command is thus issued only after its parameters are in place.
        GPLCOMM.SetGlobal("selectedrobot", CStr(SelectedRobot), "pcu_cmd_server")
        GPLCOMM.SetGlobal("selectedaxis", CStr(SelectedAxis), "pcu_cmd_server")
        Dim vars As TcpGplEdit.Communications.VariableObj = Nothing
        GPLCOMM.SetGlobal("cmdin", "runtest", "pcu_cmd_server")
        Dim done As Boolean = False
        Dim cnt As Integer = 0
        ' First wait: polls reply until it differs from "0". The second wait below polls until
        ' reply differs from "1". Both loops pump messages between polls and give up with a
        ' Timeout message after 2000 polls.
        While done = False
            vars = GPLCOMM.GetGlobal("reply", "pcu_cmd_server")
            ' Bounded at 2000 polls, as the wait below is, for a server that never takes the command.
            If vars.objVariableValue(0) <> "0" Then
                done = True
            Else
                Application.DoEvents()
            End If
            cnt += 1
            If cnt > 2000 Then
                MessageBox.Show("Timeout", "Test Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End While
        done = False
        cnt = 0
        While done = False
            vars = GPLCOMM.GetGlobal("reply", "pcu_cmd_server")
            If vars.objVariableValue(0) <> "1" Then
                done = True
            Else
                Application.DoEvents()
            End If
            cnt += 1
            If cnt > 2000 Then
                MessageBox.Show("Timeout", "Test Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End While

        ' After the second wait, a reply of "0" ends the test quietly. Any other value shows
        ' replystr1 as the error text.
        If vars Is Nothing OrElse vars.objVariableValue(0) <> "0" Then
            vars = GPLCOMM.GetGlobal("replystr1", "pcu_cmd_server")
            MessageBox.Show(vars.objVariableValue(0), "Test Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub btnRunOnce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunOnce.Click
        If TimerPosLoop.Enabled Then
            isRequestStop = True
            btnRunOnce.Text = "Stand by..."

        Else
            btnRunOnce.BackColor = Color.Yellow
            btnRunOnce.Text = "Stand by ..."
            WaveTest(True)
            ' Setting the stop flag before enabling the timer limits the run to one tick. That
            ' tick captures once and then runs the stop block, which restores this button.
            isRequestStop = True
            TimerPosLoop.Enabled = True
        End If

    End Sub

#End Region

    Private Sub Wizard1_BackButtonClick(ByVal sender As System.Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles Wizard1.BackButtonClick
        Dim lCurState As Integer
        If Wizard1.SelectedPage Is MotorSigns Then
            If GPLCOMM.IsActive = True Then
                ' Same power check as Wizard1_NextButtonClick, so going back from either test page
                ' needs the same confirmation.
                If ReadDataIdInt(14000, 0, 0, 0, lCurState) <> 0 Then
                    If MessageBox.Show("Power must be disabled before continuing.", "Disable High Power?", MessageBoxButtons.YesNo) = DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    End If
                    WriteDataID(14000, 0, 0, 0, 0)
                End If
            End If
        End If
        If Wizard1.SelectedPage Is PositionLoop Then
            If GPLCOMM.IsActive = True Then
                If ReadDataIdInt(241, 0, 0, 0, lCurState) <> 0 Then
                    If MessageBox.Show("Power must be disabled before continuing.", "Disable High Power?", MessageBoxButtons.YesNo) = DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    End If
                    WriteDataID(241, 0, 0, 0, 0)
                End If
            End If
        End If

    End Sub

    Private Sub btnDisk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisk.Click
        ' Each click opens a new viewer on the last file copied to PcuAppPath. It does not contact
        ' the controller.
        Dim MyDlgView As New dlgDataLogView
        MyDlgView.GplTitle("Copy of Results (Datalog Viewer)")
        MyDlgView.Show()
        MyDlgView.GplPlotFile(PcuAppPath & "PosLoop.pdl")

    End Sub

    Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click

        Dim MyDlgLog As New dlgLogSetup
        ' The dialog is seeded with the current flags, custom list and sample rate. Its results
        ' replace pLoopLog and pLoopSample, and they take effect at the next WaveTest(True).
        MyDlgLog.SetLog(pLoopLog, PLoopCustom)
        MyDlgLog.GplSetDescription("Position Loop Data Log Values")
        MyDlgLog.GplSetSampleRate(pLoopSample)
        MyDlgLog.ShowDialog()
        pLoopLog = MyDlgLog.GetLog(PLoopCustom)
        pLoopSample = MyDlgLog.GplGetSampleRate()
    End Sub

    Private Sub btnPtoP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPtoP.Click
        Dim MyDlgPTP As New dlgPointToPointSetup
        MyDlgPTP.GplSetDescription("Point To Point")
        MyDlgPTP.gplSetRobot = SelectedRobot
        MyDlgPTP.gplSetAxis = SelectedAxis
        MyDlgPTP.ShowDialog()
    End Sub

    ''' <summary>
    ''' Prepares the controller for point-to-point tests, which PerformTest drives through the
    ''' pcu_cmd_server globals. When the project is already loaded, only the homing check runs.
    ''' </summary>
    Private Sub PointToPointStart()
        If GPLCOMM.IsActive = True Then
            Dim lResp As Integer = 0
            ' An unhomed robot gets only a warning. The setup below still runs.
            If CInt(ReadDataId(2800, SelectedRobot, 0, 0, 0)) = "0" Then
                MessageBox.Show("Point To Point testing requires that the robot be homed." & vbCrLf & _
                                "If this is a first time setup using the wizards on this device" & vbCrLf & _
                                "please complete the 'Joint Zero and Limits Wizard' before" & vbCrLf & _
                                "attempting to use the Point To Point tuning feature.", "Robot Not Homed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ftp = GPLFTP
            If IsProjectLoaded("Pcu_cmd_server") = False Then
                ' A value other than 1 from data ID 200 asks to change mode. On Yes, data ID 241
                ' is cleared first, with a 500 ms pause, and then 200 and 202 are set to 1. On No,
                ' nothing is written, but the server is still copied and compiled.
                If ReadDataId(200, 1, 1, 0, lResp) <> 1 Then
                    If MessageBox.Show("This feature requires that the controller be in GPL" & vbCrLf & _
                                        "operation mode.  Is it okay to switch to this mode?", "GPL mode required", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                        'disabling high power
                        If (ReadDataId(241, 1, 1, 0, lResp) <> 0) Then
                            WriteDataID(241, 1, 1, 0, "0")
                            System.Threading.Thread.Sleep(500)
                        End If
                        WriteDataID(200, 1, 1, 0, "1")
                        WriteDataID(202, 1, 1, 0, "1")
                    End If
                End If
                '** Copy Coomand Server **
                PUCCopyCmdServer(Me)
                '** Compile and run the Cmd Server Router Project **
                Dim stat As TcpGplEdit.Communications.CmdStatus
                ' Compile and run each stop the setup with the status description when their code
                ' is nonzero, so the project is never run after a failed compile.
                stat = GPLCOMM.CompileProject("Pcu_cmd_server")
                If stat.objStatusCode <> 0 Then
                    MessageBox.Show(stat.objStatusDesc, "Point To Point Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                stat = GPLCOMM.RunProject("Pcu_cmd_server", False)
                If stat.objStatusCode <> 0 Then
                    MessageBox.Show(stat.objStatusDesc, "Point To Point Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub rbPoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPoint.CheckedChanged
        ' CheckedChanged also fires when the button is cleared. The server is started only when
        ' point mode is selected, but the enable states are refreshed either way.
        If rbPoint.Checked Then
            PointToPointStart()
        End If
        updatePosLoopCond()
    End Sub

    Private Sub rbSine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSine.CheckedChanged
        updatePosLoopCond()
    End Sub

    Private Sub rbSquare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSquare.CheckedChanged
        updatePosLoopCond()
    End Sub
End Class
