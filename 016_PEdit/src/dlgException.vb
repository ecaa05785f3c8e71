''' <summary>
''' Shows data item 307, a comma-separated list of integers, in eight text boxes and lets the user
''' choose how it is set: standard handling (first value 0), any (first value -1), or specific
''' values (any other first value, with the boxes shown). The constructor runs InitData, which reads
''' and parses the item and then calls UpdateDisplay to pick the radio button from the first box.
''' Each radio handler rewrites the boxes and refreshes the display. OK joins the boxes back into a
''' list and writes it with Globals.WriteDataId.
''' </summary>
Public Class dlgException
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        '
        ' Add any constructor code after InitializeComponent() call.
        '
        InitData()

    End Sub

    ''' <summary>
    ''' Returns True as soon as any listed value is nonzero, e.g. "0,0,3" gives True. A failed read,
    ''' or a non-numeric entry met before a nonzero one, gives False.
    ''' </summary>
    Public Shared Function NonStandardException() As Boolean
        Dim IsNonStd As Boolean = False
        Dim i As Integer
        Dim d307() As String, Data307 As String
        Dim rcode As Integer

        Try
            Data307 = Globals.ReadDataId(307, 1, 0, 0, rcode)
            d307 = Data307.Split(",")
            For i = 0 To d307.Length - 1
                If CInt(d307(i)) <> 0 Then
                    IsNonStd = True
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        Return IsNonStd
    End Function

    ''' <summary>
    ''' Text that CInt cannot convert, such as empty or letters, becomes 0, so bad input reads as
    ''' standard.
    ''' </summary>
    Private Shared Function GetInt(ByVal instr As String) As Integer
        Dim retval As Integer

        Try
            retval = CInt(instr)
        Catch ex As Exception
            retval = 0
        End Try
        Return retval
    End Function

    ''' <summary>
    ''' Holds the eight boxes at indices 0 to 7, so the handlers can loop over them in order.
    ''' </summary>
    Private txtEcArray(7) As TextBox
    Private did307() As Integer
    ''' <summary>
    ''' Set only when the whole list parsed. Until then, UpdateDisplay leaves the choice group
    ''' disabled.
    ''' </summary>
    Private bDidValid As Boolean = False

    Private Sub InitData()
        Dim d307() As String, Data307 As String
        Dim idx1 As Integer
        Dim rcode As Integer

        txtEcArray(0) = txtEc1
        txtEcArray(1) = txtEc2
        txtEcArray(2) = txtEc3
        txtEcArray(3) = txtEc4
        txtEcArray(4) = txtEc5
        txtEcArray(5) = txtEc6
        txtEcArray(6) = txtEc7
        txtEcArray(7) = txtEc8
        Try
            Data307 = Globals.ReadDataId(307, 1, 0, 0, rcode)
            d307 = Data307.Split(",")
            ReDim did307(d307.Length)
            ' More than eight values runs past txtEcArray and throws, leaving bDidValid False.
            ' With fewer than eight, the remaining boxes keep their text.
            For idx1 = 0 To d307.Length - 1
                did307(idx1) = CInt(d307(idx1))
                txtEcArray(idx1).Text = CStr(did307(idx1))
            Next
            bDidValid = True
        Catch ex As Exception
        End Try
        ' Runs even after a failed read, so the controls still get their disabled or hidden state.
        UpdateDisplay()
    End Sub

    Private Sub UpdateDisplay()
        Dim rbnum As Integer

        ' Hides and disables everything first, then shows only what matches the first box's value.
        gbExcepType.Enabled = False
        gbExceptions.Visible = False
        txtExcInfo.Visible = False
        If bDidValid Then
            gbExcepType.Enabled = True
            rbnum = GetInt(txtEc1.Text)
            If rbnum = 0 Then
                rbStandard.Checked = True
                txtExcInfo.Text = Me.ToolTip1.GetToolTip(rbStandard)
                txtExcInfo.Visible = True
            ElseIf rbnum = -1 Then
                rbBreakAny.Checked = True
                txtExcInfo.Text = Me.ToolTip1.GetToolTip(rbBreakAny)
                txtExcInfo.Visible = True
            Else
                rbBreakSpecific.Checked = True
                gbExceptions.Visible = True
            End If
            btnOK.Enabled = True
        End If
    End Sub


    Private Sub dlgException_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Closes the dialog at once when the communication link is not active.
        If Not Globals.GPLCOMM.IsActive Then Close()
    End Sub

    Private Sub rbStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbStandard.CheckedChanged
        Dim i As Integer

        If rbStandard.Checked Then
            ' Only -1 in the first box is reset. Boxes 2 to 8 are zeroed every time.
            If GetInt(txtEc1.Text) = -1 Then txtEc1.Text = "0"
            For i = 1 To txtEcArray.Length - 1
                txtEcArray(i).Text = "0"
            Next
            UpdateDisplay()
        End If
    End Sub

    Private Sub rbBreakAny_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBreakAny.CheckedChanged
        If rbBreakAny.Checked Then
            txtEc1.Text = "-1"
            UpdateDisplay()
        End If
    End Sub

    Private Sub rbBreakSpecific_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBreakSpecific.CheckedChanged
        Dim i As Integer

        If rbBreakSpecific.Checked Then
            ' With -1 or 0 in the first box, UpdateDisplay would check another button. A temporary
            ' -3 forces the specific branch, and the first box is then set to 0 for entry.
            If GetInt(txtEc1.Text) > -2 AndAlso GetInt(txtEc1.Text) <= 0 Then
                txtEc1.Text = "-3"
                UpdateDisplay()
                txtEc1.Text = "0"
            End If
        Else
            ' Leaving the specific choice clears all eight boxes to 0.
            For i = 0 To txtEcArray.Length - 1
                txtEcArray(i).Text = "0"
            Next
        End If
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim i As Integer, wstr As String

        Try
            wstr = txtEcArray(0).Text
            ' Joins all eight boxes as typed, e.g. "-1,0,0,0,0,0,0,0". A failed write is reported
            ' and the dialog stays open.
            For i = 1 To txtEcArray.Length - 1
                wstr = wstr & "," & txtEcArray(i).Text
            Next
            If Globals.WriteDataId(307, 1, 0, 0, wstr) < 0 Then Throw New Exception("The exception settings could not be written to the controller.")
        Catch ex As Exception
            Me.DialogResult = DialogResult.None
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
End Class
