''' <summary>
''' Opened from the axis direction page of the homing wizard to correct the scale factors of one
''' robot's axes: Fix makes each negative scale factor (2300) positive and inverts that axis's
''' encoder sign (10202) and torque sign (10609) with it, so the axis keeps its direction.
''' </summary>
Public Class dlgFixScaleFactors
    Inherits Form

    Public ReadOnly SelectedRobot As Integer
    ''' <summary>The axes, from 1, whose scale factor is negative.</summary>
    Private ReadOnly NegativeAxes As New List(Of Integer)
    Friend WithEvents btnFix As New Button

    Public Sub New(ByVal Robot As Integer)
        SelectedRobot = Robot
        Text = "Fix Scale Factors - Robot " & Robot
        ClientSize = New Size(320, 112)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        For axis As Integer = 1 To ReadDataIdInt(2000, Robot, 0, 0, 0)
            If Val(ReadDataId(2300, Robot, 0, axis, 0)) < 0 Then NegativeAxes.Add(axis)
        Next
        Dim lblInfo As New Label With {.Bounds = New Rectangle(8, 8, 304, 64)}
        If NegativeAxes.Count = 0 Then
            lblInfo.Text = "All scale factors are positive."
        Else
            lblInfo.Text = "Negative scale factors on axis " & String.Join(", ", NegativeAxes) & "." & vbCrLf &
                "Fix makes them positive and inverts the encoder and torque signs of these axes, so each keeps its direction."
        End If
        btnFix.Text = "Fix"
        btnFix.Enabled = NegativeAxes.Count > 0
        btnFix.Bounds = New Rectangle(156, 80, 75, 25)
        Dim btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(237, 80, 75, 25)}
        Controls.AddRange(New Control() {lblInfo, btnFix, btnClose})
        CancelButton = btnClose
    End Sub

    Private Sub btnFix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFix.Click
        DisableHighPower(False)
        For Each axis As Integer In NegativeAxes
            WriteDataID(2300, SelectedRobot, 0, axis, CStr(-Val(ReadDataId(2300, SelectedRobot, 0, axis, 0))))
            WriteDataID(10202, SelectedRobot, 0, axis, CStr(-ReadDataIdInt(10202, SelectedRobot, 0, axis, 0)))
            WriteDataID(10609, SelectedRobot, 0, axis, CStr(-ReadDataIdInt(10609, SelectedRobot, 0, axis, 0)))
        Next
        DialogResult = DialogResult.OK
    End Sub
End Class
