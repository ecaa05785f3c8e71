''' <summary>
''' Asks for one console command line.
''' </summary>
Public Class dlgConsoleCommand
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCommand As New TextBox With {.Location = New Point(12, 16), .Size = New Size(300, 20)}
    ''' <summary>
    ''' Setting DialogResult lets a click close the modal dialog with OK, with no Click handler;
    ''' Cancel works the same way.
    ''' </summary>
    Friend WithEvents btnOk As New Button With {.Text = "OK", .Location = New Point(156, 48), .DialogResult = DialogResult.OK}
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .Location = New Point(237, 48), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Console Command"
        ClientSize = New Size(324, 84)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterParent
        Controls.AddRange(New Control() {txtCommand, btnOk, btnCancel})
        ' Enter presses OK and Escape presses Cancel, giving the same results as clicking.
        AcceptButton = btnOk
        CancelButton = btnCancel
    End Sub
End Class
