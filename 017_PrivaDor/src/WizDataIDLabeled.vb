' A user control that shows and edits up to four channel values of one controller data item,
' reading and writing through Globals.GPLCOMM. GPLSetDataID stores the data ID, unit and channel
' count, shows that many boxes and labels, then reads the value once, splitting a comma-separated
' reply across the boxes. GplIsDynamic makes the boxes read-only and starts a timer that rereads
' the value on every tick. Otherwise a box that loses focus, or gets Enter, has its text checked
' as numeric and written back. The shared noUpdate flag suppresses writes while an error dialog is
' on screen.
Option Strict Off
Option Explicit On
Imports TcpGplEdit.Communications
Imports System.Windows.Forms.Form


Public Class WizDataIDLabeled
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' dataID and Unit1Index are set only by GPLSetDataID and go into every read and write request.
    ''' </summary>
    Dim dataID As Integer = 0
    Dim Unit1Index As Integer = 0
    ''' <summary>
    ''' Count of boxes filled on each read, stored only through GPLSetNumOfChannels.
    ''' </summary>
    Dim numOfChannels As Integer = 0

    ''' <summary>
    ''' Picks the conversion used before writing: True converts the text to Integer, False to
    ''' Single.
    ''' </summary>
    Dim isInteger As Boolean = True

    ''' <summary>
    ''' When nonzero, names one array element: reads always send it as the array index, including
    ''' zero, and writes use it in place of the box's channel number.
    ''' </summary>
    Dim AxesSelect As Integer = 0

    ''' <summary>
    ''' Set only by GplIsDynamic; while True, keystrokes are swallowed and no writes happen.
    ''' </summary>
    Dim isReadOnly As Boolean = False

    ''' <summary>
    ''' A modal message box takes focus from the text box, raising LostFocus; while this is True
    ''' that handler exits, so it cannot write or show a second dialog.
    ''' </summary>
    Dim noUpdate As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property GplAxesSelect() As Integer
        Get
            Return AxesSelect
        End Get
        Set(ByVal Value As Integer)
            AxesSelect = Value
            ' A single selected element gives a single value, so a positive axis forces one
            ' channel; zero or a negative value leaves the channel count alone.
            If AxesSelect > 0 Then
                Me.GPLSetNumOfChannels = 1
            End If
        End Set
    End Property
    ''' <summary>
    ''' Activate True gives flat borders, blocks editing and rereads every UpdateRate milliseconds;
    ''' False stops the timer and restores 3D borders and editing.
    ''' </summary>
    Public Sub GplIsDynamic(ByVal Activate As Boolean, ByVal UpdateRate As Integer)
        Select Case Activate
            Case True
                isReadOnly = True
                Me.txtCh1.BorderStyle = BorderStyle.FixedSingle
                Me.txtCh2.BorderStyle = BorderStyle.FixedSingle
                Me.txtCh3.BorderStyle = BorderStyle.FixedSingle
                Me.txtCh4.BorderStyle = BorderStyle.FixedSingle
                Me.TimerUpdate.Interval = UpdateRate
                Me.TimerUpdate.Enabled = True
            Case Else
                isReadOnly = False
                Me.TimerUpdate.Enabled = False
                Me.txtCh1.BorderStyle = BorderStyle.Fixed3D
                Me.txtCh2.BorderStyle = BorderStyle.Fixed3D
                Me.txtCh3.BorderStyle = BorderStyle.Fixed3D
                Me.txtCh4.BorderStyle = BorderStyle.Fixed3D
        End Select
    End Sub

    Public Property GplBackgroundColor() As Color
        Get
            Return txtCh1.BackColor
        End Get
        Set(ByVal Value As Color)
            txtCh1.BackColor = Value
            txtCh2.BackColor = Value
            txtCh3.BackColor = Value
            txtCh4.BackColor = Value
        End Set
    End Property

    Public Property GPLDataIsSingle() As Boolean
        Get
            ' Stored inverted in isInteger, so True here means written values are converted as
            ' Single.
            Return Not (isInteger)
        End Get
        Set(ByVal Value As Boolean)
            isInteger = Not (Value)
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

    ''' <summary>
    ''' Values outside 1 to 4 change no visibility but are still stored, and the stored count drives
    ''' the read loop; for example 0 makes the loop fill no boxes.
    ''' </summary>
    Public WriteOnly Property GPLSetNumOfChannels() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 1
                    txtCh1.Visible = True
                    txtCh2.Visible = False
                    txtCh3.Visible = False
                    txtCh4.Visible = False
                    lbl1.Visible = True
                    lbl2.Visible = False
                    lbl3.Visible = False
                    lbl4.Visible = False
                Case 2
                    txtCh1.Visible = True
                    txtCh2.Visible = True
                    txtCh3.Visible = False
                    txtCh4.Visible = False
                    lbl1.Visible = True
                    lbl2.Visible = True
                    lbl3.Visible = False
                    lbl4.Visible = False
                Case 3
                    txtCh1.Visible = True
                    txtCh2.Visible = True
                    txtCh3.Visible = True
                    txtCh4.Visible = False
                    lbl1.Visible = True
                    lbl2.Visible = True
                    lbl3.Visible = True
                    lbl4.Visible = False
                Case 4
                    txtCh1.Visible = True
                    txtCh2.Visible = True
                    txtCh3.Visible = True
                    txtCh4.Visible = True
                    lbl1.Visible = True
                    lbl2.Visible = True
                    lbl3.Visible = True
                    lbl4.Visible = True
            End Select
            numOfChannels = Value
        End Set
    End Property

    Public Sub GPLSetDataID(ByVal UseDataID As Integer, ByVal Unit1 As Integer, ByVal NumOfChannels As Integer)
        dataID = UseDataID
        Unit1Index = Unit1
        ' The count is set before the read so the loop fills the new number of boxes.
        Me.GPLSetNumOfChannels = NumOfChannels
        UpdateDataIDDisplay()
    End Sub

    Public Property GPLLabel1() As String
        Get
            Return lbl1.Text
        End Get
        Set(ByVal Value As String)
            lbl1.Text = Value
        End Set
    End Property

    Public Property GPLLabel2() As String
        Get
            Return lbl2.Text
        End Get
        Set(ByVal Value As String)
            lbl2.Text = Value
        End Set
    End Property

    Public Property GPLLabel3() As String
        Get
            Return lbl3.Text
        End Get
        Set(ByVal Value As String)
            lbl3.Text = Value
        End Set
    End Property

    Public Property GPLLabel4() As String
        Get
            Return lbl4.Text
        End Get
        Set(ByVal Value As String)
            lbl4.Text = Value
        End Set
    End Property

    Private Sub UpdateDataIDDisplay()
        ' With no connection the boxes keep whatever text they had.
        If Globals.IsConnected = False Then
            Exit Sub
        End If

        Dim dataObj As New TcpGplEdit.Communications.DataIDObj
        dataObj.objDataUnit1 = Unit1Index
        dataObj.objArrayIdx = AxesSelect
        dataObj.objDataID = dataID
        Globals.GPLCOMM.DataIdGet(dataObj)
        ' For example, a reply of "1.5,2,3" with two channels puts "1.5" in txtCh1 and "2" in
        ' txtCh2 and ignores the third; a shorter reply leaves the remaining boxes unchanged.
        Dim tempData() As String = dataObj.objDataValue.Split(","c)
        Dim i As Integer
        For i = 0 To (numOfChannels - 1)
            If (tempData.Length - 1 >= i) Then
                Select Case i
                    Case 0
                        txtCh1.Text = tempData(i)
                    Case 1
                        txtCh2.Text = tempData(i)
                    Case 2
                        txtCh3.Text = tempData(i)
                    Case 3
                        txtCh4.Text = tempData(i)
                End Select
            End If

        Next

    End Sub

    Private Function ValidateInput(ByVal input As String) As Boolean
        If IsNumeric(input) = False Then
            noUpdate = True
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            noUpdate = False
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub WriteDataID(ByVal index As Integer, ByVal value As String)
        ' Without active communication the entry is dropped with no message.
        If Globals.GPLCOMM.IsActive = False Then
            Exit Sub
        End If

        Dim tempValue As String
        If isInteger = True Then
            Try
                ' Under Option Strict Off the string converts to Integer with VB rounding, so
                ' "2.5" becomes 2 and "3.7" becomes 4, and the result is stored back as text;
                ' "3000000000" overflows and is reported instead.
                tempValue = CType(value, Integer)
            Catch ex As OverflowException
                noUpdate = True
                MessageBox.Show("Value Out Of Range", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                noUpdate = False
                Exit Sub
            End Try
        Else
            ' The Single result is stored back as its own text form, so "1e3" is sent as "1000".
            tempValue = CType(value, Single)
        End If
        Dim dataObj As New TcpGplEdit.Communications.DataIDObj
        dataObj.objDataUnit1 = Unit1Index
        ' With AxesSelect 2, every box writes to element 2; with AxesSelect 0, txtCh3 writes to
        ' element 3.
        If AxesSelect <> 0 Then
            dataObj.objArrayIdx = AxesSelect
        Else
            dataObj.objArrayIdx = index
        End If
        dataObj.objDataID = dataID
        dataObj.objDataValue = tempValue

        Globals.GPLCOMM.DataIdPut(dataObj)
        ' A negative status code marks a failed write, and the controller's description is shown.
        If dataObj.objStatusCode < 0 Then
            noUpdate = True
            MessageBox.Show(dataObj.objStatusDesc, "Error Writing Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            noUpdate = False
        End If

    End Sub

    ''' <summary>
    ''' The box name is matched without regard to case; any name not listed gives 0.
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
            Case Else
                Return 0
        End Select
    End Function

    Private Sub txtCh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCh3.LostFocus, txtCh2.LostFocus, txtCh1.LostFocus, txtCh4.LostFocus
        ' Skipped in dynamic mode and while an error dialog holds focus; an empty box writes
        ' nothing.
        If noUpdate = True Or isReadOnly = True Then
            Exit Sub
        End If
        Dim tempBox As TextBox
        tempBox = CType(sender, System.Windows.Forms.TextBox)
        If tempBox.Text.Length = 0 Then
            Exit Sub
        End If
        If ValidateInput(tempBox.Text) = False Then
            ' The box shows the controller's value again, so the next focus change does not
            ' report the same entry once more.
            UpdateDataIDDisplay()
            Exit Sub
        End If
        Dim index As Integer = GetChannelNumber(tempBox.Name)
        WriteDataID(index, tempBox.Text)

    End Sub

    Private Sub txtCh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCh4.KeyDown, txtCh3.KeyDown, txtCh2.KeyDown, txtCh1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same validate-and-write path at once; the handler never reads its
            ' event argument, so Nothing is passed.
            Call txtCh_LostFocus(sender, Nothing)
        End If
    End Sub

    Private Sub WizDataIDLabeled_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TimerUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpdate.Tick
        ' Fires only after GplIsDynamic has enabled the timer.
        UpdateDataIDDisplay()
    End Sub

    Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCh1.KeyPress, txtCh2.KeyPress, txtCh3.KeyPress, txtCh4.KeyPress
        If isReadOnly = True Then
            ' Marking the key handled keeps typed characters out of the box in dynamic mode.
            e.Handled = True
        End If
    End Sub

End Class
