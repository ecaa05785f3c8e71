''' <summary>
''' Asks for the name of a project to reference as a library; Add closes it with Yes.
''' </summary>
Public Class dlgAddLibrary
    Inherits System.Windows.Forms.Form

    Private lblName As New Label
    Private txtName As New TextBox
    Private btnAdd As New Button
    Private btnCancel As New Button

    Public Sub New()
        MyBase.New()
        Text = "Add Project Library"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(320, 96)
        lblName.SetBounds(8, 12, 304, 18)
        lblName.Text = "Project name:"
        txtName.SetBounds(8, 32, 304, 20)
        btnAdd.SetBounds(156, 64, 75, 24)
        btnAdd.Text = "Add"
        ' Add closes the dialog with Yes rather than OK, and does so without checking the name.
        btnAdd.DialogResult = DialogResult.Yes
        btnCancel.SetBounds(237, 64, 75, 24)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        ' Enter presses Add, so it also closes with Yes even when the box is empty.
        AcceptButton = btnAdd
        CancelButton = btnCancel
        Controls.AddRange(New Control() {lblName, txtName, btnAdd, btnCancel})
    End Sub

    Public Function GplGetProjectName() As String
        ' Surrounding spaces are removed; an empty or blank box gives an empty string, which the
        ' dialog itself never rejects.
        Return txtName.Text.Trim
    End Function
End Class
