' Shows a tree of motion locations, frames, profiles and variables, and fills in a node's children
' only when that node is expanded. From this tree the user can jog to a location, change an
' array's depth or mark an object for copying. Each node's Tag holds its ObjectType, and every
' handler reads it to choose a branch; array elements are named "base(index)" and split back with
' GetNameOnly and GetIndexOnly. Depth changes insert or remove entries in the MotionFrames,
' MotionLocations or MotionProfiles lists, raise GplObjectChanged, rebuild the matching root with
' UpdateTreeRoot and reselect the object through GplIndexTo. Copying stores the found object and
' its kind in shared Globals fields.
Partial Public Class GplMotionObjectEdit
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised after an array depth edit has changed one of the object lists, just before the tree
    ''' is rebuilt.
    ''' </summary>
    Public Event GplObjectChanged As GplObjectChangedEventHandler

    ''' <summary>
    ''' Raised by the Jog To button with the selected location, or Nothing when none resolves,
    ''' together with the robot number taken from cbRobot.
    ''' </summary>
    Public Event GPLJogToRequest As GPLJogToRequestEventHandler

    ''' <summary>
    ''' Fills a node's children just before it opens. Nodes that can expand further are given an
    ''' empty placeholder child so the tree draws an expand glyph; each branch clears what is there
    ''' and adds the real children.
    ''' </summary>
    Private Sub tvObjects_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvObjects.BeforeExpand
        Dim node As TreeNode
        Dim i As Integer
        Dim t As ObjectType

        ' The Tag set when the node was created decides the branch; root kinds are rebuilt in full
        ' by UpdateTreeRoot rather than node by node.
        t = CType(e.Node.Tag, ObjectType)
        Select Case t
            Case ObjectType.MotionLocationRoot
                UpdateTreeRoot(ObjectType.MotionLocationRoot)

            Case ObjectType.MotionFrameRoot
                UpdateTreeRoot(ObjectType.MotionFrameRoot)

            Case ObjectType.MotionProfileRoot
                UpdateTreeRoot(ObjectType.MotionProfileRoot)

            Case ObjectType.MotionVariableRoot
                UpdateTreeRoot(ObjectType.MotionVariableRoot)

            Case ObjectType.MotionLocationArray
                Dim arr As MotionLocationDefinition

                arr = CType(Me.GetReferenceToObject(e.Node.Text, ObjectType.MotionLocationArray), MotionLocationDefinition)
                If arr IsNot Nothing Then
                    ' An array element shows its reference frame as its single child; an element
                    ' with an empty RefFrame keeps whatever children it already had.
                    If arr.RefFrame.Length > 0 Then
                        e.Node.Nodes.Clear()
                        node = New TreeNode
                        node.Text = arr.RefFrame
                        node.ImageIndex = 5
                        node.SelectedImageIndex = 5
                        ' The frame text is kept as written, so "base(2)" becomes an array element
                        ' node while a plain name becomes a frame node.
                        i = GetIndexOnly(node.Text)
                        If i >= 0 Then
                            node.Tag = ObjectType.MotionFrameArray
                        Else
                            node.Tag = ObjectType.MotionFrame
                        End If
                        e.Node.Nodes.Add(node)
                    End If
                End If

            Case ObjectType.MotionLocation
                Dim loc As MotionLocationDefinition

                For Each loc In Me.MotionLocations
                    ' Node text may carry an index, so only the base name is compared with
                    ' LocationName.
                    If loc.LocationName = GetNameOnly(e.Node.Text) Then
                        'Found the object add an array node
                        If loc.Arraydepth > 0 Then
                            Dim aNode As TreeNode
                            Dim arr As MotionLocationDefinition

                            e.Node.Nodes.Clear()
                            ' Arraydepth is the highest index, not a count: a depth of 3 gives
                            ' four nodes, name(0) to name(3).
                            For i = 0 To loc.Arraydepth
                                aNode = New TreeNode
                                aNode.Tag = ObjectType.MotionLocationArray
                                aNode.Text = loc.LocationName & "(" & i & ")"
                                ' Each element is looked up by its own "name(i)" text so that its
                                ' own Type picks the icon (1 for angles, 6 otherwise) and its own
                                ' RefFrame decides the placeholder; if the lookup finds nothing,
                                ' the parent's Type picks the icon.
                                arr = CType(Me.GetReferenceToObject(aNode.Text, ObjectType.MotionLocationArray), MotionLocationDefinition)
                                If arr IsNot Nothing Then
                                    If arr.Type = LocationType.Angles Then
                                        aNode.ImageIndex = 1
                                        aNode.SelectedImageIndex = 1
                                    Else
                                        aNode.ImageIndex = 6
                                        aNode.SelectedImageIndex = 6
                                    End If
                                    If arr.RefFrame.Length > 0 Then
                                        ' The empty child only makes the element expandable; it is
                                        ' replaced by the real frame node when the element is
                                        ' expanded.
                                        aNode.Nodes.Add("")
                                    End If
                                Else
                                    If loc.Type = LocationType.Angles Then
                                        aNode.ImageIndex = 1
                                        aNode.SelectedImageIndex = 1
                                    Else
                                        aNode.ImageIndex = 6
                                        aNode.SelectedImageIndex = 6
                                    End If
                                End If
                                e.Node.Nodes.Add(aNode)
                            Next
                            ' An array location gets only element nodes, with reference frames
                            ' shown under each element instead, and the scan of the list stops
                            ' here.
                            Exit Sub
                        End If

                        If loc.RefFrame.Length > 0 Then
                            Dim frNode As TreeNode
                            Dim frArr() As String

                            e.Node.Nodes.Clear()
                            frNode = New TreeNode
                            ' Only the part before "(" is kept, so a reference such as "base(2)"
                            ' shows as the plain frame node "base".
                            frArr = loc.RefFrame.Split("("c)
                            frNode.Text = frArr(0)
                            frNode.Tag = ObjectType.MotionFrame
                            frNode.ImageIndex = 5
                            frNode.SelectedImageIndex = 5
                            e.Node.Nodes.Add(frNode)
                        End If
                    End If
                Next

            Case ObjectType.MotionFrame
                Dim fr As MotionFrameDefinition

                For Each fr In Me.MotionFrames
                    If fr.FrameName = GetNameOnly(e.Node.Text) Then
                        ' Same layout as locations: an array frame gets one node per index, with a
                        ' placeholder where that element has a reference frame; a plain frame gets
                        ' its reference frame as a single child.
                        If fr.Arraydepth > 0 Then
                            Dim newNode As TreeNode
                            Dim frame As MotionFrameDefinition

                            e.Node.Nodes.Clear()
                            'New create array Nodes
                            For i = 0 To fr.Arraydepth
                                newNode = New TreeNode
                                newNode.Tag = ObjectType.MotionFrameArray
                                newNode.Text = fr.FrameName & "(" & i & ")"
                                newNode.ImageIndex = 5
                                newNode.SelectedImageIndex = 5
                                frame = CType(Me.GetReferenceToObject(newNode.Text, ObjectType.MotionFrameArray), MotionFrameDefinition)
                                If frame IsNot Nothing Then
                                    If frame.RefFrame.Length > 0 Then
                                        'Add an unknown child so array can expand
                                        newNode.Nodes.Add("")
                                    End If
                                End If
                                e.Node.Nodes.Add(newNode)
                            Next
                            Exit Sub
                        Else
                            If fr.RefFrame.Length > 0 Then
                                Dim frNode As TreeNode
                                Dim newFr As MotionFrameDefinition

                                e.Node.Nodes.Clear()
                                frNode = New TreeNode
                                ' Both checks must pass before the child is treated as an array
                                ' element; otherwise it becomes a plain frame node.
                                If fr.RefFrame.IndexOf("(") >= 0 AndAlso GetIndexOnly(fr.RefFrame) >= 0 Then
                                    frNode.Tag = ObjectType.MotionFrameArray
                                Else
                                    frNode.Tag = ObjectType.MotionFrame
                                End If
                                frNode.Text = fr.RefFrame
                                frNode.ImageIndex = 5
                                frNode.SelectedImageIndex = 5
                                ' The referenced frame is looked up to see whether it has a
                                ' reference of its own, so a chain of frames expands one level at
                                ' a time.
                                newFr = CType(Me.GetReferenceToObject(fr.RefFrame, ObjectType.MotionFrame), MotionFrameDefinition)
                                If newFr IsNot Nothing Then
                                    If newFr.RefFrame.Length > 0 Then
                                        'Add an unknown child so frame can expand
                                        frNode.Nodes.Add("")
                                    End If
                                End If
                                e.Node.Nodes.Add(frNode)
                            End If
                        End If
                    End If
                Next

            Case ObjectType.MotionFrameArray
                Dim fr As MotionFrameDefinition
                Dim frNode As TreeNode
                Dim newFr As MotionFrameDefinition

                ' Uses the full "name(index)" text so that the reference frame of that specific
                ' element is shown.
                fr = CType(Me.GetReferenceToObject(e.Node.Text, ObjectType.MotionFrameArray), MotionFrameDefinition)
                If fr IsNot Nothing AndAlso fr.RefFrame.Length > 0 Then
                    e.Node.Nodes.Clear()
                    frNode = New TreeNode
                    frNode.Text = fr.RefFrame
                    frNode.ImageIndex = 5
                    frNode.SelectedImageIndex = 5
                    i = GetIndexOnly(fr.RefFrame)
                    If i >= 0 Then
                        frNode.Tag = ObjectType.MotionFrameArray
                    Else
                        frNode.Tag = ObjectType.MotionFrame
                    End If
                    newFr = CType(Me.GetReferenceToObject(fr.RefFrame, ObjectType.MotionFrame), MotionFrameDefinition)
                    If newFr IsNot Nothing Then
                        If newFr.RefFrame.Length > 0 Then
                            'Add an unknown child so frame can expand
                            frNode.Nodes.Add("")
                        End If
                    End If
                    e.Node.Nodes.Add(frNode)
                End If

            Case ObjectType.MotionProfile
                Dim prof As MotionProfileDefinition

                For Each prof In Me.MotionProfiles
                    ' Compared with the whole node text, without GetNameOnly.
                    If prof.ProfileName = e.Node.Text Then
                        'Found the object add an array node
                        e.Node.Nodes.Clear()

                        ' Runs even when Arraydepth is 0, so a non-array profile still gets a
                        ' single child name(0).
                        For i = 0 To prof.Arraydepth
                            Dim aNode As TreeNode

                            aNode = New TreeNode
                            aNode.Tag = ObjectType.MotionProfileArray
                            aNode.Text = prof.ProfileName & "(" & i & ")"
                            aNode.ImageIndex = 3
                            aNode.SelectedImageIndex = 3
                            e.Node.Nodes.Add(aNode)
                        Next
                        ' Only the first profile with a matching name is used.
                        Exit For
                    End If
                Next

            ' The four typed variable roots share one branch; VarTypeMap turns the root kind into
            ' the VariableType to keep, and ImageIndex gives the icon for that root.
            Case ObjectType.MotionVariableStringRoot, ObjectType.MotionVariableIntegerRoot, _
                ObjectType.MotionVariableSingleRoot, ObjectType.MotionVariableDoubleRoot

                ' Children are rebuilt from MotionVariables on every expand, so they reflect the
                ' current list.
                e.Node.Nodes.Clear()
                For Each var As MotionVariableDefinition In Me.MotionVariables
                    If var.VariableType = VarTypeMap(t) Then
                        Dim aNode, arrNode As TreeNode

                        aNode = New TreeNode
                        aNode.Tag = ObjectType.MotionVariable
                        aNode.Text = var.VariableLabel
                        aNode.ImageIndex = ImageIndex(t)
                        aNode.SelectedImageIndex = ImageIndex(t)
                        ' Array elements are added at once under the variable node, so no
                        ' placeholder is needed here.
                        If var.IsArray Then
                            For i = 0 To var.Arraydepth
                                arrNode = New TreeNode
                                arrNode.Tag = ObjectType.MotionVariableArray
                                arrNode.Text = var.BaseName & "(" & i & ")"
                                arrNode.ImageIndex = ImageIndex(t)
                                arrNode.SelectedImageIndex = ImageIndex(t)
                                aNode.Nodes.Add(arrNode)
                            Next
                        End If
                        e.Node.Nodes.Add(aNode)
                    End If
                Next
        End Select
    End Sub

    Private Sub btnJogTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJogTo.Click
        Dim location As MotionLocationDefinition = Nothing
        Dim robotNum As Integer
        ' With no selected node or no match the lookup throws; the exception is swallowed, and the
        ' event is still raised with location left as Nothing.
        Try
            location = CType(Me.GetReferenceToObject(Me.tvObjects.SelectedNode.Text, ObjectType.MotionLocation), MotionLocationDefinition)
        Catch ex As Exception
            'Just catch it and we send nothing.
        End Try

        robotNum = cbRobot.Text
        RaiseEvent GPLJogToRequest(location, robotNum)
    End Sub

    ''' <summary>
    ''' Changes the depth of the array under the selected node and keeps the matching object list in
    ''' step with the new depth.
    ''' </summary>
    Private Sub ArrayDepthMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArrayDepthMenuItem.Click
        Dim origDepth As Integer
        Dim objt As ObjectType
        Dim fDlg As New dlgPromptArray
        Dim frame As MotionFrameDefinition
        Dim i As Integer

        ' The dialog is set up to edit the depth only: the name is locked and the array checkbox
        ' is disabled, so the object stays an array.
        fDlg.GplIsArray = True
        fDlg.GplNameEnabled = False
        fDlg.GplSetTitle = "Change Array Depth"
        fDlg.chkIsArray.Enabled = False

        ' SelectedNode is read without a Nothing check, so this menu item relies on a node being
        ' selected.
        objt = CType(Me.tvObjects.SelectedNode.Tag, ObjectType)

        Select Case objt
            Case ObjectType.MotionFrameArray
                Dim fr As MotionFrameDefinition
                Dim found As Boolean
                Dim j As Integer

                fr = Nothing
                found = False
                j = 0
                'Find the Frame position in the array (also checking if it is the original frame)
                For i = 0 To MotionFrames.Count - 1
                    fr = CType(Me.MotionFrames.Item(i), MotionFrameDefinition)
                    ' The entry whose ArrayIndex equals the shared Arraydepth is the last element
                    ' of the array. New elements go after it and removal starts from it; j records
                    ' its list position.
                    If fr.FrameName.ToLower = GetNameOnly(Me.tvObjects.SelectedNode.Text).ToLower And fr.Arraydepth = fr.ArrayIndex Then
                        found = True
                        j = i
                        Exit For
                    End If
                Next
                ' A name with no such last element leaves everything unchanged and shows no
                ' dialog.
                If Not found Then Exit Sub
                origDepth = fr.Arraydepth
                fDlg.GplArrayDepth = fr.Arraydepth
                fDlg.GplAskUser = fr.FrameName
                ' Cancel leaves the list alone, as does an unchanged depth read back after OK.
                If fDlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

                ' An unchanged depth after OK raises no event and leaves the tree as it is.
                If origDepth <> fDlg.GplArrayDepth Then
                    If origDepth < fDlg.GplArrayDepth Then
                        'Add to the list
                        Dim cnt As Integer
                        Dim ix As Integer
                        Dim newFrame As MotionFrameDefinition

                        ' Example: raising depth 2 to 4 gives cnt 2, and the copies go in at j+1
                        ' and j+2, right after the old last element, so the elements stay together
                        ' in the list.
                        cnt = fDlg.GplArrayDepth - origDepth
                        For ix = 1 To cnt
                            newFrame = New MotionFrameDefinition
                            newFrame.FrameName = fr.FrameName
                            ' New elements take only the name and Text from the last element;
                            ' other properties keep the defaults of a new MotionFrameDefinition.
                            newFrame.Text = fr.Text
                            ' Each copy's ArrayIndex is the last element's Index plus its step ix.
                            newFrame.ArrayIndex = fr.Index + ix
                            MotionFrames.Insert(j + ix, newFrame)
                        Next
                        ' Every entry with this name gets the new depth, so the depth stays shared
                        ' across the array and the search above can find the new last element next
                        ' time.
                        For Each frame In Me.MotionFrames
                            If frame.FrameName = fr.FrameName Then
                                frame.Arraydepth = fDlg.GplArrayDepth
                            End If
                        Next
                    Else
                        'Remove from end of the list
                        Dim cnt As Integer
                        Dim ix As Integer

                        ' Example: lowering depth 4 to 2 gives cnt 2; RemoveAt(j) and then
                        ' RemoveAt(j-1) drop the last two elements. Working backwards keeps the
                        ' earlier positions valid.
                        cnt = origDepth - fDlg.GplArrayDepth
                        For ix = 0 To cnt - 1
                            MotionFrames.RemoveAt(j - ix)
                        Next
                        'Reset all with this name to this count
                        For Each frame In Me.MotionFrames
                            If frame.FrameName = fr.FrameName Then
                                frame.Arraydepth = fDlg.GplArrayDepth
                            End If
                        Next
                    End If
                    ' The event is raised before the tree is rebuilt; GplIndexTo then moves the
                    ' selection back to the resized array.
                    RaiseEvent GplObjectChanged()
                    UpdateTreeRoot(ObjectType.MotionFrameRoot)
                    GplIndexTo(ObjectType.MotionFrameRoot, fr.FrameName)
                End If

            Case ObjectType.MotionLocationArray
                Dim loc As MotionLocationDefinition
                Dim found As Boolean
                Dim j As Integer

                loc = Nothing
                found = False
                j = 0
                'Find the location position in the array (also checking if it is the original location)
                For i = 0 To MotionLocations.Count - 1
                    ' Same search as for frames: the last element of the named array sets j.
                    loc = CType(Me.MotionLocations.Item(i), MotionLocationDefinition)
                    If loc.LocationName.ToLower = GetNameOnly(Me.tvObjects.SelectedNode.Text).ToLower And loc.Arraydepth = loc.ArrayIndex Then
                        found = True
                        j = i
                        Exit For
                    End If
                Next
                If Not found Then Exit Sub
                origDepth = loc.Arraydepth
                fDlg.GplArrayDepth = loc.Arraydepth
                fDlg.GplAskUser = loc.LocationName
                If fDlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

                If origDepth <> fDlg.GplArrayDepth Then
                    If origDepth < fDlg.GplArrayDepth Then
                        'Add to the list
                        Dim cnt As Integer
                        Dim ix As Integer
                        Dim newLoc As MotionLocationDefinition

                        cnt = fDlg.GplArrayDepth - origDepth
                        For ix = 1 To cnt
                            ' Besides the name and Text, new locations also copy ZClearance and
                            ' ZWorld from the last element.
                            newLoc = New MotionLocationDefinition
                            newLoc.LocationName = loc.LocationName
                            newLoc.ZClearance = loc.ZClearance
                            newLoc.ZWorld = loc.ZWorld
                            newLoc.Text = loc.Text
                            newLoc.ArrayIndex = loc.Index + ix
                            MotionLocations.Insert(j + ix, newLoc)
                        Next
                        For Each newLoc In Me.MotionLocations
                            If newLoc.LocationName = loc.LocationName Then
                                newLoc.Arraydepth = fDlg.GplArrayDepth
                            End If
                        Next
                    Else
                        'Remove from end of the list
                        Dim cnt As Integer
                        Dim ix As Integer
                        Dim newLoc As MotionLocationDefinition

                        cnt = origDepth - fDlg.GplArrayDepth
                        For ix = 0 To cnt - 1
                            ' Same backward removal as for frames, starting at the last element.
                            MotionLocations.RemoveAt(j - ix)
                        Next
                        For Each newLoc In Me.MotionLocations
                            If newLoc.LocationName = loc.LocationName Then
                                newLoc.Arraydepth = fDlg.GplArrayDepth
                            End If
                        Next

                    End If
                    RaiseEvent GplObjectChanged()
                    UpdateTreeRoot(ObjectType.MotionLocationRoot)
                    GplIndexTo(ObjectType.MotionLocationRoot, loc.LocationName)
                End If

            Case ObjectType.MotionProfileArray
                Dim prof As MotionProfileDefinition
                Dim found As Boolean
                Dim j As Integer

                prof = Nothing
                found = False
                j = 0
                'Find the Profile position in the array (also checking if it is the original profile)
                For i = 0 To MotionProfiles.Count - 1
                    ' Same search as for frames and locations, over MotionProfiles.
                    prof = CType(Me.MotionProfiles(i), MotionProfileDefinition)
                    If prof.ProfileName.ToLower = GetNameOnly(Me.tvObjects.SelectedNode.Text).ToLower And prof.Arraydepth = prof.ArrayIndex Then
                        found = True
                        j = i
                        Exit For
                    End If
                Next
                If Not found Then Exit Sub
                origDepth = prof.Arraydepth
                fDlg.GplArrayDepth = prof.Arraydepth
                fDlg.GplAskUser = prof.ProfileName
                If fDlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

                If origDepth <> fDlg.GplArrayDepth Then
                    If origDepth < fDlg.GplArrayDepth Then
                        'Add to the list
                        Dim cnt As Integer
                        Dim ix As Integer
                        Dim newProf As MotionProfileDefinition

                        cnt = fDlg.GplArrayDepth - origDepth
                        For ix = 1 To cnt
                            newProf = New MotionProfileDefinition
                            newProf.ProfileName = prof.ProfileName
                            newProf.Text = prof.Text
                            newProf.ArrayIndex = prof.Index + ix
                            MotionProfiles.Insert(j + ix, newProf)
                        Next
                        For Each newProf In Me.MotionProfiles
                            If newProf.ProfileName = prof.ProfileName Then
                                newProf.Arraydepth = fDlg.GplArrayDepth
                            End If
                        Next
                    Else
                        'Remove from end of the list
                        Dim cnt As Integer
                        Dim ix As Integer
                        Dim newProf As MotionProfileDefinition

                        cnt = origDepth - fDlg.GplArrayDepth
                        For ix = 0 To cnt - 1
                            MotionProfiles.RemoveAt(j - ix)
                        Next
                        'Reset all with this name to this count
                        For Each newProf In Me.MotionProfiles
                            If newProf.ProfileName = prof.ProfileName Then
                                newProf.Arraydepth = fDlg.GplArrayDepth
                            End If
                        Next
                    End If
                    RaiseEvent GplObjectChanged()
                    UpdateTreeRoot(ObjectType.MotionProfileRoot)
                    GplIndexTo(ObjectType.MotionProfileRoot, prof.ProfileName)
                End If

            ' A variable keeps its depth on a single entry, so only that value changes and no list
            ' entries are inserted or removed.
            Case ObjectType.MotionVariable, ObjectType.MotionVariableArray
                Dim var As MotionVariableDefinition
                Dim found As Boolean

                var = Nothing
                'Find the array variable
                For Each var In Me.MotionVariables
                    ' Only an array variable with this base name is accepted; a plain variable
                    ' with the same name is passed over.
                    If var.BaseName.ToLower = GetNameOnly(Me.tvObjects.SelectedNode.Text).ToLower Then
                        If var.IsArray Then
                            found = True
                            Exit For
                        End If
                    End If
                Next
                If Not found Then Exit Sub

                fDlg.GplArrayDepth = var.Arraydepth
                fDlg.GplAskUser = var.BaseName
                If fDlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

                ' The rebuilt tree below draws the new number of element nodes from this depth.
                var.Arraydepth = fDlg.GplArrayDepth
                RaiseEvent GplObjectChanged()
                UpdateTreeRoot(ObjectType.MotionVariableRoot)
                GplIndexTo(ObjectType.MotionVariableRoot, var.BaseName)
        End Select
    End Sub

    ''' <summary>
    ''' Records the selected location, frame or profile, and its kind, in the shared Globals fields.
    ''' </summary>
    Private Sub CopyObjectMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyObjectMenuItem.Click
        Dim objt As ObjectType
        Dim tNode As TreeNode

        tNode = Me.tvObjects.SelectedNode
        If tNode IsNot Nothing Then objt = CType(tNode.Tag, ObjectType)
        ' copyType is cleared first, so a failed lookup leaves nothing marked and triggers the
        ' failure message below.
        Globals.copyType = ObjectType.MotionNone

        If tNode IsNot Nothing Then
            Select Case objt
                Case ObjectType.MotionLocationRoot, ObjectType.MotionProfileRoot, ObjectType.MotionFrameRoot
                    ' Roots leave copyType unset, so the failure message below also appears after
                    ' this one.
                    MessageBox.Show("Cannot copy root objects", "Copy not allowed", MessageBoxButtons.OK)

                Case ObjectType.MotionLocationArray
                    For Each loc As MotionLocationDefinition In MotionLocations
                        ' An element node must match both name and index; the whole-object case
                        ' below takes the first entry whose name matches.
                        If loc.LocationName = GetNameOnly(tNode.Text) And loc.ArrayIndex = GetIndexOnly(tNode.Text) Then
                            Globals.copyLocation = loc
                            Globals.copyType = ObjectType.MotionLocation
                            Exit For
                        End If
                    Next

                Case ObjectType.MotionLocation
                    For Each loc As MotionLocationDefinition In MotionLocations
                        If loc.LocationName = GetNameOnly(tNode.Text) Then
                            Globals.copyLocation = loc
                            Globals.copyType = ObjectType.MotionLocation
                            Exit For
                        End If
                    Next

                Case ObjectType.MotionFrameArray
                    For Each frame As MotionFrameDefinition In MotionFrames
                        If frame.FrameName = GetNameOnly(tNode.Text) And frame.ArrayIndex = GetIndexOnly(tNode.Text) Then
                            Globals.copyFrame = frame
                            ' Element and whole-array selections both record the kind as
                            ' MotionFrame.
                            Globals.copyType = ObjectType.MotionFrame
                            Exit For
                        End If
                    Next

                Case ObjectType.MotionFrame
                    For Each frame As MotionFrameDefinition In MotionFrames
                        If frame.FrameName = GetNameOnly(tNode.Text) Then
                            Globals.copyFrame = frame
                            Globals.copyType = ObjectType.MotionFrame
                            Exit For
                        End If
                    Next

                Case ObjectType.MotionProfileArray
                    For Each prof As MotionProfileDefinition In MotionProfiles
                        If prof.ProfileName = GetNameOnly(tNode.Text) And prof.ArrayIndex = GetIndexOnly(tNode.Text) Then
                            ' When a profile is marked, it is also shown in the property grid.
                            Me.PropertyGrid1.SelectedObject = prof
                            Globals.copyProfile = prof
                            Globals.copyType = ObjectType.MotionProfile
                            Exit For
                        End If
                    Next

                Case ObjectType.MotionProfile
                    For Each prof As MotionProfileDefinition In MotionProfiles
                        If prof.ProfileName = GetNameOnly(tNode.Text) Then
                            Me.PropertyGrid1.SelectedObject = prof
                            Globals.copyProfile = prof
                            Globals.copyType = ObjectType.MotionProfile
                            Exit For
                        End If
                    Next
            End Select
        End If
        ' Reached for roots, variable nodes, a missing selection or a node whose object was not
        ' found.
        If Globals.copyType = ObjectType.MotionNone Then
            MessageBox.Show("Copy operation failed", "Not a valid object to copy", MessageBoxButtons.OK)
        End If
    End Sub
End Class
