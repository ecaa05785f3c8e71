''' <summary>
''' Single-line prompt dialog: callers set the title with GplSetTitle, preset and read the answer
''' with GplAskUser, and get DialogResult.OK from the OK button or Enter. OK is disabled after any
''' change that empties the box. Spaces become underscores and the listed punctuation is dropped.
''' </summary>
Public Class dlgPrompt
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property GplAskUser() As String
        Set(ByVal Value As String)
            txtPrompt.Text = Value
        End Set
        Get
            GplAskUser = txtPrompt.Text
        End Get
    End Property

    Public WriteOnly Property GplSetTitle() As String
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Private Sub txtPrompt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrompt.KeyPress
        ' Enter confirms only while OK is enabled.
        If e.KeyChar = Chr(13) AndAlso btnOK.Enabled Then
            btnOK_Click(sender, e)
        End If
        ' A space is never inserted; an underscore goes at the end of the text instead, so typing
        ' "a b" at the end gives "a_b".
        If e.KeyChar = Chr(32) Then
            txtPrompt.AppendText("_")
            e.Handled = True
        ElseIf InStr("()!@#$%^&*:;'|\=+-~" + "`" + ",.<>*-+{}[]/?", e.KeyChar.ToString) > 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtPrompt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrompt.TextChanged
        If txtPrompt.Text.Length = 0 Then
            btnOK.Enabled = False
        Else
            btnOK.Enabled = True
        End If
    End Sub
End Class
