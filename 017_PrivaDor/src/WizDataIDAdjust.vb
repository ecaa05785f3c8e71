''' <summary>
''' A user control that shows one device data value in a text box and lets the user type a new value
''' or nudge it up or down by a chosen step. Reads go through UpdateDataIDDisplay and writes through
''' WriteDataID. Both build a DataIDObj from the same dataID, unit and array index fields, so those
''' fields should be set before GplUpdate or any edit. A typed value is checked against IdType and
''' written when the box loses focus or Enter is pressed. The plus and minus buttons clamp to the
''' bounds, write, then read back.
''' </summary>
Public Class WizDataIDAdjust
    Inherits UserControl

    Enum GplDataIdType
        tyString
        tySingle
        tyInteger
    End Enum

    ' MEMBER VARIABLES
    Public dataID As Integer = 0   ' The ID of the data being set/queried
    Public Unit1Index As Integer = 0  ' If the data gets/sets require a unit number, it goes here.
    Public Unit2Index As Integer = 0  ' If the data gets/sets require a second unit number, it goes here. (Only used in limited cases)
    Public ArrayIndex As Integer = 0
    ''' <summary>
    ''' Picks both the check in ValidateInput and the encoding in WriteDataID; tyString skips the
    ''' numeric check and is sent as typed.
    ''' </summary>
    Public IdType As GPLDataIdType = WizDataIDAdjust.GplDataIdType.tySingle
    ''' <summary>
    ''' Step for the plus and minus buttons, reloaded from cbAmount on each refresh and when a list
    ''' entry is picked.
    ''' </summary>
    Public AdjustAmount As Single = 0.001
    Private noUpdate As Boolean = False ' Used so no event can update/write data while the update routine is running.
    ''' <summary>
    ''' minValue and maxValue bound only the button steps; typed values are written without being
    ''' compared to them.
    ''' </summary>
    Public minValue As Single = 0
    Public maxValue As Single = 0

    Public Property GplMinValue() As Single
        Get
            Return minValue
        End Get
        Set(ByVal Value As Single)
            minValue = Value
        End Set
    End Property
    Public Property GplMaxValue() As Single
        Get
            Return maxValue
        End Get
        Set(ByVal Value As Single)
            maxValue = Value
        End Set
    End Property
    Public Property GPLAdjustAmount() As Single
        Get
            Return AdjustAmount
        End Get
        Set(ByVal Value As Single)
            AdjustAmount = Value
            ' Keeps the combo showing the current step; the Single is converted to text
            ' implicitly.
            cbAmount.Text = Value
        End Set
    End Property

    Public Property GPLSetDescription() As String
        Get
            Return Me.lblDescription.Text
        End Get
        Set(ByVal Value As String)
            Me.lblDescription.Text = Value
        End Set
    End Property

    Public Property GplDataID() As Integer
        Get
            Return Me.dataID
        End Get
        Set(ByVal Value As Integer)
            Me.dataID = Value
        End Set
    End Property

    Public Property GplValue() As Single
        Get
            ' Parses the box on every read, so text that is not a number raises
            ' InvalidCastException here.
            Return CType(Me.txtCh1.Text, Single)
        End Get
        Set(ByVal Value As Single)
            txtCh1.Text = CType(Value, String)
            ' Setting the value both displays it and sends it to the device.
            WriteDataID(CType(Value, String))
        End Set
    End Property

    ' SUBROUTINES

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub GplUpdate()
        UpdateDataIDDisplay()
    End Sub

    Private Sub UpdateDataIDDisplay()
        ' When not connected nothing is read, and the box and step keep their current values.
        If IsConnected Then

            Dim objGPLDataId As New TcpGplEdit.Communications.DataIDObj
            objGPLDataId.objDataUnit1 = Unit1Index
            objGPLDataId.objDataUnit2 = Unit2Index
            objGPLDataId.objArrayIdx = ArrayIndex
            objGPLDataId.objDataID = dataID
            ' DataIdGet fills objDataValue on the same object, which then becomes the box text.
            GPLCOMM.DataIdGet(objGPLDataId)
            txtCh1.Text = objGPLDataId.objDataValue

            Try
                ' With no entry selected the combo text is empty, so the current step is kept;
                ' text that fails conversion makes the step fall back to 0.001.
                If cbAmount.Text.Length <> 0 Then
                    AdjustAmount = CType(cbAmount.Text, Single)
                End If
            Catch ex As System.Exception
                AdjustAmount = 0.001
            End Try
        End If
    End Sub

    ' Do validation based on data type.
    Private Function ValidateInput(ByVal input As String) As Boolean

        Select Case IdType
            Case WizDataIDAdjust.GplDataIdType.tySingle, WizDataIDAdjust.GplDataIdType.tyInteger
                ' Example: "3000000000" is numeric but above Integer.MaxValue and is rejected,
                ' while "2.5" passes here and is rounded later in WriteDataID. OrElse keeps CDbl
                ' from running on non-numeric text.
                If (Not IsNumeric(input)) OrElse (IdType = WizDataIDAdjust.GplDataIdType.tyInteger AndAlso (CDbl(input) < Integer.MinValue OrElse CDbl(input) > Integer.MaxValue)) Then
                    ' The modal box takes focus, which fires LostFocus on the text box; the flag
                    ' stops that handler from validating again and showing a second message.
                    noUpdate = True
                    MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    noUpdate = False
                    Return False
                Else
                    Return True
                End If
            Case Else
                Return True
        End Select

    End Function

    ' This is what writes the current value back to the PCU
    Private Sub WriteDataID(ByVal value As String)

        ' Now write
        If (GPLCOMM.IsActive) Then
            Dim encodeValue As String = ""

            ' The data needs to be encoded based on type.
            Select Case IdType
                Case WizDataIDAdjust.GplDataIdType.tyInteger
                    ' Going through Integer rounds halves to even, so "2.5" is sent as "2" and
                    ' "3.5" as "4".
                    encodeValue = CType(CType(value, Integer), String)
                Case WizDataIDAdjust.GplDataIdType.tySingle
                    encodeValue = CType(CType(value, Single), String)
                Case WizDataIDAdjust.GplDataIdType.tyString
                    encodeValue = value
            End Select

            Dim objGPLDataId As New TcpGplEdit.Communications.DataIDObj
            objGPLDataId.objDataUnit1 = Unit1Index
            objGPLDataId.objDataUnit2 = Unit2Index
            objGPLDataId.objArrayIdx = ArrayIndex
            objGPLDataId.objDataID = dataID
            objGPLDataId.objDataValue = encodeValue
            GPLCOMM.DataIdPut(objGPLDataId)
            ' A negative status code means the write failed. The box keeps the rejected text until
            ' the next refresh.
            If (objGPLDataId.objStatusCode < 0) Then
                noUpdate = True
                MessageBox.Show(objGPLDataId.objStatusDesc, "Error Writing Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
                noUpdate = False
            End If
        End If
    End Sub

    Private Sub txtCh_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCh1.LostFocus
        Dim thisText As System.Windows.Forms.TextBox
        ' Skips while a message box is open.
        If noUpdate = False Then
            thisText = CType(sender, System.Windows.Forms.TextBox)
            If thisText.Text.Length <> 0 Then
                If ValidateInput(thisText.Text) Then
                    WriteDataID(thisText.Text)
                End If
            End If
        End If
    End Sub

    Private Sub txtCh_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCh1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter reuses the focus-loss path; the Nothing passed for the event arguments is
            ' never read there.
            txtCh_LostFocus(sender, Nothing)
        End If
    End Sub

    Private Sub btnPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlus.Click
        If noUpdate = False AndAlso IsNumeric(txtCh1.Text) Then
            Dim lVal As Single
            ' Does nothing if the text is empty or not a number.
            lVal = CType(txtCh1.Text, Single)

            lVal += AdjustAmount

            ' Example: with maxValue 1.0, a value of 0.9995 and a step of 0.001 gives 1.0005,
            ' which is clamped to 1.0 before writing.
            If lVal > maxValue Then
                lVal = maxValue
            End If

            WriteDataID(CType(lVal, String))
            ' Reading back makes the box show the value the device now holds and also reloads the
            ' step from cbAmount.
            UpdateDataIDDisplay()
        End If
    End Sub

    Private Sub btnMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinus.Click
        If noUpdate = False AndAlso IsNumeric(txtCh1.Text) Then
            Dim lVal As Single
            lVal = CType(txtCh1.Text, Single)

            lVal -= AdjustAmount


            ' Example: with minValue 0, a value of 0.0005 and a step of 0.001 gives -0.0005, which
            ' is clamped to 0.
            If lVal < minValue Then
                lVal = minValue
            End If

            WriteDataID(CType(lVal, String))
            UpdateDataIDDisplay()
        End If
    End Sub

    Private Sub cbAmount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAmount.SelectedIndexChanged
        ' Goes through the property so the step takes effect at once rather than at the next
        ' refresh.
        GPLAdjustAmount = CType(cbAmount.Text, Single)
    End Sub
End Class
