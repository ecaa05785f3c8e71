' A WinForms control that shows a robot controller's system state, speed override, homing status
' and error log, and lets the user toggle power, start homing, change speed and clear errors.
' GPLActivate and GPLDeactivate set isActive and call initControl, which rebuilds the state
' tables, enables or disables every child control, and starts or stops the polling timer. Each
' timer tick runs UpdateStatus, which reads data IDs through the shared GPLCOMM object and stores
' currentPowerState; the power button and the home button depend on that value. When a handler
' catches an exception, it clears isActive and reruns initControl, which shuts the control down
' until it is activated again.
Imports TcpGplEdit

Public Class GplRobot
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised with True when the controller reports a non-empty web prompt and with False when it
    ''' reports none, but only while GDSCommon.UseWebPrompts is True.
    ''' </summary>
    Public Event GplPromptActive(ByVal isActive As Boolean)

    ''' <summary>
    ''' Indexed by the state code read from eStat_SysState, so valid codes run from 0 to 60. A
    ''' larger code raises an exception, and UpdateStatus's handler turns it into deactivation.
    ''' </summary>
    Private pState(60) As String
    Private pColor(60) As Color

    Private isActive As Boolean = False
    ''' <summary>
    ''' Set while the mouse button is held on the trackbar, so polling does not overwrite the value
    ''' being dragged.
    ''' </summary>
    Private tkIsBusy As Boolean = False
    ''' <summary>
    ''' Blocks overlapping UpdateStatus runs. UpdateError also skips its work while this is set,
    ''' unless it is forced.
    ''' </summary>
    Private updateIsBusy As Boolean = False
    Private robotIsHomed As Boolean = False
    ''' <summary>
    ''' Last state code read from the controller. It decides the power button's label, whether that
    ''' button powers on or off, and whether homing is allowed.
    ''' </summary>
    Private currentPowerState As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on activation, on deactivation and after any caught failure, so the tables are rebuilt
    ''' each time.
    ''' </summary>
    Private Sub initControl()
        ' Defaults come first so that codes given no entry below, such as 13, 14, 17 to 19 and 32
        ' to 60, show "Unknown" in white.
        For i As Integer = 0 To pState.Length - 1
            pState(i) = "Unknown"
            pColor(i) = Color.White
        Next

        pState(0) = "System initializing" : pColor(0) = Color.White
        pState(1) = "Fatal error" : pColor(1) = Color.Red
        pState(2) = "Restarting" : pColor(2) = Color.White
        pState(3) = "Turning off power" : pColor(3) = Color.Yellow
        pState(4) = "Turning off power" : pColor(4) = Color.Yellow
        pState(5) = "Off: fault occurred" : pColor(5) = Color.Red
        pState(6) = "Off: switch off wait" : pColor(6) = Color.White
        pState(7) = "Off: switch on wait" : pColor(7) = Color.White
        pState(8) = "Enabling power #1" : pColor(8) = Color.Yellow
        pState(9) = "Commutating motors" : pColor(9) = Color.Yellow
        pState(10) = "Enabling power #2" : pColor(10) = Color.Yellow
        pState(11) = "On: auto mode wait" : pColor(11) = Color.Aqua
        pState(12) = "On: auto mode run" : pColor(12) = Color.LightGreen
        pState(15) = "E-stop asserted" : pColor(15) = Color.Red
        pState(16) = "Running diagnostics" : pColor(16) = Color.Yellow
        pState(20) = "GPL ready" : pColor(20) = Color.Aqua
        pState(21) = "GPL executing" : pColor(21) = Color.LightGreen
        pState(22) = "MotionBlocks exec" : pColor(22) = Color.LightGreen
        pState(23) = "AIO velocity exec " : pColor(23) = Color.LightGreen
        pState(24) = "AIO torque exec   " : pColor(24) = Color.LightGreen
        pState(25) = "Master/slave exec" : pColor(25) = Color.LightGreen
        pState(26) = "CAN net executing" : pColor(26) = Color.LightGreen
        pState(27) = "CAN serial exec" : pColor(27) = Color.LightGreen
        pState(28) = "Robot Homing" : pColor(28) = Color.Yellow
        pState(29) = "Jog Mode Active" : pColor(29) = Color.Yellow
        pState(30) = "Ext traj exec" : pColor(30) = Color.LightGreen
        pState(31) = "MCP Active" : pColor(31) = Color.Yellow

        ' Child controls are enabled only when the communication link is up and the control has
        ' been activated; all of them switch together.
        Dim en As Boolean = GPLCOMM.IsActive And isActive
        Dim ctrl As Control
        For Each ctrl In Me.Controls
            ctrl.Enabled = en
        Next

        ' Passing True to UpdateError bypasses the updateIsBusy check. The label stays gray until
        ' the first UpdateStatus sets its state colour.
        If GPLCOMM.IsActive And isActive Then
            TimerUpdateStatus.Enabled = True
            lblStatus.BackColor = Color.Gray
            UpdateError(True)

        Else
            TimerUpdateStatus.Enabled = False
            lblStatus.BackColor = Color.Gray
            lblStatus.Text = "Not Active"
            txtError.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Calls UpdateStatus at once so the label does not wait for the first timer tick. This check
    ''' uses the passed commObj, while initControl checks GPLCOMM.
    ''' </summary>
    Public Sub GPLActivate(ByVal commObj As Communications, ByVal isCon As Boolean)
        isActive = True
        initControl()
        If commObj.IsActive Then
            UpdateStatus()
        End If
    End Sub

    Public Sub GPLDeactivate()
        isActive = False
        initControl()
    End Sub

    ''' <summary>
    ''' Writes 0 to eStat_SwitchPwrState, the same request btnDisable sends in a powered state. It
    ''' does nothing while the control or the link is inactive.
    ''' </summary>
    Public Sub GPLDisablePower()
        If isActive And GPLCOMM.IsActive Then
            Dim d As New Communications.DataIDObj
            d.objDataID = GPLCOMM.DataIdCodes.eStat_SwitchPwrState
            d.objDataUnit1 = -1
            d.objDataUnit2 = 0
            d.objArrayIdx = 0
            d.objDataValue = 0
            GPLCOMM.DataIdPut(d)
        End If
    End Sub

    Public Sub GPLRefresh()
        If isActive Then
            UpdateStatus()
        End If
    End Sub

    Public Sub GPLUpdateErrorList()
        If isActive Then
            UpdateError()
        End If
    End Sub

    ''' <summary>
    ''' Sends several requests in sequence and reuses one DataIDObj, so unit and index fields set
    ''' for an earlier request carry over unless they are reset. For example, the speed read
    ''' inherits unit1 = -1 from the state read.
    ''' </summary>
    Private Sub UpdateStatus()
        If updateIsBusy Then
            Exit Sub
        End If
        updateIsBusy = True

        Dim d As Communications.DataIDObj
        Try
            'get current robot state
            d = New Communications.DataIDObj
            d.objDataID = GPLCOMM.DataIdCodes.eStat_SysState
            d.objDataUnit1 = -1
            d.objDataUnit2 = 0
            d.objArrayIdx = 0
            GPLCOMM.DataIdGet(d)
            ' The returned value is converted to an integer and used as a table index. For
            ' example, a value of 21 shows "GPL executing" in light green and sets
            ' currentPowerState to 21. If the status is negative or the value is empty, the
            ' controller's status text is shown instead.
            If d.objStatusCode >= 0 And d.objDataValue.Length > 0 Then
                lblStatus.Text = pState(d.objDataValue)
                lblStatus.BackColor = pColor(d.objDataValue)
                currentPowerState = d.objDataValue
            Else
                lblStatus.Text = d.objStatusDesc
            End If

            'get speed information
            If Not tkIsBusy Then
                d.objDataID = GPLCOMM.DataIdCodes.eGPL_RobotSpeedOverride
                GPLCOMM.DataIdGet(d)
                If d.objStatusCode >= 0 Then
                    tkSpeed.Value = d.objDataValue
                Else
                    tkSpeed.Value = 0
                End If
            End If

            ' Only the status code of this read is used. Codes 11, 12, 20, 21, 22, 28 and 29 count
            ' as powered, so the button offers "Disable" and homing is allowed; any other code
            ' offers "Enable" and turns homing off.
            d.objDataID = GPLCOMM.DataIdCodes.eConfig_HomeAllState
            d.objDataUnit1 = 1
            GPLCOMM.DataIdGet(d)
            If d.objStatusCode >= 0 Then
                Select Case currentPowerState
                    Case 11, 12, 20, 21, 22, 28, 29
                        btnDisable.Text = "Disable"
                        btnHome.Enabled = True
                    Case Else
                        btnDisable.Text = "Enable"
                        btnHome.Enabled = False
                End Select
            Else
                ' On a failed read the label becomes "Enable", but btnHome.Enabled keeps its last
                ' value.
                btnDisable.Text = "Enable"
                robotIsHomed = True
            End If

            ' Reads the same data ID again, this time for its value: 1 colours the home button
            ' light green, any other value light yellow, and an empty value leaves the colour
            ' unchanged.
            d.objDataID = GPLCOMM.DataIdCodes.eConfig_HomeAllState
            d.objDataUnit1 = 1
            d.objDataUnit2 = 0
            d.objArrayIdx = 0
            GPLCOMM.DataIdGet(d)
            If d.objDataValue.Length > 0 Then
                If d.objDataValue = 1 Then
                    btnHome.BackColor = Color.LightGreen
                Else
                    btnHome.BackColor = Color.LightYellow
                End If
            End If

            'GPL:SetWebPrompt
            d.objDataID = GPLCOMM.DataIdCodes.eWeb_GPLSetWebPrompt
            d.objDataUnit1 = -1
            d.objDataUnit2 = 0
            d.objArrayIdx = 0
            ' The prompt is read on every poll, but the event fires only when web prompts are
            ' turned on. A non-empty value means a prompt is defined.
            GPLCOMM.DataIdGet(d)
            If GDSCommon.GDSCommon.UseWebPrompts = True Then
                If d.objDataValue.Length > 0 Then
                    'web prompt defined
                    RaiseEvent GplPromptActive(True)
                Else
                    RaiseEvent GplPromptActive(False)
                End If
            End If


        Catch ex As Exception
            ' A failure at any step deactivates the control. initControl then disables the
            ' children, and the timer tick sees isActive is False and does not re-enable itself.
            isActive = False
            initControl()
        End Try
        ' Placed after the Try block so the flag is cleared even after an exception; otherwise
        ' later polls would be blocked.
        updateIsBusy = False
    End Sub

    ''' <summary>
    ''' Rebuilds txtError from the controller's message log. Message-format and data-format problems
    ''' are written into the box, while other failures show a message box and deactivate the
    ''' control.
    ''' </summary>
    Private Sub UpdateError(Optional ByVal forceUpdate As Boolean = False)
        If forceUpdate = False Then
            If updateIsBusy Then
                Exit Sub
            End If
        End If
        Try
            Dim errObj As New Communications.ErrorObj
            Dim sTemp As String = ""
            Dim dControllerVersion As Double

            ' The version string is converted to a Double, with 2.0 used when it is empty. For
            ' example, "2.2" gives 2.2, which is at least 2.169, so the "-web " option is sent;
            ' "2.1" sends an empty option.
            If GPLControllerVersion.Length <> 0 Then
                dControllerVersion = GPLControllerVersion
            Else
                dControllerVersion = 2.0
            End If

            If dControllerVersion >= 2.169 Then
                'Use the new -web format
                sTemp = "-web "
            End If

            Try
                ' Requests up to 10 messages.
                errObj = GPLCOMM.GetErrorMessages(sTemp, 10, dControllerVersion)
            Catch ex As Exception
                txtError.Clear()
                txtError.AppendText("**Message Format Error**")
                Exit Sub
            End Try

            Dim i As Integer
            txtError.Clear()
            If Not errObj.objErrorDate Is Nothing Then
                If errObj.objStatusCode >= 0 Then
                    Try
                        For i = 0 To errObj.objErrorDate.Length - 1

                            ' The match is case-sensitive. An entry whose date field lacks "GPL"
                            ' is printed as "number,description date". One that contains "GPL" is
                            ' printed as the date field followed directly by the description.
                            If InStr(errObj.objErrorDate(i), "GPL", CompareMethod.Binary) = 0 Then

                                ' This is an error message

                                'If the code is zero then the message was >2048 so it is really truncated
                                If errObj.objErrorNumber(i) <> 0 Then
                                    txtError.AppendText(errObj.objErrorNumber(i) & ",")
                                End If
                                txtError.AppendText(errObj.objErrorDescription(i) & " " & _
                                                                    errObj.objErrorDate(i))
                                txtError.AppendText(vbCrLf)
                            Else
                                ' This is a data message
                                'User-defined message
                                txtError.AppendText(errObj.objErrorDate(i) & _
                                     errObj.objErrorDescription(i) & vbCrLf)
                            End If

                        Next
                    Catch ex As Exception
                        'Error format problem
                        txtError.AppendText("**Data Format Error**")
                    End Try
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error Updating Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            isActive = False
            initControl()
        End Try
    End Sub

    ''' <summary>
    ''' The timer is stopped during the update so ticks cannot stack up. It is re-enabled only if
    ''' the update left the control active. While the link is down, ticks do nothing and the timer
    ''' keeps running.
    ''' </summary>
    Private Sub TimerUpdateStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpdateStatus.Tick
        If GPLCOMM.IsActive Then
            TimerUpdateStatus.Enabled = False
            UpdateStatus()
            TimerUpdateStatus.Enabled = isActive
        End If
    End Sub

    ''' <summary>
    ''' Every scroll event sends its own write, so one drag can send many speed updates.
    ''' </summary>
    Private Sub tkSpeed_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkSpeed.Scroll
        Try
            If isActive And GPLCOMM.IsActive Then
                Dim d As New Communications.DataIDObj
                d.objDataID = GPLCOMM.DataIdCodes.eGPL_RobotSpeedOverride
                d.objDataUnit1 = -1
                d.objDataUnit2 = 0
                d.objArrayIdx = 0
                d.objDataValue = tkSpeed.Value
                GPLCOMM.DataIdPut(d)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error setting speed", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            isActive = False
            initControl()
        End Try
    End Sub

    ''' <summary>
    ''' MouseDown and MouseUp bracket a drag. Keyboard scrolling does not set the flag.
    ''' </summary>
    Private Sub tkSpeed_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tkSpeed.MouseDown
        tkIsBusy = True
    End Sub

    Private Sub tkSpeed_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tkSpeed.MouseUp
        tkIsBusy = False
    End Sub

    ''' <summary>
    ''' Writes 1 to eStat_HomePos. UpdateStatus enables this button only in the powered state codes.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        Try
            If isActive And GPLCOMM.IsActive Then
                Dim d As New Communications.DataIDObj
                d.objDataID = GPLCOMM.DataIdCodes.eStat_HomePos
                d.objDataUnit1 = -1
                d.objDataUnit2 = 0
                d.objArrayIdx = 0
                d.objDataValue = 1
                GPLCOMM.DataIdPut(d)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error Enabling Power", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            isActive = False
            initControl()
        End Try
    End Sub

    Private Sub btnDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisable.Click
        Try
            If isActive And GPLCOMM.IsActive Then
                Dim d As New Communications.DataIDObj

                ' Toggles power based on the last polled state: powered codes send 0 and all
                ' others send 1. The stored state can lag behind the controller until the next
                ' tick.
                Select Case currentPowerState
                    Case 11, 12, 20, 21, 22, 28, 29
                        d.objDataID = GPLCOMM.DataIdCodes.eStat_SwitchPwrState
                        d.objDataUnit1 = -1
                        d.objDataUnit2 = 0
                        d.objArrayIdx = 0
                        d.objDataValue = 0
                    Case Else
                        d.objDataID = GPLCOMM.DataIdCodes.eStat_SwitchPwrState
                        d.objDataUnit1 = -1
                        d.objDataUnit2 = 0
                        d.objArrayIdx = 0
                        d.objDataValue = 1
                End Select
                GPLCOMM.DataIdPut(d)

            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error Disabling Power", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            isActive = False
            initControl()
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            If isActive And GPLCOMM.IsActive Then
                ' Clears the log with the "-clear" option and a count of -1, passing the raw
                ' version string. txtError is not rebuilt here; that happens on the next
                ' UpdateError call.
                GPLCOMM.GetErrorMessages("-clear", -1, GPLControllerVersion)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Clear Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            isActive = False
            initControl()
        End Try
    End Sub

End Class
