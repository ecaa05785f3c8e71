''' <summary>
''' Shows a project's name, date and start method, and lets the user reorder its source files and
''' library references and add or remove references. GplSetProperties must be called first: it
''' stores the project in pObject and fills both tree views through updateTreeList. Each edit
''' changes pObject's arrays directly and then rebuilds both trees from them, so the arrays decide
''' what is shown. Okay starts disabled, turns on after any move or reference change, and follows
''' whether the start method box is empty as the user types. The caller reads the start method back
''' with GplGetStartMethod.
''' </summary>
Public Class dlgProperties
    ''' <summary>
    ''' Holds the project being edited: moves, additions and removals are written into its
    ''' ProjectSource and ProjectReference arrays, while the name and date are only displayed.
    ''' </summary>
    Public pObject As Pproject.ProjectDef
    Private Enum Pos
        up
        down
        remove
    End Enum

    Public Sub GplSetProperties(ByVal ProjectObject As Pproject.ProjectDef)
        Me.pObject = ProjectObject
        txtProjectName.Text = ProjectObject.ProjectName
        ' Strips any single quotes from both ends of the stored date before showing it.
        txtDate.Text = ProjectObject.ProjectDate.Trim("'"c)
        txtStartMethod.Text = ProjectObject.ProjectStart
        ' Must come after the start method is set, because setting that text raises TextChanged,
        ' which would otherwise leave Okay enabled before the user has changed anything.
        btnOkay.Enabled = False
        updateTreeList()
    End Sub
    Public Function GplGetStartMethod() As String
        Return txtStartMethod.Text
    End Function

    Private Sub txtStartMethod_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartMethod.TextChanged
        ' An empty start method disables Okay even if list edits were made earlier.
        If txtStartMethod.Text.Length = 0 Then
            btnOkay.Enabled = False
        Else
            btnOkay.Enabled = True
        End If
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        MoveObject(Pos.up)
        btnOkay.Enabled = True
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        MoveObject(Pos.down)
        btnOkay.Enabled = True
    End Sub

    ''' <summary>
    ''' Finds the first source entry matching the selected node's text, ignoring case, swaps it with
    ''' its neighbour in the given direction, rebuilds the trees, and selects the moved item again.
    ''' </summary>
    Private Sub MoveObject(ByVal direction As Pos)
        Try
            ' Leaves before BeginUpdate is called, so skipping EndUpdate here is harmless.
            If tvComponentList.SelectedNode Is Nothing Then Exit Sub
            tvComponentList.BeginUpdate()
            Dim selected As String = tvComponentList.SelectedNode.Text
            Dim notFound As Boolean = False
            For ii As Integer = 0 To pObject.ProjectSource.Length - 1
                If pObject.ProjectSource(ii).ToLower() = tvComponentList.SelectedNode.Text.ToLower() Then
                    Select Case direction
                        Case Pos.down
                            ' Moving down from the last entry, or up from the first, changes
                            ' nothing, but the trees are still rebuilt below.
                            If ii >= pObject.ProjectSource.Length - 1 Then Exit For
                            Dim temp As String = pObject.ProjectSource(ii)
                            pObject.ProjectSource(ii) = pObject.ProjectSource(ii + 1)
                            pObject.ProjectSource(ii + 1) = temp
                        Case Pos.up
                            If ii <= 0 Then Exit For
                            Dim temp As String = pObject.ProjectSource(ii)
                            pObject.ProjectSource(ii) = pObject.ProjectSource(ii - 1)
                            pObject.ProjectSource(ii - 1) = temp
                        Case Else
                            Exit For
                    End Select
                    ' Only the first match is moved, even if the same name appears more than once.
                    Exit For
                End If
            Next
            updateTreeList()
            ' The old node objects are gone after the rebuild, so the selection is found again by
            ' text; for example, after moving "b" up in a, b, c, the first node is now "b".
            For Each itm As TreeNode In tvComponentList.Nodes
                If itm.Text.ToLower() = selected.ToLower() Then
                    tvComponentList.SelectedNode = itm
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        ' Runs after the Try block even when an error was swallowed, so redrawing is turned back
        ' on.
        tvComponentList.EndUpdate()
    End Sub
    ''' <summary>
    ''' Same swap-and-reselect steps as MoveObject, applied to ProjectReference and tvProjectList.
    ''' </summary>
    Private Sub MoveProject(ByVal direction As Pos)
        Try
            If tvProjectList.SelectedNode Is Nothing Then Exit Sub
            tvProjectList.BeginUpdate()
            Dim selected As String = tvProjectList.SelectedNode.Text
            Dim notFound As Boolean = False
            For ii As Integer = 0 To pObject.ProjectReference.Length - 1
                If pObject.ProjectReference(ii).ToLower() = tvProjectList.SelectedNode.Text.ToLower() Then
                    Select Case direction
                        Case Pos.down
                            If ii >= pObject.ProjectReference.Length - 1 Then Exit For
                            Dim temp As String = pObject.ProjectReference(ii)
                            pObject.ProjectReference(ii) = pObject.ProjectReference(ii + 1)
                            pObject.ProjectReference(ii + 1) = temp
                        Case Pos.up
                            If ii <= 0 Then Exit For
                            Dim temp As String = pObject.ProjectReference(ii)
                            pObject.ProjectReference(ii) = pObject.ProjectReference(ii - 1)
                            pObject.ProjectReference(ii - 1) = temp
                        Case Else
                            Exit For
                    End Select
                    Exit For
                End If
            Next
            updateTreeList()
            For Each itm As TreeNode In tvProjectList.Nodes
                If itm.Text.ToLower() = selected.ToLower() Then
                    tvProjectList.SelectedNode = itm
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        tvProjectList.EndUpdate()
    End Sub
    ''' <summary>
    ''' Clears and refills both tree views in array order; a Nothing reference array leaves the
    ''' project list empty.
    ''' </summary>
    Private Sub updateTreeList()
        tvComponentList.Nodes.Clear()
        For Each itm As String In pObject.ProjectSource
            Dim tmpN As New TreeNode
            tmpN.Text = itm
            tvComponentList.Nodes.Add(tmpN)
        Next

        tvProjectList.Nodes.Clear()
        If pObject.ProjectReference IsNot Nothing Then
            For Each itm As String In pObject.ProjectReference
                Dim tmpN As New TreeNode()
                tmpN.Text = itm
                tvProjectList.Nodes.Add(tmpN)
            Next
        End If
    End Sub

    Private Sub btnUpProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpProject.Click
        MoveProject(Pos.up)
        btnOkay.Enabled = True
    End Sub

    Private Sub btnDwnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwnProject.Click
        MoveProject(Pos.down)
        btnOkay.Enabled = True
    End Sub

    Private Sub btnProjectAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProjectAdd.Click
        Dim newRef As New dlgAddLibrary()
        ' Only a Yes result from the add dialog adds anything.
        If newRef.ShowDialog() = Windows.Forms.DialogResult.Yes Then

            Dim name As String = newRef.GplGetProjectName()
            ' The Integer length is converted to Boolean, so an empty name adds nothing.
            If name.Length Then
                If pObject.ProjectReference Is Nothing Then
                    ReDim pObject.ProjectReference(0)
                Else
                    ' Redimensioning to the current length adds one slot: three entries at 0 to 2
                    ' become four, and the new name goes in at index 3.
                    ReDim Preserve pObject.ProjectReference(pObject.ProjectReference.Length)
                End If
                pObject.ProjectReference(pObject.ProjectReference.Length - 1) = name
                updateTreeList()
            End If
            btnOkay.Enabled = True
        End If
    End Sub

    Private Sub btnProjectRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProjectRemove.Click
        If tvProjectList.SelectedNode Is Nothing Then Exit Sub

        If MessageBox.Show("Okay to remove Project Library Reference?", "Remove Reference", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Try
            Dim txt As String = tvProjectList.SelectedNode.Text
            ' The new array is sized for one entry fewer than the current array.
            Dim temp(0 To pObject.ProjectReference.Length - 2) As String
            Dim reCount As Integer = 0
            For ii As Integer = 0 To pObject.ProjectReference.Length - 1
                ' Every entry equal to the selected text, ignoring case, is left out of the copy.
                If txt.ToLower() <> pObject.ProjectReference(ii).ToLower() Then
                    temp(reCount) = pObject.ProjectReference(ii)
                    reCount += 1
                End If
            Next
            ' When reCount is 0 this gives an empty array rather than Nothing, so later adds take
            ' the Preserve branch.
            ReDim pObject.ProjectReference(0 To reCount - 1)
            For ii As Integer = 0 To reCount - 1
                pObject.ProjectReference(ii) = temp(ii)
            Next
            updateTreeList()
        Catch ex As Exception

        End Try
        btnOkay.Enabled = True
    End Sub

End Class
