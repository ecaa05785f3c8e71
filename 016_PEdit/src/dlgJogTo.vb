''' <summary>
''' The Jog To window that the editor opens: it hosts JogToControl, which jogs the robot to the
''' location it is given.
''' </summary>
Public Class dlgJogTo
    Inherits System.Windows.Forms.Form

    Private ReadOnly jogTo As New JogToControl

    Public Sub New()
        Text = "Jog To"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ShowInTaskbar = False
        jogTo.Dock = DockStyle.Fill
        ClientSize = jogTo.Size
        Controls.Add(jogTo)
    End Sub

    Public Sub GplActivate(ByVal Location As GplMotionObjectEdit.MotionLocationDefinition, ByVal selRobot As Integer)
        jogTo.GplSetLocDest(Location, selRobot)
        jogTo.GplActivate = True
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        jogTo.GplActivate = False
        MyBase.OnClosed(e)
    End Sub
End Class
