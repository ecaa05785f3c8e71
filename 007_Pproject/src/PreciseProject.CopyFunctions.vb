' Copies, loads and removes projects kept in flash, memory or PC-local storage. Tree nodes drive
' it: each node's Tag holds a Resource value and its Text holds a project or component name. Flash
' and memory paths use "/" and local paths use "\". Each whole-project copy works out its source
' and destination folders, may ask before overwriting, creates the destination folder, and then
' copies every listed component plus the project file. Before each file is copied,
' PlFileCloseRequest is raised for the destination file. GplCommand sends compile, load and unload
' requests through GPLcomm, rebuilds the memory tree, and raises events so listeners can save,
' select or close the affected project.
Partial Public Class PreciseProject
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised with the loaded project's name after a load in GplCommand, so listeners can select
    ''' that project.
    ''' </summary>
    Public Event PlSelectProjectRequest As PlSelectProjectRequestEventHandler
    ''' <summary>
    ''' Raised with the unloaded project's name after the memory tree has been rebuilt.
    ''' </summary>
    Public Event plProjectUnloaded As plProjectUnloadedEventHandler

#Region " Windows Form Designer generated code "

#End Region

#Region "Copy Functions"

    ''' <summary>
    ''' Copies a flash, memory or local project, named by sourceNode.Text, into a new folder with
    ''' the same name under DiskPcPath. The destination type is always PFileLocal.
    ''' </summary>
    Public Sub copyProject2Disk(ByVal sourceNode As TreeNode, ByVal DiskPcPath As String)
        ' The status dialog stays visible for the whole copy. Every early exit jumps to Done so
        ' that it is hidden again.
        dlgStt.SetStatus = "Please Stand By ..."
        dlgStt.Show()

        Dim resFrom As Resource
        ' Fixed destination type. Because PFileLocal falls to the Case Else of the per-file
        ' mapping below, each file is also written as PFileLocal.
        Dim resTo As Resource = Resource.PFileLocal
        Dim pSource As String '   source project path
        Dim pDestination As String
        Dim files() As String       '   file listing

        Dim projName As String
        Dim projectFiles() As String


        '   get source project path
        resFrom = CType(sourceNode.Tag, Resource)
        ' The project name and folder come from the node text. The separator matches the storage
        ' type: "/" for flash and memory, "\" for local.
        pSource = ""
        projName = sourceNode.Text
        Select Case resFrom
            Case Resource.PFileFlash
                pSource = FldProjectPath() & sourceNode.Text & "/"
            Case Resource.PFileLocal
                pSource = PCProjectPath(GetPcProjectPathIndex(sourceNode.FullPath)) & sourceNode.Text & "\"
            Case Resource.PFileMemory
                pSource = MemProjectPath & sourceNode.Text & "/"
            Case Else
                MessageBox.Show(Me, "Source path not located for " & resFrom.ToString)
                GoTo Done
        End Select
        '   new destination project path
        pDestination = DiskPcPath & projName & "\"

        ' Cleared so that a listing that fills nothing is seen as "no projects" rather than stale
        ' data.
        projectFiles = Nothing
        '   get directory of project path
        GetProjectList(resTo, sourceNode, -1, projectFiles)
        '   see if project already exists
        If projectFiles Is Nothing = False Then
            ' The listing ends at its first Nothing entry. Each entry is reduced to its last "\"
            ' segment and compared case-insensitively. For example, "C:\Work\Alpha" becomes
            ' "Alpha", which matches a project named "alpha".
            If projectFiles.Length > 0 Then
                For Each pFilePath As String In projectFiles
                    If pFilePath Is Nothing Then
                        Exit For
                    End If
                    Dim parts() As String = pFilePath.Split("\")
                    pFilePath = parts(parts.Length - 1)
                    If pFilePath.ToLower = projName.ToLower Then
                        If MessageBox.Show(Me, "Project Already Exists.  Click 'YES' to overwrite.", _
                            "Overwrite Project?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                            ' Declining the overwrite skips folder creation and all copying.
                            GoTo Done
                        End If
                    End If
                Next
            End If
        End If

        AddFolder(resTo, pDestination)

        '   get list of components
        files = GetComponentList(resFrom, pSource)
        ' Grows the component array by one slot for the project file. For example, three
        ' components at indices 0 to 2 become four slots, and index 3 gets ProjectName &
        ' ProjectExtension, so the project file is copied last.
        ReDim Preserve files(0 To files.Length)
        files(files.Length - 1) = ProjectName & ProjectExtension
        '   instruct each of the components to copy
        If files.Length > 0 Then
            Dim pFilePath As String
            Dim resSubTo As Resource

            ' The files are copied in list order. A Nothing entry ends the loop, and any entries
            ' after it are skipped.
            For Each pFilePath In files
                If pFilePath Is Nothing Then
                    Exit For
                End If

                ' Maps a container-level destination type to its component-level type, for example
                ' RemoteMemory to CFileMemory. Any other type is passed through unchanged.
                Select Case resTo
                    Case Resource.RemoteFlash
                        resSubTo = Resource.CFileFlash
                    Case Resource.RemoteMemory
                        resSubTo = Resource.CFileMemory
                    Case Resource.PClocal
                        resSubTo = Resource.CFileLocal
                    Case Else
                        resSubTo = resTo
                End Select

                Dim doneFlg As Boolean = False
                ' Listeners are asked to close the destination file before it is overwritten. The
                ' file path is the destination folder plus the component name.
                RaiseEvent PlFileCloseRequest(pDestination & pFilePath, resSubTo, _
                    False, doneFlg)

                '   append source project path
                Try
                    ' A failed file is reported, and the loop moves on to the next file, so one
                    ' bad component does not stop the rest.
                    CopyFile(pFilePath, resFrom, pSource, pFilePath, resSubTo, pDestination)
                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message, "Copy Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
        End If

Done:
        dlgStt.Hide()
    End Sub

    ''' <summary>
    ''' Copies a project folder from disk into flash, memory or a PC project root. The target is
    ''' chosen from the connection state, ImportType and DestinationNode.
    ''' </summary>
    Public Sub copyProjectFromDisk(ByVal diskPcPath As String, ByVal DestinationNode As TreeNode)
        dlgStt.SetStatus = "Please Stand By ..."
        dlgStt.Show()

        Dim resFrom As Resource = Resource.PFileLocal
        ' With no DestinationNode the destination type stays RemoteMemory. This is why the local
        ' branch below, which reads DestinationNode.FullPath, is reached only when a node supplied
        ' a local tag.
        Dim resTo As Resource = Resource.RemoteMemory
        Dim pDestination As String
        Dim files() As String
        Dim projectFiles() As String
        Dim projName As String
        Dim pSource As String

        ' resTo defaults to RemoteMemory. When connected, ImportType RemoteMemory forces memory.
        ' Otherwise the destination node's tag decides, and it stays memory when no node is given.
        If isConnected = True Then
            If ImportType = Resource.RemoteMemory Then
                resTo = Resource.RemoteMemory
            ElseIf DestinationNode Is Nothing = False Then
                resTo = CType(DestinationNode.Tag, Resource)
            End If
        ElseIf DestinationNode Is Nothing = False Then
            resTo = CType(DestinationNode.Tag, Resource)
        End If

        pDestination = ""
        ' The source folder is diskPcPath with a trailing "\". The project keeps the name that
        ' GetNameFromPath returns.
        projName = GetNameFromPath(diskPcPath, 0)
        pSource = diskPcPath & "\"

        'new destination project path
        Select Case resTo
            ' All three flash types share the flash project root. Likewise the local and memory
            ' groups each share one root, so a project-level or component-level tag resolves to
            ' the same folder.
            Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                pDestination = FldProjectPath() & projName & "/"
            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                pDestination = PCProjectPath(GetPcProjectPathIndex(DestinationNode.FullPath)) & projName & "\"
            Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                pDestination = MemProjectPath & projName & "/"
            Case Else
                MessageBox.Show(Me, "Destination path not located for " & resTo.ToString)
        End Select

        ' The same existence check as in copyProject2Disk, but the listing is taken from the
        ' destination type and node.
        projectFiles = Nothing
        '   get directory of project path
        GetProjectList(resTo, DestinationNode, -1, projectFiles)
        '   see if project already exists
        If projectFiles Is Nothing = False Then
            If projectFiles.Length > 0 Then
                For Each pFilePath As String In projectFiles
                    If pFilePath Is Nothing Then
                        Exit For
                    End If
                    Dim parts() As String = pFilePath.Split("\")
                    pFilePath = parts(parts.Length - 1)
                    If pFilePath.ToLower = projName.ToLower Then
                        If MessageBox.Show(Me, "Project Already Exists.  Click 'YES' to overwrite.", _
                            "Overwrite Project?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                            GoTo Done
                        End If
                    End If
                Next
            End If
        End If

        'add folder
        AddFolder(resTo, pDestination)

        'get list of components
        files = GetComponentList(resFrom, pSource)
        ' Adds one slot at the end for the project file, so it is copied after every component.
        ReDim Preserve files(0 To files.Length)
        files(files.Length - 1) = ProjectName & ProjectExtension
        'instruct each of the components to copy
        If files.Length > 0 Then
            Dim pFilePath As String
            Dim resSubTo As Resource

            For Each pFilePath In files
                If pFilePath Is Nothing Then
                    Exit For
                End If

                ' Container-level types are mapped to their component-level type. Project-level or
                ' component-level destination types pass through as they are.
                Select Case resTo
                    Case Resource.RemoteFlash
                        resSubTo = Resource.CFileFlash
                    Case Resource.RemoteMemory
                        resSubTo = Resource.CFileMemory
                    Case Resource.PClocal
                        resSubTo = Resource.CFileLocal
                    Case Else
                        resSubTo = resTo
                End Select

                Dim doneFlg As Boolean = False
                RaiseEvent PlFileCloseRequest(pDestination & pFilePath, resSubTo, _
                    False, doneFlg)

                '   append source project path
                Try
                    ' The source type is always PFileLocal, and each file keeps its name in the
                    ' destination folder.
                    CopyFile(pFilePath, resFrom, pSource, pFilePath, resSubTo, pDestination)
                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message, "Copy Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
        End If

Done:
        dlgStt.Hide()
    End Sub

    ''' <summary>
    ''' Loads a disk project straight into memory. It does this only when connected and does nothing
    ''' else otherwise. Unlike copyProjectFromDisk, it does not check for an existing project and
    ''' raises no close requests.
    ''' </summary>
    Public Sub GplLoadProjectFromDisk(ByVal diskPcPath As String)
        dlgStt.SetStatus = "Please Stand By ..."
        dlgStt.Show()

        Dim resFrom As Resource = Resource.PFileLocal
        Dim resTo As Resource = Resource.RemoteMemory
        Dim pDestination As String
        Dim files() As String
        Dim projName As String
        Dim pSource As String

        If isConnected = True Then
            ' The destination is always memory. So every file below maps through the RemoteMemory
            ' case to CFileMemory.
            resTo = Resource.RemoteMemory
            projName = GetNameFromPath(diskPcPath, 0)
            pSource = diskPcPath & "\"
            'new destination project path
            pDestination = MemProjectPath & projName & "/"
            'add folder
            AddFolder(resTo, pDestination)
            'get list of components
            files = GetComponentList(resFrom, pSource)
            ' Reserves the last slot for the project file, as in the other copy routines.
            ReDim Preserve files(0 To files.Length)
            files(files.Length - 1) = ProjectName & ProjectExtension
            'instruct each of the components to copy
            If files.Length > 0 Then
                For Each pFilePath As String In files
                    If pFilePath Is Nothing Then
                        Exit For
                    End If

                    Dim resSubTo As Resource
                    Select Case resTo
                        Case Resource.RemoteFlash
                            resSubTo = Resource.CFileFlash
                        Case Resource.RemoteMemory
                            resSubTo = Resource.CFileMemory
                        Case Resource.PClocal
                            resSubTo = Resource.CFileLocal
                        Case Else
                            resSubTo = resTo
                    End Select

                    'append source project path
                    Try
                        ' Errors are reported per file, and the remaining files are still copied.
                        CopyFile(pFilePath, resFrom, pSource, pFilePath, resSubTo, pDestination)
                    Catch ex As Exception
                        MessageBox.Show(Me, ex.Message, "Copy Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Next
            End If
        End If
        ' Reached on both branches, so the dialog is hidden even when the copy was skipped because
        ' the connection was down.
        dlgStt.Hide()
    End Sub

    ''' <summary>
    ''' Copies a project under a new name, ProjectNameAs, to the storage type of DestinationNode, or
    ''' to memory when no node is given. Returns 0 only if every file copy and the project-file
    ''' rewrite succeed, and -1 otherwise, including when the user cancels or a path cannot be
    ''' resolved.
    ''' </summary>
    Public Function copyProjectAs(ByVal sourceNode As TreeNode, ByVal DestinationNode As TreeNode, ByVal ProjectNameAs As String) As Integer
        Dim resFrom As Resource = CType(sourceNode.Tag, Resource)
        Dim resTo As Resource = Resource.RemoteMemory
        ' Set when an existing project is replaced. At Done it triggers InitTreeview so the tree
        ' shows the overwritten project.
        Dim overWriteKey As Boolean = False
        Dim copyFailed As Boolean = False
        Dim pSource As String '   source project path
        Dim pDestination As String '   destination project path

        ' Starts as failure. Only the success check after the copy loop changes it to 0.
        copyProjectAs = -1
        If Not DestinationNode Is Nothing Then
            resTo = CType(DestinationNode.Tag, Resource)
        End If

        dlgStt.SetStatus = "Please Stand By ..."
        dlgStt.Show()

        pDestination = ""
        Dim name As String
        name = ProjectNameAs

        'get source project path
        Select Case resFrom
            Case Resource.PFileFlash
                pSource = FldProjectPath() & sourceNode.Text & "/"
            Case Resource.PFileLocal
                pSource = PCProjectPath(GetPcProjectPathIndex(sourceNode.FullPath)) & sourceNode.Text & "\"
            Case Resource.PFileMemory
                pSource = MemProjectPath & sourceNode.Text & "/"
            Case Else
                MessageBox.Show(Me, "Source path not located for " & resFrom.ToString)
                GoTo Done
        End Select

        'new destination project path
        Select Case resTo
            ' Unlike the disk copies, only container-level and project-level types are accepted
            ' here. A component-level destination tag reaches Case Else and aborts.
            Case Resource.RemoteFlash, Resource.PFileFlash
                pDestination = FldProjectPath() & name & "/"
            Case Resource.PClocal, Resource.PFileLocal
                ' A local project is copied under its own PC project root. A flash or memory
                ' project has no PC root in its path, so it goes under the PC folder in use.
                If resFrom = Resource.PFileLocal Then
                    pDestination = PCProjectPath(GetPcProjectPathIndex(sourceNode.FullPath)) & name & "\"
                Else
                    pDestination = PCProjectPath(PcProjectHistoryIndex) & name & "\"
                End If
            Case Resource.RemoteMemory, Resource.PFileMemory
                pDestination = MemProjectPath & name & "/"
            Case Else
                MessageBox.Show(Me, "Destination path not located for " & resTo.ToString)
                GoTo Done
        End Select

        'return if the source and destination projects are the same ...
        If pSource = pDestination Then
            MessageBox.Show(Me, "Cannot copy project on to itself!", "Copy Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo Done
        End If

        '   see if file already exists
        Dim filedata As String = Nothing
        ' Existence is judged by whether the destination project file can be read. Any non-Nothing
        ' content counts as an existing project and needs the user's consent.
        GetFile(resTo, pDestination & ProjectName & ProjectExtension, True, filedata)
        If filedata Is Nothing = False Then
            If MessageBox.Show(Me, "Project " & name & " already exists.  Click 'YES' to overwrite.", _
                "Overwrite Project?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                GoTo Done
            End If
            overWriteKey = True
        End If

        'add folder
        AddFolder(resTo, pDestination)

        'get list of components
        Dim files() As String
        files = GetComponentList(resFrom, pSource)
        ' Extends the component list by one slot, and that slot holds the project file.
        ReDim Preserve files(0 To files.Length)
        files(files.Length - 1) = ProjectName & ProjectExtension
        'instruct each of the components to copy
        If files.Length > 0 Then
            Dim resSubTo As Resource
            ' Each file keeps its name. Only the folder changes from pSource to pDestination.
            For Each pFilePath As String In files
                If pFilePath Is Nothing Then
                    Exit For
                End If
                Select Case resTo
                    Case Resource.RemoteFlash
                        resSubTo = Resource.CFileFlash
                    Case Resource.RemoteMemory
                        resSubTo = Resource.CFileMemory
                    Case Resource.PClocal
                        resSubTo = Resource.CFileLocal
                    Case Else
                        resSubTo = resTo
                End Select

                Dim doneFlg As Boolean = False
                RaiseEvent PlFileCloseRequest(pDestination & pFilePath, resSubTo, _
                    False, doneFlg)

                'append source project path
                Try
                    CopyFile(pFilePath, resFrom, pSource, pFilePath, resSubTo, pDestination)
                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message, "Copy Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The remaining files are still attempted, but the result stays -1.
                    copyFailed = True
                End Try
            Next
            ' After the loop, the copied project file still holds the old name. It is rebuilt from
            ' the source component list with ProjectName set to the new name and then written over
            ' the copied one.
            Dim pFiles(0) As String
            pFiles = GetComponentList(resFrom, pSource)
            ProjectDefinition.ProjectSource = pFiles
            ProjectDefinition.ProjectName = name
            Dim strProject As String = EncodeProjectStream(ProjectDefinition)
            Try
                ' resSubTo holds the value from the last loop pass. That value is the same on
                ' every pass because it depends only on resTo.
                PutFile(resSubTo, pDestination, ProjectName & ProjectExtension, strProject, False)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "File Write Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                copyFailed = True
            End Try

            If copyFailed = False Then
                ' Success requires that no file copy and not the rewrite threw.
                copyProjectAs = 0
            End If
        End If

Done:
        ' Runs on every path that reaches Done, including a failed copy after the overwrite was
        ' confirmed.
        If overWriteKey = True Then
            InitTreeview()
        End If
        dlgStt.Hide()
    End Function

    ''' <summary>
    ''' Copies one component into another project. sourceNode is a component whose Parent is its
    ''' project, and destinationNode is a project node. The component keeps its name in the
    ''' destination.
    ''' </summary>
    Public Sub copyComponent(ByVal sourceNode As TreeNode, ByVal destinationNode As TreeNode)
        Dim resFrom, resTo As Resource
        Dim childName, parentDestination As String

        resFrom = CType(sourceNode.Tag, Resource)
        resTo = CType(destinationNode.Tag, Resource)
        childName = sourceNode.Text
        ' The destination project's name is passed to AddComponent as the parent under which the
        ' component is registered.
        parentDestination = destinationNode.Text

        Try
            'get source project path
            Dim pSource As String
            ' The source folder comes from the component's parent project, because a component
            ' node holds only the file name.
            Select Case resFrom
                Case Resource.CFileFlash
                    pSource = FldProjectPath() & sourceNode.Parent.Text & "/"
                Case Resource.CFileLocal
                    pSource = PCProjectPath(GetPcProjectPathIndex(sourceNode.FullPath)) & sourceNode.Parent.Text & "\"
                Case Resource.CFileMemory
                    pSource = MemProjectPath & sourceNode.Parent.Text & "/"
                Case Else
                    MessageBox.Show(Me, "Source path not located for " & resFrom.ToString)
                    Exit Sub
            End Select

            'get destination project path
            Dim pDestination As String
            ' Only project-level nodes are valid drop targets. Any other tag shows a message and
            ' returns without copying.
            Select Case resTo
                Case Resource.PFileFlash
                    pDestination = FldProjectPath() & destinationNode.Text & "/"
                Case Resource.PFileLocal
                    pDestination = PCProjectPath(GetPcProjectPathIndex(destinationNode.FullPath)) & destinationNode.Text & "\"
                Case Resource.PFileMemory
                    pDestination = MemProjectPath & destinationNode.Text & "/"
                Case Else
                    MessageBox.Show(Me, "Destination path not located for " & resTo.ToString)
                    Exit Sub
            End Select

            'instruct from and to to copy
            If AddComponent(resTo, pDestination, ProjectName, parentDestination, childName) Then
                CopyFile(childName, resFrom, pSource, childName, resTo, pDestination)
            End If
        Catch ex As Exception
            ' Errors from the path lookup, AddComponent or CopyFile all end here, so nothing
            ' propagates to the caller.
            MessageBox.Show(Me, ex.Message, "Error during transfer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs a project command on the controller. Compile and unload act on the project
    ''' selected in tvMemory, and load acts on the project selected in tvProjects.
    ''' </summary>
    Private Sub GplCommand(ByVal action As AppAction)
        Dim retstat As New TcpGplEdit.Communications.CmdStatus
        Dim selectedInProjects As String = ""

        ' Both selections are read up front and default to "" when nothing is selected. The
        ' branches below decide which one they use.
        If tvProjects.SelectedNode IsNot Nothing Then
            selectedInProjects = tvProjects.SelectedNode.Text
        End If
        Dim selectedInMemory As String = ""
        If Me.tvMemory.SelectedNode IsNot Nothing Then
            selectedInMemory = Me.tvMemory.SelectedNode.Text
        End If
        ' The flash project root is the base path for a flash load.
        Dim pSource As String = FldProjectPath()
        Dim statFlg As Boolean = False
        Dim statStr As String = ""

        Try
            Select Case action
                Case AppAction.FileCompile
                    ' The compile result is sent to the output listeners as text: the results,
                    ' then the code and the description.
                    retstat = GPLcomm.CompileProject(selectedInMemory)
                    statFlg = True
                    statStr = "Compile Project: " & selectedInMemory & vbCrLf
                    statStr &= retstat.objResults & vbCrLf
                    statStr &= "Status: " & retstat.objStatusCode & ":" & retstat.objStatusDesc & vbCrLf
                    RaiseEvent PlOutputInfo(statStr, statFlg)

                Case AppAction.FileLoadProject
                    statStr = "Transfer to memory Project: " & pSource & selectedInProjects & vbCrLf
                    'save current project
                    Dim projName As String = tvProjects.SelectedNode.Text
                    Dim resType As Resource = CType(tvProjects.SelectedNode.Tag, Resource)
                    Select Case resType
                        Case Resource.CFileFlash
                            resType = CType(tvProjects.SelectedNode.Parent.Tag, Resource)
                            selectedInProjects = tvProjects.SelectedNode.Parent.Text
                            projName = selectedInProjects
                        Case Resource.CFileLocal
                            resType = CType(tvProjects.SelectedNode.Parent.Tag, Resource)
                    End Select
                    Dim canceled As Boolean = False
                    ' Listeners save open files first and can set canceled. A cancel stops the
                    ' load, and then neither the tree refresh nor the select request happens.
                    RaiseEvent PlSaveAll(canceled)
                    If canceled = False Then
                        ' A flash project is loaded through GPLcomm from the flash root. Any other
                        ' type goes through copyProject instead.
                        If resType = Resource.PFileFlash Then
                            retstat = GPLcomm.LoadProject(pSource, selectedInProjects)
                            ' A negative status code means failure and is shown to the user. The
                            ' tree is still rebuilt afterwards.
                            If retstat.objStatusCode < 0 Then
                                MessageBox.Show(Me, retstat.objStatusCode & " " & retstat.objStatusDesc, _
                                    "Error Loading Project", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        Else
                            copyProject(tvProjects.SelectedNode, Nothing, -1)
                        End If
                        ' Rebuilds the memory tree, so that the newly loaded project appears
                        ' before listeners are asked to select it.
                        BuildTreeView(New TreeNode, Resource.RemoteMemory)
                        RaiseEvent PlSelectProjectRequest(projName)
                    End If

                Case AppAction.FileUnloadProject
                    Dim msgStr As String = "This will remove the project from memory and all files associated with it." & vbCrLf & vbCrLf
                    msgStr &= "Are you sure you want to remove the project?"
                    Dim result As DialogResult = _
                        MessageBox.Show(Me, msgStr, "Remove Project '" & selectedInMemory & "' ?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    Select Case result
                        Case DialogResult.Yes
                            statStr = "Remove from memory Project: " & selectedInMemory & vbCrLf
                            ' The unload is sent only after the user confirms. Choosing No falls
                            ' through and sends nothing.
                            retstat = GPLcomm.UnloadProject(selectedInMemory)
                            If retstat.objStatusCode < 0 Then
                                MessageBox.Show(Me, retstat.objStatusCode & " " & retstat.objStatusDesc, _
                                    "Error Unloading Project", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            BuildTreeView(New TreeNode, Resource.RemoteMemory)
                            RaiseEvent plProjectUnloaded(selectedInMemory)
                            ' Listeners are asked to close the unloaded project's memory files.
                            RaiseEvent plProjectCloseRequest(MemProjectPath & selectedInMemory & "/", Resource.CFileMemory, False, Nothing)
                    End Select


            End Select

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Command Execution Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' The commands that apply are refreshed from whichever tree has a selection, with
        ' tvProjects taking precedence. This runs even after an error has been shown.
        If Me.tvProjects.SelectedNode IsNot Nothing Then
            setConditionals(Me.tvProjects.SelectedNode, True)
        Else
            Call setConditionals(Me.tvMemory.SelectedNode, False)
        End If


    End Sub

    ''' <summary>
    ''' Deletes a project's folder and every file in it, after the user confirms. Returns
    ''' RemoveFolder's result, or False if the user declines or no file listing is returned.
    ''' </summary>
    Public Function RemoveProject(ByVal sNode As TreeNode) As Boolean
        Dim pPath As String
        Dim projName As String
        Dim resTo As Resource

        RemoveProject = False
        resTo = CType(sNode.Tag, Resource)
        projName = sNode.Text

        pPath = ""
        ' Each group of container-level, project-level and component-level tags shares one project
        ' root. So a node of any of these levels resolves to the same project folder.
        Select Case resTo
            Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                pPath = FldProjectPath() & projName & "/"
            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                pPath = PCProjectPath(GetPcProjectPathIndex(sNode.FullPath)) & projName & "\"
            Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                pPath = MemProjectPath & projName & "/"
        End Select

        Dim msgStr As String = "This will remove the project folder and all files contained within it." & vbCrLf & vbCrLf
        msgStr &= "Are you sure you want to remove the project?"
        Dim result As DialogResult = _
            MessageBox.Show(Me, msgStr, "Remove Project '" & projName & "' ?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        Select Case result
            Case DialogResult.Yes
                'get list of project files
                Dim pFiles() As String = GetFileDirectory(resTo, pPath)
                If pFiles Is Nothing Then Exit Function

                ' Unlike the copy loops, Nothing entries are skipped rather than ending the walk,
                ' so every non-Nothing entry is removed.
                For Each filPath As String In pFiles
                    If filPath Is Nothing = False Then

                        'remove folder and file
                        RemoveFile(resTo, pPath & filPath)

                        Dim result1 As Boolean = False
                        Dim resSub1 As Resource
                        ' The close request uses the component-level type that matches the
                        ' project's storage. PClocal is passed through as it is, and unmatched
                        ' types are sent as -1.
                        Select Case resTo
                            Case Resource.PFileLocal
                                resSub1 = Resource.CFileLocal
                            Case Resource.PFileMemory
                                resSub1 = Resource.CFileMemory
                            Case Resource.PClocal
                                resSub1 = Resource.PClocal
                            Case Resource.PFileFlash
                                resSub1 = Resource.CFileFlash
                            Case Else
                                resSub1 = CType(-1, Resource)
                        End Select
                        RaiseEvent PlFileCloseRequest(pPath & filPath, resSub1, False, result1)
                    End If
                Next
                ' The folder is removed only after each listed file has been deleted and its close
                ' request raised.
                Return RemoveFolder(resTo, pPath)

        End Select
    End Function

End Class
