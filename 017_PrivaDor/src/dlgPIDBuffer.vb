''' <summary>
''' The position-loop gains clipboard of PIDControl: Copy adds the shown gains as an entry, and
''' Paste hands the selected entry back through GplPasteItem. Closing only hides the window, so
''' the entries stay for the session.
''' </summary>
Public Class dlgPIDBuffer
    Inherits Form

    Public Class GplPIDobj
        Public Kp As Single
        Public Ki As Single
        Public Kd As Single
        Public Aff As Single
        Public iLimit As Single
        Public iRate As Single

        Public Overrides Function ToString() As String
            Return "Kp " & Kp & ", Ki " & Ki & ", Kd " & Kd & ", Aff " & Aff & ", iLimit " & iLimit & ", iRate " & iRate
        End Function
    End Class

    Public Event GplPasteItem(ByVal item As GplPIDobj)

    Private ReadOnly lbItems As New ListBox
    Private WithEvents btnPaste As New Button
    Private WithEvents btnRemove As New Button

    Public Sub New()
        Text = "PID Gains Buffer"
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        ShowInTaskbar = False
        ClientSize = New Size(420, 200)
        lbItems.Bounds = New Rectangle(8, 8, 404, 150)
        lbItems.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnPaste.Text = "Paste"
        btnPaste.Bounds = New Rectangle(256, 166, 75, 25)
        btnRemove.Text = "Remove"
        btnRemove.Bounds = New Rectangle(337, 166, 75, 25)
        btnPaste.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnRemove.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Controls.AddRange(New Control() {lbItems, btnPaste, btnRemove})
    End Sub

    Public Sub GplAddItem(ByVal item As GplPIDobj)
        lbItems.SelectedIndex = lbItems.Items.Add(item)
    End Sub

    Private Sub btnPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPaste.Click
        If lbItems.SelectedItem IsNot Nothing Then RaiseEvent GplPasteItem(CType(lbItems.SelectedItem, GplPIDobj))
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
        If lbItems.SelectedIndex >= 0 Then lbItems.Items.RemoveAt(lbItems.SelectedIndex)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
