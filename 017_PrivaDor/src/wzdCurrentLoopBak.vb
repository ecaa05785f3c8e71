Imports ActiproSoftware.Wizard

''' <summary>
''' The older form of the current-loop wizard (one button per channel for the counts per
''' electrical cycle); nothing opens it. Its buttons do what wzdCurrentLoop's do, through
''' CurrentLoopWizard; its host copies the twang's log to the PC on GplGetFtpFile, as for
''' wzdCurrentLoop. The fields below are those its InitializeComponent names and its
''' designer file does not declare.
''' </summary>
Partial Public Class wzdCurrentLoopBak
    ''' <summary>
    ''' Raised after each successful twang run with "ROMDISK/" &amp; LogFile as the source and
    ''' PcuAppPath &amp; LogFile as the PC target, before the log is plotted.
    ''' </summary>
    Public Event GplGetFtpFile(ByVal FromFtpFile As String, ByVal ToPcFile As String)
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Backup As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents ConfigComplete As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents EncoderConfig As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents EncoderSetup1 As EncoderSetup
    Friend WithEvents EncoderSetup2 As EncoderSetup
    Friend WithEvents EncoderSetup3 As EncoderSetup
    Friend WithEvents EncoderSetup4 As EncoderSetup
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MotorCurrent As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents TimerEncoder As System.Windows.Forms.Timer
    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents cbRobotSel2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbRobotSel3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents lblBackup2 As System.Windows.Forms.Label
    Friend WithEvents lblCh1 As System.Windows.Forms.Label
    Friend WithEvents lblCh2 As System.Windows.Forms.Label
    Friend WithEvents lblCh3 As System.Windows.Forms.Label
    Friend WithEvents lblCh4 As System.Windows.Forms.Label
    Friend WithEvents lblComplete As System.Windows.Forms.Label
    Friend WithEvents lblCurrentPeak As System.Windows.Forms.Label
    Friend WithEvents lblCurrentRating As System.Windows.Forms.Label
    Friend WithEvents lblEncoderResolution As System.Windows.Forms.Label
    Friend WithEvents lblRobotSel2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Guards TimerCurrentLoop_Tick against starting a new run while one is still in progress.
    ''' </summary>
    Private isBusy As Boolean
    ''' <summary>
    ''' Set by a second click on either run button, by Run Once, or by a failed or throwing run. It
    ''' is checked at the end of each tick.
    ''' </summary>
    Private isRequestStop As Boolean
    ''' <summary>
    ''' Log flags and ID map filled in the constructor and passed unchanged to every RunTwang call.
    ''' </summary>
    Private LoopLog() As Boolean
    Private LoopIds() As Integer
    ''' <summary>
    ''' Both default to 1 until the tuning page's selector reports a choice.
    ''' </summary>
    Private SelectedRobot As Integer = 1
    Private SelectedAxis As Integer = 1

    Public Sub New()
        InitializeComponent()
        ' The dialog is created only to obtain its default log settings and its ID map. It is not
        ' shown here.
        Dim MyDlgLog As New dlgLogSetup
        LoopLog = MyDlgLog.SetDefaultLog()
        LoopIds = MyDlgLog.GetIdMap
    End Sub

    ''' <summary>The tuning page: the axis chosen there gets the power control and shows its gains.</summary>
    Private Sub RobotAxisSelect1_GPLSelectionChanged(ByVal Robot As Integer, ByVal Axis As Integer, ByVal Id As Integer) Handles RobotAxisSelect1.GPLSelectionChanged
        SelectedRobot = Robot
        SelectedAxis = Axis
        ' Power control moves to the newly chosen axis before the gains display is refreshed for
        ' it.
        HighPowerControl3.GplActivate(Robot, Axis, True)
        IloopControl1.GPLSelectedRobot = Robot
        IloopControl1.GPLSelectedAxis = Axis
        IloopControl1.UpdateDisplay()
    End Sub

    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.SelectionChanged
        ' Leaving the tuning page hands the power control (0, 0, False) instead of an axis.
        If Wizard1.SelectedPage Is CurrentLoopTuneMain Then RobotAxisSelect1.GplActivate() Else HighPowerControl3.GplActivate(0, 0, False)
    End Sub

    Private Sub btnCalc10652_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalc10652_1.Click, btnCalc10652_2.Click, btnCalc10652_3.Click, btnCalc10652_4.Click
        ' With nothing selected, SelectedIndex is -1: -1 + 1 = 0, and Max raises it to robot 1.
        Dim robot As Integer = Math.Max(1, cbRobotSel4.SelectedIndex + 1)
        ' "btnCalc10652_" is 13 characters, so "btnCalc10652_3" yields channel 3.
        ComputeCountsPerCycle(robot, CInt(CType(sender, Button).Name.Substring(13)))
        ' Refreshes the data ID 10652 display for four channels after the calculation.
        WizDataID10652.GPLSetDataID(10652, robot, 4)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCommSign.Click, btnEncoderRes.Click, btnMotorCurrent.Click, btnMotorPoles.Click
        HelpOpenLink(HelpCurrentLoop)
    End Sub

    Private Sub btnHelpCurrentTune_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelpCurrentTune.Click
        HelpOpenLink(HelpCurrentTune)
    End Sub

    Private Sub btnSaveSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveSettings.Click
        SaveSettings(Me)
    End Sub

    Private Sub btnDisk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDisk.Click
        CopyGraph()
    End Sub

    ''' <summary>
    ''' A click while the timer runs only requests a stop. The current tick finishes first.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRun.Click, btnRunOnce.Click
        If TimerCurrentLoop.Enabled Then
            isRequestStop = True
        Else
            CType(sender, Button).BackColor = Color.Yellow
            ' Run Once sets the stop request before the first tick, so the timer turns off after
            ' one run.
            isRequestStop = sender Is btnRunOnce
            TimerCurrentLoop.Enabled = True
        End If
    End Sub

    Private Sub TimerCurrentLoop_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerCurrentLoop.Tick
        If isBusy Then Exit Sub
        isBusy = True
        Try
            ' The gains come from IloopControl1's current values. A False result ends the repeated
            ' runs.
            If RunTwang(SelectedRobot, SelectedAxis, txtTwang.Text, cbAngle.Text, LoopLog, LoopIds, IloopControl1.Iloop_Proportional, IloopControl1.Iloop_Damping, cbSample.Text) Then
                RaiseEvent GplGetFtpFile("ROMDISK/" & LogFile, PcuAppPath & LogFile)
                PlotTwangLog(Me.Owner)
            Else
                isRequestStop = True
            End If
        Catch ex As Exception
            ' Any exception is swallowed and treated as a request to stop.
            isRequestStop = True
        End Try
        If isRequestStop Then
            ' Both buttons go back to gray, whichever one started the run.
            TimerCurrentLoop.Enabled = False
            btnRun.BackColor = Color.LightGray
            btnRunOnce.BackColor = Color.LightGray
        End If
        isBusy = False
    End Sub

    ''' <summary>
    ''' Finish and Cancel both close the form with no save prompt.
    ''' </summary>
    Private Sub Wizard1_FinishCancel(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.FinishButtonClick, Wizard1.CancelButtonClick
        Close()
    End Sub
End Class
