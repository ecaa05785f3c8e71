''' <summary>
''' The controller's web dialog window (dialog.asp), opened when a program prompts the operator
''' through the web interface and closed when the prompt ends.
''' </summary>
Public Class dlgWebDialog
    Inherits System.Windows.Forms.Form

    Private ReadOnly browser As New GPL_WebBrowser
    Private active As Boolean = False

    Public Sub New()
        Text = "Controller Dialog"
        ShowInTaskbar = False
        ClientSize = New Size(480, 360)
        browser.Dock = DockStyle.Fill
        browser.GplHideURL()
        Controls.Add(browser)
    End Sub

    Public ReadOnly Property isActive() As Boolean
        Get
            Return active
        End Get
    End Property

    Public Sub GplSetURL(ByVal url As String)
        browser.Navigate(url)
    End Sub

    Public Sub dlgWebDialogClose()
        Hide()
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        active = Visible
        MyBase.OnVisibleChanged(e)
    End Sub

    ' The window is made once with the editor, so closing it only hides it.
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
