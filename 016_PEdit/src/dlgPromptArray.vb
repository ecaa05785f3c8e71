''' <summary>
''' Prompt dialog for a name plus an optional array depth; callers preset and read the name, array
''' flag and depth through the Gpl properties, and may lock the name box. updateForm keeps the depth
''' box editable only while the array check box is ticked, both at construction and on each check
''' change. OK, by button or Enter, is refused for an array whose depth text is not numeric, and
''' both boxes filter keystrokes.
''' </summary>
Public Class dlgPromptArray
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        updateForm()

    End Sub

    ''' <summary>
    ''' Also runs when GplIsArray's setter changes the check state, because that raises
    ''' CheckedChanged.
    ''' </summary>
    Public Sub updateForm()
        If (chkIsArray.Checked = True) Then
            txtArrayDepth.Enabled = True
        Else
            txtArrayDepth.Enabled = False
        End If
    End Sub

    Public Property GplNameEnabled() As Boolean
        Set(ByVal Value As Boolean)
            txtPrompt.Enabled = Value
        End Set
        Get
            GplNameEnabled = txtPrompt.Enabled
        End Get
    End Property

    Public Property GplAskUser() As String
        Set(ByVal Value As String)
            txtPrompt.Text = Value
        End Set
        Get
            GplAskUser = txtPrompt.Text
        End Get
    End Property

    Public Property GplIsArray() As Boolean
        Set(ByVal Value As Boolean)
            chkIsArray.Checked = Value
        End Set
        Get
            GplIsArray = chkIsArray.Checked
        End Get
    End Property

    ''' <summary>
    ''' Text and Integer convert implicitly; reading empty or non-numeric text throws
    ''' InvalidCastException, so OK does not accept an array without a numeric depth.
    ''' </summary>
    Public Property GplArrayDepth() As Integer
        Set(ByVal Value As Integer)
            ' The integer is stored as its decimal text, so 3 becomes "3".
            txtArrayDepth.Text = Value
        End Set
        Get
            GplArrayDepth = txtArrayDepth.Text
        End Get
    End Property

    Public WriteOnly Property GplSetTitle() As String
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Private Sub txtPrompt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrompt.KeyPress
        If e.KeyChar = Chr(13) AndAlso btnOK.Enabled Then
            btnOK_Click(sender, e)
        End If
        If e.KeyChar = Chr(32) Then
            txtPrompt.AppendText("_")
            e.Handled = True
        ElseIf InStr("()!@#$%^&*:;'|\=+-~" + "`" + ",.<>*-+{}[]/?", e.KeyChar.ToString) > 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' As with Enter in the depth box, an array stays open until its depth is a number.
        If chkIsArray.Checked AndAlso Not IsNumeric(txtArrayDepth.Text) Then
            ' None, with Exit Sub skipping Close, keeps the form open so the depth can be
            ' corrected.
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtPrompt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrompt.TextChanged
        ' OK depends only on the name, so an empty name disables it even when the depth is valid.
        If txtPrompt.Text.Length = 0 Then
            btnOK.Enabled = False
        Else
            btnOK.Enabled = True
        End If
    End Sub

    Private Sub txtArrayDepth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtArrayDepth.KeyPress
        ' Enter here confirms only with a non-empty name and a numeric depth; otherwise it does
        ' nothing.
        If e.KeyChar = Chr(13) AndAlso btnOK.Enabled AndAlso IsNumeric(txtArrayDepth.Text) Then
            btnOK_Click(sender, e)
        End If
        ' Minus and period are in the list, so signs and decimals cannot be typed; digits and
        ' control keys such as Backspace still pass.
        If InStr(" ()!@#$%^&*:;'|\=+-~" + "`" + ",.<>*-+{}[]/?abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ", e.KeyChar.ToString) > 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub chkIsArray_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsArray.CheckedChanged
        updateForm()
    End Sub

End Class
