''' <summary>
''' A user control with twelve channel text boxes that shows and edits the values of one data ID
''' through GPLCOMM. A host sets the description, tooltips, value type, axis and servo flag first,
''' then calls GPLSetDataID. GPLSetDataID stores the ID and unit, enables the first N boxes and
''' reads the current comma-separated values into them. When a box loses focus or gets Return, its
''' text is checked as numeric, converted to Integer or Single, written for that channel or the
''' fixed axis, and GplFieldChanged is raised. The shared noUpdate flag stops that write-back while
''' a message box is open or after GPLForceValue, and any key press in a box clears it.
''' </summary>
Public Class WizDataID12

    ''' <summary>
    ''' Raised by the LostFocus handler after WriteDataID returns, whether the write succeeded,
    ''' failed or was skipped. The argument is the box's channel, 1 to 12, or 0 if its name is not
    ''' recognized.
    ''' </summary>
    Event GplFieldChanged(ByVal FieldNumber As Integer)

    ''' <summary>
    ''' Sent as objDataID in every read and write, and set only by GPLSetDataID.
    ''' </summary>
    Dim dataID As Integer = 0
    ''' <summary>
    ''' Sent as objDataUnit1 in reads and writes, and passed as the unit to the servo lookup in
    ''' UpdateDataIDDisplay.
    ''' </summary>
    Dim Unit1Index As Integer = 0
    ''' <summary>
    ''' Count of leading boxes that are enabled and filled on a read. It stays 0 until set, so a
    ''' read before then fills no box.
    ''' </summary>
    Dim numOfChannels As Integer = 0
    ''' <summary>
    ''' Picks CInt or CSng in WriteDataID. It is exposed inverted through GPLDataIsSingle, so the
    ''' default is integer conversion.
    ''' </summary>
    Dim isInteger As Boolean = True
    ''' <summary>
    ''' Used as the array index for every read. When nonzero, it also replaces the box's channel
    ''' number as the index of every write, so all boxes write to the same element.
    ''' </summary>
    Dim AxesSelect As Integer = 0
    ''' <summary>
    ''' While True, the LostFocus handler does nothing. It is raised around each message box because
    ''' a modal dialog takes focus from the box, and the resulting LostFocus would otherwise
    ''' validate and write the same text again.
    ''' </summary>
    Dim noUpdate As Boolean = False
    ''' <summary>
    ''' When True, a read also checks the servo and marks channels as "Remote".
    ''' </summary>
    Dim isServoParameter As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Setting any positive axis narrows the control to one enabled box, while zero or a negative
    ''' value leaves the channel count as it was. GPLSetDataID sets the count again from its own
    ''' argument, so an axis set before that call is overridden by the count passed there.
    ''' </summary>
    Public Property GplAxesSelect() As Integer
        Get
            Return AxesSelect
        End Get
        Set(ByVal Value As Integer)
            AxesSelect = Value
            If AxesSelect > 0 Then
                GPLSetNumOfChannels = 1
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only stored here and read by UpdateDataIDDisplay, so it affects nothing until the next
    ''' GPLSetDataID call.
    ''' </summary>
    Public Property GPLIsServoParameter() As Boolean
        Get
            Return isServoParameter
        End Get
        Set(ByVal Value As Boolean)
            isServoParameter = Value
        End Set
    End Property

    ''' <summary>
    ''' An inverse view of isInteger: True makes WriteDataID send CSng text, and False sends CInt
    ''' text.
    ''' </summary>
    Public Property GPLDataIsSingle() As Boolean
        Get
            Return Not isInteger
        End Get
        Set(ByVal Value As Boolean)
            isInteger = Not Value
        End Set
    End Property

    ''' <summary>
    ''' Backed directly by the label's text with no field of its own.
    ''' </summary>
    Public Property GPLSetDescription() As String
        Get
            Return lblDescription.Text
        End Get
        Set(ByVal Value As String)
            lblDescription.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Element i becomes the tooltip of box i, so element 0 is never used and callers pass a
    ''' 1-based array. For example, an array of length 4 sets tips on boxes 1 to 3 and leaves boxes
    ''' 4 to 12 as they were. Elements past 12 are ignored.
    ''' </summary>
    Public Sub GplSetToolTip(ByVal ChannelStr() As String)
        For i As Integer = 1 To ChannelStr.Length - 1
            Select Case i
                Case 1
                    ToolTip1.SetToolTip(txtCh1, ChannelStr(i))
                Case 2
                    ToolTip1.SetToolTip(txtCh2, ChannelStr(i))
                Case 3
                    ToolTip1.SetToolTip(txtCh3, ChannelStr(i))
                Case 4
                    ToolTip1.SetToolTip(txtCh4, ChannelStr(i))
                Case 5
                    ToolTip1.SetToolTip(txtCh5, ChannelStr(i))
                Case 6
                    ToolTip1.SetToolTip(txtCh6, ChannelStr(i))
                Case 7
                    ToolTip1.SetToolTip(txtCh7, ChannelStr(i))
                Case 8
                    ToolTip1.SetToolTip(txtCh8, ChannelStr(i))
                Case 9
                    ToolTip1.SetToolTip(txtCh9, ChannelStr(i))
                Case 10
                    ToolTip1.SetToolTip(txtch10, ChannelStr(i))
                Case 11
                    ToolTip1.SetToolTip(txtch11, ChannelStr(i))
                Case 12
                    ToolTip1.SetToolTip(txtch12, ChannelStr(i))
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Enables boxes 1 through Value and disables the rest, which also re-enables boxes an earlier
    ''' servo check disabled. A value outside 1 to 12 changes no box but is still stored.
    ''' </summary>
    Public WriteOnly Property GPLSetNumOfChannels() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 1
                    txtCh1.Enabled = True
                    txtCh2.Enabled = False
                    txtCh3.Enabled = False
                    txtCh4.Enabled = False
                    txtCh5.Enabled = False
                    txtCh6.Enabled = False
                    txtCh7.Enabled = False
                    txtCh8.Enabled = False
                    txtCh9.Enabled = False
                    txtch10.Enabled = False
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 2
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = False
                    txtCh4.Enabled = False
                    txtCh5.Enabled = False
                    txtCh6.Enabled = False
                    txtCh7.Enabled = False
                    txtCh8.Enabled = False
                    txtCh9.Enabled = False
                    txtch10.Enabled = False
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 3
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = False
                    txtCh5.Enabled = False
                    txtCh6.Enabled = False
                    txtCh7.Enabled = False
                    txtCh8.Enabled = False
                    txtCh9.Enabled = False
                    txtch10.Enabled = False
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 4
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = True
                    txtCh5.Enabled = False
                    txtCh6.Enabled = False
                    txtCh7.Enabled = False
                    txtCh8.Enabled = False
                    txtCh9.Enabled = False
                    txtch10.Enabled = False
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 5
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = True
                    txtCh5.Enabled = True
                    txtCh6.Enabled = False
                    txtCh7.Enabled = False
                    txtCh8.Enabled = False
                    txtCh9.Enabled = False
                    txtch10.Enabled = False
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 6
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = True
                    txtCh5.Enabled = True
                    txtCh6.Enabled = True
                    txtCh7.Enabled = False
                    txtCh8.Enabled = False
                    txtCh9.Enabled = False
                    txtch10.Enabled = False
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 7
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = True
                    txtCh5.Enabled = True
                    txtCh6.Enabled = True
                    txtCh7.Enabled = True
                    txtCh8.Enabled = False
                    txtCh9.Enabled = False
                    txtch10.Enabled = False
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 8
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = True
                    txtCh5.Enabled = True
                    txtCh6.Enabled = True
                    txtCh7.Enabled = True
                    txtCh8.Enabled = True
                    txtCh9.Enabled = False
                    txtch10.Enabled = False
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 9
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = True
                    txtCh5.Enabled = True
                    txtCh6.Enabled = True
                    txtCh7.Enabled = True
                    txtCh8.Enabled = True
                    txtCh9.Enabled = True
                    txtch10.Enabled = False
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 10
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = True
                    txtCh5.Enabled = True
                    txtCh6.Enabled = True
                    txtCh7.Enabled = True
                    txtCh8.Enabled = True
                    txtCh9.Enabled = True
                    txtch10.Enabled = True
                    txtch11.Enabled = False
                    txtch12.Enabled = False
                Case 11
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = True
                    txtCh5.Enabled = True
                    txtCh6.Enabled = True
                    txtCh7.Enabled = True
                    txtCh8.Enabled = True
                    txtCh9.Enabled = True
                    txtch10.Enabled = True
                    txtch11.Enabled = True
                    txtch12.Enabled = False
                Case 12
                    txtCh1.Enabled = True
                    txtCh2.Enabled = True
                    txtCh3.Enabled = True
                    txtCh4.Enabled = True
                    txtCh5.Enabled = True
                    txtCh6.Enabled = True
                    txtCh7.Enabled = True
                    txtCh8.Enabled = True
                    txtCh9.Enabled = True
                    txtch10.Enabled = True
                    txtch11.Enabled = True
                    txtch12.Enabled = True
            End Select
            ' Stored after the enable step, so UpdateDataIDDisplay fills exactly this many boxes,
            ' capped at 12 by its Select Case.
            numOfChannels = Value
        End Set
    End Property

    ''' <summary>
    ''' The order matters. The ID and unit must be stored and the boxes re-enabled before the read,
    ''' because UpdateDataIDDisplay uses all three and may then disable boxes for the servo check.
    ''' </summary>
    Public Sub GPLSetDataID(ByVal UseDataID As Integer, ByVal Unit1 As Integer, ByVal NumOfChannels As Integer)
        dataID = UseDataID
        Unit1Index = Unit1
        GPLSetNumOfChannels = NumOfChannels
        UpdateDataIDDisplay()
    End Sub


    ''' <summary>
    ''' Setting noUpdate first keeps a forced value from being written back when the box later loses
    ''' focus, until the next key press in a box clears it. An Index outside 1 to 12 changes no
    ''' box, but the flag is still set.
    ''' </summary>
    Public Sub GPLForceValue(ByVal Index As Integer, ByVal Value As String)

        noUpdate = True

        Select Case Index
            Case 1
                txtCh1.Text = Value
            Case 2
                txtCh2.Text = Value
            Case 3
                txtCh3.Text = Value
            Case 4
                txtCh4.Text = Value
            Case 5
                txtCh5.Text = Value
            Case 6
                txtCh6.Text = Value
            Case 7
                txtCh7.Text = Value
            Case 8
                txtCh8.Text = Value
            Case 9
                txtCh9.Text = Value
            Case 10
                txtch10.Text = Value
            Case 11
                txtch11.Text = Value
            Case 12
                txtch12.Text = Value
        End Select

    End Sub

    ''' <summary>
    ''' Runs only when IsConnected and GPLCOMM.IsActive are both true; otherwise every box keeps its
    ''' current text. The reply is split on commas, and element i goes to box i+1 for the first
    ''' numOfChannels elements. For example, with 2 channels and a reply of "1.5,2,3", box 1 gets
    ''' "1.5", box 2 gets "2", and "3" is dropped.
    ''' </summary>
    Private Sub UpdateDataIDDisplay()

        Dim ValArray() As String
        Dim i As Integer

        If IsConnected AndAlso GPLCOMM.IsActive Then
            Dim comdat As New TcpGplEdit.Communications.DataIDObj()
            comdat.objDataUnit1 = Unit1Index
            ' The array index comes from AxesSelect, not from a channel, so every read with no
            ' axis set uses index 0.
            comdat.objArrayIdx = AxesSelect
            comdat.objDataID = dataID
            ' DataIdGet fills objDataValue on the same object, which is then split below.
            Call GPLCOMM.DataIdGet(comdat)

            ValArray = comdat.objDataValue.Split(","c)
            For i = 0 To numOfChannels - 1
                ' A reply with fewer values than channels leaves the remaining boxes with their
                ' old text, instead of indexing past the array.
                If ValArray.Length - 1 >= i Then
                    Select Case i
                        Case 0
                            txtCh1.Text = ValArray(i)
                        Case 1
                            txtCh2.Text = ValArray(i)
                        Case 2
                            txtCh3.Text = ValArray(i)
                        Case 3
                            txtCh4.Text = ValArray(i)
                        Case 4
                            txtCh5.Text = ValArray(i)
                        Case 5
                            txtCh6.Text = ValArray(i)
                        Case 6
                            txtCh7.Text = ValArray(i)
                        Case 7
                            txtCh8.Text = ValArray(i)
                        Case 8
                            txtCh9.Text = ValArray(i)
                        Case 9
                            txtch10.Text = ValArray(i)
                        Case 10
                            txtch11.Text = ValArray(i)
                        Case 11
                            txtch12.Text = ValArray(i)
                    End Select
                End If

            Next

            ' A second read through ReadDataIdStr, with ID 2013 for the same unit, is split the
            ' same way. Each of the first numOfChannels entries that converts to zero disables its
            ' box and shows "Remote". A disabled box cannot take focus, so that text is never
            ' written back. A non-numeric entry makes CDbl throw out of this method.
            If isServoParameter Then
                ' Determine what is turned off in the servo
                Dim ValArray2() As String = ReadDataIdStr(2013, Unit1Index, 0, 0, 0).Split(","c)
                For i = 0 To numOfChannels - 1
                    If ValArray2.Length - 1 >= i Then
                        Select Case i
                            Case 0
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtCh1.Enabled = False
                                    txtCh1.Text = "Remote"
                                End If
                            Case 1
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtCh2.Enabled = False
                                    txtCh2.Text = "Remote"
                                End If
                            Case 2
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtCh3.Enabled = False
                                    txtCh3.Text = "Remote"
                                End If
                            Case 3
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtCh4.Enabled = False
                                    txtCh4.Text = "Remote"
                                End If
                            Case 4
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtCh5.Enabled = False
                                    txtCh5.Text = "Remote"
                                End If
                            Case 5
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtCh6.Enabled = False
                                    txtCh6.Text = "Remote"
                                End If
                            Case 6
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtCh7.Enabled = False
                                    txtCh7.Text = "Remote"
                                End If
                            Case 7
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtCh8.Enabled = False
                                    txtCh8.Text = "Remote"
                                End If
                            Case 8
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtCh9.Enabled = False
                                    txtCh9.Text = "Remote"
                                End If
                            Case 9
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtch10.Enabled = False
                                    txtch10.Text = "Remote"
                                End If
                            Case 10
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtch11.Enabled = False
                                    txtch11.Text = "Remote"
                                End If
                            Case 11
                                If CDbl(ValArray2(i)) = 0 Then
                                    txtch12.Enabled = False
                                    txtch12.Text = "Remote"
                                End If
                        End Select
                    End If
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' IsNumeric accepts text such as "1e3" or " 5 ". Empty text never gets here, because the
    ''' LostFocus handler checks length first. The flag is raised only while the dialog is shown.
    ''' </summary>
    Private Function ValidateInput(ByVal input As String) As Boolean

        If Not IsNumeric(input) Then
            noUpdate = True
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            noUpdate = False
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Does nothing, with no message, when GPLCOMM is inactive. Otherwise the text is reformatted
    ''' before sending. In integer mode "12.7" goes out as "13"; in single mode the text passes
    ''' through CSng, so the sent string is the Single's own formatting.
    ''' </summary>
    Private Sub WriteDataID(ByVal index As Integer, ByVal value As String)
        Dim DataVal As String

        If GPLCOMM.IsActive Then
            ' CInt rounds halves to even, so "2.5" is sent as 2 and "3.5" as 4. Text outside the
            ' Int32 range is reported and nothing is sent.
            Try
                ' Only OverflowException is caught here, so ValidateInput must run first to keep
                ' non-numeric text from reaching CInt or CSng.
                If isInteger Then
                    DataVal = CStr(CInt(value))
                Else
                    DataVal = CStr(CSng(value))
                End If
            Catch ex As OverflowException
                noUpdate = True
                MessageBox.Show("Value Out Of Range", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                noUpdate = False
                Exit Sub
            End Try
            Dim ComDat As New TcpGplEdit.Communications.DataIDObj()
            ComDat.objDataUnit1 = Unit1Index
            ' For example, with AxesSelect set to 3, an edit in box 1 is written to array index 3.
            ' With no axis set, box 5 writes to index 5.
            If AxesSelect <> 0 Then
                ComDat.objArrayIdx = AxesSelect
            Else
                ComDat.objArrayIdx = index
            End If
            ComDat.objDataID = dataID
            ComDat.objDataValue = DataVal
            Call GPLCOMM.DataIdPut(ComDat)

            ' A negative status from DataIdPut is shown with its description, and the box keeps
            ' the rejected text. Nothing re-reads the value.
            If ComDat.objStatusCode < 0 Then
                noUpdate = True
                MessageBox.Show(ComDat.objStatusDesc, "Error Writing Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
                noUpdate = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' The name is lowercased because the designer names mix "txtCh" and "txtch". Any other name
    ''' returns 0, which WriteDataID would then use as the array index when no axis is set.
    ''' </summary>
    Private Function GetChannelNumber(ByVal BoxName As String) As Integer
        Select Case BoxName.ToLower
            Case "txtch1"
                Return 1
            Case "txtch2"
                Return 2
            Case "txtch3"
                Return 3
            Case "txtch4"
                Return 4
            Case "txtch5"
                Return 5
            Case "txtch6"
                Return 6
            Case "txtch7"
                Return 7
            Case "txtch8"
                Return 8
            Case "txtch9"
                Return 9
            Case "txtch10"
                Return 10
            Case "txtch11"
                Return 11
            Case "txtch12"
                Return 12
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Shared by all twelve boxes. It is skipped while noUpdate is set, and an empty box is
    ''' ignored, with no write and no event. Otherwise the text is validated, written, and the event
    ''' is raised with the channel number.
    ''' </summary>
    Private Sub txtCh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCh1.LostFocus, txtCh2.LostFocus, txtCh3.LostFocus, txtCh4.LostFocus, txtCh5.LostFocus, txtCh6.LostFocus, txtCh7.LostFocus, txtCh8.LostFocus, txtCh9.LostFocus, txtch10.LostFocus, txtch11.LostFocus, txtch12.LostFocus

        If Not noUpdate Then
            Dim textbox As System.Windows.Forms.TextBox
            textbox = CType(sender, System.Windows.Forms.TextBox)
            If textbox.Text.Length <> 0 Then
                If ValidateInput(textbox.Text) Then
                    Dim ChanNum As Integer = GetChannelNumber(textbox.Name)
                    WriteDataID(ChanNum, textbox.Text)
                    RaiseEvent GplFieldChanged(ChanNum)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any key clears noUpdate, so write-back resumes after a forced value or a dialog. Return
    ''' calls the LostFocus handler directly, so the value is written at once and again when focus
    ''' later leaves the box. Passing Nothing works because that handler never reads its event
    ''' arguments.
    ''' </summary>
    Private Sub txtCh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCh1.KeyDown, txtCh2.KeyDown, txtCh3.KeyDown, txtCh4.KeyDown, txtCh5.KeyDown, txtCh6.KeyDown, txtCh7.KeyDown, txtCh8.KeyDown, txtCh9.KeyDown, txtch10.KeyDown, txtch11.KeyDown, txtch12.KeyDown
        noUpdate = False
        Select Case e.KeyCode
            Case Keys.Return
                txtCh_LostFocus(sender, Nothing)
        End Select
    End Sub

    Private Sub txtCh1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCh1.TextChanged

    End Sub
End Class
