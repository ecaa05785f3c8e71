''' <summary>
''' A user control that shows up to four channel values for one data ID, read over GPLCOMM, and
''' writes edited values back. GPLSetDataID stores the data ID, unit index and channel count, shows
''' that many text boxes, and then reads the current values when IsConnected is True. When a box
''' loses focus or the user presses Enter in it, the text is checked to be numeric, converted to
''' Integer or Single according to GPLDataIsSingle, and sent with DataIdPut. The noUpdate flag is
''' True only while a message box is open, so the focus loss that the box causes does not start
''' another write.
''' </summary>
Public Class WizDataID
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

Private dataID As Integer = 0
    Private Unit1Index As Integer = 0
    Private numOfChannels As Integer = 0
    Private isInteger As Boolean = True
    Private AxesSelect As Integer = 0
    Private noUpdate As Boolean = False

#End Region

#Region " User Properties "

    Public Property GplAxesSelect() As Integer
        Get
            Return AxesSelect
        End Get
        Set(ByVal Value As Integer)
            AxesSelect = Value
            ' A nonzero axis limits the control to one visible box, because reads and writes then
            ' use AxesSelect as the array index instead of the channel number.
            If AxesSelect > 0 Then GPLSetNumOfChannels = 1
        End Set
    End Property

    Public Property GPLDataIsSingle() As Boolean
        Get
            ' The value is stored inverted in isInteger, so by default entered values are
            ' converted to Integer.
            Return Not isInteger
        End Get
        Set(ByVal Value As Boolean)
            isInteger = Not Value
        End Set
    End Property


Public Property GPLSetDescription() As String
        Get
            Return lblDescription.Text
        End Get
        Set(ByVal Value As String)
            lblDescription.Text = Value
        End Set
    End Property

    Public Property GPLSetNumOfChannels() As Integer
        Get
            Return numOfChannels
        End Get
        Set(ByVal Value As Integer)
            ' Values outside 1 to 4 leave visibility unchanged but are still stored, and
            ' UpdateDataIDDisplay loops over the stored count.
            Select Case Value
                Case 1
                    txtCh1.Visible = True
                    txtCh2.Visible = False
                    txtCh3.Visible = False
                    txtCh4.Visible = False
                Case 2
                    txtCh1.Visible = True
                    txtCh2.Visible = True
                    txtCh3.Visible = False
                    txtCh4.Visible = False
                Case 3
                    txtCh1.Visible = True
                    txtCh2.Visible = True
                    txtCh3.Visible = True
                    txtCh4.Visible = False
                Case 4
                    txtCh1.Visible = True
                    txtCh2.Visible = True
                    txtCh3.Visible = True
                    txtCh4.Visible = True
            End Select
            numOfChannels = Value
        End Set
    End Property


#End Region

#Region " Methods "

    Public Sub GPLSetDataID(ByVal UseDataID As Integer, ByVal Unit1 As Integer, ByVal NumOfChannels As Integer)

        dataID = UseDataID

        Unit1Index = Unit1

        ' The channel count is set before the read, so that UpdateDataIDDisplay fills the boxes
        ' for the new count.
        GPLSetNumOfChannels = NumOfChannels


        UpdateDataIDDisplay()
    End Sub

    Private Sub UpdateDataIDDisplay()
        If IsConnected=True Then
            Dim TXD As New TcpGplEdit.Communications.DataIDObj
            TXD.objDataUnit1 = Unit1Index
            TXD.objArrayIdx = AxesSelect
            TXD.objDataID = dataID
            GPLCOMM.DataIdGet(TXD)
            ' The reply holds one comma-separated field per channel. For example, "10,20" with
            ' three channels fills txtCh1 and txtCh2, and the length check below leaves txtCh3
            ' unchanged.
            Dim valueArray() As String = TXD.objDataValue.Split(New Char() {","c})
            Dim indx As Integer

            For indx = 0 To numOfChannels - 1
                If (valueArray.Length - 1) >= indx Then
                    Select Case indx
                        Case 0
                            txtCh1.Text = valueArray(indx)
                        Case 1
                            txtCh2.Text = valueArray(indx)
                        Case 2
                            txtCh3.Text = valueArray(indx)
                        Case 3
                            txtCh4.Text = valueArray(indx)
                    End Select
                End If

            Next
        End If
    End Sub

    Private Function ValidateInput(ByVal input As String) As Boolean
        If IsNumeric(input) = False Then
            noUpdate = True
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            noUpdate = False
            Return False
        End If
        Return True
    End Function

    Private Sub WriteDataID(ByVal index As Integer, ByVal value As String)
        If GPLCOMM.IsActive Then
            Dim sendValue As String
            Try
                If isInteger = True Then
                    ' CInt rounds half to even, so "2.5" is sent as "2" and "3.5" as "4"; values
                    ' outside the Integer range are reported below and not sent.
                    sendValue = CStr(CInt(value))
                Else
                    ' CSng can also overflow for very large text, which the Catch below reports in
                    ' the same way.
                    sendValue = CStr(CSng(value))
                End If
            Catch ex As OverflowException
                noUpdate = True
                MessageBox.Show("Value Out Of Range", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                noUpdate = False
                Return
            End Try
            Dim TXD As New TcpGplEdit.Communications.DataIDObj

            TXD.objDataUnit1 = Unit1Index
            ' With an axis selected, every box writes to that index; otherwise the box's channel
            ' number, 1 to 4, is used as the array index.
            If AxesSelect <> 0 Then
                TXD.objArrayIdx = AxesSelect
            Else
                TXD.objArrayIdx = index

            End If
            TXD.objDataID = dataID
            TXD.objDataValue = sendValue
            GPLCOMM.DataIdPut(TXD)
            ' A negative status code is shown to the user with the description returned by the
            ' device; the box keeps the rejected text.
            If TXD.objStatusCode < 0 Then
                noUpdate = True
                MessageBox.Show(TXD.objStatusDesc, "Error Writing Value", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                noUpdate = False
            End If

        End If
    End Sub

    Private Function GetChannelNumber(ByVal BoxName As String) As Integer
        ' The match ignores case. Any name that is not listed returns 0, which WriteDataID would
        ' then use as the array index.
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
        End Select
        Return 0
    End Function

#End Region

#Region " Event Subs "

    Private Sub txtCh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCh1.LostFocus, txtCh2.LostFocus, txtCh3.LostFocus, txtCh4.LostFocus
        ' This skips writes while a message box from this control is open, because that box takes
        ' focus away from the text box.
        If noUpdate Then Exit Sub
        Dim caller As TextBox = CType(sender, TextBox)
        Dim chanNumber As Integer

        ' Empty text is ignored, so clearing a box sends nothing.
        If Len(caller.Text) > 0 Then
            If ValidateInput(caller.Text) = True Then
                chanNumber = GetChannelNumber(caller.Name)
                WriteDataID(chanNumber, caller.Text)
            End If
        End If

    End Sub

    Private Sub txtCh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCh1.KeyDown, txtCh2.KeyDown, txtCh3.KeyDown, txtCh4.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Enter writes the value without moving focus. When the box later loses focus, the
            ' same value is validated and written again.
            txtCh_LostFocus(sender, Nothing)
        End If

    End Sub

#End Region


End Class
