' Shows and switches the high power state of one robot axis on a GPL controller by polling data
' IDs through GPLCOMM. A caller picks the robot and axis with GplActivate, which also starts
' TimerUpdate. Each tick runs UpdateStatus while IsConnected holds; otherwise it resets the
' display and stops the timer. UpdateStatus reads different data IDs depending on GPLPowerType and
' stores isPowerEnabled, isRequireComm and isCommutating. btnPowerOn_Click then uses those flags
' to decide whether a click writes a power command or starts commutation. The lookup tables pState
' and pColor, filled once in the constructor, turn a module state number into the button's text
' and colour.
Imports TcpGplEdit
Imports TcpGplEdit.Communications

Public Class HighPowerControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Robot and axis numbers are passed as the unit and array index of most reads and writes. A
    ''' change takes effect on the next timer tick.
    ''' </summary>
    Public GPLSelectedRobot As Integer = 0
    Public AxisSelect As Integer = 0

    Public isLowLevelServo As Boolean = True
    ''' <summary>
    ''' UpdateStatus rewrites these three flags on each tick, and the power button handler reads
    ''' them, so a click acts on the state seen at the last tick.
    ''' </summary>
    Public isPowerEnabled As Boolean = False
    Public isRequireComm As Boolean = False
    Public isCommutating As Boolean = False

    Enum pType
        ServoLevel = 0
        PositionLoop = 1
    End Enum

    ''' <summary>
    ''' Indexed by the module state read from data ID 234, with 61 slots from 0 to 60. Any slot that
    ''' initPowerStates leaves unset shows Unknown on white.
    ''' </summary>
    Public pState(60) As String
    Public pColor(60) As System.Drawing.Color
    ''' <summary>
    ''' Holds a pType value as an integer: 0 selects the servo level reads and writes, and 1 selects
    ''' the position loop ones.
    ''' </summary>
    Public PowerType As Integer = 0

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.initPowerStates()

        'Should call GplActivate() in order to enable the update
        ResetStatus()
    End Sub

    ''' <summary>
    ''' Converts between the enum and the integer field. Any integer other than 0 or 1 matches
    ''' neither Case in UpdateStatus or the click handler, so only the voltage is then updated and a
    ''' click writes nothing.
    ''' </summary>
    Public Property GPLPowerType() As pType
        Get
            Return PowerType
        End Get
        Set(ByVal Val As pType)
            PowerType = Val
        End Set
    End Property


    ''' <summary>
    ''' Turning the timer off also resets the display to Not Connected at once, instead of waiting
    ''' for a tick that will no longer come.
    ''' </summary>
    Sub GplActivate(ByVal SelectRobot As Integer, ByVal SelectAxis As Integer, ByVal isActive As Boolean)
        GPLSelectedRobot = SelectRobot
        AxisSelect = SelectAxis
        TimerUpdate.Enabled = isActive
        If TimerUpdate.Enabled = False Then
            'Set default
            ResetStatus()
        End If
    End Sub

    Public Property GplSelectRobot() As Integer
        Get
            Return GPLSelectedRobot
        End Get
        Set(ByVal Val As Integer)
            GPLSelectedRobot = Val
        End Set
    End Property


    Public Property gplselectAxis() As Integer
        Get
            Return AxisSelect
        End Get
        Set(ByVal Val As Integer)
            AxisSelect = Val
        End Set
    End Property


    Private Sub TimerUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpdate.Tick
        'Should call GplActivate() in order to enable the update
        If IsConnected = True Then
            UpdateStatus()
        Else
            ' Losing the connection disables the timer, so polling stays off until GplActivate is
            ' called again with isActive True.
            ResetStatus()
            TimerUpdate.Enabled = False
        End If
    End Sub
#Region "Manual Added Functions"
    Private Sub ResetStatus()
        btnPowerStatus.BackColor = Color.LightGray
        btnPowerStatus.Text = "Not Connected"
        btnPowerToggle.Text = "Not Connected"
        lblAmpVolts.BackColor = Color.LightGray
        lblAmpVolts.Text = ""
        ' 224 pixels is also the upper clamp in UpdateStatus, so the bar is drawn at full width
        ' while disconnected.
        lblAmpVolts.Width = 224
    End Sub

    Private Sub initPowerStates()
        Dim i As Integer
        ' Every slot is filled first so that gaps in the numbering below read as Unknown on white
        ' rather than as empty text.
        For i = 0 To pState.Length - 1
            pState(i) = "Unknown"
            pColor(i) = Color.White
        Next

        ' Define the Power State Messages  -  2007-10-05
        pState(0) = "System initializing"
        pColor(0) = Color.White
        pState(1) = "Fatal error"
        pColor(1) = Color.Red
        pState(2) = "Restarting"
        pColor(2) = Color.White
        pState(3) = "Turning off power"
        pColor(3) = Color.Yellow
        pState(4) = "Turning off power"
        pColor(4) = Color.Yellow

        pState(5) = "Off: fault occurred"
        pColor(5) = Color.Red
        pState(6) = "Off: switch off wait"
        pColor(6) = Color.White
        pState(7) = "Off: switch on wait"
        pColor(7) = Color.White

        pState(8) = "Enabling power #1"
        pColor(8) = Color.Yellow
        pState(9) = "Commutating motors"
        pColor(9) = Color.Yellow
        pState(10) = "Enabling power #2"
        pColor(10) = Color.Yellow

        pState(11) = "On: auto mode wait"
        pColor(11) = Color.Aqua
        pState(12) = "On: auto mode run"
        pColor(12) = Color.LightGreen

        pState(15) = "E-stop asserted"
        pColor(15) = Color.Red
        pState(16) = "Running diagnostics"
        pColor(16) = Color.Yellow

        ' Expand Power State Msg's w/ GPL info. 2007-10-02
        pState(20) = "GPL ready"
        pColor(20) = Color.Aqua
        pState(21) = "GPL executing"
        pColor(21) = Color.LightGreen

        pState(22) = "MotionBlocks exec"
        pColor(22) = Color.LightGreen
        pState(23) = "AIO velocity exec "
        pColor(23) = Color.LightGreen
        pState(24) = "AIO torque exec   "
        pColor(24) = Color.LightGreen
        pState(25) = "Master/slave exec"
        pColor(25) = Color.LightGreen
        pState(26) = "CAN net executing"
        pColor(26) = Color.LightGreen
        pState(27) = "CAN serial exec"
        pColor(27) = Color.LightGreen
        pState(28) = "Robot Homing"
        pColor(28) = Color.Yellow
        pState(29) = "Jog Mode Active"
        pColor(29) = Color.Yellow
        pState(30) = "Ext traj exec"
        pColor(30) = Color.LightGreen
        pState(31) = "MCP Active"
        pColor(31) = Color.Yellow
    End Sub


    ''' <summary>
    ''' Sets Stt to 0 on success, or to -999 if GPLCOMM.DataIdGet throws, and then returns 0. When
    ''' GPLCOMM is not active neither branch runs, so the result is 0 and Stt keeps the caller's
    ''' value.
    ''' </summary>
    Private Function ReadDataIdSng(ByVal DataID As Integer, _
                                ByVal Unit1 As Integer, _
                                ByVal Unit2 As Integer, _
                                ByVal ArrayIdx As Integer, _
                                ByRef Stt As Integer) As Single
        '' Read a data id.

        ' Do the reads.
        If GPLCOMM.IsActive = True Then
            Try
                Dim tmpGpl As New DataIDObj
                tmpGpl.objDataID = DataID
                tmpGpl.objDataUnit1 = Unit1
                tmpGpl.objDataUnit2 = Unit2
                tmpGpl.objArrayIdx = ArrayIdx
                Call GPLCOMM.DataIdGet(tmpGpl)
                Stt = 0
                ReadDataIdSng = tmpGpl.objDataValue
            Catch ex As Exception
                Stt = -999
                ReadDataIdSng = 0
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same read as ReadDataIdSng, but the value is converted to Integer by the return type.
    ''' Callers that pass a literal 0 for Stt get no status back.
    ''' </summary>
    Private Function ReadDataIdInt(ByVal DataID As Integer, _
                                ByVal Unit1 As Integer, _
                                ByVal Unit2 As Integer, _
                                ByVal ArrayIdx As Integer, _
                                ByRef Stt As Integer) As Integer
        '' Read a data id.

        ' Do the reads.
        If GPLCOMM.IsActive = True Then
            Try
                Dim tmpGpl As New DataIDObj
                tmpGpl.objDataID = DataID
                tmpGpl.objDataUnit1 = Unit1
                tmpGpl.objDataUnit2 = Unit2
                tmpGpl.objArrayIdx = ArrayIdx
                Call GPLCOMM.DataIdGet(tmpGpl)
                Stt = 0
                ReadDataIdInt = tmpGpl.objDataValue
            Catch ex As Exception
                Stt = -999
                ReadDataIdInt = 0
            End Try
        End If
    End Function

#End Region

    ''' <summary>
    ''' Called on each tick while connected. Any exception outside the inner Try is swallowed,
    ''' leaving the controls as they were.
    ''' </summary>
    Private Sub UpdateStatus()
        Dim PowerOn As Integer
        Dim Voltage As Integer
        Dim Voltpixel As Integer
        Dim PowerState As Integer
        Dim ModuleState As Integer
        Dim temp As Integer

        If GPLCOMM.IsActive Then

            Try
                Select Case GPLPowerType
                    Case pType.ServoLevel
                        '====================low level servo card========================
                        PowerOn = ReadDataIdInt(14000, 0, 0, 0, temp)
                        ' Bits 4 and 8 of array element 1 of data ID 12602 take priority over the
                        ' power flag. A value of 5 gives 5 And 12 = 4, so E-Stop Pushed shows; a
                        ' value of 3 gives 0, and the 14000 value then decides ON or OFF.
                        If (ReadDataIdInt(12602, GPLSelectedRobot, 0, 1, temp) And 12) > 0 Then
                            isPowerEnabled = False
                            btnPowerStatus.BackColor = Color.Red
                            btnPowerStatus.Text = "E-Stop Pushed"
                            btnPowerToggle.Text = "Enable"
                        Else
                            If PowerOn = 1 Then
                                isPowerEnabled = True
                                btnPowerStatus.BackColor = Color.LightGreen
                                btnPowerStatus.Text = "ON"
                                btnPowerToggle.Text = "Disable"
                            Else
                                isPowerEnabled = False
                                btnPowerStatus.BackColor = Color.White
                                btnPowerStatus.Text = "OFF"
                                btnPowerToggle.Text = "Enable"
                            End If
                        End If
                        '========================enable high power status========================
                    Case pType.PositionLoop
                        Try
                            ' If either status read fails, the rest of this block is skipped and
                            ' the display keeps its previous text and colour.
                            Dim AxisStt As Integer
                            Dim ModuleStt As Integer
                            Dim AxisStatus As Integer = ReadDataIdInt(12600, GPLSelectedRobot, 0, AxisSelect, AxisStt)
                            ModuleState = ReadDataIdInt(234, -1, 0, 0, ModuleStt)
                            If AxisStt <> 0 Or ModuleStt <> 0 Then Exit Try
                            ' Commutation is treated as required when bit 1 of the axis status is
                            ' clear and the module state is neither 8 nor 9. For example, status 6
                            ' with state 12 takes this branch, while status 7 does not.
                            If (AxisStatus And 1) <> 1 And ModuleState <> 8 And ModuleState <> 9 Then '  8 -> current module 9 -> prep for calibration
                                ' A mode value of 5 from data ID 10700 selects flag 14058, and any
                                ' other value selects 14052. The click handler uses the same
                                ' pairing when it starts commutation, so a non-zero flag here
                                ' marks commutation as under way.
                                If ReadDataIdInt(10700, GPLSelectedRobot, 0, AxisSelect, 0) = 5 Then
                                    btnPowerStatus.BackColor = Color.Yellow
                                    If ReadDataIdInt(14058, GPLSelectedRobot, 0, AxisSelect, 0) Then
                                        btnPowerStatus.Text = "Commutating Stand By..."
                                        isCommutating = True
                                    Else
                                        btnPowerStatus.Text = "Commutation Required"
                                        isCommutating = False
                                    End If
                                Else 'current mode 
                                    btnPowerStatus.BackColor = Color.Yellow
                                    If ReadDataIdInt(14052, GPLSelectedRobot, 0, AxisSelect, 0) Then
                                        btnPowerStatus.Text = "Commutating Stand By ..."
                                        isCommutating = True
                                    Else
                                        isCommutating = False
                                        btnPowerStatus.Text = "Commutation Required"
                                    End If
                                End If
                                isRequireComm = True
                            Else
                                isRequireComm = False
                                ' The module state is read again here with DataIdGet directly, so
                                ' its status code and description can be shown when the read
                                ' reports an error.
                                Dim ModulStatus As New DataIDObj
                                ModulStatus.objDataID = 234
                                ModulStatus.objDataUnit1 = -1
                                ModulStatus.objDataUnit2 = 0
                                ModulStatus.objArrayIdx = 0
                                GPLCOMM.DataIdGet(ModulStatus)
                                If ModulStatus.objStatusCode >= 0 And ModulStatus.objDataValue.Length > 0 Then
                                    ' The value indexes pState and pColor directly. A value
                                    ' outside 0 to 60 throws, and the inner Catch then leaves the
                                    ' button text unchanged and skips the power toggle update
                                    ' below.
                                    btnPowerStatus.Text = pState(ModulStatus.objDataValue)
                                    btnPowerStatus.BackColor = pColor(ModulStatus.objDataValue)
                                Else
                                    btnPowerStatus.Text = ModulStatus.objStatusDesc
                                End If
                            End If
                            PowerState = ReadDataIdInt(241, 0, 0, 0, 0)
                            If PowerState = 1 Then
                                ' With power on but commutation needed and not yet started, the
                                ' toggle offers Commutate instead of Disable. The click handler
                                ' applies the same test to decide what to write.
                                If isRequireComm = True And isCommutating = False Then
                                    btnPowerToggle.Text = "Commutate"
                                Else
                                    btnPowerToggle.Text = "Disable"
                                End If
                                isPowerEnabled = True
                            Else
                                isPowerEnabled = False
                                btnPowerToggle.Text = "Enable"
                            End If
                        Catch ex As Exception
                        End Try
                End Select

                'Get Voltage
                Voltage = ReadDataIdInt(12684, GPLSelectedRobot, 0, AxisSelect, 0)

                'Update amp status
                lblAmpVolts.BackColor = Color.LightGreen
                lblAmpVolts.Text = Voltage

                ' Two pixels per volt, clamped to 30 to 224. For example, 80 gives 160; 150 gives
                ' 300 and is cut to 224; 10 gives 20 and is raised to 30, so the label stays
                ' visible.
                Voltpixel = Voltage * 2
                If Voltpixel > 224 Then
                    Voltpixel = 224
                End If
                If Voltpixel < 30 Then
                    Voltpixel = 30
                End If
                lblAmpVolts.Width = Voltpixel
            Catch ex As Exception

            End Try
        End If

    End Sub


    ''' <summary>
    ''' Acts on the flags from the last UpdateStatus. Any exception, including a non-empty error
    ''' string from WriteDataIDInt, is shown in a message box.
    ''' </summary>
    Private Sub btnPowerOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPowerToggle.Click
        Dim Stt As Integer

        If GPLCOMM.IsActive = True Then
            Try
                Dim PwrCmd As New DataIDObj

                Select Case GPLPowerType
                    Case pType.ServoLevel
                        ' Writes the opposite of the current state to data ID 14000, the same ID
                        ' that UpdateStatus reads as PowerOn.
                        If isPowerEnabled = True Then
                            PwrCmd.objDataValue = 0
                        Else
                            PwrCmd.objDataValue = 1
                        End If
                        PwrCmd.objDataUnit1 = 0
                        PwrCmd.objArrayIdx = 0
                        PwrCmd.objDataID = 14000
                        GPLCOMM.DataIdPut(PwrCmd)
                        '========================enable amplifer========================
                    Case pType.PositionLoop
                        Dim ByPass As Integer
                        ' Starts commutation only when power is on, commutation is needed and it
                        ' is not already running. Otherwise the click toggles power through data
                        ' ID 241, which UpdateStatus reads as PowerState.
                        If isPowerEnabled = True And isRequireComm = True And isCommutating = False Then
                            Dim status As Integer
                            Dim errMsg As String
                            '
                            status = ReadDataIdInt(10700, GPLSelectedRobot, 0, AxisSelect, Stt)
                            ' For mode 5 the value of 10760 is written to 14058; otherwise the
                            ' value of 10735 is written to 14052. These match the flags
                            ' UpdateStatus checks to show Commutating Stand By.
                            If status = 5 Then
                                ByPass = ReadDataIdInt(10760, GPLSelectedRobot, 0, AxisSelect, Stt)
                                errMsg = WriteDataIDInt(14058, 0, 0, 0, ByPass)
                            Else
                                ByPass = ReadDataIdInt(10735, GPLSelectedRobot, 0, AxisSelect, 0)
                                errMsg = WriteDataIDInt(14052, 0, 0, 0, ByPass)
                            End If
                            If errMsg.Length > 0 Then Throw New Exception(errMsg)

                        Else
                            If isPowerEnabled Then
                                PwrCmd.objDataValue = 0 ' turn off power
                            Else
                                PwrCmd.objDataValue = 1 ' turn on power
                            End If
                            PwrCmd.objDataUnit1 = 0
                            PwrCmd.objArrayIdx = 0
                            PwrCmd.objDataID = 241
                            GPLCOMM.DataIdPut(PwrCmd)
                        End If
                End Select
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnShowError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowError.Click
        ' The dialog is shown modally over this control and disposed once it closes.
        Dim Form As New dlgShowError
        Form.ShowDialog(Me)
        Form.Dispose()
    End Sub


End Class
