''' <summary>
''' The gains clipboard that the loop controls share: Copy adds the shown gains as an entry, and
''' Paste hands the selected entry back through OnPaste. Closing only hides the window, so the
''' entries stay for the session.
''' </summary>
Public MustInherit Class GainsBuffer
    Inherits Form

    Private ReadOnly lbItems As New ListBox
    Private WithEvents btnPaste As New Button
    Private WithEvents btnRemove As New Button

    Protected Sub New(ByVal title As String)
        Text = title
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

    Protected Sub AddItem(ByVal item As Object)
        lbItems.SelectedIndex = lbItems.Items.Add(item)
    End Sub

    ''' <summary>Raises the derived class's paste event with the selected entry.</summary>
    Protected MustOverride Sub OnPaste(ByVal item As Object)

    Private Sub btnPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPaste.Click
        If lbItems.SelectedItem IsNot Nothing Then OnPaste(lbItems.SelectedItem)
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
