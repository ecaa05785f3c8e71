''' <summary>
''' Shows the whole update log.
''' </summary>
Public Class dlgShowLog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form and resizes with it; with wrapping off, long log lines scroll sideways
    ''' instead of breaking.
    ''' </summary>
    Friend WithEvents rtLog As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True, .WordWrap = False}

    Public Sub New()
        Text = "Update Log"
        ClientSize = New Size(640, 480)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(rtLog)
    End Sub
End Class
