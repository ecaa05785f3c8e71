''' <summary>
''' New Item: choose a template (a code module or a motion objects file) and name the file.
''' FileListCompare holds the names already in the project folder.
''' </summary>
Public Class dlgAddItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared case-insensitively against the typed name plus the template's extension; Nothing
    ''' skips the check and Nothing entries are ignored.
    ''' </summary>
    Public FileListCompare() As String
    Private WithEvents lbItems As New ListBox
    Private lblInfo As New Label
    Private lblName As New Label
    Private txtName As New TextBox
    Private WithEvents btnAdd As New Button
    Private btnCancel As New Button

    Public Sub New()
        MyBase.New()
        Text = "Add New Item"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(360, 216)
        lbItems.SetBounds(8, 8, 344, 84)
        lblInfo.SetBounds(8, 96, 344, 32)
        lblName.SetBounds(8, 136, 60, 20)
        lblName.Text = "Name:"
        txtName.SetBounds(72, 134, 280, 20)
        btnAdd.SetBounds(196, 180, 75, 24)
        btnAdd.Text = "Add"
        btnCancel.SetBounds(277, 180, 75, 24)
        btnCancel.Text = "Cancel"
        ' Cancel closes the dialog through its DialogResult, while Add has none and closes only
        ' from its click handler after the name checks pass.
        btnCancel.DialogResult = DialogResult.Cancel
        AcceptButton = btnAdd
        CancelButton = btnCancel
        Controls.AddRange(New Control() {lbItems, lblInfo, lblName, txtName, btnAdd, btnCancel})
        ' The template list is built on first use only, so later dialogs reuse the same
        ' ComponentItems.
        If ComponentItems.Count = 0 Then InitComponents()
        ' Entries are added in ComponentItems order, so a list index is also the index Template
        ' reads.
        For Each c As Component In ComponentItems
            lbItems.Items.Add(c.ItemDescription & " (" & c.FileExtension & ")")
        Next
        ' Selecting the first entry raises SelectedIndexChanged, which fills the info text and the
        ' default name.
        If lbItems.Items.Count > 0 Then lbItems.SelectedIndex = 0
    End Sub

    Private ReadOnly Property Template() As Component
        Get
            ' With nothing selected SelectedIndex is -1, so the first template is used.
            Return CType(ComponentItems(Math.Max(lbItems.SelectedIndex, 0)), Component)
        End Get
    End Property

    Private Sub lbItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbItems.SelectedIndexChanged
        lblInfo.Text = Template.ItemInformation
        txtName.Text = Template.FileName
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' A typed extension matching the template's is already dropped here: with extension
        ' ".gpl", "Test.GPL" becomes "Test".
        Dim name As String = GetComponentObject().FileName
        If name.Length = 0 Then Exit Sub
        If FileListCompare IsNot Nothing Then
            For Each f As String In FileListCompare
                If f IsNot Nothing AndAlso f.ToLower = (name & Template.FileExtension).ToLower Then
                    MessageBox.Show(Me, "A file of that name is already in the project.", "Name Conflict", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next
        End If
        ' Only this path closes the dialog with OK; a name conflict keeps it open for another
        ' name.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>The chosen template under the typed name (an extension typed with it is dropped).</summary>
    Public Function GetComponentObject() As Component
        Dim c As Component = Nothing
        ComponentLookup(Template.FileExtension, ComponentItems, c)
        Dim name As String = txtName.Text.Trim
        ' Only the template's own extension is stripped, case-insensitively; "Test.txt" under
        ' another extension stays whole as the name.
        If IO.Path.GetExtension(name).ToLower = Template.FileExtension.ToLower Then name = IO.Path.GetFileNameWithoutExtension(name)
        c.FileName = name
        c.ItemType = Template.ItemType
        ' The code template's method takes the module's name.
        c.FileData = c.FileData.Replace("Public Sub " & Template.FileName.ToUpper, "Public Sub " & name.ToUpper)
        Return c
    End Function
End Class
