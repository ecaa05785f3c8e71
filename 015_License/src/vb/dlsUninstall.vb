Namespace vb
Public Class dlsUninstall

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        initForm()

    End Sub

    Public Property GPLKey() As String
        Get

        End Get
        Set(ByVal Value As String)
            ' The value shown in lblKey is what the user must retype into txtKey before
            ' btnUninstall_Click accepts the uninstall.
            lblKey.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Called from the constructor after InitializeComponent, so lblWarning already exists; the
    ''' text forms two paragraphs, each ending in a blank line from a pair of vbCrLf.
    ''' </summary>
    Public Sub initForm()
        Dim msg As String
        msg = ""

        msg = "*Warning* This operation will uninstall the license "
        msg = msg + "required to run the application.  Once completed, a new "
        msg = msg + "license will be required to activate the product." & vbCrLf & vbCrLf
        msg = msg + "If you are transfering the license to another machine "
        msg = msg + "enter the key displayed and press 'Uninstall' to retrieve the Uninstall code.  You must "
        msg = msg + "E-Mail this code along with the new Computer ID to transfer "
        msg = msg + "the license." & vbCrLf & vbCrLf

        Me.lblWarning.Text = msg
    End Sub

    ''' <summary>
    ''' The check passes when txtKey equals lblKey exactly, case included, or when txtKey matches
    ''' the fixed phrase ignoring case, so "CLEARMYLICENSE" is accepted whatever key is shown.
    ''' </summary>
    Private Sub btnUninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUninstall.Click
        'Check to see if the key entered matches the key displayed on the form.

        If lblKey.Text <> txtKey.Text And txtKey.Text.ToLower <> "ClearMyLicense".ToLower Then
            Dim msg As String
            msg = "Key entered does not match key displayed."
            MessageBox.Show(msg, "Key entry match error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Leaving here keeps the form open with DialogResult unchanged, so the user can retry.
            Exit Sub
        End If

        ' Setting OK lets code that showed this form as a dialog tell a confirmed uninstall from a
        ' cancelled one.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

End Class
End Namespace
