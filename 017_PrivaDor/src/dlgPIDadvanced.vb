''' <summary>
''' The "More" window of PIDControl for the advanced position-loop settings of one axis;
''' GPLSetIndex tells it which robot and axis. It is created once and shown again.
''' </summary>
Public Class dlgPIDadvanced
    Inherits Form

    Public SelectedRobot As Integer
    Public SelectedAxis As Integer
    Private ReadOnly lblAxis As New Label

    Public Sub New()
        Text = "Advanced PID Settings"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ShowInTaskbar = False
        ClientSize = New Size(300, 60)
        lblAxis.Bounds = New Rectangle(8, 8, 284, 40)
        Controls.Add(lblAxis)
    End Sub

    Public Sub GPLSetIndex(ByVal Robot As Integer, ByVal Axis As Integer)
        SelectedRobot = Robot
        SelectedAxis = Axis
        lblAxis.Text = "Robot " & Robot & ", Axis " & Axis
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
