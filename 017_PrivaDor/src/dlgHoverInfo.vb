''' <summary>
''' A small borderless window that the robot configuration wizard places beside a data grid while
''' the mouse rests on it.
''' </summary>
Public Class dlgHoverInfo
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        ClientSize = New Size(200, 60)
    End Sub
End Class
