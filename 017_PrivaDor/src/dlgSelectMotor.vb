''' <summary>
''' Lets the user pick one motor definition from the list the Configuration Manager supplies.
''' GplSelectedIndex is the chosen row, or -1.
''' </summary>
Public Class dlgSelectMotor
    Inherits Form

    Private WithEvents lvMotors As New ListView
    Private ReadOnly btnOK As New Button
    Private ReadOnly btnCancel As New Button

    Public Sub New()
        Text = "Select Motor"
        ClientSize = New Size(480, 300)
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        lvMotors.View = View.Details
        lvMotors.FullRowSelect = True
        ' With single selection, SelectedIndices holds at most one index.
        lvMotors.MultiSelect = False
        lvMotors.HideSelection = False
        lvMotors.Bounds = New Rectangle(8, 8, 464, 250)
        lvMotors.Columns.Add("Motor", 160)
        lvMotors.Columns.Add("Description", 280)
        btnOK.Text = "OK"
        btnOK.DialogResult = DialogResult.OK
        btnOK.Bounds = New Rectangle(316, 266, 75, 25)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Bounds = New Rectangle(397, 266, 75, 25)
        Controls.AddRange(New Control() {lvMotors, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Replaces any earlier list. Names must not be Nothing. Descriptions may be Nothing or shorter
    ''' than Names, and the missing ones show blank.
    ''' </summary>
    Public Sub GplSetList(ByVal Names() As String, ByVal Descriptions() As String)
        lvMotors.Items.Clear()
        For i As Integer = 0 To Names.Length - 1
            Dim item As New ListViewItem(Names(i))
            item.SubItems.Add(If(Descriptions IsNot Nothing AndAlso i < Descriptions.Length, Descriptions(i), ""))
            lvMotors.Items.Add(item)
        Next
    End Sub

    Public ReadOnly Property GplSelectedIndex() As Integer
        Get
            ' The OK button closes with OK even when no row is chosen, so callers get -1 then.
            If lvMotors.SelectedIndices.Count = 0 Then Return -1
            Return lvMotors.SelectedIndices(0)
        End Get
    End Property

    Private Sub lvMotors_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvMotors.DoubleClick
        ' A double click on a row closes the dialog with OK. One with nothing selected leaves it
        ' open.
        If GplSelectedIndex >= 0 Then
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
