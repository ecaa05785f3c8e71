''' <summary>
''' The list of project names that a backup copies; an empty list backs up every project.
''' </summary>
Public Class dlgAddProject
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbProjectList As New ListBox With {.Location = New Point(12, 12), .Size = New Size(200, 160)}
    Friend WithEvents txtProject As New TextBox With {.Location = New Point(12, 182), .Size = New Size(200, 20)}
    Friend WithEvents btnAdd As New Button With {.Text = "Add", .Location = New Point(224, 180)}
    Friend WithEvents btnRemove As New Button With {.Text = "Remove", .Location = New Point(224, 12)}
    ''' <summary>
    ''' Because this button's DialogResult is OK, clicking it closes the dialog when it is shown
    ''' modally and returns OK, and AcceptButton below lets Enter do the same.
    ''' </summary>
    Friend WithEvents btnOk As New Button With {.Text = "OK", .Location = New Point(224, 216), .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = "Projects To Back Up"
        ClientSize = New Size(312, 252)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterParent
        Controls.AddRange(New Control() {lbProjectList, txtProject, btnAdd, btnRemove, btnOk})
        AcceptButton = btnOk
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' Text that is empty or only spaces is ignored. Other text is stored trimmed, so "  Demo "
        ' is added as "Demo". Names are not checked for duplicates, so the same name can be added
        ' twice.
        If txtProject.Text.Trim.Length > 0 Then
            lbProjectList.Items.Add(txtProject.Text.Trim)
            txtProject.Clear()
        End If
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' With nothing selected, the click does nothing.
        If lbProjectList.SelectedItem IsNot Nothing Then lbProjectList.Items.Remove(lbProjectList.SelectedItem)
    End Sub
End Class
