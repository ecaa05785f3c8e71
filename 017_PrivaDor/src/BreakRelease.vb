' Two buttons write a value to data ID &H36B2 through ProjectModuleMain.WriteDataID, but only
' while Globals.GPLCOMM is active; release writes 1 after the user confirms a gravity warning, and
' engage writes 0 at once.
Option Strict
Option Explicit

Public Class BreakRelease
    Public Robot As Integer
    Public Axis As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnRelease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRelease.Click
        If Globals.GPLCOMM.IsActive = True Then
            If MessageBox.Show("Warning, be sure to manually support any gravity loaded axis." & ControlChars.CrLf & _
            "Okay to continue?", "*WARNING* Axis may drop!", MessageBoxButtons.OKCancel, _
            MessageBoxIcon.Exclamation) = DialogResult.OK Then
                ' Choosing Cancel on the warning skips this call, so nothing is sent.
                ProjectModuleMain.WriteDataID(&H36B2, 0, 0, 0, CStr(1))
            End If
        End If
    End Sub

    Private Sub btnEnguage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnguage.Click
        If Globals.GPLCOMM.IsActive = True Then
            ' Unlike release, this asks for no confirmation; the active link is the only check.
            ProjectModuleMain.WriteDataID(&H36B2, 0, 0, 0, CStr(0))
        End If
    End Sub
End Class
