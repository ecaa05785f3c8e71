' Implements the project panel's menu and toolbar commands over two tree views: one for flash and
' PC folders, one for controller memory. ExecuteAppAction takes the selected node, reads its
' Resource tag, and builds a storage path from it. It then calls helpers to import, export, add,
' remove, copy or edit. Along the way it raises events for output text, editor close requests,
' save-all checks and path history. The isCopyActive flag blocks new commands until the shared
' cleanup at the end of ExecuteAppAction clears it. copyProject has its own isCopyBusy guard, and
' UpdateHistoryIndex keeps the most recent PC project paths at the front of a history array.
Imports System.IO
Imports GDSCommon

Partial Public Class PreciseProject
    Inherits System.Windows.Forms.UserControl

#Region " Event Definitions "
    ''' <summary>
    ''' PlOutputInfo carries a text and a flag; copyProject passes True only with the first line of
    ''' a transfer and False for the per-file lines and errors.
    ''' </summary>
    Public Event PlOutputInfo As PlOutputInfoEventHandler
    Public Event PlFileCloseRequest As PlFileCloseRequestEventHandler
    Public Event plProjectCloseRequest As plProjectCloseRequestEventHandler
    Public Event PlSaveAll As PlSaveAllEventHandler
    Public Event PlProjectHistory As PlProjectHistoryEventHandler
#End Region

#Region " App Calls "
    ''' <summary>
    ''' Every case falls through to the EndSub1 cleanup, whether by GoTo, Exit Select or normal end;
    ''' only the early exit below skips it.
    ''' </summary>
    Private Sub ExecuteAppAction(ByVal action As AppAction)
        ' While a copy or removal has isCopyActive set, any further action is ignored and none of
        ' the cleanup runs.
        If isCopyActive Then Exit Sub

        Select Case action
            'File Menu Actions ===================================================================
            Case AppAction.FileRefresh
                ' Rebuilds both trees from storage, then reapplies the enabled state of the
                ' commands for the current project selection.
                InitTreeview()
                setConditionals(tvProjects.SelectedNode, True)
            Case AppAction.FileImport
                FolderBrowserDialog1.Description = "Select a project folder to import."
                If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
                    ' For import, a selection in the memory tree takes priority over one in the
                    ' project tree.
                    Dim destination As TreeNode
                    If tvMemory.SelectedNode Is Nothing Then
                        destination = tvProjects.SelectedNode
                    Else
                        destination = tvMemory.SelectedNode
                    End If
                    ' Set before copying so other actions are refused until the cleanup at EndSub1
                    ' clears it.
                    isCopyActive = True
                    copyProjectFromDisk(FolderBrowserDialog1.SelectedPath, destination)
                    Dim resourceType As Resource = CType(destination.Tag, Resource)
                    ' With no memory node selected, the import type setting can redirect the
                    ' rebuild to the memory tree.
                    If tvMemory.SelectedNode Is Nothing And ProjectModuleMain.ImportType = Resource.RemoteMemory Then
                        resourceType = Resource.RemoteMemory
                    End If
                    Dim flashOffset As Integer = 0
                    ' When connected, node 0 is the flash root, so the PC local root moves to
                    ' index 1; offline, it is node 0.
                    If isConnected Then flashOffset = 1
                    ' Project and component tags of each storage map onto that storage's root type
                    ' for the rebuild; any other tag is treated as memory.
                    Select Case resourceType
                        Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                            BuildTreeView(tvProjects.SelectedNode, Resource.RemoteFlash)
                            tvProjects.Nodes(0).Expand()
                        Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                            BuildTreeView(tvProjects.SelectedNode, Resource.PClocal)
                            tvProjects.Nodes(flashOffset).Expand()
                        Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                            BuildTreeView(tvMemory.SelectedNode, Resource.RemoteMemory)
                        Case Else
                            BuildTreeView(tvMemory.SelectedNode, Resource.RemoteMemory)
                    End Select
                End If
            Case AppAction.FileExport
                FolderBrowserDialog1.Description = "Select a top level folder to export the selected project."
                If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
                    'Check to see if a project is selected in project tree or memory tree
                    Dim source As TreeNode
                    If tvMemory.SelectedNode Is Nothing Then
                        source = tvProjects.SelectedNode
                    Else
                        source = tvMemory.SelectedNode
                    End If
                    ' Blocks other actions during the export until cleanup clears the flag.
                    isCopyActive = True
                    copyProject2Disk(source, FolderBrowserDialog1.SelectedPath & "\")
                End If
            Case AppAction.FileSetProjectPath
                Dim nde As TreeNode = tvProjects.SelectedNode
                ' The current path is put into the history before the dialog opens, so it is kept
                ' even if the user cancels.
                UpdateHistoryIndex(PCProjectPath(GetPcProjectPathIndex(nde.FullPath)), GetPcProjectPathIndex(nde.FullPath))
                FolderBrowserDialog1.SelectedPath = PCProjectPath(GetPcProjectPathIndex(nde.FullPath))
                If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
                    ' A trailing backslash is added because later code appends project names
                    ' directly to this path.
                    PCProjectPath(GetPcProjectPathIndex(nde.FullPath)) = FolderBrowserDialog1.SelectedPath & "\"
                    UpdateHistoryIndex(PCProjectPath(GetPcProjectPathIndex(nde.FullPath)), GetPcProjectPathIndex(nde.FullPath))
                    ' The nested call runs its own cleanup, so isCopyActive and the status dialog
                    ' are reset before this case continues.
                    ExecuteAppAction(AppAction.FileRefresh)
                    setConditionals(tvProjects.SelectedNode, True)
                    tvMemory.SelectedNode = Nothing
                    Dim nodeOffset As Integer = 0
                    If isConnected Then
                        nodeOffset = 1
                    Else
                        nodeOffset = 0
                    End If
                    ' Root index is the connection offset plus the history index, e.g. connected
                    ' with PcProjectHistoryIndex 2 selects Nodes(3).
                    nodeOffset = nodeOffset + PcProjectHistoryIndex
                    tvProjects.SelectedNode = tvProjects.Nodes(nodeOffset)
                    tvProjects.SelectedNode.Expand()
                End If
            ' Repeats the steps that follow the folder dialog in FileSetProjectPath: refresh,
            ' select the PC root at the history index and expand it.
            Case AppAction.FileSetProjectPathHistory
                ExecuteAppAction(AppAction.FileRefresh)
                setConditionals(tvProjects.SelectedNode, True)
                tvMemory.SelectedNode = Nothing
                Dim nodeOffset As Integer = 0
                If isConnected Then
                    nodeOffset = 1
                Else
                    nodeOffset = 0
                End If
                nodeOffset = nodeOffset + PcProjectHistoryIndex
                tvProjects.SelectedNode = tvProjects.Nodes(nodeOffset)
                tvProjects.SelectedNode.Expand()
            Case AppAction.FileEdit
                Editfile()
            Case AppAction.FileNewItem
                Dim nde As TreeNode
                ' Here the project tree selection takes priority over the memory tree.
                If tvProjects.SelectedNode IsNot Nothing Then
                    nde = tvProjects.SelectedNode
                Else
                    nde = tvMemory.SelectedNode
                End If
                Dim resourceType As Resource = CType(nde.Tag, Resource)
                Dim sPath As String
                ' Only project nodes are accepted; the folder is the storage root plus the project
                ' name, with "/" for flash and memory and "\" for PC folders.
                Select Case resourceType
                    Case Resource.PFileFlash
                        sPath = FldProjectPath() & nde.Text & "/"
                    Case Resource.PFileLocal
                        sPath = PCProjectPath(GetPcProjectPathIndex(nde.FullPath)) & nde.Text & "\"
                    Case Resource.PFileMemory
                        sPath = MemProjectPath & nde.Text & "/"
                    Case Else
                        MessageBox.Show(Me, "Selected item is not a compatible project item", "Selection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        GoTo EndSub1
                End Select
                ' The project's existing file list is handed to the add-item dialog.
                Dim istrFileListCompare() As String = GetFileDirectory(CType(nde.Tag, Resource), sPath)
                Dim itemDlg As New dlgAddItem
                itemDlg.Owner = Me.ParentForm
                itemDlg.FileListCompare = istrFileListCompare
                If itemDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim tmpComponent As Component = itemDlg.GetComponentObject
                    Dim sFilename As String = tmpComponent.FileName & tmpComponent.FileExtension
                    Dim projectDir As String = ProjectName
                    ' Stored file content is the component header followed by its data.
                    Dim sData As String = tmpComponent.FileHeader & tmpComponent.FileData
                    ' The component is registered first; the file is written and the project node
                    ' rebuilt only when AddComponent returns True, and PutFile's last argument is
                    ' True only for code files.
                    If AddComponent(nde.Tag, sPath, projectDir, nde.Text, sFilename) Then
                        PutFile(nde.Tag, sPath, sFilename, sData, tmpComponent.ItemType = Component.Type.CodeFile)
                        BuildTreeView(nde, nde.Tag)
                        nde.Expand()
                    End If
                End If
            Case AppAction.FileNewProject
                NewProject()
            Case AppAction.FileSelectProject
                SelectProject()
            Case AppAction.FileRename
                RenameFile()
            Case AppAction.FileProtect
                ProtectFile()
            Case AppAction.FileUnProtect
                UnProtectFile()
            Case AppAction.FileRemove
                ' Set, and the status dialog shown, before any check, so the early GoTo exits
                ' still reach the cleanup that hides it and clears the flag.
                isCopyActive = True
                dlgStt.SetStatus = "Please Stand By ..."
                dlgStt.Show()
                ' False when the node comes from the memory tree; it turns project removal into an
                ' unload and is passed to setConditionals.
                Dim releaseStatus As Boolean = True
                Dim nde As TreeNode
                If tvProjects.SelectedNode IsNot Nothing Then
                    nde = tvProjects.SelectedNode
                Else
                    nde = tvMemory.SelectedNode
                    releaseStatus = False
                End If
                If nde Is Nothing Then
                    MessageBox.Show(Me, "No project or file selected", "Not selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    GoTo EndSub1
                End If
                Dim resourceType As Resource = CType(nde.Tag, Resource)
                Dim sPath As String
                ' Component nodes take their folder from the parent node's name, while a project
                ' in memory uses its own name.
                Select Case resourceType
                    Case Resource.PFileFlash, Resource.CFileFlash
                        sPath = FldProjectPath() & nde.Parent.Text & "/"
                    Case Resource.PFileLocal, Resource.CFileLocal
                        sPath = PCProjectPath(GetPcProjectPathIndex(nde.FullPath)) & nde.Parent.Text & "\"
                    Case Resource.CFileMemory
                        sPath = MemProjectPath & nde.Parent.Text & "/"
                    Case Resource.PFileMemory
                        sPath = MemProjectPath & nde.Text & "/"
                    Case Else
                        MessageBox.Show(Me, "No project or file selected", "Not selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        GoTo EndSub1
                End Select

                Select Case resourceType
                    Case Resource.CFileLocal, Resource.CFileFlash, Resource.CFileMemory
                        If MessageBox.Show(Me, "This will remove the selected component '" & nde.Text & "'. " & vbCrLf & vbCrLf & "Are you sure? ", "Remove component '" & nde.Text & "' ?", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
                            If RemoveComponent(nde) Then
                                ' Removes the stored file and asks any open editor of that path to
                                ' close. Then it rebuilds the parent project node from its own
                                ' tag.
                                Dim sFile As String = sPath & nde.Text
                                RemoveFile(resourceType, sFile)
                                RaiseEvent PlFileCloseRequest(sFile, resourceType, False, Nothing)
                                BuildTreeView(nde.Parent, nde.Parent.Tag)
                            End If
                        End If
                    Case Resource.PFileLocal, Resource.PFileFlash, Resource.PFileMemory
                        ' A project in memory is not deleted. It is unloaded, which raises the close
                        ' request on Yes, then the code jumps straight to cleanup, skipping
                        ' setConditionals.
                        If releaseStatus = False Then
                            GplCommand(AppAction.FileUnloadProject)
                            GoTo EndSub1
                        Else
                            ' The tree node is removed only when RemoveProject reports success.
                            If RemoveProject(nde) Then nde.Remove()
                        End If
                End Select
                setConditionals(nde, releaseStatus)
            Case AppAction.FileLoadProject
                GplCommand(action)
            Case AppAction.FileCompile
                GplCommand(action)
            Case AppAction.FileUnloadProject
                GplCommand(action)
            Case AppAction.FileProperties
                Dim releaseStatus As Boolean = True
                Dim nde As TreeNode
                If tvProjects.SelectedNode IsNot Nothing Then
                    nde = tvProjects.SelectedNode
                Else
                    nde = tvMemory.SelectedNode
                End If
                ProjectProperties(nde)
            Case AppAction.MemorySaveFlash
                ' PlSaveAll is raised before copying and the flag is read afterwards; if it comes
                ' back True the copy is skipped, though cleanup still runs.
                Dim SaveCancel As Boolean = False
                RaiseEvent PlSaveAll(SaveCancel)
                If SaveCancel Then Exit Select
                ' A bare node whose tag alone names the destination storage; -1 means no explicit
                ' PC path index.
                Dim nde As New TreeNode
                nde.Tag = Resource.RemoteFlash
                isCopyActive = True
                copyProject(tvMemory.SelectedNode, nde, -1)
            Case AppAction.MemorySavePC  'Need to select the local storage location if more than one in list
                Dim SaveCancel As Boolean = False
                RaiseEvent PlSaveAll(SaveCancel)
                If SaveCancel Then Exit Select
                Dim nde As New TreeNode
                nde.Tag = Resource.PClocal
                isCopyActive = True
                ' With several PC paths the user picks one; a negative choice copies nothing, and
                ' a valid one is remembered in ProjectPathLastIndex. With a single path, index 0
                ' is used.
                If PCProjectPath.Length > 1 Then
                    Dim dlg As New dlgPcPathSelect
                    If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim PathIndexSelect As Integer = dlg.GplSelectedIndex
                        If PathIndexSelect >= 0 Then
                            copyProject(tvMemory.SelectedNode, nde, PathIndexSelect)
                            ProjectPathLastIndex = PathIndexSelect
                        End If
                    End If
                Else
                    copyProject(tvMemory.SelectedNode, nde, 0)
                End If
            Case AppAction.ProjectCopy
                ' Any exception during the copy is shown in a message box; the cleanup after the
                ' Select still runs.
                Try
                    isCopyActive = True
                    Dim SaveCancel As Boolean = False
                    RaiseEvent PlSaveAll(SaveCancel)
                    If SaveCancel Then Exit Select
                    Dim nde As TreeNode
                    If tvProjects.SelectedNode IsNot Nothing Then
                        nde = tvProjects.SelectedNode
                    Else
                        nde = tvMemory.SelectedNode
                    End If
                    Dim dlg As New dlgAddProject
                    dlg.Owner = Me.ParentForm
                    dlg.IsOnLine = isConnected
                    ' The suggested name is the source name plus "_cpy", e.g. "Motor" becomes
                    ' "Motor_cpy".
                    dlg.SetProjectName = nde.Text & "_cpy"
                    dlg.SetTitle = "Copy Project As"
                    If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim ndeDest As New TreeNode
                        ndeDest.Text = dlg.GetFileName()
                        ndeDest.Tag = dlg.GetResourceType
                        ' A non-negative status means the copy succeeded; the new node is then
                        ' added to the matching tree directly instead of rebuilding it.
                        Dim copyStatus As Integer = copyProjectAs(nde, ndeDest, dlg.GetFileName())
                        If copyStatus >= 0 Then
                            Dim nodeNew As New TreeNode
                            nodeNew.ImageIndex = 1
                            nodeNew.SelectedImageIndex = 1
                            nodeNew.Tag = ndeDest.Tag
                            nodeNew.Text = ndeDest.Text
                            Select Case CType(ndeDest.Tag, Resource)
                                Case Resource.PFileFlash
                                    'Add node to flash drive
                                    tvMemory.SelectedNode = Nothing
                                    ' The flash root is always node 0 of the project tree when
                                    ' this type is offered.
                                    tvProjects.Nodes(0).Nodes.Add(nodeNew)
                                    'Add Child node
                                    nodeNew.Nodes.Add(New TreeNode)
                                    tvProjects.SelectedNode = nodeNew
                                    nodeNew.Expand()
                                Case Resource.PFileLocal
                                    tvMemory.SelectedNode = Nothing
                                    Dim nodeOffset As Integer = 0
                                    If isConnected Then
                                        nodeOffset = 1
                                    Else
                                        nodeOffset = 0
                                    End If
                                    ' Same root index rule as for project path changes: connection
                                    ' offset plus history index.
                                    nodeOffset = nodeOffset + PcProjectHistoryIndex
                                    tvProjects.Nodes(nodeOffset).Nodes.Add(nodeNew)
                                    tvProjects.Nodes(nodeOffset).Expand()
                                    'Add Child node
                                    nodeNew.Nodes.Add(New TreeNode)
                                    nodeNew.Expand()
                                    tvProjects.SelectedNode = nodeNew
                                Case Resource.PFileMemory
                                    'Add node to memory
                                    tvProjects.SelectedNode = Nothing
                                    tvMemory.Nodes.Add(nodeNew)
                                    tvMemory.SelectedNode = nodeNew
                                    nodeNew.Nodes.Add(New TreeNode)
                                    nodeNew.Expand()
                            End Select
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message & " " & ex.Source, "Copy Error", MessageBoxButtons.OK)
                End Try
            Case AppAction.FileSaveMemory
                ' Opens the memory context menu just below the toolbar button, at its left edge
                ' and bottom edge.
                Dim pnt As New Point
                pnt.X = tbSaveMemory.Rectangle.X
                pnt.Y = tbSaveMemory.Rectangle.Y + tbSaveMemory.Rectangle.Height
                cmMemory.Show(Me, pnt)
        End Select
' Shared cleanup: refreshes the memory status, ends tree updates, hides the status dialog and
' releases the isCopyActive guard.
EndSub1:
        UpdateMemoryStatus()
        tvProjects.EndUpdate()
        tvMemory.EndUpdate()
        dlgStt.Hide()
        isCopyActive = False
    End Sub
#End Region
    ''' <summary>
    ''' A path already in the history (compared without case) leaves it unchanged and raises no
    ''' event. Otherwise entries 0 to 3 shift to 1 to 4, dropping entry 4, and the new path goes to
    ''' 0. For example, adding "D:\B" to {"C:\A",…} gives {"D:\B","C:\A",…}. The event then reports
    ''' the path, the array and the path index.
    ''' </summary>
    Private Sub UpdateHistoryIndex(ByVal PathSelect As String, ByVal PathIndex As Integer)
        For Each item As String In PcProjectHistory
            If PathSelect.ToLower = item.ToLower Then
                Exit Sub
            End If
        Next
        For Loopx As Integer = 4 To 1 Step -1
            PcProjectHistory(Loopx) = PcProjectHistory(Loopx - 1)
        Next
        PcProjectHistory(0) = PathSelect
        RaiseEvent PlProjectHistory(PathSelect, PcProjectHistory, PathIndex)
    End Sub

    ''' <summary>
    ''' Builds the project folder from the node, loads the component list, and edits the start
    ''' method in the properties dialog. On OK it writes the encoded definition back as the project
    ''' file; non-project tags leave the path empty.
    ''' </summary>
    Private Sub ProjectProperties(ByVal tvNode As TreeNode)
        Dim sPath As String = ""
        Dim resourceType As Resource = CType(tvNode.Tag, Resource)
        Dim sFilename As String = tvNode.Text
        Select Case resourceType
            Case Resource.PFileFlash
                sPath = FldProjectPath() & sFilename & "/"
            Case Resource.PFileLocal
                sPath = PCProjectPath(GetPcProjectPathIndex(tvNode.FullPath)) & sFilename & "\"
            Case Resource.PFileMemory
                sPath = MemProjectPath & sFilename & "/"
        End Select
        ' The returned list is not kept; only the call's effects are used before ProjectDefinition
        ' fills the dialog.
        GetComponentList(resourceType, sPath)

        Dim dlg As New dlgProperties
        dlg.Owner = Me.ParentForm
        dlg.GplSetProperties(ProjectDefinition)
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ProjectDefinition.ProjectStart = dlg.GplGetStartMethod()
            ' Only the start method changes; the whole definition is re-encoded and written under
            ' ProjectName plus ProjectExtension.
            Dim sdata As String = EncodeProjectStream(ProjectDefinition)
            Try
                PutFile(resourceType, sPath, ProjectName & ProjectExtension, sdata, False)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "File Write Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies a project folder, component files plus project file, between flash, PC and memory. A
    ''' PathIndex of 0 or more picks PCProjectPath directly; a negative one looks it up from the
    ''' node's full path.
    ''' </summary>
    Public Sub copyProject(ByVal sourceNode As TreeNode, ByVal DestinationNode As TreeNode, ByVal PathIndex As Integer)
        Dim sPath As String = ""
        Dim dPath As String = ""
        ' Separate from isCopyActive: this guard refuses a second copy and is cleared at the end
        ' whether the copy worked, failed or was cancelled.
        If isCopyBusy = True Then
            MessageBox.Show(Me, "Another copy operation is in process.  Please try again once completed.", "Not allowed while another transfer is active.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            isCopyBusy = True
        End If
        dlgStt.SetStatus = "Please Stand By ..."
        dlgStt.Owner = Me.ParentForm
        dlgStt.Show()
        Try
            Dim resourceType As Resource = CType(sourceNode.Tag, Resource)
            ' A missing destination node means memory.
            Dim desinationType As Resource = Resource.RemoteMemory
            If DestinationNode IsNot Nothing Then desinationType = CType(DestinationNode.Tag, Resource)
            ' The project keeps its name at the destination.
            Dim pName As String = sourceNode.Text
            Select Case resourceType
                Case Resource.PFileFlash
                    sPath = FldProjectPath() & sourceNode.Text & "/"
                Case Resource.PFileLocal
                    If PathIndex >= 0 Then
                        sPath = PCProjectPath(PathIndex) & sourceNode.Text & "\"
                    Else
                        sPath = PCProjectPath(GetPcProjectPathIndex(sourceNode.FullPath)) & sourceNode.Text & "\"
                    End If
                Case Resource.PFileMemory
                    sPath = MemProjectPath & sourceNode.Text & "/"
                ' For an unknown type, such as a component node, a message is shown and nothing
                ' is copied.
                Case Else
                    ' Exit Try skips the copy but still reaches the dialog hide and isCopyBusy
                    ' reset after the Try.
                    MessageBox.Show(Me, "Destination path not located for " & resourceType.ToString)
                    Exit Try
            End Select
            Select Case desinationType
                Case Resource.RemoteFlash
                    dPath = FldProjectPath() & pName & "/"
                Case Resource.PClocal
                    If PathIndex >= 0 Then
                        dPath = PCProjectPath(PathIndex) & pName & "\"
                    Else
                        dPath = PCProjectPath(GetPcProjectPathIndex(DestinationNode.FullPath)) & pName & "\"
                    End If
                Case Resource.RemoteMemory
                    dPath = MemProjectPath & pName & "/"
                Case Else
                    MessageBox.Show(Me, "Destination path not located for " & desinationType.ToString)
            End Select
            Dim projectArray() As String = Nothing
            ' Existing projects are compared by their last backslash segment without case, e.g.
            ' "C:\Proj\Motor" matches "motor"; the scan stops at the first Nothing entry.
            GetProjectList(desinationType, DestinationNode, PathIndex, projectArray)
            If projectArray IsNot Nothing Then
                If projectArray.Length > 0 Then
                    For Each item As String In projectArray
                        If item Is Nothing Then Exit For
                        Dim strSplitArray() As String = item.Split("\"c)
                        item = strSplitArray(strSplitArray.Length - 1)
                        If item.ToLower = pName.ToLower Then
                            ' Answering No aborts the copy; Yes continues and overwrites file by
                            ' file.
                            If MessageBox.Show(Me, "Project Already Exists.  Click 'YES' to overwrite.", "Overwrite Project?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Try
                        End If
                    Next
                End If
            End If
            ' The destination folder is created before any file is copied into it.
            AddFolder(desinationType, dPath)

            Dim list() As String = GetComponentList(resourceType, sPath)
            ' Grows the list by one slot to append the project file, e.g. three components give a
            ' length of four with the project file at index 3.
            ReDim Preserve list(list.Length)
            list(list.Length - 1) = ProjectName & ProjectExtension
            RaiseEvent PlOutputInfo("Transfering Project ... " & Now & vbCrLf, True)
            If list.Length > 0 Then
                Dim clientType As Resource
                ' The loop stops at the first Nothing entry in the list.
                For Each file As String In list
                    If file Is Nothing Then Exit For
                    ' The destination root type maps to the component-level type of the same
                    ' storage, which CopyFile and the close request both receive.
                    Select Case desinationType
                        Case Resource.RemoteFlash
                            clientType = Resource.CFileFlash
                        Case Resource.RemoteMemory
                            clientType = Resource.CFileMemory
                        Case Resource.PClocal
                            clientType = Resource.CFileLocal
                        Case Else
                            clientType = desinationType
                    End Select
                    Dim cancel As Boolean = False
                    RaiseEvent PlOutputInfo("Get <- " & sPath & file & vbCrLf, False)
                    CopyFile(file, resourceType, sPath, file, clientType, dPath)
                    RaiseEvent PlOutputInfo("Put -> " & dPath & file & vbCrLf, False)
                    ' Raised for each written destination file, so an editor holding that path can
                    ' react to the new content.
                    RaiseEvent PlFileCloseRequest(dPath & file, clientType, False, cancel)
                Next
            End If
        Catch ex As Exception
            ' Errors are reported to the output and a message box; the remaining files are not
            ' copied.
            RaiseEvent PlOutputInfo("Error during transfer: " & ex.Message & "," & ex.Source & vbCrLf, False)
            MessageBox.Show(Me, "Error during transfer", ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        dlgStt.Hide()
        isCopyBusy = False
    End Sub

End Class
