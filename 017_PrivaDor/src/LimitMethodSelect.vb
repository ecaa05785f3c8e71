' Edits how the controller finds one robot axis's home and overtravel limits, in one of three
' modes: dedicated inputs with a polarity bit each, general I/O signal numbers, or hard stop
' values. GplActivate stores the robot and axis and calls UpdateLimitMethod, which reads data IDs
' 10108 and 2803 to pick the mode, then rebuilds the three combo boxes or shows the three text
' boxes and fills them from the controller. User edits go back through WriteDataID. The mode
' selector writes the data IDs that switch modes and then reloads the panel, so it shows what the
' controller now reports. While a reload sets the controls, noUpdate is raised so the change
' handlers do not write those values back.
Imports TcpGplEdit.Communications

Public Class LimitMethodSelect
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Robot and axis are used as the unit and the array index of every data ID read and write;
    ''' both stay 0 until GplActivate is called.
    ''' </summary>
    Private SelectedRobot As Integer
    Private AxisNumber As Integer = 0
    ''' <summary>
    ''' Raised while UpdateLimitMethod or a declined mode change sets controls in code; the change
    ''' handlers test it and then write nothing.
    ''' </summary>
    Private noUpdate As Boolean = False

    ''' <summary>
    ''' Mode found by the last UpdateLimitMethod; the edit handlers branch on it, and a declined
    ''' mode change puts the selector back to it.
    ''' </summary>
    Private LimitMode As LimitSelect

    Public Event GPLSelectionChanged(ByVal Robot As Integer, ByVal Axis As Integer, ByVal ControlID As Integer)

    Public Property GplAxisLabel() As String
        Get
            Return lblAxis.Text
        End Get
        Set(ByVal Value As String)
            lblAxis.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The refresh reads with the stored robot and axis, so the panel shows real values only after
    ''' this call; while the connection is inactive the refresh changes nothing.
    ''' </summary>
    Public Sub GplActivate(ByVal RobotNum As Integer, ByVal AxisNum As Integer)
        SelectedRobot = RobotNum
        AxisNumber = AxisNum
        UpdateLimitMethod()
    End Sub

    Private ID As Integer = 0
    Public Property GplControlID() As Integer
        Get
            Return ID
        End Get
        Set(ByVal Value As Integer)
            ID = Value
        End Set
    End Property

    Public ReadOnly Property GplSelectRobot() As Integer
        Get
            Return SelectedRobot
        End Get
    End Property

    ''' <summary>
    ''' The values 0, 1 and 2 double as item indexes of cbLimitInput, both when the mode is shown
    ''' and when a selection is cast back to a mode, so the list must keep this order.
    ''' </summary>
    Private Enum LimitSelect
        Dedicated
        GeneralIO
        HardStop
    End Enum

    ''' <summary>
    ''' Dedicated wins when 10108 is 3, whatever 2803 holds; otherwise a 2803 from -4 to -1 means
    ''' HardStop, and anything else means GeneralIO. For example, 10108 = 0 with 2803 = -3 gives
    ''' HardStop, and 10108 = 0 with 2803 = 35 gives GeneralIO. These reads pass a literal for the
    ''' status, so a failed read simply counts as 0.
    ''' </summary>
    Private Sub UpdateLimitMethod()

        If GPLCOMM.IsActive Then
            ' Setting SelectedIndex and Text below raises the change events, including the
            ' selector's; with the flag up those handlers return without writing, and the flag is
            ' lowered only at the end.
            noUpdate = True

            'to turn on/of drop down menus
            cbUpper.Enabled = True
            cbLower.Enabled = True
            cbHome.Enabled = True

            Dim Result As Integer
            Dim temp As Integer

            Result = ReadDataIdInt(10108, SelectedRobot, 0, AxisNumber, 0)
            temp = ReadDataIdInt(2803, SelectedRobot, 0, AxisNumber, 0)

            If (Result = 3) Then
                cbLimitInput.SelectedIndex = LimitSelect.Dedicated
                LimitMode = LimitSelect.Dedicated
                ' Polarity bits: 2 for home, 4 for cbUpper, 8 for cbLower; a set bit selects index
                ' 1, Active LOW. For example, 6 (2 + 4) shows home and cbUpper as LOW and cbLower
                ' as HIGH.
                Dim tempVal As Integer = ReadDataIdInt(10104, SelectedRobot, 0, AxisNumber, 0)
                'Config I/O
                cbHome.Items.Clear()
                cbHome.Items.Add("Active HIGH")
                cbHome.Items.Add("Active LOW")
                cbLower.Items.Clear()
                cbLower.Items.Add("Active HIGH")
                cbLower.Items.Add("Active LOW")
                cbUpper.Items.Clear()
                cbUpper.Items.Add("Active HIGH")
                cbUpper.Items.Add("Active LOW")
                ' DropDownList makes the polarity combos pick-only, unlike the editable style that
                ' GeneralIO uses.
                cbHome.DropDownStyle = ComboBoxStyle.DropDownList
                cbLower.DropDownStyle = ComboBoxStyle.DropDownList
                cbUpper.DropDownStyle = ComboBoxStyle.DropDownList
                If (tempVal And 2) = 2 Then
                    cbHome.SelectedIndex = 1
                Else
                    cbHome.SelectedIndex = 0
                End If

                If (tempVal And 4) = 4 Then
                    cbUpper.SelectedIndex = 1
                Else
                    cbUpper.SelectedIndex = 0
                End If

                If (tempVal And 8) = 8 Then
                    cbLower.SelectedIndex = 1
                Else
                    cbLower.SelectedIndex = 0
                End If

                lblHome.Text = "Home"
                lblPositive.Text = "Positive"
                lblNegative.Text = "Negative"

                cbUpper.Visible = True
                cbLower.Visible = True
                cbHome.Visible = True
                txt10122.Visible = False
                txt10123.Visible = False
                txt10124.Visible = False

            ElseIf ((temp <= -1) And (temp >= -4)) Then
                ' Reached only when 10108 is not 3 and 2803 lies between -4 and -1. The combos are
                ' hidden, and the text boxes show data IDs 10122 to 10124, which their own
                ' LostFocus handlers write back.
                cbLimitInput.SelectedIndex = LimitSelect.HardStop
                LimitMode = LimitSelect.HardStop

                lblHome.Text = "Env Limit"
                lblPositive.Text = "Pos Tol"
                lblNegative.Text = "Back out dist"

                cbUpper.Visible = False
                cbLower.Visible = False
                cbHome.Visible = False
                txt10122.Visible = True
                txt10123.Visible = True
                txt10124.Visible = True

                txt10122.Text = CStr(ReadDataIdInt(10122, SelectedRobot, 0, AxisNumber, 0))
                txt10123.Text = CStr(ReadDataIdInt(10123, SelectedRobot, 0, AxisNumber, 0))
                txt10124.Text = CStr(ReadDataIdInt(10124, SelectedRobot, 0, AxisNumber, 0))

            Else


                ' Any other combination, including both reads failing and returning 0, is shown as
                ' GeneralIO.
                cbLimitInput.SelectedIndex = LimitSelect.GeneralIO
                LimitMode = LimitSelect.GeneralIO

                ' Editable combos let a signal number outside the list be typed; the LostFocus
                ' handlers check and write the typed text.
                cbHome.DropDownStyle = ComboBoxStyle.DropDown
                cbLower.DropDownStyle = ComboBoxStyle.DropDown
                cbUpper.DropDownStyle = ComboBoxStyle.DropDown

                'Config CBs
                cbUpper.Items.Clear()
                cbLower.Items.Clear()
                cbHome.Items.Clear()

                Dim i As Integer
                ' Offers the twelve numbers 10001 through 10012 in each combo.
                For i = 10001 To 10012
                    cbUpper.Items.Add(CStr(i))
                    cbLower.Items.Add(CStr(i))
                    cbHome.Items.Add(CStr(i))
                Next

                Dim tempH As Integer = ReadDataIdInt(10105, SelectedRobot, 0, AxisNumber, 0)
                Dim tempU As Integer = ReadDataIdInt(10106, SelectedRobot, 0, AxisNumber, 0)
                Dim tempL As Integer = ReadDataIdInt(10107, SelectedRobot, 0, AxisNumber, 0)

                ' Setting Text shows the stored number even when it is not a listed entry, such as
                ' the 0 left after HardStop cleared these IDs.
                cbHome.Text = CStr(tempH)
                cbUpper.Text = CStr(tempU)
                cbLower.Text = CStr(tempL)

                lblHome.Text = "Home"
                lblPositive.Text = "Positive"
                lblNegative.Text = "Negative"

                cbUpper.Visible = True
                cbLower.Visible = True
                cbHome.Visible = True
                txt10122.Visible = False
                txt10123.Visible = False
                txt10124.Visible = False

            End If

            noUpdate = False
        End If
    End Sub

    ''' <summary>
    ''' Writes only while connected. Any exception from the put is shown to the user and the panel
    ''' is reloaded from the controller; it is not passed to the caller.
    ''' </summary>
    Private Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        Dim objDataID As DataIDObj

        If GPLCOMM.IsActive Then
            Try
                objDataID = New DataIDObj
                objDataID.objDataID = DataID
                objDataID.objDataUnit1 = Unit1
                objDataID.objDataUnit2 = Unit2
                objDataID.objArrayIdx = ArrayIdx
                ' The value is sent as text: callers pass CStr of a number or the control's text,
                ' and typed text has passed ValidateInput first.
                objDataID.objDataValue = Value

                GPLCOMM.DataIdPut(objDataID)

            Catch ex As Exception
                MessageBox.Show("Could not write data ID " & CStr(DataID) & ": " & ex.Message, "Write Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The reload raises noUpdate while it refills the controls, so the handler that
                ' called this write is not entered again by it.
                UpdateLimitMethod()
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Same pattern as ReadDataIdInt but converts with CSng; Stt gets 0 on success and -999 when
    ''' the get or the conversion throws. While the connection is inactive it returns 0 and leaves
    ''' Stt as the caller set it.
    ''' </summary>
    Private Function ReadDataIdSng(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Single
        Dim objDataID As DataIDObj

        If GPLCOMM.IsActive Then
            Try
                objDataID = New DataIDObj
                objDataID.objDataID = DataID
                objDataID.objDataUnit1 = Unit1
                objDataID.objDataUnit2 = Unit2
                objDataID.objArrayIdx = ArrayIdx

                GPLCOMM.DataIdGet(objDataID)

                Stt = 0
                Return CSng(objDataID.objDataValue)
            Catch ex As Exception
                Stt = -999
                Return CSng(0)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Returns 0 when the read throws, and also when the connection is inactive, since a function
    ''' that falls through returns its default. Only Stt tells a real 0 from a failure. Stt gets
    ''' 0 or -999; only the polarity edits check it.
    ''' </summary>
    Private Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer
        Dim objDataID As DataIDObj

        If GPLCOMM.IsActive Then
            Try
                objDataID = New DataIDObj
                objDataID.objDataID = DataID
                objDataID.objDataUnit1 = Unit1
                objDataID.objDataUnit2 = Unit2
                objDataID.objArrayIdx = ArrayIdx

                GPLCOMM.DataIdGet(objDataID)

                ' Stt is set before the conversion, but a value CInt cannot convert throws on the
                ' next line, and the Catch then resets Stt to -999.
                Stt = 0
                Return CInt(objDataID.objDataValue)
            Catch ex As Exception
                Stt = -999
                Return 0
            End Try
        End If
    End Function

    ''' <summary>
    ''' Writes the home setting for the current mode: a polarity bit of 10104 in Dedicated, the
    ''' picked or typed signal number to 10105 in GeneralIO, and nothing in HardStop.
    ''' cbHome_LostFocus also calls it directly, and its guard limits that path to GeneralIO.
    ''' </summary>
    Private Sub cbHome_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHome.SelectedIndexChanged
        If Not noUpdate Then
            Select Case LimitMode
                Case LimitSelect.Dedicated
                        Dim stt As Integer = 0
                        Dim result As Integer = ReadDataIdInt(10104, SelectedRobot, 0, AxisNumber, stt)
                        ' Stops when the read failed, so the 0 it returned is never written back
                        ' as the whole bit set, which would clear the other polarity bits.
                        If stt <> 0 Then Exit Sub
                        If cbHome.SelectedIndex = 0 Then
                            ' 253 is 255 less 2, so this clears the 2 bit and keeps 1, 4, 8 and
                            ' the other bits below 256; for example, 14 (2 + 4 + 8) becomes 12.
                            ' The Or 2 branch sets the bit again, so 12 becomes 14.
                            WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(result And 253))
                        Else
                            WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(result Or 2))
                        End If
                        ' After each polarity write, 10108 is rewritten as 3, the value
                        ' UpdateLimitMethod reads as Dedicated.
                        WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(3))
                Case LimitSelect.GeneralIO
                    ' In GeneralIO the combo text, whether picked or typed, is sent unchanged as
                    ' the signal number.
                    WriteDataID(10105, SelectedRobot, 0, AxisNumber, cbHome.Text)
                Case LimitSelect.HardStop
                    Exit Select
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as the home handler, using bit 4 of 10104 (mask 251 clears it, so 14 becomes 10)
    ''' and data ID 10106 in GeneralIO.
    ''' </summary>
    Private Sub cbUpper_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUpper.SelectedIndexChanged
        If Not noUpdate Then
            Select Case LimitMode
                Case LimitSelect.Dedicated
                        Dim stt As Integer = 0
                        Dim result As Integer = ReadDataIdInt(10104, SelectedRobot, 0, AxisNumber, stt)
                        If stt <> 0 Then Exit Sub
                        If cbUpper.SelectedIndex = 0 Then
                            WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(result And 251))
                        Else
                            WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(result Or 4))
                        End If
                        WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(3))
                Case LimitSelect.GeneralIO
                    WriteDataID(10106, SelectedRobot, 0, AxisNumber, cbUpper.Text)
                Case LimitSelect.HardStop
                    Exit Select
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as the home handler, using bit 8 of 10104 (mask 247 clears it, so 14 becomes 6)
    ''' and data ID 10107 in GeneralIO.
    ''' </summary>
    Private Sub cbLower_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLower.SelectedIndexChanged
        If Not noUpdate Then
            Select Case LimitMode
                Case LimitSelect.Dedicated
                        Dim stt As Integer = 0
                        Dim result As Integer = ReadDataIdInt(10104, SelectedRobot, 0, AxisNumber, stt)
                        If stt <> 0 Then Exit Sub
                        If cbLower.SelectedIndex = 0 Then
                            WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(result And 247))
                        Else
                            WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(result Or 8))
                        End If
                        WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(3))
                Case LimitSelect.GeneralIO
                    WriteDataID(10107, SelectedRobot, 0, AxisNumber, cbLower.Text)
                Case LimitSelect.HardStop
                    Exit Select
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Turns a user pick into the data ID writes for that mode, then reloads through
    ''' UpdateLimitMethod. The reload sets the selector from what the controller now reports, so a
    ''' failed write shows as the old mode. Dedicated and HardStop ask for confirmation first;
    ''' GeneralIO does not.
    ''' </summary>
    Private Sub cbLimitInput_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLimitInput.SelectedIndexChanged
        If Not noUpdate Then
            Dim result As Integer
            Dim temp As Integer
            Select Case CType(cbLimitInput.SelectedIndex, LimitSelect)

                Case LimitSelect.Dedicated
                    'warn user
                    If MessageBox.Show("Selecting this value will reset parameter that may" & ControlChars.NewLine & _
                        "be defined for Home, Positive and Negative overtravel" & ControlChars.NewLine & _
                        "signals." & ControlChars.NewLine & _
                        "Are you sure?", "Overwrite Settings?", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                        ' Declining writes nothing, puts the selector back on the current mode and
                        ' skips the refresh at the end.
                        noUpdate = True
                        cbLimitInput.SelectedIndex = LimitMode
                        noUpdate = False
                        Exit Sub
                    End If
                    WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(3))

                    ' A 2803 from -4 to -1 is what UpdateLimitMethod reads as HardStop, so a value
                    ' in that range is replaced with 35, which no longer matches that test.
                    temp = ReadDataIdInt(2803, SelectedRobot, 0, AxisNumber, 0)
                    If temp >= -4 And temp <= -1 Then
                        WriteDataID(2803, SelectedRobot, 0, AxisNumber, "35")
                    End If

                Case LimitSelect.GeneralIO

                    ' 10108 must stop reading 3 and 2803 must leave -4 to -1; otherwise the reload
                    ' would show Dedicated or HardStop and the selector would jump back.
                    result = ReadDataIdInt(10108, SelectedRobot, 0, AxisNumber, 0)
                    If result = 3 Then
                        WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(0))
                    End If

                    temp = ReadDataIdInt(2803, SelectedRobot, 0, AxisNumber, 0)
                    If temp >= -4 And temp <= -1 Then
                        WriteDataID(2803, SelectedRobot, 0, AxisNumber, "35")
                    End If


                Case LimitSelect.HardStop
                    'warn user
                    If MessageBox.Show("Selecting this value will reset parameter that may" & ControlChars.NewLine & _
                        "be defined for Home, Positive and Negative overtravel" & ControlChars.NewLine & _
                        "signals." & ControlChars.NewLine & _
                        "Are you sure?", "Overwrite Settings?", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                        noUpdate = True
                        cbLimitInput.SelectedIndex = LimitMode
                        noUpdate = False
                        Exit Sub
                    End If

                    ' A 3 in 10108 must be cleared, because Dedicated takes precedence over
                    ' HardStop in UpdateLimitMethod.
                    result = ReadDataIdInt(10108, SelectedRobot, 0, AxisNumber, 0)
                    If result = 3 Then
                        WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(0))
                    End If

                    ' Zeroes the three general I/O signal IDs, 10105 to 10107.
                    WriteDataID(10105, SelectedRobot, 0, AxisNumber, CStr(0))
                    WriteDataID(10106, SelectedRobot, 0, AxisNumber, CStr(0))
                    WriteDataID(10107, SelectedRobot, 0, AxisNumber, CStr(0))

                    ' Only a 2803 outside -4 to -1 is set to -1; a value already in that range is
                    ' kept.
                    temp = ReadDataIdInt(2803, SelectedRobot, 0, AxisNumber, 0)
                    If (temp < -4 Or temp > -1) Then
                        WriteDataID(2803, SelectedRobot, 0, AxisNumber, "-1")
                    End If

            End Select
            ' UpdateLimitMethod raises noUpdate itself, so the selector change it makes does not
            ' come back into this handler.
            UpdateLimitMethod()
        End If
    End Sub

    ''' <summary>
    ''' IsNumeric decides, so any text VB reads as a number passes; on failure the user is told, and
    ''' the caller writes nothing.
    ''' </summary>
    Private Function ValidateInput(ByVal input As String) As Boolean
        If Not IsNumeric(input) Then
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Commits typed text in GeneralIO only. Empty text is skipped silently, non-numeric text gets
    ''' the ValidateInput message, and a number is written by reusing cbHome_SelectedIndexChanged,
    ''' which sends the text rather than the index.
    ''' </summary>
    Private Sub cbHome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHome.LostFocus
        If LimitMode = LimitSelect.GeneralIO Then
            Dim casted As ComboBox
            casted = CType(sender, ComboBox)
            If casted.Text.Length <> 0 Then
                If ValidateInput(casted.Text) = True Then
                    cbHome_SelectedIndexChanged(sender, e)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Same as cbHome_LostFocus, but for cbLower, writing data ID 10107.
    ''' </summary>
    Private Sub cbLower_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLower.LostFocus
        If LimitMode = LimitSelect.GeneralIO Then
            Dim casted As ComboBox
            casted = CType(sender, ComboBox)
            If casted.Text.Length <> 0 Then
                If ValidateInput(casted.Text) = True Then
                    cbLower_SelectedIndexChanged(sender, e)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as cbHome_LostFocus, but for cbUpper, writing data ID 10106.
    ''' </summary>
    Private Sub cbUpper_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbUpper.LostFocus
        If LimitMode = LimitSelect.GeneralIO Then
            Dim casted As ComboBox
            casted = CType(sender, ComboBox)
            If casted.Text.Length <> 0 Then
                If ValidateInput(casted.Text) = True Then
                    cbUpper_SelectedIndexChanged(sender, e)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter commits at once through the LostFocus handler; e is passed as Nothing, which that
    ''' chain only forwards and never reads. When focus later leaves the box, the same text is
    ''' written again.
    ''' </summary>
    Private Sub cbUpper_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbUpper.KeyDown
        If e.KeyCode = Keys.Enter Then
            cbUpper_LostFocus(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Enter commits cbLower in the same way as cbUpper_KeyDown.
    ''' </summary>
    Private Sub cbLower_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbLower.KeyDown
        If e.KeyCode = Keys.Enter Then
            cbLower_LostFocus(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Enter commits cbHome in the same way as cbUpper_KeyDown.
    ''' </summary>
    Private Sub cbHome_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbHome.KeyDown
        If e.KeyCode = Keys.Enter Then
            cbHome_LostFocus(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Writes data ID 10122 after the same empty-text and numeric checks. It does not test the
    ''' mode, but UpdateLimitMethod shows this box only in HardStop.
    ''' </summary>
    Private Sub txt10122_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt10122.LostFocus
        If GPLCOMM.IsActive Then
            Dim casted As TextBox
            casted = CType(sender, TextBox)
            If casted.Text.Length <> 0 Then
                If ValidateInput(casted.Text) = True Then
                    WriteDataID(10122, SelectedRobot, 0, AxisNumber, casted.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks as txt10122_LostFocus, writing data ID 10123.
    ''' </summary>
    Private Sub txt10123_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt10123.LostFocus
        If GPLCOMM.IsActive Then
            Dim casted As TextBox
            casted = CType(sender, TextBox)
            If casted.Text.Length <> 0 Then
                If ValidateInput(casted.Text) = True Then
                    WriteDataID(10123, SelectedRobot, 0, AxisNumber, casted.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same checks as txt10122_LostFocus, writing data ID 10124.
    ''' </summary>
    Private Sub txt10124_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt10124.LostFocus
        If GPLCOMM.IsActive Then
            Dim casted As TextBox
            casted = CType(sender, TextBox)
            If casted.Text.Length <> 0 Then
                If ValidateInput(casted.Text) = True Then
                    WriteDataID(10124, SelectedRobot, 0, AxisNumber, casted.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter writes the box through its LostFocus handler, and the write happens again when focus
    ''' later leaves.
    ''' </summary>
    Private Sub txt10122_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt10122.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt10122_LostFocus(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Enter writes txt10123 in the same way as txt10122_KeyDown.
    ''' </summary>
    Private Sub txt10123_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt10123.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt10123_LostFocus(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Enter writes txt10124 in the same way as txt10122_KeyDown.
    ''' </summary>
    Private Sub txt10124_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt10124.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt10124_LostFocus(sender, Nothing)
        End If
    End Sub
End Class
