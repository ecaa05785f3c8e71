''' <summary>
''' Opened from the axis direction page of the homing wizard to correct the scale factors of one
''' robot's axes.
''' </summary>
Public Class dlgFixScaleFactors
    Inherits Form

    Public ReadOnly SelectedRobot As Integer

    Public Sub New(ByVal Robot As Integer)
        SelectedRobot = Robot
        Text = "Fix Scale Factors - Robot " & Robot
        ClientSize = New Size(320, 80)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        Dim btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(237, 48, 75, 25)}
        Controls.Add(btnClose)
        CancelButton = btnClose
    End Sub
End Class
