Public Class dlgAddProjectOld
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Returns the name with only its first letter upper-case, e.g. "myPROJECT" gives "Myproject".
    ''' Empty text makes Substring throw.
    ''' </summary>
    Public Function GetFileName() As String
        Dim strTemp As String = ""

        strTemp = txtProjectName.Text.Substring(0, 1).ToUpper()
        strTemp &= txtProjectName.Text.Substring(1, txtProjectName.Text.Length - 1).ToLower()

        Return strTemp
    End Function

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtProjectName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProjectName.TextChanged
        If Me.txtProjectName.Text.Length = 0 Then
            btnAdd.Enabled = False
        Else
            btnAdd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter calls the click handler directly, but only once a project name has been typed.
    ''' </summary>
    Private Sub txtProjectName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProjectName.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Me.txtProjectName.Text.Length > 0 Then
            btnAdd_Click(sender, New System.EventArgs)

        End If
        If e.KeyCode = Keys.Decimal Then
            e.SuppressKeyPress = True

        End If
    End Sub
End Class
