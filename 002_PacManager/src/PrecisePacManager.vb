' Shows two trees of controller configurations, one for local PC folders and one for the connected
' controller's /flash/config/ files, and moves whole configurations between them by drag and drop.
' GPLActivate stores the folders, history and the TCP and FTP clients, then rebuilds everything
' through initControl; GPLDeactivate clears the connection and rebuilds again. The trees fill
' lazily: each expandable node gets an empty child so it shows an expand button, and BeforeExpand
' calls BuildTreeView to replace that child with folders, controllers, robots or motors decoded
' from .pac files. Each real node's Tag is a TvTagID, and robot and motor tags share their
' controller's ControllerDef, so modified flags set on it drive both the node icons and
' GPLSaveConfiguration. Selections and requests are reported to the host through the events
' declared below.
Option Explicit On
Imports System.IO

Partial Public Class PrecisePacManager
    Inherits System.Windows.Forms.UserControl

#Region "Events"

    Public Delegate Sub PlLoadedProjectsEventHandler(ByVal LoadedProjects() As String)
    Public Event PlLoadedProjects As PlLoadedProjectsEventHandler

    ''' <summary>
    ''' Raised by BuildTreeView when a controller-side node is expanded while the control is marked
    ''' disconnected, just before the trees are rebuilt without the flash tree.
    ''' </summary>
    Public Delegate Sub PlComErrEventHandler()
    Public Event PlComErr As PlComErrEventHandler

    Public Delegate Sub PlOutputInfoEventHandler(ByVal Message As String, ByVal Clear As Boolean)
    Public Event PlOutputInfo As PlOutputInfoEventHandler

    ''' <summary>
    ''' Raised from the MouseDown handlers of both trees with the node under the pointer, which is
    ''' Nothing when the click lands on empty space.
    ''' </summary>
    Public Delegate Sub PlNodeSelectedEventHandler(ByVal selNode As TreeNode)
    Public Event PlNodeSelected As PlNodeSelectedEventHandler

    Public Delegate Sub PlFileCloseRequestEventHandler(ByVal sFile As String, ByVal origin As Integer, ByVal isDebug As Boolean, ByRef Stt As Boolean)
    Public Event PlFileCloseRequest As PlFileCloseRequestEventHandler

    ''' <summary>
    ''' Raised after a configuration is dropped onto the empty area of the flash tree, once the
    ''' trees have been rebuilt.
    ''' </summary>
    Public Delegate Sub PlSelectProjectRequestEventHandler(ByVal ProjectName As String)
    Public Event PlSelectProjectRequest As PlSelectProjectRequestEventHandler

    Public Delegate Sub plProjectUnloadedEventHandler(ByVal ProjectName As String)
    Public Event plProjectUnloaded As plProjectUnloadedEventHandler

    Public Delegate Sub PlSaveAllEventHandler(ByRef Cancel As Boolean)
    Public Event PlSaveAll As PlSaveAllEventHandler

    ''' <summary>
    ''' Raised with the current project path and the whole six-slot history array, both when a new
    ''' path is added to the history and when a history menu item is chosen.
    ''' </summary>
    Public Delegate Sub PlHistoryEventHandler(ByVal PrimaryFolder As String, ByVal FolderHistory() As String)
    Public Event PlHistory As PlHistoryEventHandler

    ''' <summary>
    ''' Carries the ControllerDef, RobotDef or MotorDef behind the selected node, or Nothing when no
    ''' node or no loaded object matches; every InitTreeview also raises it with Nothing so the host
    ''' drops stale objects.
    ''' </summary>
    Public Delegate Sub PlObjectSelectedEventHandler(ByVal SelObject As Object)
    Public Event PlObjectSelected As PlObjectSelectedEventHandler

#End Region

    ''' <summary>
    ''' ToolBar1_ButtonClick parses each button's Tag text into this enum by member name, so
    ''' renaming a member breaks the button whose Tag holds the old name.
    ''' </summary>
    Private Enum AppAction As Integer
        FileRefresh = 0
        FileEdit = 1
        FileNewItem = 2
        FileRemove = 3
        FileDownload = 4
        FileNewConfiguration = 5
        FileLoadConfiguration = 6
        FileCopyConfiguration = 7
        FileProperties = 8
        FileSetProjectPath = 9
        FileSetProjectPathHistory = 10
        FileImportMotor = 11
        FileExportMotor = 12
        FileSaveConfiguration = 13
        FileUpdatePadDef = 14
        FileSaveMemory = 15
        MemorySaveFlash = 16
        MemorySavePC = 17
    End Enum

    ''' <summary>
    ''' initControl builds the trees, the history padding and the definition table at construction;
    ''' GPLActivate and GPLDeactivate run the same routine again when the connection state changes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        initControl()
    End Sub

    ''' <summary>
    ''' The host hands over its folders, history, controller address and already-created TCP and FTP
    ''' clients here; the methods that talk to the controller use GPLcomm and ftp as stored by this
    ''' call.
    ''' </summary>
    Public Sub GPLActivate(ByVal AppDir As String, ByVal AppLibDir As String, _
    ByVal pcPrPath As String, ByVal pcPrHistory() As String, ByVal ipAddr As String, _
    ByRef gCom As TcpGplEdit.Communications, ByVal fCom As EnterpriseDT.Net.Ftp.FTPClient, ByVal isConn As Boolean)


        PcProjectPath = pcPrPath
        PcProjectHistory = pcPrHistory
        ' ReDim Preserve keeps the entries the host passed and resizes the array to six slots,
        ' indexes 0 to 5. A three-entry history becomes six entries with slots 3 to 5 set to
        ' Nothing, which initControl then turns into empty strings.
        ReDim Preserve PcProjectHistory(5)

        PcAppDir = AppDir
        PcAppLibDir = AppLibDir

        isConnected = isConn
        ipAddress = ipAddr
        GPLcomm = gCom
        ftp = fCom


        ' isConnected is set before this rebuild so that InitTreeview decides whether to read
        ' controller.pac and show the memory panel.
        initControl()
        ' The keep-alive timer runs only while connected; TimerKeepAlive_Tick turns itself off
        ' through GPLDeactivate.
        If isConnected Then TimerKeepAlive.Enabled = True
        IsCopyActive = False
    End Sub

    Public Sub GPLDeactivate()
        ' The flag is cleared before initControl so the rebuild hides the memory panel and leaves
        ' the flash tree empty.
        isConnected = False
        TimerKeepAlive.Enabled = False
        initControl()
        ' Clears whatever object the host was showing for the old selection.
        RaiseEvent PlObjectSelected(Nothing)
    End Sub


    ''' <summary>
    ''' Raised by copyConfigFromPC when the user agrees to disconnect after a restore; the
    ''' disconnect itself is left to the host.
    ''' </summary>
    Public Event PlDisconnect As PlDisconnectEventHandler
    Public Delegate Sub PlDisconnectEventHandler()

    Public Event PlFileEditRequest As PlFileEditRequestEventHandler
    Public Delegate Sub PlFileEditRequestEventHandler(ByVal sFile As String, _
            ByVal fData As String, ByVal origin As Integer, _
            ByVal isDebug As Boolean, ByVal projectList() As String)

    ''' <summary>
    ''' Wraps GetFile's ByRef output as a return value; fData starts as an empty string and keeps
    ''' that value if GetFile writes nothing to it.
    ''' </summary>
    Public Function GPLGetFile(ByVal origin As Integer, _
        ByVal filePath As String) As String
        Dim fData As String = ""
        GetFile(origin, filePath, fData)
        Return fData
    End Function

    ''' <summary>
    ''' Writes back the controller file and every modified robot file of the ControllerDef held by
    ''' the node's tag. Any node type works, because robot and motor tags carry the same controller
    ''' and the same folder path.
    ''' </summary>
    Public Sub GPLSaveConfiguration(ByVal TNode As TreeNode)
        If Not TNode Is Nothing Then
            Dim TagObject As TvTagID = CType(TNode.Tag, TvTagID)
            Dim P As String = TagObject.Path
            Dim F As String
            Dim D As String
            Dim R As ProjectModuleMain.Resource
            Dim strData As String

            With TagObject.Controller
                ' The controller data is encoded before the modified check, so it is prepared even
                ' when nothing is written.
                D = .controllerPAC.EncodeData(Nothing)
                F = "controller.pac"
                R = TagObject.ResourceType

                If .isModified Then
                    ' The modified flag is cleared only when the write succeeded, so a failed save
                    ' leaves the controller marked and its icon unchanged.
                    If GPLSaveFiles(R, P, F, D) Then .isModified = False
                End If

                ' Motor edits live in separate MotorDef objects. Merging each modified motor into
                ' its robot and marking the robot modified is what gets the change into the robot
                ' file written below.
                For Each oRobot As RobotDef In .RobotPacArray
                    For Each motor As MotorDef In oRobot.MotorPacArray
                        If motor.IsModified Then
                            motor.MergeMotorDef(oRobot, motor.MotorNumber)
                            ' The motor flag is cleared as soon as it is merged, before the robot
                            ' file is written; if that write fails, only the robot stays marked.
                            motor.IsModified = False
                            oRobot.isModified = True
                        End If
                    Next

                    If oRobot.isModified Then
                        ' Builds the same name BuildTreeView reads: robot number 2 gives
                        ' "robot02.pac", while robot number 10 would give "robot010.pac".
                        F = "robot0" + oRobot.RobotNum.ToString + ".pac"
                        strData = oRobot.RobotPAC.EncodeData(oRobot)
                        If GPLSaveFiles(R, P, F, strData) Then oRobot.isModified = False
                    End If
                Next
            End With

        End If
    End Sub


    ''' <summary>
    ''' Returns True once PutFile returns without an exception. sPath and sFile are passed through
    ''' unchanged, so sPath must already end with its separator, as the controller tag paths built
    ''' by BuildTreeView and InitTreeview do.
    ''' </summary>
    Public Function GPLSaveFiles(ByVal Mode As Resource, _
         ByVal sPath As String, ByVal sFile As String, ByVal fData As String) As Boolean

        ' Only remote saves need the live connection. PC saves go ahead while disconnected. File
        ' errors are shown to the user, and the caller gets False for a file not written.
        If Mode = Resource.RemoteConfig And Not GPLcomm.IsActive Then
            MessageBox.Show("GDE is not able to save this file because it is not connected to the controller.", "Connection not available", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Try
            PutFile(Mode, sPath, sFile, fData)
        Catch ex As Exception
            ' Any exception from PutFile is shown with its Source, and the method returns False
            ' instead of passing the exception on.
            MessageBox.Show(ex.Message & ": " & ex.Source, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Returns the text of each top node in the flash tree, or Nothing when disconnected or when no
    ''' controller root was added.
    ''' </summary>
    Public Function GPLGetLoadedProjects() As String()
        Return getLoadedProjects()
    End Function

    Public Sub GPLCreateNewProject()
        ' Project creation is left entirely to ExecuteAppAction.
        ExecuteAppAction(AppAction.FileNewConfiguration)
    End Sub

    ''' <summary>
    ''' Copies each .pad file from the controller's /ROMDISK/config/ folder into the application
    ''' folder, then rebuilds the definition table from the local copies.
    ''' </summary>
    Public Sub GPLUpdateDefinitions()
        If isConnected Then
            Dim ConfigDirectory As String = "/ROMDISK/config/"
            Dim FileName As String
            For Each FileName In GetFldFileDirectory(ConfigDirectory)
                ' The folder listing is treated as ending at its first Nothing entry.
                If (FileName Is Nothing) Then Exit For
                ' The extension test uses the second dot-separated part and ignores case:
                ' "motor.PAD" matches, but "motor.v2.pad" does not, because its second part is
                ' "v2".
                Dim items As String() = FileName.Split(New Char() {"."c})
                If (items.Length > 1) Then
                    If (items(1).ToLower() = "pad") Then
                        Dim data As String = ""
                        GetFile(ProjectModuleMain.Resource.RemoteConfig, ConfigDirectory & FileName, data)
                        ' A local file with the same name is replaced by the controller's copy.
                        PutFile(ProjectModuleMain.Resource.PClocal, PcAppDir & "\", FileName, data)
                    End If
                End If
            Next
            ' The table is rebuilt only after every file is copied, so BuildDataIDLUT reads the
            ' complete new set.
            BuildDataIDLUT()
        End If
    End Sub

    ''' <summary>
    ''' Returns three parallel arrays with one entry per .mdef file in the motor library folder. All
    ''' three stay Nothing when GetPcFileList returns Nothing.
    ''' </summary>
    Public Sub GPLGetMotorList(ByRef Motors() As String, ByRef Paths() As String, ByRef Descs() As String)
        Dim sMotorList() As String = Nothing
        Dim sPathList() As String = Nothing
        Dim sDescList() As String = Nothing
        Dim sDir As String = PcAppLibDir & "Library\MotorDefinitions\"
        ' The listing returns bare file names, which the read below joins with sDir.
        sPathList = GetPcFileList("*.mdef", sDir)
        If Not sPathList Is Nothing Then
            ReDim sMotorList(sPathList.Length - 1)
            ReDim sDescList(sPathList.Length - 1)
            For i As Integer = 0 To sPathList.Length - 1
                Dim data As String = ""
                GetFile(ProjectModuleMain.Resource.PClocal, sDir & sPathList(i), data)
                Dim pacFile As New PacFileObject
                pacFile.DecodeData(data)
                ' The axis name field is read from the decoded file with surrounding double quotes
                ' trimmed, so a stored "\"Axis1\"" comes back as Axis1.
                sMotorList(i) = pacFile.GetPdbNumS(pdb.AxisName, 0, 0).Trim(Chr(34))
                sDescList(i) = pacFile.GetPdbNumS(-1000, 0, 0).Trim(Chr(34))
                ' Empty fields are replaced so the host always gets text it can show.
                If (sDescList(i).Length = 0) Then
                    sDescList(i) = "No information available"
                End If
                If (sMotorList(i).Length = 0) Then
                    sMotorList(i) = "unknown"
                End If
                ' The entry is turned into a full path only after it has been read, because the
                ' read above joins sDir to the bare name.
                sPathList(i) = sDir & sPathList(i)

            Next
        End If
        Motors = sMotorList
        Paths = sPathList
        Descs = sDescList
    End Sub

    ''' <summary>
    ''' Copies every .pac file from the controller's /flash/config/ folder into DestPath while a
    ''' status dialog shows progress. An exception stops the copy at that file; files already
    ''' written stay in DestPath.
    ''' </summary>
    Public Sub GPLBackupConfig(ByVal DestPath As String)
        If isConnected Then
            Dim dlgStt As New dlgStatus
            Dim SrcPath As String = "/flash/config/"
            Dim FileName As String

            dlgStt.SetStatus = "Please Stand By ..."

            dlgStt.Owner = Me.ParentForm
            ' The copy runs on the UI thread, so DoEvents lets the status dialog paint between
            ' steps.
            Application.DoEvents()

            Try
                dlgStt.Show()
                For Each FileName In GetFldFileDirectory(SrcPath)
                    If (FileName Is Nothing) Then Exit For
                    Dim items As String() = FileName.Split(New Char() {"."c})
                    If (items.Length > 1) Then
                        If (items(1).ToLower() = "pac") Then
                            dlgStt.SetStatus = "Retieve File: " & SrcPath & FileName
                            Application.DoEvents()

                            Dim data As String = ""
                            GetFile(ProjectModuleMain.Resource.RemoteConfig, SrcPath & FileName, data)

                            dlgStt.SetStatus = "Saving File: " & DestPath & "\" & FileName
                            Application.DoEvents()

                            ' When the user declines to overwrite, only that file is skipped and
                            ' the loop goes on with the next one.
                            If IO.File.Exists(DestPath & "\" & FileName) Then
                                If MessageBox.Show("The file: '" & FileName & "' already exist in the destination." & vbCrLf & _
                                    "Do you want to continue and overwrite the file?", "Overwrite File?", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                                    PutFile(ProjectModuleMain.Resource.PClocal, DestPath & "\", FileName, data)
                                End If
                            Else
                                PutFile(ProjectModuleMain.Resource.PClocal, DestPath & "\", FileName, data)
                            End If

                        End If
                    End If
                Next
                dlgStt.Close()
            Catch ex As Exception
                dlgStt.Close()
                MessageBox.Show(ex.Message, "Error Backing Up Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Logs in with the stored credentials on every call and sets passive mode and binary transfer
    ''' before the download. ToFileName is passed first as the local target, FTPFileName second as
    ''' the remote source.
    ''' </summary>
    Public Sub GPLGetFtpFile(ByVal FTPFileName As String, ByVal ToFileName As String)
        If isConnected Then
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
                ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.BINARY
                ftp.Get(ToFileName, FTPFileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error copying file", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Deletes the folder behind a selected controller or folder node in the PC tree after
    ''' confirmation. Robot and motor nodes, and any node whose resource is the controller, fall
    ''' through with nothing done.
    ''' </summary>
    Private Sub GplRemoveConfiguration()
        Dim TreeNode As TreeNode = tvPcConfig.SelectedNode
        If Not TreeNode Is Nothing Then
            Dim TagObject As TvTagID = CType(TreeNode.Tag, TvTagID)
            If TagObject.ResourceType <> ProjectModuleMain.Resource.RemoteConfig Then

                Select Case TagObject.NodeType
                    Case NodeType.Folder, NodeType.Controller

                        If MessageBox.Show("You are about to remove the configuration stored in folder" & vbCrLf & vbCrLf & _
                            TagObject.Path & vbCrLf & vbCrLf & _
                            "Do you want to continue?", "Remove Configuration?", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then _
                                Exit Sub

                        Dim dlgStt As New dlgStatus
                        dlgStt.Owner = Me.ParentForm
                        dlgStt.Show()
                        dlgStt.SetStatus = "Please Stand By ..."

                        Try
                            ' The delete is recursive, so a folder node takes every configuration
                            ' stored beneath it.
                            Directory.Delete(TagObject.Path, True)
                            dlgStt.Close()
                        Catch ex As Exception
                            dlgStt.Close()
                            MessageBox.Show(ex.Message, "Error Removing Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        dlgStt.Dispose()
                        ' The parent's listing is rebuilt from the disk. When there is no parent,
                        ' the whole tree is rebuilt instead of one node.
                        Dim ParentNode As TreeNode = TreeNode.Parent

                        ' The selection moves to the next sibling, or to the parent when there is
                        ' none, before the node is removed, so the tree never keeps a removed node
                        ' selected.
                        If (Not TreeNode.NextNode Is Nothing) Then
                            tvPcConfig.SelectedNode = TreeNode.NextNode
                        Else
                            tvPcConfig.SelectedNode = ParentNode
                        End If
                        TreeNode.Remove()

                        If ParentNode Is Nothing Then
                            InitTreeview()
                        Else
                            BuildTreeView(ParentNode, TagObject.ResourceType)
                        End If

                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks before pushing the configuration folder of a PC controller node onto the controller.
    ''' GPLRestoreConfig reports its own failures, and the reboot prompt follows either way.
    ''' </summary>
    Private Sub copyConfigFromPC(ByVal TagObject As TvTagID)

        If MessageBox.Show("You are about to transfer the configuration from " & vbCrLf & _
                TagObject.Path & vbCrLf & _
                "to the Guidance Controller. This operation will overwrite the current configuration." & vbCrLf & vbCrLf & _
                "Do you want to continue?", "Copy configuration to Guidance Controller?", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            GPLRestoreConfig(TagObject.Path)

            If MessageBox.Show("It is required to reboot the Guidance Controller for the" & vbCrLf & _
                "changes to take affect." & vbCrLf & vbCrLf & _
                "Would you like to disconnect now?", "Disconnect?", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                RaiseEvent PlDisconnect()

                MessageBox.Show("You can now reboot the controller.", "Reboot Controller", _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Asks for a destination folder, starting at the current project path, and then backs up the
    ''' controller's configuration there; cancelling the folder dialog abandons the copy.
    ''' </summary>
    Private Sub copyConfigFromFlash(ByVal TagObject As TvTagID)

        If MessageBox.Show("You are about to transfer the configuration from " & vbCrLf & _
            "the Guidance Controller to the local PC hard drive." & vbCrLf & _
            "Do you want to continue?", "Copy configuration to PC", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            FolderBrowserDialog1.Description = "Please browse or create new folder to store configuration in."
            FolderBrowserDialog1.SelectedPath = PCProjectPath
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                GPLBackupConfig(FolderBrowserDialog1.SelectedPath)
            End If

        End If

    End Sub

    Public Sub GPLCopyFileToFTP(ByVal SrcFile As String, ByVal DestFile As String)
        ' Passes straight through to FtpCopyFile.
        FtpCopyFile(SrcFile, DestFile)
    End Sub

    ''' <summary>
    ''' Replaces the controller's configuration: every .pac file in /flash/config/ is removed first,
    ''' then each .pac file in SrcPath is written. Because of this order, controller files missing
    ''' from SrcPath do not survive, and an exception partway stops the copy with only the files
    ''' written so far in place.
    ''' </summary>
    Public Sub GPLRestoreConfig(ByVal SrcPath As String)
        ' Uses the live state of GPLcomm rather than the isConnected flag.
        If GPLcomm.IsActive Then

            Dim dlgStt As New dlgStatus
            Dim DestPath As String

            dlgStt.Owner = Me.ParentForm
            Dim FileName As String

            dlgStt.SetStatus = "Please Stand By ..."

            Try
                dlgStt.Show()

                DestPath = "/flash/config/"
                Dim FileList() As String = GetFldFileDirectory(DestPath)
                ' A Nothing listing means there is nothing to remove, and the upload still runs.
                If Not FileList Is Nothing Then
                    For Each FileName In FileList
                        If (FileName Is Nothing) Then Exit For
                        Dim items As String() = FileName.Split(New Char() {"."c})
                        If (items.Length > 1) Then
                            If (items(1).ToLower() = "pac") Then
                                dlgStt.SetStatus = "Removing File: " & DestPath & FileName
                                Application.DoEvents()

                                FtpRemoveFile(DestPath & FileName, False)
                            End If
                        End If
                    Next
                End If

                ' The PC source is listed through GetFileDirectory with the local resource, and
                ' each name is joined to SrcPath with a backslash when read.
                FileList = GetFileDirectory(ProjectModuleMain.Resource.PClocal, SrcPath)
                If Not FileList Is Nothing Then
                    For Each FileName In FileList
                        If (FileName Is Nothing) Then Exit For
                        Dim items As String() = FileName.Split(New Char() {"."c})
                        If (items.Length > 1) Then
                            If (items(1).ToLower() = "pac") Then
                                dlgStt.SetStatus = "Retieve File: " & SrcPath & FileName

                                Dim data As String = ""
                                GetFile(ProjectModuleMain.Resource.PClocal, SrcPath & "\" & FileName, data)

                                dlgStt.SetStatus = "Writting File: " & "flash/config/" & FileName
                                PutFile(ProjectModuleMain.Resource.RemoteConfig, "flash/config/", FileName, data)
                            End If
                        End If
                    Next
                End If

                dlgStt.Close()
            Catch ex As Exception
                dlgStt.Close()
                MessageBox.Show(ex.Message, "Error Restoring Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' The trees are rebuilt even after a failure so the flash tree reflects whatever the
            ' controller now holds.
            InitTreeview()
        End If
    End Sub

    ''' <summary>
    ''' The host calls this after editing the selected object. It flags the matching model object
    ''' and refreshes that node's icon. When both trees have a selection, the PC tree wins because
    ''' it is checked second, though the click handlers normally clear the other tree's selection.
    ''' </summary>
    Public Sub GPLUpdateSelectedNode(ByVal IsModified As Boolean)
        Dim pNode As TreeNode = Nothing

        If Not tvFlashConfig.SelectedNode Is Nothing Then pNode = tvFlashConfig.SelectedNode
        If Not tvPcConfig.SelectedNode Is Nothing Then pNode = tvPcConfig.SelectedNode

        If Not pNode Is Nothing Then
            If IsModified Then
                Dim TagObject As TvTagID = CType(pNode.Tag, TvTagID)
                With TagObject
                    Select Case .NodeType
                        Case NodeType.Controller
                            .Controller.isModified = True

                        Case NodeType.Robot
                            For Each oRobot As RobotDef In .Controller.RobotPacArray
                                ' Robots are matched by their number, not by their position in the
                                ' list, since robots that failed to load leave gaps.
                                If oRobot.RobotNum = .RobNum Then
                                    oRobot.isModified = True
                                    Exit For
                                End If
                            Next

                        Case NodeType.Motor
                            For Each oRobot As RobotDef In .Controller.RobotPacArray
                                If oRobot.RobotNum = .RobNum Then
                                    For Each oMotor As MotorDef In oRobot.MotorPacArray
                                        If oMotor.MotorNumber = .MotorNum Then
                                            oMotor.IsModified = True
                                            Exit For
                                        End If
                                    Next
                                    ' The search stops at the matching robot whether or not the
                                    ' motor number was found in it.
                                    Exit For
                                End If
                            Next

                    End Select
                End With
            End If
            ' The icon is refreshed even when IsModified is False, so a node whose flag was
            ' cleared by a save goes back to its normal image; parent nodes are refreshed only
            ' through UpdateAllFromRootOf.
            UpdateTreenode(pNode)
        End If
    End Sub

    'Load default control empty values

    Private Sub initControl()
        InitTreeview()
        ' All six history slots are made non-Nothing so that cmToolbar_Popup can read .Length and
        ' UpdateHistoryIndex can call ToLower without failing.
        For PathCount As Integer = 0 To 6 - 1
            If PcProjectHistory(PathCount) Is Nothing Then PcProjectHistory(PathCount) = ""
        Next
        ' The rebuild above has cleared the tree, so this mainly disables import, export and
        ' remove until something is selected.
        setConditionals(tvPcConfig.SelectedNode, True)
        BuildDataIDLUT()
    End Sub

    ''' <summary>
    ''' Rebuilds PacDefLUT with one decoded definition object per .pad file in the application
    ''' folder, each tagged with its file name. A failed listing throws before the table is cleared,
    ''' so the old table stays; a Nothing listing leaves it empty; a decode error partway leaves a
    ''' partial table and shows a message.
    ''' </summary>
    Private Sub BuildDataIDLUT()
        Try
            Dim PacFiles() As String = GetPcFileList("*.pad", PCAppDir)
            PacDefLUT.Clear()
            If (PacFiles Is Nothing) Then Return
            For Each PacFile As String In PacFiles
                Dim data As String = ""
                GetFile(ProjectModuleMain.Resource.PClocal, PcAppDir & "\" & PacFile, data)
                Dim padFile As New PacFileDefObject
                padFile.DecodeData(data)
                padFile.FileName = PacFile
                PacDefLUT.Add(padFile)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Loading Table Definition", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both trees from scratch. The PC tree gets one root tagged as PCRoot with the
    ''' project path and an empty child, so it can be expanded. When connected, controller.pac is
    ''' read from the controller, and the flash root is added only if that file decodes.
    ''' </summary>
    Private Sub InitTreeview()
        Dim xNode As TreeNode

        tvPcConfig.BeginUpdate()

        tvPcConfig.Nodes.Clear()
        tvFlashConfig.Nodes.Clear()

        'Initialize PC Configs Treenode
        xNode = New TreeNode
        ' This child's Tag is a plain string, not a TvTagID. BuildTreeView removes it before the
        ' expanded children are shown, so no handler casts it.
        xNode.Tag = "dummy"

        Dim pACNODE As New TreeNode
        pACNODE.ImageIndex = 8
        pACNODE.SelectedImageIndex = 8
        Dim PCTagID As New TvTagID
        PCTagID.NodeType = NodeType.PCRoot
        PCTagID.ResourceType = ProjectModuleMain.Resource.PClocal
        PCTagID.Path = PCProjectPath
        pACNODE.Tag = PCTagID
        Dim lbl3 As String
        ' Every branch uses the whole path, so the label always reads "Local Configs: " followed
        ' by the full project path.
        If PCProjectPath.Length > 15 Then
            If PCProjectPath.Split(New Char() {"\"c}).Length > 1 Then
                lbl3 = PCProjectPath
            Else
                lbl3 = PCProjectPath
            End If
        Else
            lbl3 = PCProjectPath
        End If
        pACNODE.Text = "Local Configs: " & lbl3


        tvPcConfig.Nodes.Add(pACNODE)
        pACNODE.Nodes.Add(xNode)


        'If the IP address connection is valid
        If isConnected Then
            pnlMemory.Visible = True

            Dim FlashNode As New TreeNode
            Dim conDef As New ControllerDef
            Dim TagObject As New TvTagID
            TagObject.NodeType = NodeType.Controller
            TagObject.Path = "/flash/config/"
            TagObject.ResourceType = ProjectModuleMain.Resource.RemoteConfig
            FlashNode.Tag = TagObject
            FlashNode.Text = "Controller"

            Dim NodeData As String = ""
            GetFile(TagObject.ResourceType, TagObject.Path & "controller.pac", NodeData)
            Dim ctrlActive As Boolean
            ' An empty controller.pac leaves ctrlActive False and no Controller on the tag, so no
            ' flash root is added.
            If NodeData.Length > 0 Then
                ctrlActive = conDef.controllerPAC.DecodeData(NodeData)
                TagObject.Controller = conDef
            End If

            If ctrlActive Then
                FlashNode.Tag = TagObject
                ' The label comes from the decoded controller data, the same field BuildTreeView
                ' shows after the folder name in the PC tree.
                FlashNode.Text = conDef.controllerPAC(109)
                FlashNode.ImageIndex = 2
                FlashNode.SelectedImageIndex = 2
                ' Together with the Add below, a decoded controller root ends up with two empty
                ' children; RemoveChildOfNode clears both on the first expand.
                FlashNode.Nodes.Add(New TreeNode)
                tvFlashConfig.Nodes.Add(FlashNode)


            End If

            FlashNode.Nodes.Add(New TreeNode)

            ' Removes any stand-by overlay left on the PC tree.
            PleaseStandBy(False, tvPcConfig)
        Else
            pnlMemory.Visible = False
        End If

        tvPcConfig.EndUpdate()
        tvFlashConfig.EndUpdate()

        ' Nodes from the old trees are gone, so the host is told nothing is selected.
        RaiseEvent PlObjectSelected(Nothing)
    End Sub

    ''' <summary>
    ''' Replaces a node's children according to its type. PC root and folder nodes list subfolders,
    ''' controller nodes load one RobotDef per robot file, and robot nodes list the motors already
    ''' loaded into their RobotDef; motor nodes get no children. The mode passed in is copied into
    ''' every child tag, which keeps later reads and saves going to the same resource.
    ''' </summary>
    Private Sub BuildTreeView(ByVal tvNode As TreeNode, ByVal mode As ProjectModuleMain.Resource)
        Dim TagObject As TvTagID
        Dim sPath As String
        Dim isConfigured As Boolean
        Dim PdbStatus As Integer

        TagObject = tvNode.Tag
        sPath = TagObject.Path

        ' The old children, including the empty expand child, are dropped first, so every expand
        ' reloads from the source.
        RemoveChildOfNode(tvNode)

        Select Case CType(tvNode.Tag, TvTagID).NodeType
            Case NodeType.PCRoot, NodeType.Folder
                Dim pacPath() As String = GetPcDirList(sPath)
                If pacPath Is Nothing Then Exit Select
                For Each thePath As String In pacPath
                    ' A folder counts as a configuration only when controller.pac lies directly in
                    ' it.
                    Dim pacList() As String = GetPcFileList("controller.pac", thePath)
                    If Not pacList Is Nothing AndAlso pacList.Length > 0 Then
                        Dim xNode As New TreeNode
                        Dim conDef As New ControllerDef
                        Dim NewTag As New TvTagID
                        NewTag.NodeType = NodeType.Controller
                        ' The trailing backslash lets file names be appended directly, as in
                        ' "controller.pac" here and "robot01.pac" later.
                        NewTag.Path = thePath & "\"
                        NewTag.ResourceType = mode

                        Dim NodeData As String = ""
                        GetFile(mode, NewTag.Path & "controller.pac", NodeData)

                        isConfigured = False
                        If NodeData.Length > 0 Then
                            isConfigured = conDef.controllerPAC.DecodeData(NodeData)
                            NewTag.Controller = conDef
                        End If

                        ' A folder whose controller.pac is empty or fails to decode is left out
                        ' entirely, not even shown as a plain folder.
                        If isConfigured Then
                            xNode.Tag = NewTag
                            xNode.Text = GetNameFromPath(thePath) & ": " & conDef.controllerPAC(109)
                            xNode.ImageIndex = 2
                            xNode.SelectedImageIndex = 2
                            xNode.Nodes.Add(New TreeNode)
                            tvNode.Nodes.Add(xNode)
                        End If
                    Else
                        ' A folder without controller.pac appears only if it has at least one
                        ' subfolder; folders holding only files are hidden.
                        pacList = GetPcDirList(thePath)
                        If Not pacList Is Nothing AndAlso pacList.Length > 0 Then
                            Dim xNode As New TreeNode
                            Dim NewTag As New TvTagID
                            NewTag.NodeType = NodeType.Folder
                            NewTag.Path = thePath
                            NewTag.ResourceType = mode
                            xNode.Tag = NewTag
                            Dim lblPath As String = GetNameFromPath(thePath)
                            xNode.Text = GetGplName(lblPath)
                            xNode.ImageIndex = 1
                            xNode.SelectedImageIndex = 1
                            xNode.Nodes.Add(New TreeNode)
                            tvNode.Nodes.Add(xNode)
                        End If
                    End If
                Next

            Case NodeType.Controller
                Dim sData As String = ""
                Dim counter As Integer
                Dim numOfRobots As Integer = TagObject.Controller.NumOfRobots

                ' Expanding a controller again clears RobotPacArray and rereads the files, so
                ' robot and motor edits held in memory are replaced by the saved data.
                TagObject.Controller.RobotPacArray.Clear()

                For counter = 1 To numOfRobots
                    Try
                        ' With counter 1 this reads sPath & "robot01.pac", and further down
                        ' "calib01.pac"; sData is reused for both reads.
                        GetFile(mode, sPath & "robot0" & counter & ".pac", sData)
                        Dim robot As New RobotDef(counter, TagObject.Controller(counter))
                        robot.RobotPAC.DecodeData(sData)
                        ' One MotorDef is built per axis, numbered 1 to NumberOfAxes, and
                        ' SetMotorDef fills it from the robot's decoded data.
                        For j As Integer = 1 To robot.NumberOfAxes
                            Dim MTR As New MotorDef(robot.RobotPAC)
                            MTR.SetMotorDef(robot, j)
                            robot.MotorPacArray.Add(MTR)
                            Console.WriteLine("Merge Data into Motor Def Table")
                        Next

                        GetFile(mode, sPath & "calib0" & counter & ".pac", sData)
                        robot.CalibPAC.DecodeData(sData)
                        ' The robot joins RobotPacArray only after its robot and calibration files
                        ' both decode without an exception.
                        TagObject.Controller.RobotPacArray.Add(robot)
                        robot.RobotType = 1

                        Dim xNode As New TreeNode
                        Dim NewTag As New TvTagID
                        NewTag.NodeType = NodeType.Robot
                        NewTag.Path = sPath
                        NewTag.ResourceType = mode
                        NewTag.RobNum = counter
                        NewTag.Controller = TagObject.Controller
                        xNode.Tag = NewTag
                        xNode.Text = "Robot" & counter & ": " & robot.RobotName
                        xNode.ImageIndex = 3
                        xNode.SelectedImageIndex = 3

                        'Update treenode to show if the controller is modified or saved.
                        UpdateTreenode(xNode)

                        tvNode.Nodes.Add(xNode)
                        xNode.Nodes.Add(New TreeNode)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Configuration Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Next

            Case NodeType.Robot
                Dim robotNum As Integer = TagObject.RobNum
                If robotNum <= 0 Then Exit Select
                ' The robot is found by its number, because a robot that failed to load during the
                ' controller expand is missing from RobotPacArray.
                Dim robot As RobotDef = Nothing
                For Each oRobot As RobotDef In TagObject.Controller.RobotPacArray
                    If oRobot.RobotNum = robotNum Then robot = oRobot
                Next
                If robot Is Nothing Then Exit Select

                For Each Motor As MotorDef In robot.MotorPacArray
                    Dim xNode As New TreeNode
                    Dim NewTag As New TvTagID
                    NewTag.NodeType = NodeType.Motor

                    NewTag.Path = sPath
                    NewTag.ResourceType = mode
                    NewTag.RobNum = robotNum
                    NewTag.MotorNum = Motor.MotorNumber
                    NewTag.Controller = TagObject.Controller

                    xNode.Tag = NewTag
                    ' Motor numbers start at 1 while the data arrays are indexed from 0, hence
                    ' MotorNumber - 1.
                    Dim PdbChan As Integer = CType(robot.RobotPAC.GetPdbNum(pdb.AmplifierChannel, Motor.MotorNumber - 1, PdbStatus), Integer)
                    Dim PdbNde As Integer = CType(robot.RobotPAC.GetPdbNum(pdb.AxisMapNodes, Motor.MotorNumber - 1, PdbStatus), Integer)
                    ' The node prefix appears only when the node value is 2 or more. Channel 3,
                    ' motor 2 and node value 0 give "Chn:3 Mtr:2 " plus the motor name; a node
                    ' value of 4 gives "Nde 4: Chn:3 Mtr:2 " plus the name.
                    If PdbNde < 2 Then
                        xNode.Text = "Chn:" & PdbChan & " Mtr:" & Motor.MotorNumber & " " & Motor.MotorName
                    Else
                        xNode.Text = "Nde " & PdbNde & ": Chn:" & PdbChan & " Mtr:" & Motor.MotorNumber & " " & Motor.MotorName
                    End If
                    xNode.ImageIndex = 4
                    xNode.SelectedImageIndex = 4

                    'Motor node images should be updated for modified and saved status

                    UpdateTreenode(xNode)

                    tvNode.Nodes.Add(xNode)
                Next

            ' Motor nodes are leaves, so there is nothing to build.
            Case NodeType.Motor

            Case Else

        End Select

        ' This check runs after building. Expanding a controller-side node while marked
        ' disconnected raises PlComErr and rebuilds the trees, which removes the flash tree.
        If Not isConnected Then
            Select Case mode
                Case ProjectModuleMain.Resource.RemoteConfig
                    RaiseEvent PlComErr()
                    InitTreeview()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Removes the first child Count times; index 0 is always used because the collection shrinks
    ''' after each removal. Exceptions are swallowed, so a failure leaves the remaining children in
    ''' place.
    ''' </summary>
    Private Sub RemoveChildOfNode(ByRef cNode As TreeNode)
        If Not cNode Is Nothing Then
            Try
                For i As Integer = 0 To (cNode.Nodes.Count - 1)
                    cNode.Nodes(0).Remove()
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    'tvPcConfig

    Private Sub tvPcConfig_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvPcConfig.BeforeExpand
        ' While isCopyActive is set, expansion is refused; otherwise the node's children are
        ' rebuilt from local disk on every expand.
        If isCopyActive = True Then
            e.Cancel = True
        Else
            BuildTreeView(e.Node, ProjectModuleMain.Resource.PClocal)
        End If
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ' The button's Tag text must name an AppAction member, for example "FileRefresh";
            ' Enum.Parse also accepts the member's number as text, such as "0".
            Dim action As AppAction = CType([Enum].Parse(GetType(AppAction), e.Button.Tag.ToString), AppAction)
            ExecuteAppAction(action)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Toolbar Button Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' After a failed action the flag is reset so the trees are not left refusing expands
            ' and drags.
            isCopyActive = False
        End Try
    End Sub

    ''' <summary>
    ''' Climbs from a node to its controller ancestor by type, one level for a robot and two for a
    ''' motor, then refreshes the icons of the controller and of every node up to two levels beneath
    ''' it.
    ''' </summary>
    Private Sub UpdateAllFromRootOf(ByVal tNode As TreeNode)
        Dim pNode As TreeNode
        Dim pnode2 As TreeNode
        Dim pnode3 As TreeNode

        If Not tNode Is Nothing Then
            pNode = Nothing

            Select Case CType(tNode.Tag, TvTagID).NodeType
                Case NodeType.Controller
                    pNode = tNode

                Case NodeType.Robot
                    pNode = tNode.Parent

                Case NodeType.Motor
                    ' Relies on the nesting BuildTreeView creates: motor under robot under
                    ' controller.
                    pNode = tNode.Parent.Parent

            End Select
            If Not pNode Is Nothing Then
                If CType(pNode.Tag, TvTagID).NodeType = NodeType.Controller Then
                    UpdateTreenode(pNode)
                    For Each pnode2 In pNode.Nodes
                        UpdateTreenode(pnode2)
                        For Each pnode3 In pnode2.Nodes
                            UpdateTreenode(pnode3)
                        Next
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets a node's icon from the model flags: controller 2 or 5, robot 3 or 6, motor 4 or 7,
    ''' using the second number of each pair when the object is modified.
    ''' </summary>
    Private Sub UpdateTreenode(ByVal tNode As TreeNode)
        If Not tNode Is Nothing Then

            Dim tagObject As TvTagID = CType(tNode.Tag, TvTagID)

            If Not tagObject Is Nothing Then

                Select Case tagObject.NodeType

                    Case NodeType.Calibration

                    Case NodeType.Controller

                        If tagObject.Controller.isModified Then
                            tNode.ImageIndex = 5
                            tNode.SelectedImageIndex = 5
                        Else
                            tNode.ImageIndex = 2
                            tNode.SelectedImageIndex = 2
                        End If

                    Case NodeType.Robot

                        ' The normal image is set first, so a cleared flag, or a robot missing
                        ' from the list, shows the plain icon.
                        tNode.ImageIndex = 3
                        tNode.SelectedImageIndex = 3

                        For Each oRobot As RobotDef In tagObject.Controller.RobotPacArray
                            If oRobot.RobotNum = tagObject.RobNum Then
                                If oRobot.isModified Then
                                    tNode.ImageIndex = 6
                                    tNode.SelectedImageIndex = 6
                                    Exit For
                                End If
                            End If
                        Next

                    Case NodeType.Motor

                        tNode.ImageIndex = 4
                        tNode.SelectedImageIndex = 4

                        For Each oRobot As RobotDef In tagObject.Controller.RobotPacArray
                            If oRobot.RobotNum = tagObject.RobNum Then
                                For Each oMotor As MotorDef In oRobot.MotorPacArray
                                    If oMotor.MotorNumber = tagObject.MotorNum Then
                                        If oMotor.IsModified Then
                                            tNode.ImageIndex = 7
                                            tNode.SelectedImageIndex = 7
                                            Exit For
                                        End If
                                    End If
                                Next
                                Exit For
                            End If
                        Next
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a newly selected project path to the front of the history. A path already present, in
    ''' any letter case, leaves the history unchanged and raises no event.
    ''' </summary>
    Private Sub UpdateHistoryIndex(ByVal PathSelect As String)
        Dim Path As String
        Dim PathCount As Integer

        For Each Path In PcProjectHistory
            If PathSelect.ToLower = Path.ToLower Then
                Exit Sub
            End If
        Next

        ' Shifts slots 0 to 3 into 1 to 4 and leaves slot 5 alone. With A, B, C, D, E, "" and a
        ' new path F, the result is F, A, B, C, D, "", and E drops out.
        For PathCount = 4 To 1 Step -1
            PcProjectHistory(PathCount) = PcProjectHistory(PathCount - 1)
        Next
        PcProjectHistory(0) = PathSelect

        RaiseEvent PlHistory(PathSelect, PcProjectHistory)
    End Sub

    ''' <summary>
    ''' Splits at dots: FileNameOut gets the text before the first dot and ExtensionOut the text
    ''' between the first and second dots. "robot01.pac" gives robot01 and pac, "a.b.c" gives a and
    ''' b, and a name without a dot leaves ExtensionOut unchanged.
    ''' </summary>
    Private Sub GetFileInfo(ByVal FileNameIn As String, ByRef FileNameOut As String, ByRef ExtensionOut As String)
        Dim tempValue As String()
        tempValue = FileNameIn.Split(New Char() {"."c})
        FileNameOut = tempValue(0)
        If tempValue.Length > 1 Then
            ExtensionOut = tempValue(1)
        End If
    End Sub

    Private Sub tvProjects_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvPcConfig.MouseDown
        ' Any mouse button selects the node under the pointer, so the context menu and the toolbar
        ' act on that node.
        tvPcConfig.SelectedNode = tvPcConfig.GetNodeAt(e.X, e.Y)
        RaiseEvent PlNodeSelected(tvPcConfig.SelectedNode)

        ' ImportType records that the PC tree was used; the flash tree's MouseDown leaves it
        ' unchanged.
        ImportType = ProjectModuleMain.Resource.PClocal

        If tvPcConfig.SelectedNode Is Nothing Then
            RaiseEvent PlObjectSelected(Nothing)
            Exit Sub
        End If
    End Sub

    Private Sub tvProjects_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvPcConfig.DoubleClick
        If isCopyActive Then Exit Sub
    End Sub

    ''' <summary>
    ''' Sets the toolbar state for the given node. Import and export are enabled only for a motor
    ''' node whose robot and motor numbers are above zero. Remove is enabled only for controller or
    ''' folder nodes, and only when CheckParent is True, which the PC tree's callers pass and the
    ''' flash tree's click passes as False.
    ''' </summary>
    Private Sub setConditionals(ByVal cNode As TreeNode, ByVal CheckParent As Boolean)

        Dim CheckImport As Boolean = False
        Dim CheckExport As Boolean = False
        Dim CheckRemove As Boolean = False

        If Not cNode Is Nothing Then
            Dim currentTag As TvTagID = CType(cNode.Tag, TvTagID)
            If Not currentTag Is Nothing Then
                If currentTag.NodeType = NodeType.Motor _
                        AndAlso currentTag.RobNum > 0 Then
                    If currentTag.MotorNum > 0 Then
                        CheckImport = True
                        CheckExport = True
                    End If
                End If

                If CheckParent Then
                    If currentTag.NodeType = NodeType.Controller OrElse _
                        currentTag.NodeType = NodeType.Folder Then
                        CheckRemove = True
                    End If
                End If

            End If
        End If

        ' The Delete key handler checks tbRemoveItem.Enabled, so the remove state set here also
        ' governs the keyboard.
        FileImportMotor.Enabled = CheckImport
        FileExportMotor.Enabled = CheckExport
        tbRemoveItem.Enabled = CheckRemove
    End Sub

    Private Sub FileEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExecuteAppAction(AppAction.FileEdit)
    End Sub

    Private Sub FileNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExecuteAppAction(AppAction.FileNewItem)
    End Sub

    Private Sub FileRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExecuteAppAction(AppAction.FileRemove)
    End Sub

    Private Sub FileRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileRefresh.Click
        ExecuteAppAction(AppAction.FileRefresh)
    End Sub
    ''' <summary>
    ''' Checked by the expand, click, drag and double-click handlers; GPLActivate and a failed
    ''' toolbar action reset it to False.
    ''' </summary>
    Private isCopyActive As Boolean = False


    Private Sub tvProjects_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvPcConfig.Click
        If Not isCopyActive Then
            ' Clicking one tree clears the other tree's selection, so normally only one tree holds
            ' a selection for GPLUpdateSelectedNode and cmToolbar_Popup.
            tvFlashConfig.SelectedNode = Nothing
            setConditionals(tvPcConfig.SelectedNode, True)
        End If
    End Sub

    ''' <summary>
    ''' A single label reused as the stand-by overlay; it is added to a tree's controls and later
    ''' removed from them.
    ''' </summary>
    Private StandBy As New Label
    Private StandByPopup As New dlgStatus

    ''' <summary>
    ''' With Active True the label fills the tree and the wait cursor is shown, and DoEvents is
    ''' pumped so the overlay paints before the blocking work starts. With Active False the label is
    ''' removed from the given tree and the cursor restored.
    ''' </summary>
    Private Sub PleaseStandBy(ByVal Active As Boolean, ByRef TV As TreeView)

        If Active Then
            With StandBy
                .BorderStyle = BorderStyle.None
                .Dock = DockStyle.Fill
                .Text = "Please Stand By ..."
                .TextAlign = ContentAlignment.MiddleCenter
                ' A new font is built from the tree's font on each activation, so the overlay
                ' matches whichever tree it covers.
                .Font = New Drawing.Font(TV.Font, FontStyle.Regular)
                TV.Controls.Add(StandBy)
                StandBy.BringToFront()
                StandBy.Cursor = Cursors.WaitCursor
                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()
                Application.DoEvents()
            End With
        Else
            StandBy.Cursor = Cursors.Default
            TV.Controls.Remove(StandBy)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub tvConfig_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvFlashConfig.BeforeExpand
        If isCopyActive = True Then
            e.Cancel = True
        Else
            ' Flash nodes are rebuilt from the controller on every expand, using the same loader
            ' as the PC tree.
            BuildTreeView(e.Node, ProjectModuleMain.Resource.RemoteConfig)
        End If

    End Sub

    Private Sub tvConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvFlashConfig.Click
        If Not isCopyActive Then
            tvPcConfig.SelectedNode = Nothing
            ' False keeps remove disabled for flash-tree nodes.
            setConditionals(tvFlashConfig.SelectedNode, False)
        End If
    End Sub

    Private Sub tvConfig_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvFlashConfig.DoubleClick
        If isCopyActive Then Exit Sub
    End Sub

    Private Sub tvConfig_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvFlashConfig.MouseDown
        tvFlashConfig.SelectedNode = tvFlashConfig.GetNodeAt(e.X, e.Y)
        RaiseEvent PlNodeSelected(tvFlashConfig.SelectedNode)
        If tvFlashConfig.SelectedNode Is Nothing Then
            RaiseEvent PlObjectSelected(Nothing)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds an array of top-node texts one element at a time; one controller root gives a
    ''' one-element array. The result stays Nothing when disconnected or when the flash tree is
    ''' empty.
    ''' </summary>
    Private Function getLoadedProjects() As String()
        Dim SysList() As String = Nothing
        If isConnected Then
            Dim counter As Integer = 0
            For Each xNode As TreeNode In tvFlashConfig.Nodes
                ReDim Preserve SysList(counter)
                SysList(counter) = xNode.Text
                counter += 1
            Next
            Return SysList
        Else
            Return SysList
        End If
    End Function

    ''' <summary>
    ''' Walks down a tree by name, expanding each level so that BeforeExpand fills it through
    ''' BuildTreeView. For local origins it first finds a top node by its Tag, then matches project
    ''' and file text, ignoring case; for the controller origin the project is matched among the top
    ''' nodes. An unmatched local project selects the origin node, while an unmatched remote project
    ''' changes nothing.
    ''' </summary>
    Private Sub SelectFileNode(ByVal TV As TreeView, ByVal origin As ProjectModuleMain.Resource, ByVal ProjectName As String, ByVal ProjectFile As String)
        If origin <> ProjectModuleMain.Resource.RemoteConfig Then
            Dim originNode As TreeNode = Nothing
            For Each xNode As TreeNode In TV.Nodes
                If xNode.Tag = origin Then
                    originNode = xNode
                    Exit For
                End If
            Next xNode

            If Not originNode Is Nothing Then
                originNode.Expand()
                Dim projectNode As TreeNode = Nothing
                For Each xNode As TreeNode In originNode.Nodes
                    If xNode.Text.ToLower = ProjectName.ToLower Then
                        projectNode = xNode
                        Exit For
                    End If
                Next xNode

                If Not projectNode Is Nothing Then
                    projectNode.Expand()
                    Dim FileNode As TreeNode = Nothing
                    For Each xNode As TreeNode In projectNode.Nodes
                        If xNode.Text.ToLower = ProjectFile.ToLower Then
                            FileNode = xNode
                            Exit For
                        End If
                    Next xNode

                    If Not FileNode Is Nothing Then
                        TV.SelectedNode = FileNode
                    End If
                Else
                    TV.SelectedNode = originNode
                End If
            End If

        Else
            Dim projectNode As TreeNode = Nothing
            For Each xNode As TreeNode In TV.Nodes
                If xNode.Text.ToLower = ProjectName.ToLower Then
                    projectNode = xNode
                    Exit For
                End If
            Next xNode

            If Not projectNode Is Nothing Then
                projectNode.Expand()
                Dim FileNode As TreeNode = Nothing
                For Each xNode As TreeNode In projectNode.Nodes
                    If xNode.Text.ToLower = ProjectFile.ToLower Then
                        FileNode = xNode
                        Exit For
                    End If
                Next xNode

                If Not FileNode Is Nothing Then
                    TV.SelectedNode = FileNode
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Takes the last two segments of a path split on both slash kinds:
    ''' "C:\cfg\proj\controller.pac" gives proj as ProjectName and controller.pac as FileName.
    ''' </summary>
    Private Sub GetProjectFile(ByVal Path As String, ByVal origin As ProjectModuleMain.Resource, ByRef ProjectName As String, ByRef FileName As String)
        Dim sPath() As String
        sPath = Path.Split(New Char() {"\"c, "/"c})
        If Not sPath Is Nothing Then
            If sPath.Length = 0 Then
                Exit Sub
            Else
                ProjectName = sPath(sPath.Length - 2)
                FileName = sPath(sPath.Length - 1)
            End If
        End If
    End Sub

    Private Sub tvProjects_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvPcConfig.ItemDrag
        If isCopyActive Then Exit Sub
        ' Only nodes below the PC root can be dragged; the drag carries the TreeNode itself, and
        ' its tag is what the flash tree's drop reads.
        If Not tvPcConfig.SelectedNode.Parent Is Nothing Then
            DoDragDrop(e.Item, DragDropEffects.Copy)
        End If
    End Sub
    Private Sub GetFormats2(ByVal e As System.Windows.Forms.DragEventArgs)

        '   Creates the DataObject
        Dim d As New DataObject(e)

        '   Gets formats of data associated with DataObject as it was received
        '   and loops through them, creating a message of the original format.
        Dim formats As String() = d.GetFormats(False)
        Dim I As Integer

        Dim sMessage As String = "The original format associated with the data is:" & vbCr
        For I = 0 To formats.Length - 1
            sMessage += formats(I) & vbCr
        Next

        '   Gets formats of data associated with DataObject with conversions and loops through
        '   then, adding each to the existing message.
        formats = d.GetFormats(True)
        sMessage += vbCr & "The data format(s) and conversion format(s) associated with the data are:" & vbCr
        For I = 0 To formats.Length - 1
            sMessage += formats(I) & vbCr
        Next

        '   Shows a message
        MessageBox.Show(sMessage)
    End Sub

    ''' <summary>
    ''' Allows a drop only over the PC root node; empty space and any other node get no effect, so a
    ''' drop elsewhere never reaches tvProjects_DragDrop.
    ''' </summary>
    Private Sub tvProjects_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvPcConfig.DragOver
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            Dim pt As Point
            Dim dragNode As TreeNode

            pt = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            dragNode = DirectCast(sender, TreeView).GetNodeAt(pt)

            'Reject drop location validation
            If dragNode Is Nothing Then
                e.Effect = DragDropEffects.None
                Exit Sub
            Else
                ' PCRoot is the one accepted target type; the empty case leaves the check passing.
                Select Case CType(dragNode.Tag, TvTagID).NodeType
                    Case NodeType.PCRoot
                    Case Else
                        e.Effect = DragDropEffects.None
                        Exit Sub
                End Select
            End If

            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
                Dim DragTagObject As TvTagID
                DragTagObject = DirectCast(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode).Tag
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
                Exit Sub
            End If

        End If
    End Sub

    ''' <summary>
    ''' Any TreeNode dropped on the PC tree starts a backup of the controller configuration through
    ''' copyConfigFromFlash, then reloads the target node. dragNode is used without a Nothing check,
    ''' so this relies on DragOver having limited drops to the PC root.
    ''' </summary>
    Private Sub tvProjects_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvPcConfig.DragDrop
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            Dim pt As Point
            Dim dragNode As TreeNode

            pt = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            dragNode = DirectCast(sender, TreeView).GetNodeAt(pt)

            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
                Dim DragTagObject As TvTagID
                DragTagObject = DirectCast(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode).Tag

                'If it is a move action....?proceed (Do data merge function)
                copyConfigFromFlash(DragTagObject)

                e.Effect = DragDropEffects.None
            Else
                'No copy or move action...Skip.
            End If
            ' The root is rebuilt so a newly created backup folder shows up.
            BuildTreeView(dragNode, CType(dragNode.Tag, TvTagID).ResourceType)
            setConditionals(tvPcConfig.SelectedNode, True)
        End If
    End Sub

    ''' <summary>
    ''' Pushes a dragged PC controller configuration onto the controller through copyConfigFromPC.
    ''' Only drops on empty space go ahead, and the trees are rebuilt afterwards.
    ''' </summary>
    Private Sub tvMemory_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvFlashConfig.DragDrop
        Dim selFile As String = ""
        If isCopyActive Then Exit Sub

        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            Dim pt As Point
            Dim dragNode As TreeNode
            pt = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            dragNode = DirectCast(sender, TreeView).GetNodeAt(pt)

            ' A drop onto an existing node is refused without copying.
            If Not dragNode Is Nothing Then
                e.Effect = DragDropEffects.None
                Exit Sub
            Else
                If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
                    Dim DragTagObject As TvTagID
                    DragTagObject = DirectCast(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode).Tag
                    copyConfigFromPC(DragTagObject)
                End If

            End If

            e.Data.GetDataPresent(DataFormats.FileDrop, True)

            tvFlashConfig.EndUpdate()

            ' A drop onto a node already returned above, so dragNode is Nothing here and the full
            ' rebuild branch is the one taken.
            If Not dragNode Is Nothing Then
                BuildTreeView(dragNode, CType(dragNode.Tag, ProjectModuleMain.Resource))
            Else
                InitTreeview()
                RaiseEvent PlSelectProjectRequest(selFile)
            End If

            setConditionals(tvPcConfig.SelectedNode, True)
            tvFlashConfig.EndUpdate()

        End If
    End Sub

    ''' <summary>
    ''' Offers Copy only over empty space in the flash tree, and only for a dragged controller node
    ''' whose resource is not the controller itself, that is, a PC configuration.
    ''' </summary>
    Private Sub tvMemory_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvFlashConfig.DragOver
        If isCopyActive Then
            Exit Sub
        End If
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            Dim pt As Point
            Dim dragNode As TreeNode

            pt = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            dragNode = DirectCast(sender, TreeView).GetNodeAt(pt)

            If Not dragNode Is Nothing Then
                e.Effect = DragDropEffects.None
            Else

                If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
                    Dim DragTagObject As TvTagID

                    DragTagObject = DirectCast(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode).Tag

                    If DragTagObject.NodeType <> NodeType.Controller Then
                        e.Effect = DragDropEffects.None
                    ElseIf DragTagObject.ResourceType = ProjectModuleMain.Resource.RemoteConfig Then
                        e.Effect = DragDropEffects.None
                    Else
                        e.Effect = DragDropEffects.Copy
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub tvMemory_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvFlashConfig.ItemDrag
        If isCopyActive Then Exit Sub
        ' Only a top-level flash node, the controller root, can be dragged; dropping it on the PC
        ' root starts a backup.
        If tvFlashConfig.SelectedNode.Parent Is Nothing Then
            DoDragDrop(e.Item, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub MemorySaveFlash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExecuteAppAction(AppAction.MemorySaveFlash)
    End Sub

    Private Sub MemorySavePC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExecuteAppAction(AppAction.MemorySavePC)
    End Sub

    ''' <summary>
    ''' Each tick lists the FTP directory to exercise the session. An FTP failure or an inactive TCP
    ''' link calls GPLDeactivate, which also stops this timer, so a single failure ends the ticks
    ''' until the next GPLActivate.
    ''' </summary>
    Private Sub TimerKeepAlive_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerKeepAlive.Tick
        If GPLcomm.IsActive Then
            Try
                ftp.Dir()
            Catch ex As Exception
                Console.WriteLine("FTP KeepAlive Failed" & ex.Message)
                GPLDeactivate()
                ' After an FTP failure the TCP link is also disconnected, after the control has
                ' already been marked disconnected.
                GPLcomm.DisConnect()
            End Try
        Else
            GPLDeactivate()
        End If
    End Sub

    Private Sub tvMemory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tvFlashConfig.KeyDown, tvPcConfig.KeyDown
        ' Delete works in both trees, but only while remove is enabled, which setConditionals
        ' allows only for controller and folder nodes.
        If tbRemoveItem.Enabled Then
            If e.KeyCode = Keys.Delete Then
                ExecuteAppAction(AppAction.FileRemove)
            End If
        End If
    End Sub

    Private Sub FileCopyProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExecuteAppAction(AppAction.FileCopyConfiguration)
    End Sub

    ''' <summary>
    ''' Sets the toolbar state from the flash selection if there is one, otherwise from the PC
    ''' selection. It then shows history slots 0 to 4 as the five recent-project items; slot 5 is
    ''' never shown.
    ''' </summary>
    Private Sub cmToolbar_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmToolbar.Popup
        Dim Counter As Integer
        Dim isPcTree As Boolean
        Dim tvCurrent As TreeNode

        If tvFlashConfig.SelectedNode Is Nothing Then
            tvCurrent = tvPcConfig.SelectedNode
            isPcTree = True
        Else
            tvCurrent = tvFlashConfig.SelectedNode
            isPcTree = False
        End If

        setConditionals(tvCurrent, isPcTree)

        Counter = 0

        ' .Length would fail on a Nothing slot; initControl fills all six slots beforehand.
        If PcProjectHistory(0).Length > 0 Then
            FileHistory1.Text = PcProjectHistory(0)
            FileHistory1.Visible = True
            Counter += 1
        Else
            FileHistory1.Visible = False
        End If

        If PcProjectHistory(1).Length > 0 Then
            FileHistory2.Text = PcProjectHistory(1)
            FileHistory2.Visible = True
            Counter += 1
        Else
            FileHistory2.Visible = False
        End If

        If PcProjectHistory(1).Length > 0 Then
            FileHistory2.Text = PcProjectHistory(1)
            FileHistory2.Visible = True
            Counter += 1
        Else
            FileHistory2.Visible = False
        End If

        If PcProjectHistory(2).Length > 0 Then
            FileHistory3.Text = PcProjectHistory(2)
            FileHistory3.Visible = True
            Counter += 1
        Else
            FileHistory3.Visible = False
        End If

        If PcProjectHistory(3).Length > 0 Then
            FileHistory4.Text = PcProjectHistory(3)
            FileHistory4.Visible = True
            Counter += 1
        Else
            FileHistory4.Visible = False
        End If

        If PcProjectHistory(4).Length > 0 Then
            FileHistory5.Text = PcProjectHistory(4)
            FileHistory5.Visible = True
            Counter += 1
        Else
            FileHistory5.Visible = False
        End If

        ' The recent-projects menu is disabled only when all five shown slots are empty.
        If Counter = 0 Then
            FileRecentProjects.Enabled = False
        Else
            FileRecentProjects.Enabled = True
        End If

    End Sub

    Private Sub FileSetProjectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSetProjectPath.Click
        ExecuteAppAction(AppAction.FileSetProjectPath)
    End Sub

    Private Sub FileHistory1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileHistory1.Click
        ' The path is set before ExecuteAppAction runs the history action, then PlHistory reports
        ' it along with the unchanged history array; the other four history items work the same
        ' way.
        PCProjectPath = PcProjectHistory(0)
        ExecuteAppAction(AppAction.FileSetProjectPathHistory)
        RaiseEvent PlHistory(PCProjectPath, PcProjectHistory)
    End Sub

    Private Sub FileHistory2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileHistory2.Click
        PCProjectPath = PcProjectHistory(1)
        ExecuteAppAction(AppAction.FileSetProjectPathHistory)
        RaiseEvent PlHistory(PCProjectPath, PcProjectHistory)
    End Sub

    Private Sub FileHistory3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileHistory3.Click
        PCProjectPath = PcProjectHistory(2)
        ExecuteAppAction(AppAction.FileSetProjectPathHistory)
        RaiseEvent PlHistory(PCProjectPath, PcProjectHistory)
    End Sub

    Private Sub FileHistory4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileHistory4.Click
        PCProjectPath = PcProjectHistory(3)
        ExecuteAppAction(AppAction.FileSetProjectPathHistory)
        RaiseEvent PlHistory(PCProjectPath, PcProjectHistory)
    End Sub

    Private Sub FileHistory5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileHistory5.Click
        PCProjectPath = PcProjectHistory(4)
        ExecuteAppAction(AppAction.FileSetProjectPathHistory)
        RaiseEvent PlHistory(PCProjectPath, PcProjectHistory)
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFlashConfig.AfterSelect, tvPcConfig.AfterSelect
        ' Under Mono, AfterSelect can arrive with no node once the tree is rebuilt.
        If e.Node Is Nothing Then Exit Sub
        ' Maps the selected node to its model object through the tag, so the host receives the
        ' object itself rather than the node.
        Dim TagObject As TvTagID = CType(e.Node.Tag, TvTagID)
        Dim ctrlDef As ControllerDef
        Dim robotFound As Boolean
        Select Case TagObject.NodeType
            Case NodeType.Controller
                ctrlDef = TagObject.Controller
                ' A controller with no decoded data IDs is reported as Nothing instead of an empty
                ' object.
                If TagObject.Controller.controllerPAC.DataIDs.Count = 0 Then
                    RaiseEvent PlObjectSelected(Nothing)
                Else
                    RaiseEvent PlObjectSelected(ctrlDef)
                End If
            Case NodeType.Robot
                ctrlDef = TagObject.Controller
                robotFound = False
                ' The robot is looked up by number; a robot that failed to load is reported as
                ' Nothing.
                For Each oRobot As RobotDef In ctrlDef.RobotPacArray
                    If TagObject.RobNum = oRobot.RobotNum Then
                        RaiseEvent PlObjectSelected(oRobot)
                        robotFound = True
                        Exit For
                    End If
                Next
                If robotFound = False Then
                    RaiseEvent PlObjectSelected(Nothing)
                End If
            Case NodeType.Motor
                ctrlDef = TagObject.Controller
                Dim subFound As Boolean = False
                ' The motor is looked up within its robot by number; when either is missing,
                ' Nothing is reported.
                For Each oRobot As RobotDef In ctrlDef.RobotPacArray
                    If oRobot.RobotNum = TagObject.RobNum Then
                        For Each Motor As MotorDef In oRobot.MotorPacArray
                            If TagObject.MotorNum = Motor.MotorNumber Then
                                RaiseEvent PlObjectSelected(Motor)
                                subFound = True
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
                If Not subFound Then
                    RaiseEvent PlObjectSelected(Nothing)
                End If
        End Select
    End Sub

    Private Sub tvPcConfig_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvPcConfig.BeforeCollapse
        ' Before a PC node collapses, merges motor 1 of the first robot back into that robot's
        ' data. Count() is used as a condition, so any non-zero count counts as True; only that
        ' one motor is merged.
        Dim TagObject As TvTagID = CType(e.Node.Tag, TvTagID)
        If TagObject.Controller.RobotPacArray.Count() Then
            Dim robot As RobotDef
            robot = CType(TagObject.Controller.RobotPacArray.Item(0), RobotDef)
            Dim MTR As MotorDef
            MTR = CType(robot.MotorPacArray.Item(0), MotorDef)
            MTR.MergeMotorDef(robot, 1)
        End If
    End Sub

    Private Sub FileImportMotor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileImportMotor.Click
        ExecuteAppAction(AppAction.FileImportMotor)
    End Sub

    Private Sub FileExportMotor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileExportMotor.Click
        ExecuteAppAction(AppAction.FileExportMotor)
    End Sub

End Class
