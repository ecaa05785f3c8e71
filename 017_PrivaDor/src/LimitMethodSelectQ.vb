' Edits how one robot axis detects its limits: dedicated input polarities, general I/O numbers, or
' hard-stop parameters, all stored as data IDs read and written through GPLCOMM. GplActivate
' stores the robot and axis, then setLimitMode writes the requested mode's data IDs and calls
' UpdateLimitMethod, which reads them back, picks the mode from data IDs 10108 and 2803, and
' rebuilds the combo boxes and text boxes to match. The change, focus-loss and Enter-key handlers
' then write single edits back. The noUpdate flag keeps those handlers quiet while
' UpdateLimitMethod fills the controls, and the read and write helpers do nothing when GPLCOMM is
' not active.
Imports TcpGplEdit.Communications

Public Class LimitMethodSelectQ

    ''' <summary>
    ''' Passed as the first unit of every data ID read and write.
    ''' </summary>
    Private SelectedRobot As Integer
    ''' <summary>
    ''' Passed as the array index of every data ID read and write, so each axis has its own copy of
    ''' each value.
    ''' </summary>
    Private AxisNumber As Integer = 0
    ''' <summary>
    ''' True only while UpdateLimitMethod fills the controls, so the change handlers skip writing
    ''' back the values it just read.
    ''' </summary>
    Private noUpdate As Boolean = False
    Public Enum LimitSelect
        None = 0
        Dedicated = 1
        GeneralIO = 2
        HardStop = 3
    End Enum
    ''' <summary>
    ''' Chooses what the change handlers write. When GPLCOMM is active, UpdateLimitMethod overwrites
    ''' it with the mode found on the controller.
    ''' </summary>
    Private LimitMode As LimitSelect
    ' needed for CFG functionality
    Public Delegate Sub GPLSelectionChangedEventHandler(ByVal Robot As Integer, ByVal Axis As Integer, ByVal ControlID As Integer)
    ''' <summary>
    ''' Only stored and returned through GplControlID.
    ''' </summary>
    Private ID As Integer = 0
    ''' <summary>
    ''' Shown on lblHome in the Dedicated and GeneralIO layouts, so it must be set before
    ''' GplActivate for the first layout to use it.
    ''' </summary>
    Public HomeLabel As String = "Home"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event GPLSelectionChanged As GPLSelectionChangedEventHandler
    ''' <summary>
    ''' Robot and axis must be stored first, because setLimitMode reads and writes the controller
    ''' with them straight away.
    ''' </summary>
    Public Sub GplActivate(ByVal RobotNum As Integer, ByVal AxisNum As Integer, ByVal mode As LimitSelect)
        SelectedRobot = RobotNum
        AxisNumber = AxisNum
        setLimitMode(mode)
    End Sub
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
    ''' Mode is decided in this order: 10108 equal to 3 means Dedicated even if 2803 is in -4..-1;
    ''' otherwise 2803 in -4..-1 means HardStop; anything else, including the 0 returned by a failed
    ''' read, means GeneralIO. So a requested None never survives a refresh while active, but it
    ''' stays in place when GPLCOMM is inactive because of the early return.
    ''' </summary>
    Private Sub UpdateLimitMethod()
        If GPLCOMM.IsActive = False Then
            Return
        End If
        ' Setting SelectedIndex and Text below raises SelectedIndexChanged; without this flag each
        ' refresh would write the values straight back.
        noUpdate = True
        cbUpper.Enabled = True
        cbLower.Enabled = True
        cbHome.Enabled = True

        Dim Stt As Integer
        Dim LOCOPTION As Integer = ReadDataIdInt(10108, SelectedRobot, 0, AxisNumber, Stt)
        Dim CMTYPE As Integer = ReadDataIdInt(2803, SelectedRobot, 0, AxisNumber, Stt)

        If LOCOPTION = 3 Then
            LimitMode = LimitSelect.Dedicated
            Dim ans As Integer
            ans = ReadDataIdInt(10104, SelectedRobot, 0, AxisNumber, Stt)
            cbHome.Items.Clear()
            cbHome.Items.Add("Active HIGH")
            cbHome.Items.Add("Active LOW")
            cbLower.Items.Clear()
            cbLower.Items.Add("Active HIGH")
            cbLower.Items.Add("Active LOW")
            cbUpper.Items.Clear()
            cbUpper.Items.Add("Active HIGH")
            cbUpper.Items.Add("Active LOW")

            ' DropDownList limits each box to its two polarity entries, unlike the typed-in
            ' numbers allowed in the GeneralIO layout.
            cbHome.DropDownStyle = ComboBoxStyle.DropDownList
            cbLower.DropDownStyle = ComboBoxStyle.DropDownList
            cbUpper.DropDownStyle = ComboBoxStyle.DropDownList

            ' In 10104, the value-2 bit is home, 4 is upper and 8 is lower; a set bit selects
            ' "Active LOW" (index 1). For example ans = 6 shows home LOW, upper LOW and lower
            ' HIGH.
            If (ans And 2) = 2 Then
                cbHome.SelectedIndex = 1
            Else
                cbHome.SelectedIndex = 0
            End If
            If (ans And 4) = 4 Then
                cbUpper.SelectedIndex = 1
            Else
                cbUpper.SelectedIndex = 0
            End If
            If (ans And 8) = 8 Then
                cbLower.SelectedIndex = 1
            Else
                cbLower.SelectedIndex = 0
            End If

            lblHome.Text = HomeLabel
            lblPositive.Text = "Positive"
            lblNegative.Text = "Negative"

            cbUpper.Visible = True
            cbLower.Visible = True
            cbHome.Visible = True
            txt10122.Visible = False
            txt10123.Visible = False
            txt10124.Visible = False

        ElseIf CMTYPE <= -1 And CMTYPE >= -4 Then
            LimitMode = LimitSelect.HardStop
            'do same as automated process
            lblHome.Text = "Env Limit"
            lblPositive.Text = "Pos Tol"
            lblNegative.Text = "Back out dist"

            cbUpper.Visible = False
            cbLower.Visible = False
            cbHome.Visible = False
            txt10122.Visible = True
            txt10123.Visible = True
            txt10124.Visible = True

            ' Values are read as integers, so any fraction stored in these IDs is not shown.
            txt10122.Text = CStr(ReadDataIdInt(10122, SelectedRobot, 0, AxisNumber, Stt))
            txt10123.Text = CStr(ReadDataIdInt(10123, SelectedRobot, 0, AxisNumber, Stt))
            txt10124.Text = CStr(ReadDataIdInt(10124, SelectedRobot, 0, AxisNumber, Stt))
        Else
            LimitMode = LimitSelect.GeneralIO
            ' DropDown lets the user type any number, not just the listed ones; typed text is
            ' checked and written on focus loss or Enter.
            cbHome.DropDownStyle = ComboBoxStyle.DropDown
            cbLower.DropDownStyle = ComboBoxStyle.DropDown
            cbUpper.DropDownStyle = ComboBoxStyle.DropDown

            cbUpper.Items.Clear()
            cbLower.Items.Clear()
            cbHome.Items.Clear()


            ' The list only offers 10001 through 10012 as quick choices.
            For i As Integer = 10001 To 10012
                cbUpper.Items.Add(CStr(i))
                cbLower.Items.Add(CStr(i))
                cbHome.Items.Add(CStr(i))
            Next

            Dim ans As Integer
            Dim H As Integer
            Dim L As Integer
            H = ReadDataIdInt(10105, SelectedRobot, 0, AxisNumber, Stt)
            ans = ReadDataIdInt(10106, SelectedRobot, 0, AxisNumber, Stt)
            L = ReadDataIdInt(10107, SelectedRobot, 0, AxisNumber, Stt)

            ' Text is set instead of SelectedIndex, so a stored number outside the list still
            ' shows. 10105 feeds home, 10106 upper and 10107 lower.
            cbHome.Text = CStr(H)
            cbUpper.Text = CStr(ans)
            cbLower.Text = CStr(L)
            lblHome.Text = HomeLabel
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
    End Sub

    ''' <summary>
    ''' Skips silently when inactive. An exception from the put is shown to the user in a message
    ''' box.
    ''' </summary>
    Private Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)


        If GPLCOMM.IsActive = False Then
            Return
        End If
        Try
            Dim ledit As New DataIDObj

            ledit.objDataID = DataID
            ledit.objDataUnit1 = Unit1
            ledit.objDataUnit2 = Unit2
            ledit.objArrayIdx = ArrayIdx
            ' Every value goes across as a string, so the caller formats numbers with CStr.
            ledit.objDataValue = Value

            GPLCOMM.DataIdPut(ledit)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Data Write Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function ReadDataIdSng(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Single
        If GPLCOMM.IsActive = False Then
            Return 0

        End If
        Try
            Dim ledit As New DataIDObj
            ledit.objDataID = DataID
            ledit.objDataUnit1 = Unit1
            ledit.objDataUnit2 = Unit2
            ledit.objArrayIdx = ArrayIdx

            GPLCOMM.DataIdGet(ledit)
            Stt = 0
            Return CSng(ledit.objDataValue)
        Catch ex As Exception
            Stt = -999
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 both when inactive and on failure. Stt is 0 after a good read, -999 after any
    ''' exception, including a value CInt cannot convert, and is left as passed when inactive.
    ''' </summary>
    Private Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer
        If GPLCOMM.IsActive = False Then
            Return 0
        End If
        Try
            Dim ledit As New DataIDObj
            ledit.objDataID = DataID
            ledit.objDataUnit1 = Unit1
            ledit.objDataUnit2 = Unit2
            ledit.objArrayIdx = ArrayIdx

            GPLCOMM.DataIdGet(ledit)
            Stt = 0
            Return CInt(ledit.objDataValue)
        Catch ex As Exception
            Stt = -999
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' In Dedicated mode this does a read-modify-write of 10104 so the other flags keep their bits.
    ''' Example: H = 14 with index 0 writes 14 And &amp;HFD = 12; index 1 writes 14 Or 2 = 14. The
    ''' masks also clear any bits above the lowest eight. 10108 is then set to 3 again. In GeneralIO
    ''' the box text is written to 10105 as typed. HardStop has no case here and falls to Case Else.
    ''' </summary>
    Private Sub cbHome_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbHome.SelectedIndexChanged
        If noUpdate Then Return
        Select Case LimitMode
            Case LimitSelect.None
                Return
            Case LimitSelect.Dedicated
                ' digital flag changed
                Dim stt As Integer
                Dim H As Integer = ReadDataIdInt(10104, SelectedRobot, 0, AxisNumber, stt)
                ' A failed read returns 0, and writing from it would clear the upper and lower
                ' bits, so nothing is written.
                If stt <> 0 Then Return
                If cbHome.SelectedIndex = 0 Then
                    WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(H And &HFD))
                Else
                    WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(H Or 2))
                End If
                WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(3))
            Case LimitSelect.GeneralIO
                WriteDataID(10105, SelectedRobot, 0, AxisNumber, cbHome.Text)

            Case Else
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Same pattern as the home handler, using the value-4 bit of 10104 (mask &amp;HFB) and data ID
    ''' 10106 for general I/O.
    ''' </summary>
    Private Sub cbUpper_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUpper.SelectedIndexChanged

        If noUpdate Then Return
        Select Case LimitMode
            Case LimitSelect.None
                Return
            Case LimitSelect.Dedicated
                ' digital flag changed
                Dim stt As Integer
                Dim H As Integer = ReadDataIdInt(10104, SelectedRobot, 0, AxisNumber, stt)
                If stt <> 0 Then Return
                If cbUpper.SelectedIndex = 0 Then
                    WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(H And &HFB))
                Else
                    WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(H Or 4))
                End If
                WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(3))
            Case LimitSelect.GeneralIO
                WriteDataID(10106, SelectedRobot, 0, AxisNumber, cbUpper.Text)

            Case Else
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Same pattern as the home handler, using the value-8 bit of 10104 (mask &amp;HF7) and data ID
    ''' 10107 for general I/O.
    ''' </summary>
    Private Sub cbLower_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLower.SelectedIndexChanged

        If noUpdate Then Return
        Select Case LimitMode
            Case LimitSelect.None
                Return
            Case LimitSelect.Dedicated
                ' digital flag changed
                Dim stt As Integer
                Dim H As Integer = ReadDataIdInt(10104, SelectedRobot, 0, AxisNumber, stt)
                If stt <> 0 Then Return
                If cbLower.SelectedIndex = 0 Then
                    WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(H And &HF7))
                Else
                    WriteDataID(10104, SelectedRobot, 0, AxisNumber, CStr(H Or 8))
                End If
                WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(3))
            Case LimitSelect.GeneralIO
                WriteDataID(10107, SelectedRobot, 0, AxisNumber, cbLower.Text)

            Case Else
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Puts the controller into the requested mode. Every branch except Dedicated clears 10108 only
    ''' when it holds 3. Dedicated and GeneralIO move 2803 out of -4..-1 by writing 35. HardStop
    ''' zeroes the three general I/O IDs and writes -1 to 2803 unless it is already in -4..-1. The
    ''' refresh at the end then shows whatever mode the controller reports.
    ''' </summary>
    Private Sub setLimitMode(ByVal newLimit As LimitSelect)
        Dim Stt As Integer
        Select Case newLimit
            Case LimitSelect.None
                Dim LIMIT_CONTROL As Integer = ReadDataIdInt(10108, SelectedRobot, 0, AxisNumber, Stt)
                If LIMIT_CONTROL = 3 Then
                    WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(0))
                End If

            Case LimitSelect.Dedicated
                WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(3))
                Dim CMTYPE As Integer = ReadDataIdInt(2803, SelectedRobot, 0, AxisNumber, Stt)
                If CMTYPE >= -4 And CMTYPE <= -1 Then
                    WriteDataID(2803, SelectedRobot, 0, AxisNumber, "35")
                End If
            Case LimitSelect.GeneralIO
                Dim LIMIT_CONTROL As Integer = ReadDataIdInt(10108, SelectedRobot, 0, AxisNumber, Stt)
                If LIMIT_CONTROL = 3 Then
                    WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(0))
                End If
                Dim CMTYPE As Integer = ReadDataIdInt(2803, SelectedRobot, 0, AxisNumber, Stt)
                If CMTYPE >= -4 And CMTYPE <= -1 Then
                    WriteDataID(2803, SelectedRobot, 0, AxisNumber, "35")
                End If
            Case LimitSelect.HardStop
                Dim LOCOPTION As Integer = ReadDataIdInt(10108, SelectedRobot, 0, AxisNumber, Stt)
                If LOCOPTION = 3 Then
                    WriteDataID(10108, SelectedRobot, 0, AxisNumber, CStr(0))
                End If
                WriteDataID(10105, SelectedRobot, 0, AxisNumber, CStr(0))
                WriteDataID(10106, SelectedRobot, 0, AxisNumber, CStr(0))
                WriteDataID(10107, SelectedRobot, 0, AxisNumber, CStr(0))
                Dim CMTYPE As Integer = ReadDataIdInt(2803, SelectedRobot, 0, AxisNumber, Stt)
                If CMTYPE < -4 Or CMTYPE > -1 Then
                    WriteDataID(2803, SelectedRobot, 0, AxisNumber, "-1")
                End If
        End Select

        ' Set before the refresh, which replaces it with the mode read back from the controller
        ' when GPLCOMM is active.
        LimitMode = newLimit
        UpdateLimitMethod()
    End Sub

    ''' <summary>
    ''' IsNumeric also accepts text such as "1.5" or " 7", and that text is then written as typed.
    ''' </summary>
    Private Function ValidateInput(ByVal input As String) As Boolean
        If Not IsNumeric(input) Then
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Typing into a DropDown box does not raise SelectedIndexChanged, so this is how typed general
    ''' I/O numbers reach the controller. Dedicated boxes are fixed lists and are skipped. Empty
    ''' text is ignored without a message.
    ''' </summary>
    Private Sub cbHome_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbHome.LostFocus
        If LimitMode <> LimitSelect.GeneralIO Then Return
        Dim theBox As ComboBox = CType(sender, ComboBox)
        If theBox.Text.Length = 0 Then Return
        If ValidateInput(theBox.Text) Then
            cbHome_SelectedIndexChanged(sender, e)
        End If
    End Sub

    Private Sub cbLower_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLower.LostFocus
        If LimitMode <> LimitSelect.GeneralIO Then Return
        Dim theBox As ComboBox = CType(sender, ComboBox)
        If theBox.Text.Length = 0 Then Return
        If ValidateInput(theBox.Text) Then
            cbLower_SelectedIndexChanged(sender, e)
        End If
    End Sub

    Private Sub cbUpper_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUpper.LostFocus
        If LimitMode <> LimitSelect.GeneralIO Then Return
        Dim theBox As ComboBox = CType(sender, ComboBox)
        If theBox.Text.Length = 0 Then Return
        If ValidateInput(theBox.Text) Then
            cbUpper_SelectedIndexChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the typed value without moving focus. Nothing is passed as the event args
    ''' because no handler in the chain reads them.
    ''' </summary>
    Private Sub cbUpper_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbUpper.KeyDown
        If e.KeyCode = Keys.Enter Then
            cbUpper_LostFocus(sender, Nothing)
        End If
    End Sub

    Private Sub cbLower_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbLower.KeyDown
        If e.KeyCode = Keys.Enter Then
            cbLower_LostFocus(sender, Nothing)
        End If
    End Sub

    Private Sub cbHome_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbHome.KeyDown
        If e.KeyCode = Keys.Enter Then
            cbHome_LostFocus(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Not gated by LimitMode, but these boxes are only visible in the hard-stop layout. Text is
    ''' written exactly as typed once it passes the numeric check.
    ''' </summary>
    Private Sub txt10122_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt10122.LostFocus
        If GPLCOMM.IsActive Then
            Dim theBox As TextBox = CType(sender, TextBox)
            If theBox.Text.Length = 0 Then Return
            If ValidateInput(theBox.Text) Then
                WriteDataID(10122, SelectedRobot, 0, AxisNumber, theBox.Text)
            End If
        End If
    End Sub

    Private Sub txt10123_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt10123.LostFocus
        If GPLCOMM.IsActive Then
            Dim theBox As TextBox = CType(sender, TextBox)
            If theBox.Text.Length = 0 Then Return
            If ValidateInput(theBox.Text) Then
                WriteDataID(10123, SelectedRobot, 0, AxisNumber, theBox.Text)
            End If
        End If
    End Sub

    Private Sub txt10124_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt10124.LostFocus
        If GPLCOMM.IsActive Then
            Dim theBox As TextBox = CType(sender, TextBox)
            If theBox.Text.Length = 0 Then Return
            If ValidateInput(theBox.Text) Then
                WriteDataID(10124, SelectedRobot, 0, AxisNumber, theBox.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the value through the same path as leaving the box.
    ''' </summary>
    Private Sub txt10122_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt10122.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt10122_LostFocus(sender, Nothing)
        End If
    End Sub

    Private Sub txt10123_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt10123.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt10123_LostFocus(sender, Nothing)
        End If
    End Sub

    Private Sub txt10124_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt10124.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt10124_LostFocus(sender, Nothing)
        End If
    End Sub


End Class
