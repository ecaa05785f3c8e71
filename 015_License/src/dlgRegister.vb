''' <summary>
''' Product activation: shows this computer's ID and takes the key that the user was sent for it.
''' A key that LKey does not accept is refused and nothing is stored.
''' </summary>
Public Class dlgRegister

    Private lKey As LKey

    Public Sub New()
        MyClass.New(1, New Integer() {1})
    End Sub

    Public Sub New(ByVal app_code As Integer, ByVal opt_bits As Integer())
        InitializeComponent()
        lKey = New LKey(app_code, opt_bits)
        txtSystemID.Text = lKey.GDS_GetSystemID()
        Dim userKey As String = lKey.GDS_GetUserKey()
        If Not userKey Is Nothing Then txtKey.Text = userKey
        btnUninstall.Enabled = Not String.IsNullOrEmpty(userKey)
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Dim Okay As Boolean = False
        lKey.GDS_AuthenticateKey(txtKey.Text.Trim, Okay)
        If Okay Then
            MessageBox.Show("The product is activated.", "Product Activation", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("The key is not valid for this computer ID.", "Product Activation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub btnUninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUninstall.Click
        Dim Okay As Boolean = False
        lKey.GDS_UninstallKey(lKey.GDS_GetUserKey(), Okay)
        If Okay Then
            txtKey.Text = ""
            btnUninstall.Enabled = False
        End If
    End Sub

End Class
