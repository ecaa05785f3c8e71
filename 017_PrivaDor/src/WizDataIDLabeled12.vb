''' <summary>
''' Shows and edits up to twelve comma-separated values of one data ID, one text box per channel.
''' GPLSetDataID stores the data ID, unit and channel count, then reads the current values through
''' GPLCOMM.DataIdGet and spreads the reply across the boxes. GplIsDynamic can repeat that read on
''' TimerUpdate and block user edits. While the control is editable, leaving a box or pressing Enter
''' checks that the text is numeric, converts it to an integer or a single, and writes it back with
''' GPLCOMM.DataIdPut. The handlers share the noUpdate and isReadOnly flags to decide when a write
''' is suppressed.
''' </summary>
Public Class WizDataIDLabeled12

    ''' <summary>
    ''' Data ID sent in every read and write; it is set only through GPLSetDataID.
    ''' </summary>
    Dim dataID As Integer = 0
    ''' <summary>
    ''' Unit index sent as objDataUnit1 in both reads and writes.
    ''' </summary>
    Dim Unit1Index As Integer = 0
    ''' <summary>
    ''' Number of boxes a read fills. GPLSetNumOfChannels stores it even when it is outside 1 to 12,
    ''' so a value of 0 makes reads fill nothing.
    ''' </summary>
    Dim numOfChannels As Integer = 0
    ''' <summary>
    ''' True by default, so written text is converted with CInt unless GPLDataIsSingle is set to
    ''' True.
    ''' </summary>
    Dim isInteger As Boolean = True
    ''' <summary>
    ''' Array index used for reads. When it is nonzero it also replaces the channel number as the
    ''' array index of writes, and setting it above zero limits the control to one channel.
    ''' </summary>
    Dim AxesSelect As Integer = 0
    ''' <summary>
    ''' Set by GplIsDynamic(True); it swallows typed characters and makes the LostFocus handler skip
    ''' writes.
    ''' </summary>
    Dim isReadOnly As Boolean = False
    ''' <summary>
    ''' Raised around each error message box, because the modal box can take focus from a text box
    ''' and raise LostFocus again; while it is set, the handler exits early instead of writing or
    ''' showing a second box.
    ''' </summary>
    Dim noUpdate As Boolean = False

    Public Property GplAxesSelect() As Integer
        Get
            Return AxesSelect
        End Get
        Set(ByVal value As Integer)
            AxesSelect = value
            ' Order matters: GPLSetDataID later resets the channel count from its own argument, so
            ' set this after GPLSetDataID to keep the single channel. Zero or a negative value
            ' leaves the channel count unchanged.
            If AxesSelect > 0 Then
                GPLSetNumOfChannels = 1
            End If

        End Set
    End Property

    ''' <summary>
    ''' With Activate True the boxes become a polled display: they get flat borders, accept no user
    ''' edits, and UpdateDataIDDisplay runs on each TimerUpdate tick, every UpdateRate milliseconds.
    ''' With False the timer stops and the 3D borders return, and UpdateRate is ignored.
    ''' </summary>
    Public Sub GplIsDynamic(ByVal Activate As Boolean, ByVal UpdateRate As Integer)

        Select Case Activate
            Case True
                isReadOnly = True
                txtCh1.BorderStyle = BorderStyle.FixedSingle
                txtCh2.BorderStyle = BorderStyle.FixedSingle
                txtCh3.BorderStyle = BorderStyle.FixedSingle
                txtCh4.BorderStyle = BorderStyle.FixedSingle
                txtCh5.BorderStyle = BorderStyle.FixedSingle
                txtCh6.BorderStyle = BorderStyle.FixedSingle
                txtCh7.BorderStyle = BorderStyle.FixedSingle
                txtCh8.BorderStyle = BorderStyle.FixedSingle
                txtCh9.BorderStyle = BorderStyle.FixedSingle
                txtCh10.BorderStyle = BorderStyle.FixedSingle
                txtCh11.BorderStyle = BorderStyle.FixedSingle
                txtCh12.BorderStyle = BorderStyle.FixedSingle

                TimerUpdate.Interval = UpdateRate
                TimerUpdate.Enabled = True
            Case False
                ' isReadOnly is cleared before the timer stops, so edits are accepted again at
                ' once.
                isReadOnly = False
                TimerUpdate.Enabled = False
                txtCh1.BorderStyle = BorderStyle.Fixed3D
                txtCh2.BorderStyle = BorderStyle.Fixed3D
                txtCh3.BorderStyle = BorderStyle.Fixed3D
                txtCh4.BorderStyle = BorderStyle.Fixed3D
                txtCh5.BorderStyle = BorderStyle.Fixed3D
                txtCh6.BorderStyle = BorderStyle.Fixed3D
                txtCh7.BorderStyle = BorderStyle.Fixed3D
                txtCh8.BorderStyle = BorderStyle.Fixed3D
                txtCh9.BorderStyle = BorderStyle.Fixed3D
                txtCh10.BorderStyle = BorderStyle.Fixed3D
                txtCh11.BorderStyle = BorderStyle.Fixed3D
                txtCh12.BorderStyle = BorderStyle.Fixed3D

        End Select

    End Sub

    Public Property GplBackgroundColor() As System.Drawing.Color
        Get
            Return txtCh1.BackColor
        End Get
        Set(ByVal Color As System.Drawing.Color)
        End Set
    End Property

    ''' <summary>
    ''' The inverse of isInteger. True makes WriteDataID convert with CSng, so "1.50" is sent as
    ''' "1.5"; False uses CInt.
    ''' </summary>
    Public Property GPLDataIsSingle() As Boolean
        Get
            Return Not isInteger
        End Get
        Set(ByVal value As Boolean)
            isInteger = Not value
        End Set
    End Property

    Public Property GPLSetDescription() As String
        Get
            Return Me.lblDescription.Text
        End Get
        Set(ByVal value As String)
            lblDescription.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Enables the first boxes in order and disables the rest; for example, 3 enables txtCh1 to
    ''' txtCh3. A value outside 1 to 12 matches no case, so the enabled states stay as they were
    ''' while numOfChannels still takes the new value.
    ''' </summary>
    Public WriteOnly Property GPLSetNumOfChannels() As Integer
        Set(ByVal value As Integer)
            Select Case value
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
                    txtCh10.Enabled = False
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = False
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = False
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = False
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = False
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = False
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = False
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = False
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = False
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = True
                    txtCh11.Enabled = False
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = True
                    txtCh11.Enabled = True
                    txtCh12.Enabled = False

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
                    txtCh10.Enabled = True
                    txtCh11.Enabled = True
                    txtCh12.Enabled = True

            End Select
            ' Only the first six labels are shown or hidden here, each tracking its matching box,
            ' so a label set on a disabled channel stays hidden.
            lbl1.Visible = txtCh1.Enabled()
            lbl2.Visible = txtCh2.Enabled()
            lbl3.Visible = txtCh3.Enabled()
            lbl4.Visible = txtCh4.Enabled()
            lbl5.Visible = txtCh5.Enabled()
            lbl6.Visible = txtCh6.Enabled()

            numOfChannels = value
        End Set
    End Property

    ''' <summary>
    ''' Order inside is required: the data ID, unit and channel count must be stored before
    ''' UpdateDataIDDisplay, which reads all three. The channel count argument overrides any
    ''' single-channel limit set earlier through GplAxesSelect.
    ''' </summary>
    Public Sub GPLSetDataID(ByVal UseDataID As Integer, ByVal Unit1 As Integer, ByVal NumOfChannels As Integer)
        dataID = UseDataID
        Unit1Index = Unit1
        GPLSetNumOfChannels = NumOfChannels
        UpdateDataIDDisplay()
    End Sub

    ''' <summary>
    ''' Caption for the first channel box. Its visibility is driven by GPLSetNumOfChannels, not by
    ''' this property.
    ''' </summary>
    Public Property GPLLabel1() As String
        Get
            Return lbl1.Text
        End Get
        Set(ByVal value As String)
            lbl1.Text = value
        End Set
    End Property

    Public Property GPLLabel2() As String
        Get
            Return lbl2.Text
        End Get
        Set(ByVal value As String)
            lbl2.Text = value
        End Set
    End Property

    Public Property GPLLabel3() As String
        Get
            Return lbl3.Text
        End Get
        Set(ByVal value As String)
            lbl3.Text = value
        End Set
    End Property

    Public Property GPLLabel4() As String
        Get
            Return lbl4.Text
        End Get
        Set(ByVal value As String)
            lbl4.Text = value
        End Set
    End Property

    Public Property GPLLabel5() As String
        Get
            Return lbl5.Text
        End Get
        Set(ByVal value As String)
            lbl5.Text = value
        End Set
    End Property

    Public Property GPLLabel6() As String
        Get
            Return lbl6.Text
        End Get
        Set(ByVal value As String)
            lbl6.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reads only when IsConnected is True and uses AxesSelect as the array index, which is 0 when
    ''' no axis is selected. The reply text is split on commas, and item i goes to box i+1 for the
    ''' first numOfChannels items.
    ''' </summary>
    Private Sub UpdateDataIDDisplay()
        Dim ReplyValues As String()
        Dim i As Integer

        If IsConnected = True Then
            Dim Data As New TcpGplEdit.Communications.DataIDObj
            With Data
                .objDataUnit1 = Me.Unit1Index
                .objArrayIdx = AxesSelect
                .objDataID = Me.dataID
            End With
            GPLCOMM.DataIdGet(Data)

            ReplyValues = Data.objDataValue.Split(","c)
            ' Boxes beyond the end of the reply keep their old text. With reply "10,20" and four
            ' channels, txtCh1 and txtCh2 get 10 and 20, and txtCh3 and txtCh4 are untouched.
            ' Items past the twelfth are never shown.
            For i = 0 To Me.numOfChannels - 1
                If ReplyValues.Length - 1 >= i Then
                    Select Case i
                        Case 0
                            Me.txtCh1.Text = ReplyValues(i)
                        Case 1
                            Me.txtCh2.Text = ReplyValues(i)
                        Case 2
                            Me.txtCh3.Text = ReplyValues(i)
                        Case 3
                            Me.txtCh4.Text = ReplyValues(i)
                        Case 4
                            Me.txtCh5.Text = ReplyValues(i)
                        Case 5
                            Me.txtCh6.Text = ReplyValues(i)
                        Case 6
                            Me.txtCh7.Text = ReplyValues(i)
                        Case 7
                            Me.txtCh8.Text = ReplyValues(i)
                        Case 8
                            Me.txtCh9.Text = ReplyValues(i)
                        Case 9
                            Me.txtCh10.Text = ReplyValues(i)
                        Case 10
                            Me.txtCh11.Text = ReplyValues(i)
                        Case 11
                            Me.txtCh12.Text = ReplyValues(i)
                    End Select
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Accepts anything IsNumeric accepts, including decimals and signs; the integer rounding
    ''' happens later, in WriteDataID. Empty text never reaches this check, because the LostFocus
    ''' handler returns first.
    ''' </summary>
    Private Function ValidateInput(ByVal input As String) As Boolean
        If IsNumeric(input) = False Then
            noUpdate = True
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            noUpdate = False
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes only when GPLCOMM.IsActive is True, which is a separate check from the IsConnected
    ''' flag used for reads. The value is converted to the form chosen by GPLDataIsSingle before it
    ''' is sent, so the controller receives a normalized string rather than the raw box text.
    ''' </summary>
    Private Sub WriteDataID(ByVal index As Integer, ByVal value As String)
        If GPLCOMM.IsActive Then
            Dim WriteValue As String
            ' CInt rounds half to even, so "2.5" is written as 2 and "3.5" as 4. A number outside
            ' the Integer range is reported and nothing is written.
            Try
                If isInteger Then
                    WriteValue = CStr(CInt(value))
                Else
                    WriteValue = CStr(CSng(value))
                End If
            Catch ex As OverflowException
                noUpdate = True
                MessageBox.Show("Value Out Of Range", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                noUpdate = False
                Exit Sub
            End Try
            Dim Data As New TcpGplEdit.Communications.DataIDObj
            With Data
                .objDataUnit1 = Me.Unit1Index
                ' With an axis selected, every box writes to that axis index. Otherwise the
                ' channel number from GetChannelNumber is the array index, so txtCh3 writes to
                ' index 3 while reads use index 0.
                If Me.AxesSelect <> 0 Then
                    .objArrayIdx = AxesSelect
                Else
                    .objArrayIdx = index
                End If
                .objDataID = Me.dataID
                .objDataValue = WriteValue
            End With

            GPLCOMM.DataIdPut(Data)
            ' A negative status code means the put failed. The description returned in the object
            ' is shown, and the box keeps the text as typed until the next read.
            If Data.objStatusCode < 0 Then
                noUpdate = True
                MessageBox.Show(Data.objStatusDesc, "Error Writing Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
                noUpdate = False
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps a box name to its channel number without regard to case, so "TxtCh10" gives 10. Any
    ''' other name gives 0, which becomes the write index when no axis is selected.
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

        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Shared entry point for edits. It is skipped while a message box is up or while the control
    ''' is polled, and empty text is ignored, so clearing a box writes nothing.
    ''' </summary>
    Private Sub txtCh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCh1.LostFocus, txtCh2.LostFocus, txtCh3.LostFocus, txtCh4.LostFocus, txtCh5.LostFocus, txtCh6.LostFocus, txtCh7.LostFocus, txtCh8.LostFocus, txtCh9.LostFocus, txtCh10.LostFocus, txtCh11.LostFocus, txtCh12.LostFocus
        If noUpdate = True Or isReadOnly = True Then Exit Sub
        Dim Box As TextBox
        Box = CType(sender, TextBox)
        If Box.Text.Length = 0 Then
            Exit Sub
        End If

        If ValidateInput(Box.Text) Then
            Dim index As Integer = GetChannelNumber(Box.Name)
            WriteDataID(index, Box.Text)
        End If

    End Sub
    ''' <summary>
    ''' Enter reuses the LostFocus path to write without leaving the box. The event args are passed
    ''' as Nothing, which that handler never reads. Leaving the box later runs the same path again
    ''' with the same text.
    ''' </summary>
    Private Sub txtCh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCh1.KeyDown, txtCh2.KeyDown, txtCh3.KeyDown, txtCh4.KeyDown, txtCh5.KeyDown, txtCh6.KeyDown, txtCh7.KeyDown, txtCh8.KeyDown, txtCh9.KeyDown, txtCh10.KeyDown, txtCh11.KeyDown, txtCh12.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        txtCh_LostFocus(sender, Nothing)
    End Sub

    Private Sub WizDataIDLabeled_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Ticks only after GplIsDynamic(True) has enabled the timer. Each tick repeats the full read,
    ''' so the polling rate equals the UpdateRate passed in.
    ''' </summary>
    Private Sub TimerUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerUpdate.Tick
        UpdateDataIDDisplay()
    End Sub

    ''' <summary>
    ''' Setting Handled keeps typed characters out of every box while the control is in polled mode;
    ''' it has no effect while isReadOnly is False.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCh1.KeyPress, txtCh2.KeyPress, txtCh3.KeyPress, txtCh4.KeyPress, txtCh5.KeyPress, txtCh6.KeyPress, txtCh7.KeyPress, txtCh8.KeyPress, txtCh9.KeyPress, txtCh10.KeyPress, txtCh11.KeyPress, txtCh12.KeyPress
        If isReadOnly = True Then
            e.Handled = True
        End If
    End Sub
End Class
