''' <summary>
''' Confirmation dialog for giving up a license that shows the current key and a warning. It closes
''' with OK only when the user retypes the key exactly or types the override phrase in any letter
''' case. Closing it with the close box yields Cancel, which GDS_UninstallKey treats as abandoning
''' the uninstall.
''' </summary>
Public Class dlsUninstall

    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    Public Property GPLKey() As String
        Set(ByVal Value As String)
            lblKey.Text = Value
        End Set
        Get
            Return ""
        End Get
    End Property

    Public Sub initForm()
        Dim tempWarning As String = ""
        tempWarning = "*Warning* This operation will uninstall the license "
        tempWarning += "required to run the application.  Once completed, a new "
        tempWarning += "license will be required to activate the product." + vbCrLf + vbCrLf
        tempWarning += "If you are transfering the license to another machine "
        tempWarning += "enter the key displayed and press 'Uninstall' to retrieve the Uninstall code.  You must "
        tempWarning += "E-Mail this code along with the new Computer ID to transfer "
        tempWarning += "the license." + vbCrLf + vbCrLf
        lblWarning.Text = tempWarning

    End Sub

    Private Sub btnUninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUninstall.Click
        ' The key is compared case-sensitively while the override phrase is compared in lower
        ' case; a mismatch keeps the dialog open.
        If lblKey.Text <> txtKey.Text And txtKey.Text.ToLower <> "ClearMyLicense".ToLower Then
            MessageBox.Show("Key entered does not match key displayed.", "Key entry match error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' Setting DialogResult ends ShowDialog with OK, which lets GDS_UninstallKey go on to
            ' its final Yes/No box.
            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
