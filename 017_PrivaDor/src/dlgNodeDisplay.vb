''' <summary>
''' The floating window beside the node and axis mapping pages that shows the nodes, robots and
''' axes (the NodeList panel) as the wizard maps them.
''' </summary>
Public Class dlgNodeDisplay
    Inherits Form

    Public NodeList As New NodeList

    Public Sub New()
        Text = "Node Display"
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        ShowInTaskbar = False
        AutoScroll = True
        NodeList.Location = New Point(0, 0)
        ClientSize = New Size(NodeList.Width + SystemInformation.VerticalScrollBarWidth, Math.Min(NodeList.Height, 600))
        Controls.Add(NodeList)
    End Sub

    ''' <summary>The wizards show and hide the same window: closing only hides it.</summary>
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
