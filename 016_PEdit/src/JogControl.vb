Public Class JogControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Stays Nothing until GplInitComm runs. While it is Nothing or inactive, UpdateForm disables
    ''' every child control, so the button handlers, whose writes dereference it, cannot fire before
    ''' a connection exists.
    ''' </summary>
    Dim GplComm As TcpGplEdit.Communications
    ''' <summary>
    ''' Connection state seen at the previous TimerAutoUpdate tick. It starts False, so the first
    ''' tick on an active link runs a full UpdateForm.
    ''' </summary>
    Dim gplLastState As Boolean = False

    'Code for GPL Jogging
    Dim gplLastJogMode As jMode = jMode.unknown 'Updated from the jog status data ID (Robot 1 value 621). Can be checked before trying to change (but not critical)
    ''' <summary>
    ''' Last value read from data ID 215. It starts at -1, which differs from the 0 and 1 the
    ''' buttons write, so the first poll always re-reads the jog mode and redraws. UpdateJogInfo
    ''' treats 0 as "no jog mode" and shows every mode button unselected.
    ''' </summary>
    Dim gplJogModeActive As Integer = -1
    ''' <summary>
    ''' 1-based robot number, passed as Unit1 in robot-specific reads. It is set from the combo
    ''' index plus 1 and reset to 1 by every UpdateForm.
    ''' </summary>
    Dim gplRob As Integer = 1
    ''' <summary>
    ''' The integer values here are what the code writes to and reads back from data ID 621. unknown
    ''' (-1) is the value held before the first read.
    ''' </summary>
    Private Enum jMode As Integer
        unknown = -1
        Idle = 0
        Joint = 1
        World = 2
        Tool = 3
        Free = 4
    End Enum
    ''' <summary>
    ''' Signed speed written to data ID 623 on each heartbeat: tbSpeed.Value times +1 or -1. For
    ''' example, the slider at 30 with the minus button gives -30.
    ''' </summary>
    Dim gplAutoJogSpeed As Integer = 0

    'GPL Status Primitive Array
    Dim pState() As String
    ''' <summary>
    ''' Parallel to pState and indexed by the same power-state value, so both arrays must be filled
    ''' together by initStates.
    ''' </summary>
    Dim pColor() As Color

    '===============================================================================
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' UpdateForm runs here before any connection exists, so it disables the controls and shows
        ' "Disconnected". initStates must run before the first UpdateStatus indexes pState and
        ' pColor.
        UpdateForm()
        initStates()
    End Sub

    '===============================================================================
    Public Sub GplInitComm(ByVal CommObj As TcpGplEdit.Communications) 'Call This to init comm.
        ' The connection is stored before the timer is enabled, so the tick handler never sees
        ' Nothing.
        Me.GplComm = CommObj
        TimerAutoUpdate.Enabled = True
        UpdateForm()
    End Sub

    '=================================================================================
    Public Sub GplRefresh() 'used to manually refresh. Not necessary in the program
        UpdateForm()
    End Sub

    '=================================================================================
    Public Sub GplDeActivate()
        ' Only polling stops. UpdateForm re-checks IsActive, so the controls stay enabled if the
        ' link is still up.
        TimerAutoUpdate.Enabled = False
        UpdateForm()
    End Sub

    '=================================================================================
    Private Sub UpdateForm()
        Dim x As Integer
        Dim robotCount As Integer
        Dim stt As Integer
        ' Rebuilds the robot list only while connected. Otherwise every child control is disabled
        ' and the list emptied, which also blocks the jog and power handlers.
        If Me.GplComm IsNot Nothing AndAlso GplComm.IsActive = True Then
            For Each ctl As Control In Me.Controls
                ctl.Enabled = True
            Next
            ' Clearing the list resets its selection. Setting SelectedIndex to 0 below fires
            ' cbRobotSelect_SelectedIndexChanged, which also arrives at robot 1.
            cbRobotSelect.Items.Clear()
            ' A count of 0 leaves the list empty, with no robot to select.
            robotCount = CInt(ReadDataId(111, 0, 0, 0, stt))
            ' A failed read makes ReadDataId return "0", so a link error yields an empty list
            ' rather than an exception.
            For x = 1 To robotCount
                cbRobotSelect.Items.Add("Robot " & x)
            Next
            If cbRobotSelect.Items.Count > 0 Then cbRobotSelect.SelectedIndex = 0
            ' Forced back to robot 1 even when the list is empty, so later robot reads still have
            ' a unit number.
            gplRob = 1
        Else
            For Each ctl As Control In Me.Controls
                ctl.Enabled = False
            Next
            cbRobotSelect.Items.Clear()
            cbRobotSelect.Text = ""
        End If
        ' Both helpers run on either branch; each checks the connection itself.
        UpdateJogInfo()
        updateSpeedDisplay()
    End Sub

    '=================================================================================
    Private Sub UpdateJogInfo()
        ' Reads the robot name and joint count for gplRob, then uses gplJogModeActive and
        ' gplLastJogMode to mark the active mode button (Flat style, Blue) and to fill
        ' lbSelectAxis with the axes that mode can jog.
        If Me.GplComm Is Nothing Then Exit Sub
        Dim stt As Integer
        If GplComm.IsActive = True Then
            Dim n As String
            n = ReadDataId(2002, gplRob, 0, 0, stt)
            lblName.Text = n 'name updates

            ' The joint count sizes the axis list in Joint and Free modes. For example, 4 gives
            ' "Joint 1" to "Joint 4"; 0 gives an empty list.
            Dim jointCount As Integer = CInt(ReadDataId(2000, gplRob, 0, 0, stt))

            ' When 215 was last read as 0, every mode button is drawn unselected whatever
            ' gplLastJogMode says, and the list only prompts for a mode.
            If gplJogModeActive = 0 Then
                btnComp.FlatStyle = FlatStyle.Standard
                btnWorld.FlatStyle = FlatStyle.Standard
                btnTool.FlatStyle = FlatStyle.Standard
                btnFree.FlatStyle = FlatStyle.Standard
                btnJoint.FlatStyle = FlatStyle.Standard

                btnComp.BackColor = Color.RoyalBlue
                btnWorld.BackColor = Color.RoyalBlue
                btnTool.BackColor = Color.RoyalBlue
                btnFree.BackColor = Color.RoyalBlue
                btnJoint.BackColor = Color.RoyalBlue
                ' Refilling the list drops any axis selection, so after each mode change the
                ' operator must pick an axis again before Jog will start.
                lbSelectAxis.Items.Clear()
                lbSelectAxis.Items.Add("Select Jog Mode")
            Else
                ' This Select sets only the button looks. The Idle value highlights btnComp, the
                ' button whose click writes Idle.
                Select Case gplLastJogMode
                    Case jMode.Free
                        btnComp.FlatStyle = FlatStyle.Standard
                        btnWorld.FlatStyle = FlatStyle.Standard
                        btnTool.FlatStyle = FlatStyle.Standard
                        btnFree.FlatStyle = FlatStyle.Flat
                        btnJoint.FlatStyle = FlatStyle.Standard

                        btnComp.BackColor = Color.RoyalBlue
                        btnWorld.BackColor = Color.RoyalBlue
                        btnTool.BackColor = Color.RoyalBlue
                        btnFree.BackColor = Color.Blue
                        btnJoint.BackColor = Color.RoyalBlue
                    Case jMode.Idle
                        btnComp.FlatStyle = FlatStyle.Flat
                        btnWorld.FlatStyle = FlatStyle.Standard
                        btnTool.FlatStyle = FlatStyle.Standard
                        btnFree.FlatStyle = FlatStyle.Standard
                        btnJoint.FlatStyle = FlatStyle.Standard

                        btnComp.BackColor = Color.RoyalBlue
                        btnWorld.BackColor = Color.RoyalBlue
                        btnTool.BackColor = Color.RoyalBlue
                        btnFree.BackColor = Color.RoyalBlue
                        btnJoint.BackColor = Color.RoyalBlue

                    Case jMode.Joint
                        btnComp.FlatStyle = FlatStyle.Standard
                        btnWorld.FlatStyle = FlatStyle.Standard
                        btnTool.FlatStyle = FlatStyle.Standard
                        btnFree.FlatStyle = FlatStyle.Standard
                        btnJoint.FlatStyle = FlatStyle.Flat

                        btnComp.BackColor = Color.RoyalBlue
                        btnWorld.BackColor = Color.RoyalBlue
                        btnTool.BackColor = Color.RoyalBlue
                        btnFree.BackColor = Color.RoyalBlue
                        btnJoint.BackColor = Color.Blue
                    Case jMode.Tool
                        btnComp.FlatStyle = FlatStyle.Standard
                        btnWorld.FlatStyle = FlatStyle.Standard
                        btnTool.FlatStyle = FlatStyle.Flat
                        btnFree.FlatStyle = FlatStyle.Standard
                        btnJoint.FlatStyle = FlatStyle.Standard

                        btnComp.BackColor = Color.RoyalBlue
                        btnWorld.BackColor = Color.RoyalBlue
                        btnTool.BackColor = Color.Blue
                        btnFree.BackColor = Color.RoyalBlue
                        btnJoint.BackColor = Color.RoyalBlue
                    Case jMode.unknown
                        btnComp.FlatStyle = FlatStyle.Standard
                        btnWorld.FlatStyle = FlatStyle.Standard
                        btnTool.FlatStyle = FlatStyle.Standard
                        btnFree.FlatStyle = FlatStyle.Standard
                        btnJoint.FlatStyle = FlatStyle.Standard

                        btnComp.BackColor = Color.RoyalBlue
                        btnWorld.BackColor = Color.RoyalBlue
                        btnTool.BackColor = Color.RoyalBlue
                        btnFree.BackColor = Color.RoyalBlue
                        btnJoint.BackColor = Color.RoyalBlue
                    Case jMode.World
                        btnComp.FlatStyle = FlatStyle.Standard
                        btnWorld.FlatStyle = FlatStyle.Flat
                        btnTool.FlatStyle = FlatStyle.Standard
                        btnFree.FlatStyle = FlatStyle.Standard
                        btnJoint.FlatStyle = FlatStyle.Standard

                        btnComp.BackColor = Color.RoyalBlue
                        btnWorld.BackColor = Color.Blue
                        btnTool.BackColor = Color.RoyalBlue
                        btnFree.BackColor = Color.RoyalBlue
                        btnJoint.BackColor = Color.RoyalBlue
                End Select

                ' This Select picks the axis labels. In each mode the entry's index plus 1 is the
                ' axis number written to 622: "Joint 3" writes 3 and "Z rotation" writes 6.
                Select Case gplLastJogMode
                    Case jMode.Idle
                        lbSelectAxis.Items.Clear()
                        lbSelectAxis.Items.Add("Select Jog Mode")
                    Case jMode.Joint, jMode.Free
                        lbSelectAxis.Items.Clear()
                        Dim s As Integer
                        For s = 0 To jointCount - 1
                            lbSelectAxis.Items.Add("Joint " & s + 1)
                        Next
                    Case jMode.World, jMode.Tool
                        lbSelectAxis.Items.Clear()
                        lbSelectAxis.Items.Add("X motion")
                        lbSelectAxis.Items.Add("Y motion")
                        lbSelectAxis.Items.Add("Z motion")
                        lbSelectAxis.Items.Add("X rotation")
                        lbSelectAxis.Items.Add("Y rotation")
                        lbSelectAxis.Items.Add("Z rotation")
                    Case jMode.unknown
                        lbSelectAxis.Items.Clear()
                        lbSelectAxis.Items.Add("")
                End Select
            End If
        Else
            ' When disconnected only the name is blanked; the buttons and list keep their last
            ' appearance.
            lblName.Text = ""
        End If
    End Sub

    '=================================================================================
    Private Sub UpdateStatus()
        ' Any exception, from a short reply, a non-numeric element or an index past an array, ends
        ' the whole update silently. Labels after the failing step keep the previous tick's
        ' values.
        Try
            Dim valueStt As Integer
            If GplComm.IsActive = True Then
                Dim valueString As String
                Dim z As Integer

                'get and update xyz, position
                valueString = ReadDataId(3506, gplRob, 0, 0, valueStt)
                Dim temp() As String = valueString.Split(","c)
                For z = 0 To temp.Length - 1
                    Dim temp2 As Single = CSng(temp(z))
                    temp(z) = Format(temp2, "0.###")
                Next
                ' Elements 0 to 5 map to X, Y, Z, yaw, pitch and roll, so the reply must hold at
                ' least six values.
                lblXpos.Text = temp(0) & " "
                lblYpos.Text = temp(1) & " "
                lblZpos.Text = temp(2) & " "
                lblYawPos.Text = temp(3) & " "
                lblPitchPos.Text = temp(4) & " "
                lblRollPos.Text = temp(5) & " "

                'get and update tool transformation
                valueString = ReadDataId(3507, gplRob, 0, 0, valueStt)
                Dim temp3() As String = valueString.Split(","c)
                For z = 0 To temp3.Length - 1
                    Dim temp4 As Single = CSng(temp3(z))
                    temp3(z) = Format(temp4, "0.###")
                Next
                lblTx.Text = temp3(0) & " "
                lblTy.Text = temp3(1) & " "
                lblTz.Text = temp3(2) & " "
                lblTyaw.Text = temp3(3) & " "
                lblTpitch.Text = temp3(4) & " "
                lblTroll.Text = temp3(5) & " "


                'get and update joint position
                valueString = ReadDataId(3504, gplRob, 0, 0, valueStt)
                ' The joint reply can hold fewer than six values, so it is padded before the fixed
                ' six-label mapping.
                Dim temp5() As String = valueString.Split(","c)
                If temp5.Length < 6 Then
                    ' ReDim Preserve grows the array to six slots and leaves the new ones Nothing.
                    ' The loop turns them into "" so the Length checks below cannot fail on
                    ' Nothing. A four-joint reply "1,2,3,4" gives four formatted values and two
                    ' blanks.
                    ReDim Preserve temp5(5)
                    For z = 0 To temp5.Length - 1
                        If temp5(z) Is Nothing Then temp5(z) = ""
                    Next
                End If
                For z = 0 To temp5.Length - 1
                    If temp5(z) <> "" Then
                        Dim temp6 As Single = CSng(temp5(z))
                        temp5(z) = Format(temp6, "0.###")
                    End If
                Next
                ' A blank slot leaves that joint label unchanged instead of clearing it.
                If temp5(0).Length <> 0 Then lblJt1.Text = temp5(0) & " "
                If temp5(1).Length <> 0 Then lblJt2.Text = temp5(1) & " "
                If temp5(2).Length <> 0 Then lblJt3.Text = temp5(2) & " "
                If temp5(3).Length <> 0 Then lblJt4.Text = temp5(3) & " "
                If temp5(4).Length <> 0 Then lblJt5.Text = temp5(4) & " "
                If temp5(5).Length <> 0 Then lblJt6.Text = temp5(5) & " "

                ' Bit n of the value flags joint n+1. For example, 5 (binary 101) turns joints 1
                ' and 3 yellow and the rest gray.
                Dim i As Integer = ReadDataIdInt(3525, gplRob, 0, 0, valueStt)
                If (i And 1) = 1 Then lblJt1.BackColor = Color.Yellow Else lblJt1.BackColor = Color.LightGray
                If (i And 2) = 2 Then lblJt2.BackColor = Color.Yellow Else lblJt2.BackColor = Color.LightGray
                If (i And 4) = 4 Then lblJt3.BackColor = Color.Yellow Else lblJt3.BackColor = Color.LightGray
                If (i And 8) = 8 Then lblJt4.BackColor = Color.Yellow Else lblJt4.BackColor = Color.LightGray
                If (i And 16) = 16 Then lblJt5.BackColor = Color.Yellow Else lblJt5.BackColor = Color.LightGray
                If (i And 32) = 32 Then lblJt6.BackColor = Color.Yellow Else lblJt6.BackColor = Color.LightGray

                'get and update percentage torque
                lblTrq1.Text = "" : lblTrq2.Text = "" : lblTrq3.Text = "" : lblTrq4.Text = "" : lblTrq5.Text = "" : lblTrq6.Text = ""
                ' Both replies are split and paired by index, so the current list must be at least
                ' as long as the max list. temp5 is reused as the six-slot output buffer.
                Dim amp() As String = ReadDataId(10612, gplRob, 0, 0, valueStt).Split(","c) 'max current
                Dim val() As String = ReadDataId(12607, gplRob, 0, 0, valueStt).Split(","c) 'actual current
                For z = 0 To amp.Length - 1
                    ' Percentage is actual over max times 100, rounded by CInt. For example, 2.5
                    ' of 10 gives "25"; CInt rounds a .5 result to the even integer, so 12.5
                    ' becomes 12.
                    temp5(z) = CStr(CInt(CSng(val(z)) / CSng(amp(z)) * 100))
                Next
                ' The labels show a bare integer with no percent sign.
                lblTrq1.Text = temp5(0)
                lblTrq2.Text = temp5(1)
                lblTrq3.Text = temp5(2)
                lblTrq4.Text = temp5(3)
                lblTrq5.Text = temp5(4)
                lblTrq6.Text = temp5(5)

                'get and update Percentage Voltage
                lblDuty1.Text = "" : lblDuty2.Text = "" : lblDuty3.Text = "" : lblDuty4.Text = "" : lblDuty5.Text = "" : lblDuty6.Text = ""
                ' Values are formatted with two decimals into the same buffer. The yellow test
                ' below compares the formatted text, so "80.00" stays gray and "80.01" turns
                ' yellow.
                Dim val2() As String = ReadDataId(12608, gplRob, 0, 0, valueStt).Split(","c)
                For z = 0 To val2.Length - 1
                    Dim temp6 As Single = CSng(val2(z))
                    temp5(z) = Format(temp6, "0.00")
                Next
                lblDuty1.Text = temp5(0)
                lblDuty2.Text = temp5(1)
                lblDuty3.Text = temp5(2)
                lblDuty4.Text = temp5(3)
                lblDuty5.Text = temp5(4)
                lblDuty6.Text = temp5(5)

                'Turn the fields yellow if the percentage is over 80
                If lblDuty1.Text.Length <> 0 AndAlso CDbl(lblDuty1.Text) > 80 Then lblDuty1.BackColor = Color.Yellow Else lblDuty1.BackColor = Color.LightGray
                If lblDuty2.Text.Length <> 0 AndAlso CDbl(lblDuty2.Text) > 80 Then lblDuty2.BackColor = Color.Yellow Else lblDuty2.BackColor = Color.LightGray
                If lblDuty3.Text.Length <> 0 AndAlso CDbl(lblDuty3.Text) > 80 Then lblDuty3.BackColor = Color.Yellow Else lblDuty3.BackColor = Color.LightGray
                If lblDuty4.Text.Length <> 0 AndAlso CDbl(lblDuty4.Text) > 80 Then lblDuty4.BackColor = Color.Yellow Else lblDuty4.BackColor = Color.LightGray
                If lblDuty5.Text.Length <> 0 AndAlso CDbl(lblDuty5.Text) > 80 Then lblDuty5.BackColor = Color.Yellow Else lblDuty5.BackColor = Color.LightGray
                If lblDuty6.Text.Length <> 0 AndAlso CDbl(lblDuty6.Text) > 80 Then lblDuty6.BackColor = Color.Yellow Else lblDuty6.BackColor = Color.LightGray

                'Read power state
                Dim powerState As Integer = ReadDataIdInt(TcpGplEdit.Communications.DataIdCodes.eStat_SysState, gplRob, 0, 0, valueStt)
                ' A status of 0 means the read succeeded, and the value then indexes pState and
                ' pColor directly. A state with no entry from initStates shows no text.
                If (valueStt = 0) Then
                    lblPowerStt.Text = pState(powerState)
                    lblPowerStt.BackColor = pColor(powerState)
                Else
                    lblPowerStt.Text = ""
                    lblPowerStt.BackColor = Color.LightGray
                End If

                ' Data IDs 215 and 621 are read with unit 0, so they follow the controller rather
                ' than gplRob. A change in 215 re-reads the mode before UpdateJogInfo, so the
                ' redraw uses both fresh values.
                Dim jogActive As Integer = ReadDataIdInt(215, 0, 0, 0, valueStt)
                If jogActive <> gplJogModeActive Then
                    gplJogModeActive = jogActive
                    gplLastJogMode = CType(ReadDataIdInt(621, 0, 0, 0, valueStt), jMode)
                    UpdateJogInfo()
                End If
                ' Compared separately so that a mode change while 215 stays the same still
                ' triggers a redraw.
                Dim jogMode As Integer = ReadDataIdInt(621, 0, 0, 0, valueStt)
                If jogMode <> gplLastJogMode Then
                    gplLastJogMode = CType(jogMode, jMode) 'keep up to date on jog mode. 
                    UpdateJogInfo()
                End If
                Dim s As String
                s = ReadDataId(626, 0, 0, 0, valueStt)
                ' Non-empty text from 626 is shown on yellow. Empty text restores the control's
                ' own background.
                If s.Length > 0 Then
                    lblError.Text = s
                    lblError.BackColor = Color.Yellow
                Else
                    lblError.Text = ""
                    lblError.BackColor = Me.BackColor
                End If

            Else
                ' Position and joint labels show "N/A"; torque and duty labels are blanked; all
                ' turn gray.
                lblXpos.Text = "N/A" : lblYpos.Text = "N/A" : lblZpos.Text = "N/A" : lblYawPos.Text = "N/A" : lblPitchPos.Text = "N/A" : lblRollPos.Text = "N/A"
                lblXpos.BackColor = Color.LightGray : lblYpos.BackColor = Color.LightGray : lblZpos.BackColor = Color.LightGray : lblYawPos.BackColor = Color.LightGray : lblPitchPos.BackColor = Color.LightGray : lblRollPos.BackColor = Color.LightGray
                lblJt1.Text = "N/A" : lblJt2.Text = "N/A" : lblJt3.Text = "N/A" : lblJt4.Text = "N/A" : lblJt5.Text = "N/A" : lblJt6.Text = "N/A"
                lblJt1.BackColor = Color.LightGray : lblJt2.BackColor = Color.LightGray : lblJt3.BackColor = Color.LightGray : lblJt4.BackColor = Color.LightGray : lblJt5.BackColor = Color.LightGray : lblJt6.BackColor = Color.LightGray
                lblTrq1.Text = "" : lblTrq2.Text = "" : lblTrq3.Text = "" : lblTrq4.Text = "" : lblTrq5.Text = "" : lblTrq6.Text = ""
                lblTrq1.BackColor = Color.LightGray : lblTrq2.BackColor = Color.LightGray : lblTrq3.BackColor = Color.LightGray : lblTrq4.BackColor = Color.LightGray : lblTrq5.BackColor = Color.LightGray : lblTrq6.BackColor = Color.LightGray
                lblDuty1.Text = "" : lblDuty2.Text = "" : lblDuty3.Text = "" : lblDuty4.Text = "" : lblDuty5.Text = "" : lblDuty6.Text = ""
                lblDuty1.BackColor = Color.LightGray : lblDuty2.BackColor = Color.LightGray : lblDuty3.BackColor = Color.LightGray : lblDuty4.BackColor = Color.LightGray : lblDuty5.BackColor = Color.LightGray : lblDuty6.BackColor = Color.LightGray
                lblPowerStt.Text = "Not Connected" : lblPowerStt.BackColor = Color.LightGray
            End If
        Catch ex As Exception

        End Try
    End Sub

    '=================================================================================
    Private Sub TimerAutoUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAutoUpdate.Tick
        ' UpdateForm runs only when IsActive changes. It clears the robot list and resets gplRob,
        ' so the chosen robot survives ordinary ticks.
        If (Me.GplComm.IsActive <> gplLastState) Then
            gplLastState = Me.GplComm.IsActive
            UpdateForm()
        End If
        ' Polling runs on every tick, connected or not, so the disconnected branch in UpdateStatus
        ' keeps the labels reset.
        UpdateStatus()
    End Sub


    '=================================================================================
    Private Sub initStates()
        ' Both arrays cover indices 0 to 60. Only 0 to 12, 15, 16 and 20 to 31 are filled; other
        ' slots keep Nothing text and an empty color.
        ReDim pState(60) : ReDim pColor(60)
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
        pState(31) = "MCP Active" : pColor(31) = Color.White
    End Sub

    '==============================================================================================================================
    '==============================================================================================================================
    ' Robot specific message interface below here to define the actual control screen
    '==============================================================================================================================
    '==============================================================================================================================
    Public Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer
        ' When inactive it returns 0, the Integer default, and leaves Stt as the caller passed it.
        If GplComm.IsActive = False Then Exit Function
        Try
            ' Each call builds a new request object; DataIdGet fills objDataValue. A failed get or
            ' a non-numeric value lands in the Catch and yields 0 with Stt -999.
            Dim DataIdObj As New TcpGplEdit.Communications.DataIDObj
            DataIdObj.objDataID = DataID
            DataIdObj.objDataUnit1 = Unit1
            DataIdObj.objDataUnit2 = Unit2
            DataIdObj.objArrayIdx = ArrayIdx
            GplComm.DataIdGet(DataIdObj)
            Stt = 0 ' SUCCESS
            Return CInt(DataIdObj.objDataValue)
        Catch ex As Exception
            Stt = -999 'some error condition
            Return 0
        End Try

    End Function

    '=======================================================================================================================
    Public Function ReadDataIdSng(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Single
        ' Same shape as ReadDataIdInt, converting with CSng; when inactive it returns 0 and leaves
        ' Stt untouched.
        If GplComm.IsActive = False Then Exit Function
        Try
            Dim DataIdObj As New TcpGplEdit.Communications.DataIDObj
            DataIdObj.objDataID = DataID
            DataIdObj.objDataUnit1 = Unit1
            DataIdObj.objDataUnit2 = Unit2
            DataIdObj.objArrayIdx = ArrayIdx
            GplComm.DataIdGet(DataIdObj)
            Stt = 0 ' SUCCESS
            Return CSng(DataIdObj.objDataValue)
        Catch ex As Exception
            Stt = -999 'some error condition
            Return 0.0
        End Try
    End Function

    '================================================================================================================================
    Public Function ReadDataId(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As String
        ' Unlike the numeric readers, this sets Stt to -999 when inactive. In that case and on
        ' failure it returns the text "0", so callers that split or convert the result get a
        ' single "0" element rather than an exception.
        If GplComm.IsActive = False Then
            Stt = -999
            Return "0"
        End If
        Try
            Dim DataIdObj As New TcpGplEdit.Communications.DataIDObj
            DataIdObj.objDataID = DataID
            DataIdObj.objDataUnit1 = Unit1
            DataIdObj.objDataUnit2 = Unit2
            DataIdObj.objArrayIdx = ArrayIdx
            GplComm.DataIdGet(DataIdObj)
            Stt = 0 ' SUCCESS
            Return DataIdObj.objDataValue
        Catch ex As Exception
            Stt = -999 'some error condition
            Return "0"
        End Try
    End Function

    '================================================================================================================================
    Public Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        ' Value is a String parameter, so callers passing an Integer or a jMode are converted
        ' implicitly: jMode.World is sent as "2". Failures are swallowed and no status is
        ' returned.
        If GplComm.IsActive = False Then Exit Sub
        Try
            Dim DataIdObj As New TcpGplEdit.Communications.DataIDObj
            DataIdObj.objDataID = DataID
            DataIdObj.objDataUnit1 = Unit1
            DataIdObj.objDataUnit2 = Unit2
            DataIdObj.objArrayIdx = ArrayIdx
            DataIdObj.objDataValue = Value
            GplComm.DataIdPut(DataIdObj)
        Catch ex As Exception
        End Try
    End Sub

    '================================================================================================================================
    Public Sub WriteDataIDStr(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        If GplComm.IsActive = False Then Exit Sub
        Try
            Dim DataIdObj As New TcpGplEdit.Communications.DataIDObj
            DataIdObj.objDataID = DataID
            DataIdObj.objDataUnit1 = Unit1
            DataIdObj.objDataUnit2 = Unit2
            DataIdObj.objArrayIdx = ArrayIdx
            ' The value is sent wrapped in double quotes: abc goes out as "abc".
            DataIdObj.objDataValue = """" & Value & """" ' surround with quotes for string type
            GplComm.DataIdPut(DataIdObj)
        Catch ex As Exception
        End Try
    End Sub


    '=============================================================================================================================
    '=============================================================================================================================
    '
    ' ROBOT SPECIFIC COMMAND CODE GOES BELOW HERE.
    ' Interface elements call into these to issue commands over the TCP/IP channel
    '
    '=============================================================================================================================
    '=============================================================================================================================
    Private Sub btnEnablePower_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnablePower.Click
        'Tell the motion controller to turn the power on
        Me.WriteDataID(TcpGplEdit.Communications.DataIdCodes.eStat_SwitchPwrState, 0, 0, 0, "1")
    End Sub

    '==============================================================
    Private Sub btnDisablePower_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisablePower.Click
        'Tell the motion controller to turn the power off
        Me.WriteDataID(TcpGplEdit.Communications.DataIdCodes.eStat_SwitchPwrState, 0, 0, 0, "0")
    End Sub

    '==============================================================
    Private Sub btnComp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComp.Click
        'set the mode to 0 in Idle Mode
        Me.WriteDataID(215, 0, 0, 0, jMode.Idle)
        ' Both 215 and 621 are written with 0. The other mode buttons write 1 to 215 first, then
        ' the mode to 621. None of them update gplLastJogMode here; the highlight and axis list
        ' change only when the next UpdateStatus tick reads the values back.
        Me.WriteDataID(621, 0, 0, 0, jMode.Idle)
        updateSpeedDisplay()
    End Sub

    Private Sub btnWorld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorld.Click
        'Set jog to world mode
        Me.WriteDataID(215, 0, 0, 0, 1)
        ' World mode; the speed label reflects the new mode only after the next tick updates
        ' gplLastJogMode.
        Me.WriteDataID(621, 0, 0, 0, jMode.World)
        updateSpeedDisplay()
    End Sub

    Private Sub btnTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTool.Click
        'Set jog to tool mode
        Me.WriteDataID(215, 0, 0, 0, 1)
        ' Tool mode; it shares the World path in UpdateJogInfo and updateSpeedDisplay.
        Me.WriteDataID(621, 0, 0, 0, jMode.Tool)
        updateSpeedDisplay()
    End Sub

    Private Sub btnJoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJoint.Click
        'set jog to joint mode
        Me.WriteDataID(215, 0, 0, 0, 1)
        ' Joint mode; the axis list is sized by the joint count read in UpdateJogInfo.
        Me.WriteDataID(621, 0, 0, 0, jMode.Joint)
        updateSpeedDisplay()
    End Sub

    Private Sub btnFree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFree.Click
        'Set jog to free mode
        Me.WriteDataID(215, 0, 0, 0, 1)
        ' Free mode; jogging in this mode skips the axis check and TimerJog, as the MouseDown
        ' handlers show.
        Me.WriteDataID(621, 0, 0, 0, jMode.Free)
        updateSpeedDisplay()
    End Sub

    Private Sub btnJogPlus_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnJogPlus.MouseDown
        ' In Free mode three heartbeats go out at once, TimerJog is not started and no axis
        ' selection is needed. Every other mode goes through Jog, which requires a selected axis
        ' and repeats the heartbeat on the timer.
        If gplLastJogMode = jMode.Free Then
            gplAutoJogSpeed = tbSpeed.Value * 1 'positive jog
            jogHeartBeat()
            jogHeartBeat()
            jogHeartBeat()
        Else
            Jog(1)
        End If
    End Sub

    Private Sub btnJog_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJogNegative.MouseLeave, btnJogPlus.MouseLeave
        ' Leaving either jog button always writes speed 0 to 623, in every mode, unlike MouseUp.
        TimerJog.Enabled = False ' NO more jogging for you
        Me.WriteDataID(623, 0, 0, 0, 0)
    End Sub

    Private Sub btnJog_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnJogPlus.MouseUp, btnJogNegative.MouseUp
        TimerJog.Enabled = False ' NO more jogging for you
        ' MouseUp writes speed 0 except in Free mode, where the last speed written by the three
        ' heartbeats is left in place.
        If gplLastJogMode <> jMode.Free Then Me.WriteDataID(623, 0, 0, 0, 0)
    End Sub

    Private Sub btnJogNegative_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnJogNegative.MouseDown
        If Me.gplLastJogMode = jMode.Free Then
            ' The same as the plus button but negated: slider 30 gives -30.
            gplAutoJogSpeed = tbSpeed.Value * -1 'negative jog
            jogHeartBeat()
            jogHeartBeat()
            jogHeartBeat()
        Else
            Jog(-1)
        End If
    End Sub

    Private Sub Jog(ByVal Dir As Integer)
        If lbSelectAxis.SelectedIndex >= 0 Then 'if selection looks like length of string, then there IS a selection.
            ' One heartbeat goes out at once, so motion starts before the first TimerJog tick.
            gplAutoJogSpeed = tbSpeed.Value * Dir
            jogHeartBeat()
            TimerJog.Enabled = True ' Start jogging
            ' DoEvents processes pending window messages before the handler returns.
            System.Windows.Forms.Application.DoEvents()
        Else
            TimerJog.Enabled = False ' No more jogging for you
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    Private Sub TimerJog_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerJog.Tick
        jogHeartBeat()
    End Sub

    ''' <summary>
    ''' Each heartbeat writes the speed to 623 and then 1 to 624, in that order. If the link is
    ''' down, TimerJog stops so no more writes are attempted.
    ''' </summary>
    Private Sub jogHeartBeat()
        If Me.GplComm.IsActive = True Then 'get out if not connected.
            Me.WriteDataID(623, 0, 0, 0, gplAutoJogSpeed)
            Me.WriteDataID(624, 0, 0, 0, 1)
        Else
            TimerJog.Enabled = False ' NO more jogging for you
        End If
    End Sub

    Private Sub lbSelectAxis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbSelectAxis.SelectedIndexChanged
        ' The list's index -1 (nothing selected, or cleared by a refill) sends nothing. Index 0
        ' sends axis 1.
        If lbSelectAxis.SelectedIndex >= 0 Then
            Me.WriteDataID(622, 0, 0, 0, lbSelectAxis.SelectedIndex + 1) 'adjust the selected axis in the Motion Controller
        End If
        updateSpeedDisplay()
    End Sub

    Private Sub tbSpeed_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSpeed.Scroll
        updateSpeedDisplay()
    End Sub

    ''' <summary>
    ''' A slider above 5 shows the raw value. At 5 or below the label shows an incremental step:
    ''' Percent times p times Angular, where / gives p as a Single. For example, slider 2 gives p =
    ''' 0.02; with Percent 50 and Angular 0.1 the label reads "Incremental Mode: 0.1000 mm".
    ''' </summary>
    Private Sub updateSpeedDisplay()
        Dim s As Integer
        If Me.GplComm IsNot Nothing AndAlso Me.GplComm.IsActive = True Then
            If tbSpeed.Value > 5 Then
                lblJogSpeed.Text = "Jog Speed: " & tbSpeed.Value
            Else
                Try
                    Dim p As Single = tbSpeed.Value / 100
                    Dim Percent As Single, Angular As Single
                    Dim JogJoint As Integer = 0
                    If lbSelectAxis.SelectedIndex >= 0 Then
                        JogJoint = lbSelectAxis.SelectedIndex + 1
                    Else
                        JogJoint = 0
                    End If
                    If JogJoint > 0 Then
                        Select Case gplLastJogMode
                            Case jMode.Tool, jMode.World
                                ' World and Tool read 2701 at array index 1 and 2826. Joint reads
                                ' 2700 at the selected axis number and 2825. Both use gplRob as
                                ' the unit.
                                Percent = CSng(ReadDataId(2701, gplRob, 0, 1, s))
                                Angular = CSng(ReadDataId(2826, gplRob, 0, 0, s))
                                lblJogSpeed.Text = "Incremental Mode: " & Format(Percent * p * Angular, "0.0000") & " mm"
                            Case jMode.Joint
                                Percent = CSng(ReadDataId(2700, gplRob, 0, lbSelectAxis.SelectedIndex + 1, s))
                                Angular = CSng(ReadDataId(2825, gplRob, 0, 0, s))
                                lblJogSpeed.Text = "Incremental Mode: " & Format(Percent * p * Angular, "0.0000") & " degrees"
                            Case jMode.Free
                                lblJogSpeed.Text = "Free mode"
                            Case Else
                                lblJogSpeed.Text = ""
                        End Select
                    Else
                        lblJogSpeed.Text = "Incremental mode: Please select axis."
                    End If
                Catch ex As Exception
                End Try
            End If
        Else
            ' The label shows "Disconnected" both before GplInitComm and while the link is
            ' inactive.
            lblJogSpeed.Text = "Disconnected"
        End If
    End Sub

    '===============================================================================================
    Private Sub cbRobotSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRobotSelect.SelectedIndexChanged
        ' An index of -1, which occurs when the list is cleared, falls back to robot 1.
        If cbRobotSelect.SelectedIndex >= 0 Then
            gplRob = cbRobotSelect.SelectedIndex + 1
        Else
            gplRob = 1
        End If
    End Sub

End Class
