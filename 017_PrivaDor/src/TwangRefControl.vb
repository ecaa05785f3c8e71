' Provides a panel for editing one per-axis percentage and for running a commutation test on the
' selected robot and axis, with all values passing through GPLCOMM data-ID reads and writes. The
' commutation type decides which pair of data IDs is used: 10735 with run word 14052, or 10760
' with run word 14058. The percentage moves between the slider, the text box and the controller.
' The test is started by the button, then polled by a timer until the run word reads zero, when
' the completion event is raised. Set GPLSelectedRobot before GPLSelectedAxis, because the axis
' setter reloads the display using the stored robot.
Option Explicit On
Public Class TwangRefControl
    Inherits System.Windows.Forms.UserControl

    Public Enum TestStates
        Idle
        EnableAmp
        TwangReference
        TwangCompletePass
        TwangCompleteFail
    End Enum
    Public Enum GplOperationMode
        StandardTwangRef
        RefineHallSensor
    End Enum
    ''' <summary>
    ''' Passed as Unit1 and ArrayIdx in every per-axis read and write; the global words 14000,
    ''' 14001, 14052 and 14058 use 0 instead.
    ''' </summary>
    Private SelectedRobot As Integer
    Private SelectedAxis As Integer
    ''' <summary>
    ''' While True, the slider and text handlers skip writing; it is raised around message boxes and
    ''' around the control's own refresh of the slider and text.
    ''' </summary>
    Private noUpdate As Boolean = False
    ''' <summary>
    ''' Set only by WriteDataID when a write throws; btnPerform_Click clears it before its writes
    ''' and checks it after them.
    ''' </summary>
    Private WriteFailed As Boolean = False
    Private SelectedMode As GplOperationMode = GplOperationMode.StandardTwangRef
    Private StartAngle As Integer = 0
    Public Enum TwangType
        StandardTwangref
        BinaryRefernce
    End Enum
    Private CommutationType As TwangType = TwangType.StandardTwangref
    ''' <summary>
    ''' Filled by updateStatus only for the binary type and shown as a percentage in the status
    ''' label.
    ''' </summary>
    Private BinarySearchScore As Integer = 0
    ''' <summary>
    ''' Raised from the timer once the polled run word reads back zero.
    ''' </summary>
    Public Event GPLcommutationComplete()
    ''' <summary>
    ''' Changing the type does not reload the display; call GPLupdateDisplay afterwards so the
    ''' slider shows the value for the new data ID.
    ''' </summary>
    Public Property GplCommutationType() As TwangType
        Get
            Return CommutationType
        End Get
        Set(ByVal value As TwangType)
            CommutationType = value
        End Set
    End Property
    Public WriteOnly Property GPLSelectedRobot() As Integer
        Set(ByVal value As Integer)
            SelectedRobot = value
        End Set
    End Property
    Public WriteOnly Property GPLSelectedAxis() As Integer
        Set(ByVal value As Integer)
            SelectedAxis = value
            Updatedisplay()
            updateStatus()
        End Set
    End Property
    Public Sub GPLupdateDisplay()
        Updatedisplay()
    End Sub
    Public Property GPLTitle() As String
        Get
            Return gbTwangref.Text
        End Get
        Set(ByVal value As String)
            gbTwangref.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The mode is only stored and returned; nothing else in this class reads it.
    ''' </summary>
    Public Property GPLMode() As GplOperationMode
        Get
            Return SelectedMode
        End Get
        Set(ByVal value As GplOperationMode)
            SelectedMode = value
            Select Case SelectedMode
                Case GplOperationMode.StandardTwangRef
                Case GplOperationMode.RefineHallSensor
            End Select
        End Set
    End Property
    ''' <summary>
    ''' The Scroll event fires for each step the user moves the slider, so every intermediate value
    ''' is written to the controller.
    ''' </summary>
    Private Sub tbPercent_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPercent.Scroll
        'update the text edit box
        If Not (noUpdate) Then
            Me.txtPercent.Text = CStr(tbPercent.Value)
            writePercent(tbPercent.Value)
        End If
    End Sub
    Private Function ValidateInput(ByVal input As String) As Boolean
        If Not (IsNumeric(input)) Then
            ' noUpdate stops the LostFocus raised by the dialog from showing it a second time.
            noUpdate = True
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            noUpdate = False
            ValidateInput = False
            Exit Function
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Also called from txtPercent_KeyDown when Enter is pressed; empty text is ignored and leaves
    ''' the controller value unchanged.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPercent.LostFocus
        'this should be the torque edit window
        If Not (noUpdate) Then
            Dim txt As TextBox = CType(sender, TextBox)
            If txt.Text.Length <> 0 Then
                If ValidateInput(txt.Text) Then
                    ' A value outside the slider range is rejected before the slider is set, so
                    ' writePercent does not run for it.
                    Dim v As Double = CDbl(txt.Text)
                    If v < tbPercent.Minimum OrElse v > tbPercent.Maximum Then
                        noUpdate = True
                        MessageBox.Show("Value must be between " & tbPercent.Minimum & " and " & tbPercent.Maximum, "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        noUpdate = False
                    Else
                        ' CInt rounds half to even, so 33.5 becomes 34 and 32.5 becomes 32 before
                        ' it goes to the slider and the controller.
                        tbPercent.Value = CInt(v)
                        writePercent(CInt(v))
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same data IDs that Updatedisplay reads and btnPerform_Click copies into the run
    ''' word, so the three stay consistent.
    ''' </summary>
    Private Sub writePercent(ByVal tPercent As Integer)
        If CommutationType = TwangType.StandardTwangref Then
            WriteDataID(10735, SelectedRobot, 0, SelectedAxis, CStr(tPercent))
        Else
            WriteDataID(10760, SelectedRobot, 0, SelectedAxis, CStr(tPercent))
        End If
    End Sub
    ''' <summary>
    ''' When the link is inactive nothing is sent and WriteFailed stays False, so the caller sees no
    ''' failure.
    ''' </summary>
    Private Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, _
                        ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        If GPLCOMM.IsActive Then
            Try
                Dim DataWrite As New TcpGplEdit.Communications.DataIDObj
                DataWrite.objDataID = DataID : DataWrite.objDataUnit1 = Unit1 : DataWrite.objDataUnit2 = Unit2
                DataWrite.objArrayIdx = ArrayIdx : DataWrite.objDataValue = Value
                GPLCOMM.DataIdPut(DataWrite)
            Catch exp As Exception
                WriteFailed = True
                noUpdate = True
                MessageBox.Show(exp.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                noUpdate = False
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Stt is 0 on success and -999 on an exception; if the link is inactive, Stt is left as the
    ''' caller passed it and the function returns the default 0.
    ''' </summary>
    Private Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, _
                ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer
        If GPLCOMM.IsActive Then
            Try
                Dim DataRead As New TcpGplEdit.Communications.DataIDObj
                DataRead.objDataID = DataID : DataRead.objDataUnit1 = Unit1 : DataRead.objDataUnit2 = Unit2
                DataRead.objArrayIdx = ArrayIdx
                GPLCOMM.DataIdGet(DataRead)
                Stt = 0
                ' A value that CInt cannot convert throws here and is reported as Stt = -999.
                ReadDataIdInt = CInt(DataRead.objDataValue)
            Catch exp As Exception
                Stt = -999
                Return 0
            End Try
        End If
    End Function
    Private Function ReadDataIdSng(ByVal DataID As Integer, ByVal Unit1 As Integer, _
                 ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Single
        If GPLCOMM.IsActive Then
            Try
                Dim DataRead As New TcpGplEdit.Communications.DataIDObj
                DataRead.objDataID = DataID : DataRead.objDataUnit1 = Unit1 : DataRead.objDataUnit2 = Unit2
                DataRead.objArrayIdx = ArrayIdx
                GPLCOMM.DataIdGet(DataRead)
                Stt = 0
                ReadDataIdSng = CSng(DataRead.objDataValue)
            Catch exp As Exception
                Stt = -999
                Return 0
            End Try
        End If
    End Function
    Private Sub txtPercent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPercent.KeyDown
        If e.KeyCode = Keys.Enter Then txt_LostFocus(sender, e)
    End Sub
    ''' <summary>
    ''' Each tick polls the run word for the current type; while it stays nonzero, only the status
    ''' label is refreshed.
    ''' </summary>
    Private Sub TimerStepTest_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStepTest.Tick
        Dim Stt As Integer
        If Me.CommutationType = TwangType.StandardTwangref Then
            Dim Ret As Integer = ReadDataIdInt(14052, 0, 0, 0, Stt)
            If Stt <> 0 Then Exit Sub
            ' A failed read (Stt = -999) waits for the next tick; otherwise a zero ends the test,
            ' and that includes an inactive link, which returns 0 with Stt left at 0.
            If Ret = 0 Then
                TimerStepTest.Enabled = False
                updateStatus()
                ClearTest()
                RaiseEvent GPLcommutationComplete()
                Exit Sub
            End If
        Else
            Dim Ret As Integer = ReadDataIdInt(14058, 0, 0, 0, Stt)
            If Stt <> 0 Then Exit Sub
            If Ret = 0 Then
                TimerStepTest.Enabled = False
                updateStatus()
                ClearTest()
                RaiseEvent GPLcommutationComplete()
                Exit Sub
            End If
        End If

        updateStatus()
    End Sub
    ''' <summary>
    ''' Writes 0 to word 14001, undoing the 1 that btnPerform_Click writes before a run, then resets
    ''' the label before rereading the real status.
    ''' </summary>
    Private Sub ClearTest()
        WriteDataID(14001, 0, 0, 0, CStr(0))
        SetStatus(TestStates.Idle)
        updateStatus()
    End Sub
    ''' <summary>
    ''' A nonzero run word means still referencing; once it is zero, bit 0 of per-axis word 12600
    ''' decides pass or fail, so 5 (binary 101) passes and 4 (binary 100) fails.
    ''' </summary>
    Private Sub updateStatus()
        Dim RetWord As Integer
        Dim Stt As Integer
        If Me.CommutationType = TwangType.StandardTwangref Then
            RetWord = ReadDataIdInt(14052, 0, 0, 0, Stt)
        Else
            RetWord = ReadDataIdInt(14058, 0, 0, 0, Stt)
            ' The score is read before the status is chosen, so the label built by SetStatus shows
            ' the current value.
            BinarySearchScore = ReadDataIdInt(12769, SelectedRobot, 0, SelectedAxis, Stt)
        End If
        If RetWord <> 0 Then
            SetStatus(TestStates.TwangReference)

        Else
            RetWord = ReadDataIdInt(12600, SelectedRobot, 0, SelectedAxis, Stt)
            ' With implicit conversion the masked integer is treated as True when nonzero.
            If RetWord And &H1 Then
                SetStatus(TestStates.TwangCompletePass)
            Else
                SetStatus(TestStates.TwangCompleteFail)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The button also acts as an abort: while the timer runs, a click stops polling and clears the
    ''' test instead of starting a new one.
    ''' </summary>
    Private Sub btnPerform_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerform.Click
        If TimerStepTest.Enabled Then
            TimerStepTest.Enabled = False
            ClearTest()
            Exit Sub
        End If
        If MessageBox.Show("For gravity loaded axes, please be sure to perform this operation" & vbNewLine & _
                           "near the lower limit as the brake is released.  To prevent damage" & vbNewLine & _
                           "place a plieable material under the axis in case the motor torque" & vbNewLine & _
                           "can not hold the load." & vbNewLine & _
                           "Okay to continue?", "Warning!!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub
        Dim Stt As Integer

        ' The run only proceeds when word 14000 reads exactly 1; any other value, including a
        ' failed read, exits without a message.
        If ReadDataIdInt(14000, 0, 0, 0, Stt) <> 1 Then Exit Sub
        WriteFailed = False
        SetStatus(TestStates.EnableAmp)
        WriteDataID(14001, 0, 0, 0, CStr(1))
        'write the commutation start angle

        Dim StartAngle As Integer
        If Me.CommutationType = TwangType.StandardTwangref Then
            ' The per-axis value stored by writePercent is copied into the run word that the timer
            ' later polls until it becomes zero.
            StartAngle = ReadDataIdInt(10735, SelectedRobot, 0, SelectedAxis, Stt)
            WriteDataID(14052, 0, 0, 0, CStr(StartAngle))
        Else
            StartAngle = ReadDataIdInt(10760, SelectedRobot, 0, SelectedAxis, Stt)
            WriteDataID(14058, 0, 0, 0, CStr(StartAngle))
        End If
        ' Any write in this sequence that threw has set WriteFailed, so the test is cleared before
        ' polling begins.
        If WriteFailed Then
            ClearTest()
            Exit Sub
        End If
        SetStatus(TestStates.TwangReference)
        ' This blocks the UI thread for two seconds before the timer starts reading the run word.
        System.Threading.Thread.Sleep(2000)
        TimerStepTest.Enabled = True
    End Sub
    ''' <summary>
    ''' Callers go on to do blocking work on the UI thread, so DoEvents at the end lets the label
    ''' repaint at once.
    ''' </summary>
    Private Sub SetStatus(ByVal State As TestStates)
        Select Case State
            Case TestStates.Idle
                lblStatus.Text = "Idle"
                lblStatus.BackColor = Color.White
            Case TestStates.EnableAmp
                lblStatus.Text = "Amplifier Enable"
                lblStatus.BackColor = Color.Yellow
            Case TestStates.TwangCompleteFail
                lblStatus.BackColor = Color.Yellow
                If Me.CommutationType = TwangType.BinaryRefernce Then
                    lblStatus.Text = "Ref Failed" & vbNewLine
                    ' For example, a score of 85 gives "Ref Failed", a new line, and then
                    ' "Score:85%".
                    lblStatus.Text += "Score:" & BinarySearchScore & "%"
                Else
                    lblStatus.Text = "Twang Failed"
                End If

            Case TestStates.TwangCompletePass
                lblStatus.BackColor = Color.LightGreen
                If Me.CommutationType = TwangType.BinaryRefernce Then
                    lblStatus.Text = "Ref Passed" & vbNewLine
                    lblStatus.Text += "Score:" & BinarySearchScore & "%"
                Else
                    lblStatus.Text = "Twang Passed"
                End If
            Case TestStates.TwangReference
                lblStatus.Text = "Referencing... " & vbNewLine
                lblStatus.BackColor = Color.LightGreen
                If Me.CommutationType = TwangType.BinaryRefernce Then
                    lblStatus.Text += "Score:" & BinarySearchScore & "%"
                End If

        End Select
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' noUpdate is held True for the whole refresh so the guarded handlers write nothing back. The
    ''' empty Catch means a value that the slider range rejects leaves the text showing the
    ''' controller value while the slider keeps its previous position.
    ''' </summary>
    Private Sub Updatedisplay()
        noUpdate = True
        Try
            Dim tStt As Integer
            If CommutationType = TwangType.StandardTwangref Then
                txtPercent.Text = CStr(ReadDataIdInt(10735, SelectedRobot, 0, SelectedAxis, tStt))
                tbPercent.Value = CInt(txtPercent.Text)
            Else
                txtPercent.Text = CStr(ReadDataIdInt(10760, SelectedRobot, 0, SelectedAxis, tStt))
                tbPercent.Value = CInt(txtPercent.Text)
            End If
        Catch
        End Try
        noUpdate = False

    End Sub

End Class
