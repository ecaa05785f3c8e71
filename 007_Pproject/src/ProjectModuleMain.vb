' Manages GPL projects and their component files, which live either on the local PC or on a
' controller reached over FTP, in a flash partition or under a memory path. Callers pass a
' Resource value, and dispatchers such as GetComponentList, PutFile, GetFile, RemoveFile,
' AddFolder and GetFileDirectory route it to Pc* routines that use System.IO or to Ftp* routines
' that share the single ftp client. A project file is plain text: a date line, a begin marker,
' quoted key=value lines and an end marker. EncodeProjectStream and DecodeProjectStream convert
' between that text and the shared ProjectDefinition, which every component-list read replaces.
' FTP transfers are staged through a local gpl.tmp file, and the non-upload FTP routines reapply
' the connect mode and log in before each attempt. They retry on reply 550 and offer a reconnect
' through CheckForTimeout.
Imports Pproject.ProjectDef
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.FileIO
Imports System.Collections
Imports System.Math
Imports System.IO
Imports EnterpriseDT.Net.Ftp
Imports TcpGplEdit
Imports System.Threading
Imports System.Threading.Thread
Imports System.Text



Module ProjectModuleMain

    ''' <summary>
    ''' Template Component objects, rebuilt by InitComponents and searched by extension in
    ''' ComponentLookup.
    ''' </summary>
    Public ComponentItems As New ArrayList
    ''' <summary>
    ''' Dispatchers group the values by store: PClocal, PFileLocal and CFileLocal are the local PC;
    ''' RemoteFlash, PFileFlash and CFileFlash are the flash partition; RemoteMemory, PFileMemory
    ''' and CFileMemory are the memory path. RemoteFTP appears in no branch in this module, so
    ''' GetComponentList returns a one-slot empty array for it and GetFileDirectory returns Nothing.
    ''' </summary>
    Public Enum Resource
        PClocal         ' Path is on local PC in project path
        RemoteFlash     ' Path is on Flash Disk in Projects directory
        RemoteMemory    ' Path is in Memory
        PFileLocal      ' *File is in path on local PC in project path
        PFileFlash      ' Path is in flash / projects
        PFileMemory     ' Path is in Memory
        CFileLocal      ' *File is in backup location that is attached to project
        CFileFlash      ' Special case of Remote Flash and Remote Memory for a project callable item/project component
        CFileMemory
        RemoteFTP
    End Enum
    ''' <summary>
    ''' One parsed row of an FTP listing, built by GetFTPDirectories, which sets EntryType to "dir"
    ''' or "rwfile" from the first character of the permission field.
    ''' </summary>
    Public Class pDirEntry
        Public EntryName As String
        Public EntryType As String = "unknown"
        Public EntrySize As Integer = 0
        Public EntryAttrib As Integer = 0
    End Class

    Public ImportType As Resource
    ''' <summary>
    ''' Declared with an upper bound of 5, so the array has six slots, 0 to 5.
    ''' </summary>
    Public PcProjectHistory(5) As String
    Public PcProjectHistoryIndex As Integer = 0
    ''' <summary>
    ''' Local base folders, indexed by the number that GetPcProjectPathIndex reads from a tree
    ''' node's text. Callers append the project name directly, so each entry is expected to end with
    ''' a "\" separator.
    ''' </summary>
    Public PCProjectPath() As String


    Public LogInfo As Boolean = True
    ''' <summary>
    ''' FldProjectPath places this folder under the flash partition, for example
    ''' &lt;partition&gt;/projects/.
    ''' </summary>
    Public FldProjectFolder As String = "projects"
    ''' <summary>
    ''' Memory-side projects are addressed as MemProjectPath &amp; folder &amp; "/", for example
    ''' /GPL/Demo/.
    ''' </summary>
    Public MemProjectPath As String = "/GPL/"
    Public ProjectExtension As String = ".gpr"
    ''' <summary>
    ''' Every project folder holds its definition under this same base name plus ProjectExtension,
    ''' for example Demo\Project.gpr, and not under the folder's own name.
    ''' </summary>
    Public ProjectName As String = "Project"
    ''' <summary>
    ''' Shared project definition. GetPcComponentList and GetFldComponentList replace it on each
    ''' successful read, and AddComponent and RemoveComponent encode it back to disk, so a read must
    ''' come before the edit it supports.
    ''' </summary>
    Public ProjectDefinition As New ProjectDef
    ''' <summary>
    ''' When this path is non-empty, uploads to the memory store are also copied to
    ''' ProjectBackupPath &amp; folder &amp; "\" &amp; file. The value is concatenated directly, so
    ''' it needs a trailing separator. An empty value turns the backup off.
    ''' </summary>
    Public ProjectBackupPath As String = ""

    ''' <summary>
    ''' Written by connect and CheckForTimeout; nothing in this module reads it to decide whether to
    ''' transfer.
    ''' </summary>
    Public isConnected As Boolean = False
    Public ipAddress As String = ""
    ''' <summary>
    ''' The one FTP session shared by every routine. FtpGetFile and CopyFile can replace it with a
    ''' new FTPClient when a transfer fails with a reply code other than 550.
    ''' </summary>
    Public ftp As FTPClient
    Public ftpBusy As Boolean = False
    ''' <summary>
    ''' Selects PASV or ACTIVE before each login. connect, GetFldFileDirectory and GetFldProjectList
    ''' then set PASV explicitly at fixed points whatever this flag says.
    ''' </summary>
    Public usePassiveFTP As Boolean = True
    Public IsDebugOn As Boolean = True
    ''' <summary>
    ''' These credentials are sent on every ftp.Login call in the module.
    ''' </summary>
    Public userName As String = "YOUR_FTP_USER"
    Public userPassword As String = "YOUR_FTP_PASSWORD"

    Public GPLcomm As Communications


    ''' <summary>
    ''' Status dialog whose text is updated before each slow operation. GetFileDirectory is the
    ''' routine here that also shows it.
    ''' </summary>
    Public dlgStt As New dlgStatus

    Public ProjectPathLastIndex As Integer = -1
    Public isCopyBusy As Boolean = False
    ''' <summary>
    ''' Captured once, when the module is first used. FtpPutFile stages uploads in AppDir\gpl.tmp,
    ''' while FtpGetFile and CopyFile download to the relative name gpl.tmp, which resolves against
    ''' the working directory at the time of the call.
    ''' </summary>
    Public AppDir As String = Directory.GetCurrentDirectory


    ''' <summary>
    ''' Clears ComponentItems first, so repeated calls do not add duplicate templates. It then adds
    ''' a .gpl code template and a .gpo motion-object template.
    ''' </summary>
    Public Sub InitComponents()

        ComponentItems.Clear()

        Dim comp As New Component
        comp.FileExtension = ".gpl"
        comp.FileName = "Main"
        comp.FileIconIndex = 0
        Dim data As String = ""
        data = data & "Module GPL" & vbCrLf
        ' With FileName "Main", this produces the line "    Public Sub MAIN", followed by a blank
        ' line before End Sub.
        data = data & "    Public Sub " & comp.FileName.ToUpper & vbCrLf & vbCrLf
        data = data & "    End Sub " & vbCrLf
        data = data & "End Module"
        comp.FileData = data
        comp.ItemDescription = "Code File"
        comp.ItemInformation = "GPL language file that contains callable methods."
        comp.ItemType = Component.Type.CodeFile
        ComponentItems.Add(comp)

        Dim obj As New Component
        obj.FileExtension = ".gpo"
        obj.FileName = "GModule"
        obj.FileIconIndex = 0
        ' The leading apostrophe makes the creation time a comment line. Now is formatted with the
        ' current culture.
        obj.FileData = "'" & Now
        obj.ItemDescription = "Motion Objects"
        obj.ItemInformation = "Global objects consist of Locations, Profiles and Frames."
        obj.ItemType = Component.Type.MotionFile
        ComponentItems.Add(obj)

    End Sub

    ''' <summary>
    ''' Finds the first template whose extension matches, ignoring leading dots and case, so "GPL",
    ''' ".gpl" and ".GPL" all match. It copies that template's fields into CompObject, creating the
    ''' object if it is Nothing. An empty extension, or no match, leaves CompObject exactly as it
    ''' was passed in.
    ''' </summary>
    Public Sub ComponentLookup(ByVal ComponentExtension As String, _
                               ByVal Components As ArrayList, _
                               ByRef CompObject As Component)

        Dim tmp As Component
        Dim cExt As String = ComponentExtension
        If cExt.Length = 0 Then
            Exit Sub
        End If
        For Each tmp In Components
            ' TrimStart removes every leading dot on both sides before the lower-case comparison.
            If tmp.FileExtension.TrimStart(".").ToLower = cExt.TrimStart(".").ToLower Then
                If CompObject Is Nothing Then
                    CompObject = New Component
                End If
                ' Fields are copied into the caller's object instead of handing out the template
                ' reference, so later edits to CompObject do not change ComponentItems. ItemType
                ' is not among the copied fields, so an existing CompObject keeps its own
                ' ItemType.
                CompObject.FileData = tmp.FileData
                CompObject.FileExtension = tmp.FileExtension
                CompObject.FileHeader = tmp.FileHeader
                CompObject.FileIconIndex = tmp.FileIconIndex
                CompObject.FileName = tmp.FileName
                CompObject.ItemDescription = tmp.ItemDescription
                CompObject.ItemInformation = tmp.ItemInformation
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Appends "/" to the flash partition preference held in GDSCommon. FldProjectPath builds on
    ''' this result, so the preference should not already end in a separator.
    ''' </summary>
    Public Function FldName() As String

        Return GDSCommon.GDSCommon.prefFlashPartition & "/"

    End Function
    Public Function FldProjectPath() As String

        Return FldName() & FldProjectFolder & "/"

    End Function
    ''' <summary>
    ''' Fills ProjectFiles with the project folders of one store. The local case returns full
    ''' directory paths from Directory.GetDirectories, and the remote cases return bare folder names
    ''' from the FTP listing. Either case can return Nothing when listing fails.
    ''' </summary>
    Public Sub GetProjectList(ByVal Mode As Resource, _
                              ByVal sNode As TreeNode, _
                              ByVal PathIndex As Integer, _
                              ByRef ProjectFiles() As String)

        ' This one-slot array holding Nothing is what the caller receives for any mode not matched
        ' below.
        ReDim ProjectFiles(0)

        Select Case Mode

            Case Resource.PClocal
                If PathIndex >= 0 Then
                    ProjectFiles = GetPcProjectList(PCProjectPath(PathIndex))
                Else
                    ' When PathIndex is negative, the base folder is chosen from the "(n)" number
                    ' in the node's FullPath. A node with no such number maps to index 0.
                    ProjectFiles = GetPcProjectList(PCProjectPath(GetPcProjectPathIndex(sNode.FullPath)))
                End If

            Case Resource.RemoteFlash
                dlgStt.SetStatus = "Retrieving Project List." & vbCrLf & "Please Stand By ..."
                ' Pumps pending messages so the status text repaints before the blocking FTP
                ' listing starts.
                Application.DoEvents()
                ProjectFiles = GetFldProjectList(FldProjectPath)

            Case Resource.RemoteMemory
                dlgStt.SetStatus = "Retrieving Project List." & vbCrLf & "Please Stand By ..."
                Application.DoEvents()
                ProjectFiles = GetFldProjectList(MemProjectPath)

        End Select

    End Sub
    ''' <summary>
    ''' Returns the Text of each direct child in tree order. It returns Nothing when the node has no
    ''' children, because the array is only allocated inside the loop.
    ''' </summary>
    Public Function GetChildList(ByVal ParentNode As TreeNode) As String()

        Dim n As TreeNode
        Dim child() As String = Nothing
        Dim index As Integer = 0

        For Each n In ParentNode.Nodes
            ReDim Preserve child(index)
            child(index) = n.Text
            index += 1
        Next

        Return child

    End Function

    ''' <summary>
    ''' Reads the project's component list, which also reloads ProjectDefinition. It rejects a name
    ''' already present, comparing without case, appends the new name and writes the whole project
    ''' file back as ProjectFile &amp; ProjectExtension. It returns True only when the write
    ''' completes.
    ''' </summary>
    Public Function AddComponent(ByVal mode As Resource, _
                                 ByVal ProjectPath As String, _
                                 ByVal ProjectFile As String, _
                                 ByVal ProjectFolder As String, _
                                 ByVal NewComponent As String) As Boolean

        Dim currProject() As String
        ReDim currProject(0)

        currProject = GetComponentList(mode, ProjectPath)
        ' Nothing comes back only from the flash and memory readers, when fetching the project
        ' file fails before decoding.
        If currProject Is Nothing Then Return False

        ' Entries can be Nothing, such as the placeholder slot left by DecodeProjectStream when
        ' there are no source lines, so they are skipped.
        For Each comp As String In currProject
            If Not comp Is Nothing Then
                If comp.ToLower = NewComponent.ToLower Then
                    MessageBox.Show("Component name already exists.", "Name Conflict", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If
        Next
        ' Grows the list by one. Three names become four, with the new one at index 3. A list
        ' decoded as a single Nothing slot becomes {Nothing, new}, and EncodeProjectStream drops
        ' the Nothing.
        ReDim Preserve currProject(currProject.Length)
        currProject(currProject.Length - 1) = NewComponent
        ' Name, start and library entries still hold what GetComponentList just decoded, so they
        ' are written back unchanged.
        ProjectDefinition.ProjectSource = currProject
        Dim encodedata As String = EncodeProjectStream(ProjectDefinition)
        Try
            PutFile(mode, ProjectPath, ProjectFile & ProjectExtension, encodedata, False)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "File Write Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Reads the number between the first "(" and the first ")" of the node text. InStr is 1-based,
    ''' so ind1 is the 0-based index of the first digit; for "Local (2)" the substring is
    ''' Substring(7, 1), which gives "2". A substring or conversion failure is swallowed and gives
    ''' 0.
    ''' </summary>
    Public Function GetPcProjectPathIndex(ByVal n As TreeNode) As Integer
        Dim NodeText As String = n.Text

        Dim ind1 As Integer = InStr(NodeText, "(", CompareMethod.Binary)
        Dim ind2 As Integer = InStr(NodeText, ")", CompareMethod.Binary)
        Dim ind As Integer = 0

        Try
            ind = CType(NodeText.Substring(ind1, ind2 - ind1 - 1), Integer)
        Catch ex As Exception
        End Try

        Return ind

    End Function
    ''' <summary>
    ''' Same parsing as the node overload, applied to a whole path such as a FullPath. The first
    ''' parentheses anywhere in the string decide the result, so "Local (2)\Demo" gives 2. Text
    ''' without a "(" that comes before a ")" gives 0.
    ''' </summary>
    Public Function GetPcProjectPathIndex(ByVal n As String) As Integer

        Dim NodeText As String = n

        Dim ind1 As Integer = InStr(NodeText, "(", CompareMethod.Binary)
        Dim ind2 As Integer = InStr(NodeText, ")", CompareMethod.Binary)

        Dim ind As Integer = 0


        Try
            If ind1 > 0 AndAlso ind2 > ind1 Then  ' set -1, to get the ")" char out of the index substring at the end.
                ind = CType(NodeText.Substring(ind1, ind2 - ind1 - 1), Integer)
            End If

        Catch ex As Exception

        End Try

        Return ind

    End Function
    ''' <summary>
    ''' The parent node's Tag supplies the store and its Text supplies the project folder name. The
    ''' method reloads that project's component list, blanks every entry that matches the node text
    ''' without regard to case, and rewrites the project file; EncodeProjectStream omits the blanked
    ''' entries. It returns False when the list cannot be read, and also when the write throws,
    ''' because the function then ends with no explicit return value.
    ''' </summary>
    Public Function RemoveComponent(ByVal cNode As TreeNode) As Boolean
        ' Node Text should be the same as the current file name in it's parent
        ' Get the path that is stored in the node's parent
        ' Windows file names can contain any character except control characters and the following characters:
        ' < > : " / \ | ? *

        Dim currProject() As String
        Dim comp As Integer
        Dim encodedata As String
        Dim ProjectMode As New Resource

        ' The Tag must hold a Resource value; it is converted from Object here.
        ProjectMode = cNode.Parent.Tag
        Dim pName As String = cNode.Parent.Text
        Dim Fpath As String = ""
        ' Flash and memory paths are joined with "/" and local paths with "\", matching what the
        ' FTP and System.IO readers expect.
        Select Case ProjectMode
            Case Resource.PFileFlash, Resource.RemoteFlash, Resource.CFileFlash
                Fpath = FldProjectPath() & pName & "/"
            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                Fpath = PCProjectPath(GetPcProjectPathIndex(cNode.FullPath)) & pName & "\"
            Case Resource.PFileMemory, Resource.CFileMemory
                Fpath = MemProjectPath & pName & "/"
        End Select

        ReDim currProject(0)

        ' Reading the list also replaces ProjectDefinition, so the name set a few lines below
        ' lands on the freshly decoded object.
        currProject = GetComponentList(ProjectMode, Fpath)
        If currProject Is Nothing Then Return False

        For comp = 0 To currProject.Length - 1
            If Not currProject Is Nothing Then
                If currProject(comp).ToLower = cNode.Text.ToLower Then
                    currProject(comp) = Nothing

                End If
            End If
        Next
        ProjectDefinition.ProjectSource = currProject
        ProjectDefinition.ProjectName = cNode.Parent.Text
        encodedata = EncodeProjectStream(ProjectDefinition)
        Try
            ' Written under ProjectName & ProjectExtension, the same file name GetComponentList
            ' read from Fpath.
            PutFile(ProjectMode, Fpath, ProjectName & ProjectExtension, encodedata, False)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "File Write Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' Works in two phases. First it obtains the source as a local file: a local source is used in
    ''' place, and a flash or memory source is downloaded into gpl.tmp. Then it writes that file to
    ''' the destination, either with a local delete and copy or with an FTP upload that, for memory
    ''' destinations, also makes a local backup. Only the PFile and CFile resources are handled as
    ''' sources. Failures reach the caller as exceptions.
    ''' </summary>
    Public Function CopyFile(ByVal SourceFileName As String, _
                             ByVal FromResource As Resource, _
                             ByVal FromPath As String, _
                             ByVal DestFileName As String, _
                             ByVal ToResource As Resource, _
                             ByVal Topath As String) As Integer

        Dim fName As String
        Dim iRetry As Integer = 0                   ' Current transfer attempt.

        CopyFile = 0
        fName = ""

        ' Get the File first

        '  Don't return the file yet, instead save it to a temporary file and use a reference to it.
        '  Then in the next switch statement, copy from the temporary file as if it
        '  were the sourced file.
        dlgStt.SetStatus = "Retrieving file: " & fName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
        iRetry = 0

' Both the download retries and the upload's generic catch jump back here, so a reconnect during
' the upload downloads the source again before putting it.
TryAgain:
        Select Case FromResource

            Case Resource.PFileLocal, Resource.CFileLocal
                fName = FromPath & SourceFileName

            ' The download reuses the shared session. The client is only rebuilt in the
            ' FTPException path below.
            Case Resource.PFileFlash, Resource.PFileMemory, Resource.CFileFlash, Resource.CFileMemory
                fName = "gpl.tmp"
                Dim sNewPath As String = ""
                Dim sRemote As String
                Try
                    sRemote = FromPath & SourceFileName
                    If usePassiveFTP Then
                        ftp.ConnectMode = FTPConnectMode.PASV
                    Else
                        ftp.ConnectMode = FTPConnectMode.ACTIVE
                    End If
                    ftp.Login(userName, userPassword)
                    ftp.TransferType = FTPTransferType.BINARY
                    ftp.Get(fName, sRemote)
                    ' Resetting the counter after a successful download gives the upload phase its
                    ' own retry budget.
                    iRetry = 0
                Catch ft As FTPException

                    ' Reply 550 allows up to three attempts, 750 ms apart. The first and second
                    ' failures set iRetry to 1 and 2 and retry; the third sets it to 3 and
                    ' rethrows.
                    If ft.ReplyCode = 550 Then
                        iRetry += 1
                        If iRetry >= 3 Then
                            Throw (ft)
                        Else
                            Thread.Sleep(750)
                            GoTo TryAgain
                        End If
                    End If

                    ' Any other FTP error gets one reconnect with a fresh FTPClient to ipAddress,
                    ' ignoring errors from the reconnect itself, and then one retry. After that,
                    ' or once any 550 retry has raised iRetry, the error is rethrown.
                    If iRetry < 1 Then
                        Console.WriteLine("FTP Login Retry")
                        iRetry += 1
                        Try
                            ftp = New FTPClient
                            ftp.RemoteHost = ipAddress
                            If usePassiveFTP Then
                                ftp.ConnectMode = FTPConnectMode.PASV
                            Else
                                ftp.ConnectMode = FTPConnectMode.ACTIVE
                            End If
                            ftp.Connect()
                            ftp.Login(userName, userPassword)
                            ftp.TransferType = FTPTransferType.BINARY
                        Catch ex2 As Exception
                        End Try
                        GoTo TryAgain
                    End If
                    Throw (ft)
                Catch ex As Exception
                    Dim iRefresh As Boolean = False
                    CheckForTimeout(Err, iRefresh)
                    If iRefresh Then
                        iRetry = 0
                        GoTo TryAgain
                    End If
                    Throw (ex)
                End Try

        End Select

        dlgStt.SetStatus = "Writing file: " & Topath & DestFileName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()

        Select Case ToResource
            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal

                ' Remove the existing file.
EatDelErr:
                ' Refuses to copy a file onto itself, comparing paths without case, because the
                ' delete below would otherwise remove the source before it is copied. The refusal
                ' only shows a message and does not throw.
                If (Topath & DestFileName).ToLower <> fName.ToLower Then
                    Try
                        ' Delete errors, such as the destination not existing, are ignored. The
                        ' delete is needed because File.Copy without overwrite fails when the
                        ' destination already exists.
                        System.IO.File.Delete(Topath & DestFileName)
                    Catch ex As Exception
                    End Try
                    Try
                        System.IO.File.Copy(fName, Topath & DestFileName)
                    Catch ex2 As Exception
                        ' The user can retry as often as they like; declining rethrows the copy
                        ' error.
                        If MessageBox.Show(ex2.Message & " :" & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                            Console.WriteLine("Fcopy Copy: Retry")
                            Thread.Sleep(1000)
                            GoTo EatDelErr
                        Else
                            Throw (ex2)
                        End If
                    End Try
                Else
                    MessageBox.Show("Cannot rename file with same name.", "Illegal Operation", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            ' For a local source, fName is the original file's path, so that file is uploaded
            ' directly. For a remote source, fName is the staged gpl.tmp.
            Case Resource.RemoteFlash, Resource.RemoteMemory, Resource.PFileFlash, Resource.PFileMemory, Resource.CFileFlash, Resource.CFileMemory
                iRetry = 0

RetryPut:
                Try
                    ' Put the file
                    Dim sRemote As String = Topath & DestFileName
                    ' No login or connect-mode setting comes before this Put, so it runs on
                    ' whatever session state the ftp client already holds.
                    ftp.Put(fName, sRemote)

                    ' Save a backup copy to the projects resource file if required.
                    Select Case ToResource
                        ' Only memory destinations are backed up locally; flash destinations skip
                        ' straight past the Select.
                        Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory

                            If ProjectBackupPath.Length = 0 Then ' Don't copy the file to local backup directory if path is empty.
                                GoTo PutDone
                            End If

RetryBackup:
                            Dim pFolder As String = ""
                            ' The backup folder is named after the last segment of the source
                            ' path, not the destination. FromPath "/GPL/Demo/" gives "Demo", so
                            ' the copy goes to ProjectBackupPath & "Demo\" & DestFileName.
                            pFolder = GetNameFromPath(FromPath, 0)

                            Try
                                System.IO.File.Delete(ProjectBackupPath & pFolder & "\" & DestFileName)
                            Catch ex As Exception
                                ' Dont worry about it. the file is likely on the remote location.
                            End Try
                            Try
                                Try
                                    ' CreateDirectory does nothing when the folder already exists;
                                    ' its other errors are only logged, and the File.Copy that
                                    ' follows reports any real problem.
                                    System.IO.Directory.CreateDirectory(ProjectBackupPath & pFolder)
                                Catch ex As Exception
                                    Console.WriteLine(ex.Message)
                                End Try
                                System.IO.File.Copy(fName, ProjectBackupPath & pFolder & "\" & DestFileName)
                                GoTo PutDone
                            Catch ex2 As Exception
                                If MessageBox.Show(ex2.Message & " :" & vbCrLf & "Retry Backup Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                                    Console.WriteLine("Fcopy Copy: Retry")
                                    Thread.Sleep(1000)
                                    GoTo RetryBackup
                                Else
                                    Throw (ex2)
                                End If
                            End Try
                    End Select
' The label sits at the end of the Try, so both the skipped backup and the finished backup leave
' the Try normally.
PutDone:
                Catch ft As FTPException
                    ' Reply 550 retries the upload up to three attempts, 750 ms apart, then jumps
                    ' to GiveUpPut and rethrows.
                    If ft.ReplyCode = 550 Then
                        iRetry += 1
                        If iRetry >= 3 Then
                            GoTo GiveUpPut
                        Else
                            Console.WriteLine("FtpPutFile: Retry")
                            Thread.Sleep(750)
                            GoTo RetryPut
                        End If
                    Else
                        ' Other FTP errors ask the user. Declining falls through to GiveUpPut and
                        ' rethrows.
                        If MessageBox.Show(ft.Message & " :" & ft.ReplyCode & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                            Console.WriteLine("FtpPutfile: Retry")
                            Thread.Sleep(1000)
                            GoTo RetryPut
                        End If
GiveUpPut:
                        iRetry = 0
                        Throw (ft)
                    End If

                Catch ex As Exception
                    Dim iRefresh As Boolean = False
                    CheckForTimeout(Err, iRefresh)
                    If iRefresh Then
                        iRetry = 0
                        ' A reconnect jumps to TryAgain and not to RetryPut, so the source
                        ' retrieval is repeated before the upload.
                        GoTo TryAgain
                    Else
                        If MessageBox.Show(ex.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                            Console.WriteLine("FtpPutfile: Retry")
                            Thread.Sleep(1000)
                            GoTo TryAgain
                        Else
                            ' The return value is set just before rethrowing, so the failure still
                            ' reaches the caller as an exception.
                            CopyFile = -1
                            Throw (ex)
                        End If
                    End If
                End Try
        End Select
    End Function
    ''' <summary>
    ''' Writes FData to the chosen store. For local files, trailing CR and LF characters are
    ''' stripped and exactly one CRLF is appended, so "abc" &amp; vbCrLf &amp; vbCrLf is saved as
    ''' "abc" &amp; vbCrLf. bUTF8 True uses Encoding.UTF8, which writes a byte-order mark; False
    ''' uses the StreamWriter default of UTF-8 without one. Local write errors propagate to the
    ''' caller.
    ''' </summary>
    Public Sub PutFile(ByVal mode As Resource, ByVal Fpath As String, ByVal FName As String, ByVal FData As String, ByVal bUTF8 As Boolean)
        Dim sWriter As StreamWriter

        Select Case mode
            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                If bUTF8 Then
                    sWriter = New StreamWriter(Fpath & FName, False, Encoding.UTF8)
                Else
                    sWriter = New StreamWriter(Fpath & FName, False)
                End If

                ' A Nothing FData skips the newline normalization, and Write then writes nothing,
                ' which leaves an empty file.
                If FData Is Nothing = False Then
                    FData = FData.TrimEnd(vbCr, vbLf)
                    FData = FData & vbCrLf
                End If
                sWriter.Write(FData)
                sWriter.Close()

            Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash

                FtpPutFile(Fpath, FName, FData, bUTF8)
                Application.DoEvents()
                ' After a flash write, the calling thread is blocked for 400 ms, with message
                ' pumping before and after. Memory writes return without the pause.
                Sleep(400)
                Application.DoEvents()

            Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                FtpPutFile(Fpath, FName, FData, bUTF8)

        End Select
    End Sub
    ''' <summary>
    ''' Treats the node Text as the project folder name and reads that folder's Project.gpr
    ''' component list into Files. Only the PFile modes are handled; any other mode returns the
    ''' one-slot Nothing array. Each read also replaces ProjectDefinition.
    ''' </summary>
    Public Sub GetFileList(ByVal mode As Resource, ByVal sNode As TreeNode, ByRef Files() As String)
        ReDim Files(0)     ' Allocate buffer for project files
        Dim pName As String = sNode.Text

        Select Case mode
            Case Resource.PFileLocal
                Try
                    ' The base folder comes from the "(n)" number in the node's FullPath, and the
                    ' folder name is appended with a closing "\".
                    Dim path As String = PCProjectPath(GetPcProjectPathIndex(sNode.FullPath)) & pName & "\"
                    Files = GetPcComponentList(ProjectName & ProjectExtension, path)              ' Call to fill in ProjectComponents

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error reading file", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case Resource.PFileFlash
                Try
                    Dim path As String = FldProjectPath() & pName & "/"
                    Files = GetFldComponentList(ProjectName & ProjectExtension, path)
                    ' Call to fill in ProjectComponents
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error reading file", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case Resource.PFileMemory

                Try
                    Dim path As String = MemProjectPath & pName & "/"
                    Files = GetFldComponentList(ProjectName & ProjectExtension, path)
                    ' Call to fill in ProjectComponents
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error reading file", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

        End Select
    End Sub
    ''' <summary>
    ''' Reads a whole file into FData, where FPath is the full local path or the full remote path.
    ''' On failure, FData becomes Nothing, with an error box unless bNoError is set. Modes other
    ''' than PFile and CFile leave FData as it was passed in. Trailing CR and LF characters are
    ''' always trimmed from a non-Nothing result.
    ''' </summary>
    Public Sub GetFile(ByVal mode As Resource, ByVal FPath As String, ByVal bNoError As Boolean, ByRef FData As String)
        Dim sReader As StreamReader

        Try
            Select Case mode
                Case Resource.PFileLocal, Resource.CFileLocal
                    sReader = File.OpenText(FPath)
                    FData = sReader.ReadToEnd
                    sReader.Close()

                Case Resource.PFileFlash, Resource.CFileFlash
                    FData = FtpGetFile(FPath)

                Case Resource.PFileMemory, Resource.CFileMemory
                    FData = FtpGetFile(FPath)

            End Select
        Catch ex As Exception
            If Not bNoError Then
                MessageBox.Show(ex.Message, "Error reading file", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            FData = Nothing
        End Try
        If FData Is Nothing = False Then
            FData = FData.TrimEnd(vbCr, vbLf)
        End If

    End Sub

    ''' <summary>
    ''' Returns full paths, not folder names. It returns Nothing after an error box when the path
    ''' cannot be listed.
    ''' </summary>
    Public Function GetPcProjectList(ByVal Path As String) As String()
        ' Returns the directories found in the base path.
        Dim dPaths() As String = Nothing
        Try
            dPaths = Directory.GetDirectories(Path)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dPaths
    End Function

    ''' <summary>
    ''' Lists the files matching WildCard and keeps only the last path segment, splitting on both
    ''' "\" and "/", so "C:\P\Demo\Main.gpl" becomes "Main.gpl". It returns Nothing after an error
    ''' box on failure.
    ''' </summary>
    Public Function GetPcFileDirectory(ByVal WildCard As String, ByVal Path As String) As String()
        Dim dPaths() As String = Nothing
        Try
            dPaths = Directory.GetFiles(Path, WildCard)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If dPaths Is Nothing = False Then
            Dim ind As Integer
            For ind = 0 To dPaths.Length - 1
                Dim delims(1) As Char
                delims(0) = "\"
                delims(1) = "/"
                Dim parse() As String = dPaths(ind).Split(delims)
                dPaths(ind) = parse(parse.Length - 1) ' Last part should be the file name
            Next
        End If
        Return dPaths
    End Function
    ''' <summary>
    ''' Trims trailing "\" characters, then trailing "/" characters, splits on both separators and
    ''' counts segments back from the end. "/GPL/Demo/" gives "Demo" for 0 and "GPL" for 1. An index
    ''' past the first segment throws IndexOutOfRangeException.
    ''' </summary>
    Public Function GetNameFromPath(ByVal PathOrFile As String, Optional ByVal IndexFromEnd As Integer = 0) As String
        Dim delims(1) As Char

        PathOrFile = PathOrFile.TrimEnd("\")
        PathOrFile = PathOrFile.TrimEnd("/")

        delims(0) = "\"
        delims(1) = "/"
        Dim parse() As String = PathOrFile.Split(delims)
        Return parse(parse.Length - 1 - IndexFromEnd) ' Last part should be the file or directory name
    End Function
    ''' <summary>
    ''' Joins every segment except the last two, each followed by UseDel, so mixed separators come
    ''' out uniform. "/GPL/Demo/x.gpl" with UseDel "/" splits into "", "GPL", "Demo" and "x.gpl" and
    ''' returns "/GPL/". A path with fewer than three segments returns "".
    ''' </summary>
    Public Function GetProjectFolderFromFullName(ByVal PathAndFile As String, Optional ByVal UseDel As String = "\") As String
        Dim tmp As String = ""
        Dim delims(1) As Char

        PathAndFile.TrimEnd("\")
        PathAndFile.TrimEnd("/")

        delims(0) = "\"
        delims(1) = "/"
        Dim parse() As String = PathAndFile.Split(delims)
        Dim ind As Integer
        For ind = 0 To parse.Length - 3 ' omit the last two elements, the file and the project name.
            tmp = tmp & parse(ind) & UseDel
        Next

        Return tmp
    End Function
    ''' <summary>
    ''' Logs in, lists Path through GetFTPDirectories and returns only the file names, without their
    ''' path. It returns Nothing when there are no files, when login fails without a reconnect
    ''' (after an error box), or when any later step throws.
    ''' </summary>
    Public Function GetFldFileDirectory(ByVal Path As String) As String()
        Dim FtpfDirList As New ArrayList
        Dim iRefresh As Boolean

        Try
TryConnect:
            Try
                Console.WriteLine(ftp.Timeout)
                If usePassiveFTP Then
                    ftp.ConnectMode = FTPConnectMode.PASV
                Else
                    ftp.ConnectMode = FTPConnectMode.ACTIVE
                End If
                ftp.Login(userName, userPassword)
            Catch ex As Exception
                iRefresh = False
                CheckForTimeout(Err, iRefresh)
                If iRefresh Then
                    ' This GoTo stays inside the outer Try, so the login repeats after each
                    ' reconnect the user accepts. A non-timeout error, or a declined reconnect,
                    ' exits with Nothing.
                    GoTo TryConnect
                Else
                    MessageBox.Show(ex.Message, "Connection Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If

            End Try

            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            ' The directories must be extracted as a complete listing.
            Dim dirList As New ArrayList
            FtpfDirList = GetFTPDirectories(Path)

            Dim dirArray() As String = Nothing

            Dim cnt As Integer = 0
            If FtpfDirList.Count > 0 Then
                For Each item As pDirEntry In FtpfDirList
                    ' item.EntryType is "dir", "rwfile" or "rofile" for writable vs read only.
                    ' Only the file names are returned, without the path.
                    If item.EntryType = "rwfile" Or item.EntryType = "rofile" Then
                        ' The array grows by one slot per file, so it stays Nothing when the
                        ' folder holds only directories.
                        ReDim Preserve dirArray(cnt)
                        dirArray(cnt) = item.EntryName
                        cnt += 1
                    End If

                Next
            End If
            Return dirArray


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function

        End Try

    End Function
    ''' <summary>
    ''' Shows the status dialog, then dispatches to the store. Local listings use "*.*" and return
    ''' file names; flash and memory listings return the file names from the FTP listing. Other
    ''' resources return Nothing.
    ''' </summary>
    Public Function GetFileDirectory(ByVal origin As Resource, ByVal pPath As String) As String()
        dlgStt.SetStatus = "Please Stand By ..."
        dlgStt.Show()
        Select Case origin
            Case Resource.PFileFlash, Resource.RemoteFlash, Resource.CFileFlash
                Return GetFldFileDirectory(pPath)

            Case Resource.PClocal, Resource.CFileLocal, Resource.PFileLocal
                Return GetPcFileDirectory("*.*", pPath)

            Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                Return GetFldFileDirectory(pPath)

            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Reads the file ProjectName &amp; ProjectExtension from ProjectPath in the chosen store and
    ''' returns its ProjectSource entries. Any resource not matched returns a one-slot array holding
    ''' Nothing.
    ''' </summary>
    Public Function GetComponentList(ByVal mode As Resource, ByVal ProjectPath As String) As String()

        Select Case mode
            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                Return GetPcComponentList(ProjectName & ProjectExtension, ProjectPath)
            Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                Return GetFldComponentList(ProjectName & ProjectExtension, ProjectPath)
            Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                Return GetFldComponentList(ProjectName & ProjectExtension, ProjectPath)
            Case Else
                Dim emptyArray(0) As String
                Return emptyArray
        End Select


    End Function

    ''' <summary>
    ''' Resets ProjectSource to one Nothing slot before reading, so a failed read returns that slot
    ''' and not the previous project's list. A successful read replaces ProjectDefinition through
    ''' DecodeProjectStream.
    ''' </summary>
    Public Function GetPcComponentList(ByVal Projectfile As String, ByVal Path As String) As String()
        Dim sReader As StreamReader
        Dim line As String

        ReDim ProjectDefinition.ProjectSource(0)

        Try
            sReader = File.OpenText(Path & Projectfile)
            line = ""
            line = sReader.ReadToEnd
            sReader.Close()
            DecodeProjectStream(line, ProjectDefinition)
            Return ProjectDefinition.ProjectSource
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ProjectDefinition.ProjectSource

    End Function

    ''' <summary>
    ''' ProjectSource is cleared to Nothing first, so a failed FTP read returns Nothing;
    ''' AddComponent and RemoveComponent test for exactly that.
    ''' </summary>
    Public Function GetFldComponentList(ByVal Projectfile As String, ByVal Path As String) As String()
        Dim line As String

        ProjectDefinition.ProjectSource = Nothing

        Try
            line = FtpGetFile(Path & Projectfile)
            DecodeProjectStream(line, ProjectDefinition)
            Return (ProjectDefinition.ProjectSource)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Flash Disk Read Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ProjectDefinition.ProjectSource

    End Function
    ''' <summary>
    ''' Copies every entry that is not empty and is not a lone CR or LF, keeping their order. If
    ''' nothing qualifies, outStr is a one-slot array holding Nothing. Entries must not be Nothing,
    ''' because Length is read on each one.
    ''' </summary>
    Public Sub CollapsString(ByVal inStr() As String, ByRef outStr() As String)
        Dim ind As Integer
        Dim i As String

        ind = 0
        ReDim outStr(ind)
        For Each i In inStr
            If i.Length > 0 AndAlso i <> vbCr AndAlso i <> vbLf Then
                ReDim Preserve outStr(ind)
                outStr(ind) = i
                ind += 1
            End If
        Next

    End Sub
    ''' <summary>
    ''' Writes, each ending in CRLF: the date line, the begin marker, ProjectName and ProjectStart
    ''' in quotes, one ProjectLibrary line per non-Nothing reference, one ProjectSource line per
    ''' non-Nothing source, and the end marker. Sources {"Main.gpl", Nothing, "GModule.gpo"} give
    ''' two ProjectSource lines. A value must not contain "=" or a trailing quote, because the
    ''' decoder keeps only the text between the first and second "=" and trims quotes.
    ''' </summary>
    Public Function EncodeProjectStream(ByVal ProjectObject As ProjectDef) As String

        Dim ProjectInfo As String

        ' ProjectDate is written as-is on the first line; the decoder takes it back only when it
        ' starts with an apostrophe.
        ProjectInfo = ProjectObject.ProjectDate & vbCrLf
        ProjectInfo = ProjectInfo & ProjectObject.ProjectBegin & vbCrLf
        ProjectInfo = ProjectInfo & "ProjectName=" & Chr(34) & ProjectObject.ProjectName & Chr(34) & vbCrLf
        ProjectInfo = ProjectInfo & "ProjectStart=" & Chr(34) & ProjectObject.ProjectStart & Chr(34) & vbCrLf


        Dim i As Integer

        If ProjectObject.ProjectReference Is Nothing = False AndAlso ProjectObject.ProjectReference.Length > 0 Then
            For i = 0 To ProjectObject.ProjectReference.Length - 1
                If Not ProjectObject.ProjectReference(i) Is Nothing Then
                    ProjectInfo = ProjectInfo & "ProjectLibrary=" & Chr(34) & _
                    ProjectObject.ProjectReference(i) & Chr(34) & vbCrLf
                End If
            Next
        End If

        If ProjectObject.ProjectSource Is Nothing = False AndAlso ProjectObject.ProjectSource.Length > 0 Then
            For i = 0 To ProjectObject.ProjectSource.Length - 1
                If Not ProjectObject.ProjectSource(i) Is Nothing Then
                    ProjectInfo = ProjectInfo & "ProjectSource=" & Chr(34) & _
                    ProjectObject.ProjectSource(i) & Chr(34) & vbCrLf
                End If
            Next
        End If

        ProjectInfo = ProjectInfo & ProjectObject.ProjectEnd & vbCrLf

        Return ProjectInfo

    End Function

    ''' <summary>
    ''' Splits on LF and trims CR and spaces, so files with either CRLF or LF line endings decode.
    ''' It always replaces ProjectObject with a new ProjectDef. When the begin marker appears
    ''' nowhere, the result has only the one-slot Nothing ProjectSource. Otherwise it parses
    ''' key=value lines until the end marker.
    ''' </summary>
    Public Sub DecodeProjectStream(ByVal dataStream As String, ByRef ProjectObject As ProjectDef)

        Dim Proj() As String = dataStream.Split(vbLf)
        Dim projData() As String
        Dim ind As Integer
        Dim SourceInd As Integer
        Dim LibraryInd As Integer

        If Proj.Length = 0 Then
            Exit Sub        ' Nothing to decode.
        End If

        ' ProjectObject is ByRef, so the caller's variable, ProjectDefinition in this module's
        ' reads, now refers to the new object.
        ProjectObject = Nothing
        ProjectObject = New ProjectDef
        Dim dummy(0) As String      ' Create a dummy redim so that we can see how many elements there are
        ProjectObject.ProjectSource = dummy

        Dim bFound As Boolean = False
        For ind = 0 To Proj.Length - 1
            ' The begin marker may sit on any line and is matched without case; this loop only
            ' checks that it exists.
            If Proj(ind).Trim(vbCr, " "c).ToLower = ProjectObject.ProjectBegin.ToLower Then
                bFound = True
                Exit For
            End If
        Next

        If bFound Then
            ' The first line is the date comment that EncodeProjectStream writes.
            If Proj(0).StartsWith("'") Then ProjectObject.ProjectDate = Proj(0).Trim(vbCr, " "c)
            ind = 1
            SourceInd = 0
            LibraryInd = 0
            For ind = ind To Proj.Length - 1
                If InStr(Proj(ind), "=") Then
                    ' For ProjectSource="Main.gpl", the split gives "ProjectSource" and "Main.gpl"
                    ' wrapped in quotes; the quotes and spaces are trimmed off below. Text after a
                    ' second "=" is dropped.
                    projData = Proj(ind).Trim(vbCr, " "c).Split("=")
                    If ProjectObject.ProjectSource Is Nothing Then
                        ReDim ProjectObject.ProjectSource(0)
                    End If
                    ' Keys are matched without case, and lines with unknown keys are skipped.
                    Select Case projData(0).ToLower
                        Case "projectlibrary"
                            ReDim Preserve ProjectObject.ProjectReference(LibraryInd)
                            ProjectObject.ProjectReference(LibraryInd) = projData(1).Trim(" "c, Chr(34))
                            LibraryInd += 1
                        Case "projectsource"
                            ' The first source line overwrites the placeholder slot at index 0,
                            ' and each further line grows the array by one.
                            ReDim Preserve ProjectObject.ProjectSource(SourceInd)
                            ProjectObject.ProjectSource(SourceInd) = projData(1).Trim(" "c, Chr(34))
                            SourceInd += 1
                        Case "projectname"
                            ProjectObject.ProjectName = projData(1).Trim(" "c, Chr(34))
                        Case "projectstart"
                            ProjectObject.ProjectStart = projData(1).Trim(" "c, Chr(34))
                        Case "projectdate"
                            ProjectObject.ProjectDate = projData(1).Trim(" "c, Chr(34))
                    End Select
                End If
                ' The end marker is checked after the key, so lines after it, such as those of a
                ' second project block, are never read.
                If Proj(ind).Trim(vbCr, " "c).ToLower = ProjectObject.ProjectEnd.ToLower Then
                    Exit For
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Same login and listing flow as GetFldFileDirectory, but it keeps only "dir" entries, which
    ''' are the project folders. A failed login, an empty listing or a listing failure returns
    ''' Nothing; only the outer catch shows an error box.
    ''' </summary>
    Public Function GetFldProjectList(ByVal Path As String) As String()
        Dim FtpfDirList As New ArrayList
        Dim iRefresh As Boolean

        Try
TryAgain:
            Try
                Console.WriteLine(ftp.Timeout)
                If usePassiveFTP Then
                    ftp.ConnectMode = FTPConnectMode.PASV
                Else
                    ftp.ConnectMode = FTPConnectMode.ACTIVE
                End If
                ftp.Login(userName, userPassword)
            Catch ex As Exception
                iRefresh = False
                CheckForTimeout(Err, iRefresh)
                If iRefresh Then
                    GoTo TryAgain
                Else
                    Exit Function
                End If

            End Try
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY

            ' The directories must be extracted as a complete listing.
            Dim dirList As New ArrayList
            FtpfDirList = GetFTPDirectories(Path)
            ' GetFTPDirectories returns Nothing when the listing throws, which this check turns
            ' into a silent Nothing result.
            If FtpfDirList Is Nothing Then Exit Function
            Dim dirArray() As String = Nothing

            Dim cnt As Integer = 0
            If FtpfDirList.Count > 0 Then
                For Each item As pDirEntry In FtpfDirList
                    If item.EntryType = "dir" Then
                        ReDim Preserve dirArray(cnt)
                        dirArray(cnt) = item.EntryName
                        cnt += 1
                    End If
                Next
            End If
            Return dirArray


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Only Err.Number 5 counts as a timeout, and VB fills Err from the exception caught in the
    ''' calling Catch. On a timeout, it marks the link down and asks the user. Yes calls connect and
    ''' sets eRetry, even when that reconnect fails, so callers retry and meet the error again.
    ''' </summary>
    Private Sub CheckForTimeout(ByRef Er As ErrObject, ByRef eRetry As Boolean)
        eRetry = False
        If Er.Number = 5 Then ' procedure call or argument error is the error we get with a timeout.
            isConnected = False
            Dim info As String = "You connection to the controller has timmed out." & vbCrLf
            info &= "Would you like to re-connect to the controller?"
            If MessageBox.Show(info, "Connection Timeout", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                connect(ipAddress)
                eRetry = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Drops the current session at once and reconnects the same client object to host. It does not
    ''' log in; the callers' retry paths log in on their next attempt. Failures show an error box
    ''' and leave isConnected False.
    ''' </summary>
    Private Sub connect(ByVal host As String)
        Application.DoEvents()
        Try
            ftp.QuitImmediately()
            ftp.RemoteHost = host
            ftp.Connect()
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            isConnected = True
        Catch ftpCon As FTPException
            MessageBox.Show(ftpCon.Message & ":" & CStr(ftpCon.ReplyCode), _
                                "Remote Connection Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            isConnected = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Connection Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            isConnected = False

        End Try

    End Sub
    ''' <summary>
    ''' Lists Path in full, skipping login errors, and turns each row into a pDirEntry. The file
    ''' name is the last space-separated field, or fields 8 onward rejoined with single spaces when
    ''' there are more than nine fields. "drwxr-xr-x 1 owner staff 0 Jan 1 12:00 My Proj" has ten
    ''' fields and gives "My Proj". The ".", ".." and "total" rows are dropped. Any exception
    ''' returns Nothing.
    ''' </summary>
    Public Function GetFTPDirectories(ByVal Path As String) As ArrayList
        Dim reportFields() As String

        Try
            '  If we were not logged in then login
            Dim reTries As Integer = 0
            Try
                If usePassiveFTP Then
                    ftp.ConnectMode = FTPConnectMode.PASV
                Else
                    ftp.ConnectMode = FTPConnectMode.ACTIVE
                End If
                ftp.Login(userName, userPassword)
                ftp.TransferType = FTPTransferType.BINARY

            Catch ex As Exception
                ' Purposely ignore this error. We just want to log back in.
            End Try

            ' The True argument asks for the full listing, with permission and size columns, which
            ' the parsing below relies on.
            Dim res() As String = ftp.Dir(Path, True)
            Dim rdirArray As New ArrayList

            For Each rep As String In res
                If rep.Length = 0 Then
                    ' This was not a valid report from the controller.
                    ' 0 length row signals no more data
                Else
                    Console.WriteLine(rep)
                    reportFields = dirEntryToArray(rep)
                    Dim fileString As String = reportFields(reportFields.Length - 1)
                    ' Because dirEntryToArray collapses runs of spaces, a name containing several
                    ' spaces in a row comes back with single spaces.
                    If reportFields.Length > 9 Then fileString = String.Join(" ", reportFields, 8, reportFields.Length - 8)
                    If fileString = "." Then
                        ' This was the current directory. discard it.
                    ElseIf reportFields(0) = "total" Then
                        ' This was the summary line of a Unix listing. discard it.
                    ElseIf fileString = ".." Then
                        ' This was the parent directory. discard it.
                    ElseIf reportFields.Length = 0 Then
                        ' This means this is the root and we need to leave it as such.
                    Else
                        Dim newEntry As New pDirEntry
                        Dim DirOrFile As String = reportFields(0)
                        Console.WriteLine(DirOrFile)
                        ' The FTP server may return a status report of "dr---w--- 1 owner staff"
                        ' instead of "drwxr-xr-x 1 owner staff", so only the first character is checked.
                        If DirOrFile.Substring(0, 1) = "d" Then
                            ' This is directory
                            newEntry.EntryType = "dir"
                        Else
                            newEntry.EntryType = "rwfile"
                        End If
                        newEntry.EntryName = fileString
                        rdirArray.Add(newEntry)
                    End If
                End If
            Next

            Return rdirArray

        Catch ex As Exception
            Exit Function

        End Try

    End Function
    ''' <summary>
    ''' Splits on single spaces and drops the empty pieces that runs of spaces produce, so "a  b"
    ''' gives "a" and "b". An empty input returns a one-slot array holding Nothing.
    ''' </summary>
    Private Function dirEntryToArray(ByVal dirEntry As String) As String()
        Dim ind As Integer = 0
        Dim dirArray(0) As String       ' items of the array are the return data fields of the dir log

        If dirEntry.Length = 0 Then
            Return dirArray
        End If
        '  The return string from the DIR command is a series of strings each of which
        '  is seperated by space characters. We need to extract each of the substrings
        Dim delim() As Char = {" "c}
        Dim retArray() As String
        ReDim retArray(0)

        retArray = dirEntry.Split(delim)
        Dim i As Integer
        For i = 0 To retArray.Length - 1
            If retArray(i).Length = 0 Then
                'This was a " " and siganls the end of this word.
            Else
                ReDim Preserve dirArray(ind)
                dirArray(ind) = retArray(i)
                ind += 1
            End If
        Next
        Return dirArray

    End Function
    ''' <summary>
    ''' Downloads FilePath into gpl.tmp in the working directory and returns its text with trailing
    ''' CR and LF removed. It uses the same retry policy as CopyFile's download: reply 550 allows up
    ''' to three attempts 750 ms apart, any other FTP error gets one rebuild of the client, and
    ''' other errors go through CheckForTimeout. Every failure that is not retried is rethrown.
    ''' </summary>
    Public Function FtpGetFile(ByVal FilePath As String) As String
        Dim line As String = ""
        Dim iRetry As Integer = 0

        dlgStt.SetStatus = "Retrieving file: " & FilePath & vbCrLf & "Please Stand By ..."

DoOperation:

        Try
            Dim fname As String = FilePath
            If usePassiveFTP Then
                ftp.ConnectMode = FTPConnectMode.PASV
            Else
                ftp.ConnectMode = FTPConnectMode.ACTIVE
            End If
            ftp.Login(userName, userPassword)
            ftp.TransferType = FTPTransferType.BINARY
            ' The local target comes first and the remote file second; each call overwrites the
            ' previous gpl.tmp.
            ftp.Get("gpl.tmp", fname)
            iRetry = 0
            Dim vdr As StreamReader
            vdr = System.IO.File.OpenText("gpl.tmp")
            line = vdr.ReadToEnd
            vdr.Close()
            line = line.TrimEnd(vbCr, vbLf)
            Return line

        Catch ex As FTPException

            If ex.ReplyCode = 550 Then
                iRetry += 1
                If iRetry >= 3 Then
                    Throw (ex)
                Else
                    Thread.Sleep(750)
                    GoTo DoOperation
                End If
            End If


            ' A retry count that has already reached 1 through 550 retries skips this rebuild and
            ' rethrows.
            If iRetry < 1 Then
                Console.WriteLine("FTP Login Retry")
                iRetry += 1
                Try
                    ftp = New FTPClient
                    ftp.RemoteHost = ipAddress
                    If usePassiveFTP Then
                        ftp.ConnectMode = FTPConnectMode.PASV
                    Else
                        ftp.ConnectMode = FTPConnectMode.ACTIVE
                    End If
                    ftp.Connect()
                    ftp.Login(userName, userPassword)
                    ftp.TransferType = FTPTransferType.BINARY
                Catch ex2 As Exception
                End Try
                GoTo DoOperation
            End If
            Throw (ex)


        Catch ex As Exception
            Dim iRefresh As Boolean = False
            CheckForTimeout(Err, iRefresh)
            If iRefresh Then
                iRetry = 0
                GoTo DoOperation
            End If
            Throw (ex)
        End Try

        Return line

    End Function
    ''' <summary>
    ''' Returns True once the store's remove routine returns. Both routines report their own errors
    ''' through dialogs, so False comes only from an escaped exception or from a resource that no
    ''' case matches.
    ''' </summary>
    Public Function RemoveFile(ByVal origin As Resource, ByVal fileName As String) As Boolean

        '  tell the connected server to remove the file specified.
        Try

            Select Case origin
                Case Resource.PClocal, Resource.CFileLocal, Resource.PFileLocal
                    PcRemoveFile(fileName, False)
                    Return True
                Case Resource.RemoteFlash, Resource.CFileFlash, Resource.PFileFlash
                    FtpRemoveFile(fileName, False)
                    Return True
                Case Resource.RemoteMemory, Resource.CFileMemory, Resource.PFileMemory
                    FtpRemoveFile(fileName, False)
                    Return True
            End Select

        Catch ex As Exception

            Return False

        End Try
    End Function

    ''' <summary>
    ''' Passes on the result of the store's routine. FtpAddFolder can throw after three 550 replies,
    ''' and the catch turns that into False.
    ''' </summary>
    Public Function AddFolder(ByVal origin As Resource, ByVal filePath As String) As Boolean

        Try

            Select Case origin
                Case Resource.PClocal, Resource.CFileLocal, Resource.PFileLocal
                    Return PcAddFolder(filePath)
                Case Resource.RemoteFlash, Resource.CFileFlash, Resource.PFileFlash
                    Return FtpAddFolder(filePath)
                Case Resource.RemoteMemory, Resource.CFileMemory, Resource.PFileMemory
                    Return FtpAddFolder(filePath)
            End Select

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' CreateDirectory also creates any missing parent folders and succeeds when the folder already
    ''' exists.
    ''' </summary>
    Public Function PcAddFolder(ByVal filePath As String) As Boolean
        Try
            Directory.CreateDirectory(filePath)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' For local folders, success is judged by whether the folder is gone afterwards. Remote
    ''' removals return True unless FtpRemoveFolder throws after three 550 replies. The CFile
    ''' resources match no case and return False.
    ''' </summary>
    Public Function RemoveFolder(ByVal origin As Resource, ByVal folderName As String) As Boolean

        '  tell the connected server to remove the folder specified.
        Try

            Select Case origin
                Case Resource.PClocal, Resource.PFileLocal
                    PcRemoveFolder(folderName, False)
                    Return Not Directory.Exists(folderName)
                Case Resource.RemoteFlash, Resource.PFileFlash
                    FtpRemoveFolder(folderName, False)
                    Return True
                Case Resource.RemoteMemory, Resource.PFileMemory
                    FtpRemoveFolder(folderName, False)
                    Return True

            End Select

        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Sub PcRemoveFolder(ByVal folderName As String, ByVal promptUser As Boolean)
        Try
            ' Directory.Delete without the recursive flag fails on a folder that is not empty; the
            ' error is shown here and not rethrown.
            Directory.Delete(folderName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Removing Folder", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Logs in and creates the folder, returning True on success. Reply 550 allows three attempts
    ''' 500 ms apart and is then rethrown. Other FTP errors return False silently. Non-FTP errors
    ''' may reconnect and retry, otherwise they show a message and return False.
    ''' </summary>
    Public Function FtpAddFolder(ByVal foldername As String) As Boolean

        Dim iRetry As Integer = 0

        dlgStt.SetStatus = "Creating Folder: " & foldername & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
AddFolder:
        Try
            If usePassiveFTP Then
                ftp.ConnectMode = FTPConnectMode.PASV
            Else
                ftp.ConnectMode = FTPConnectMode.ACTIVE
            End If
            ftp.Login(userName, userPassword)
            ftp.TransferType = FTPTransferType.BINARY
            ' Remove any trailing "/" in the folder may cuase an error.
            foldername = foldername.TrimEnd("/")
            ftp.MkDir(foldername)
            Return True
        Catch ex As FTPException

            If ex.ReplyCode = 550 Then
                iRetry += 1
                If iRetry >= 3 Then
                    Throw (ex)
                Else
                    Thread.Sleep(500)
                    GoTo AddFolder
                End If
            End If
            ' if file is already there, silently discard the error
            ' This represents a state error that doesn't need user
            ' intervention. The NOOP condition is intended.


        Catch ex As Exception

            Dim iRefresh As Boolean = False
            CheckForTimeout(Err, iRefresh)
            If iRefresh Then
                iRetry = 0
                GoTo AddFolder
            End If
            MessageBox.Show(ex.Message, "Transfer Error", _
                                   MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Logs in and removes the folder. Reply 550 allows three attempts 500 ms apart and is then
    ''' rethrown. Non-FTP errors may reconnect and retry through CheckForTimeout, otherwise they
    ''' show a message. Success and silent failure both end without a result, so callers cannot tell
    ''' them apart.
    ''' </summary>
    Public Sub FtpRemoveFolder(ByVal folderName As String, ByVal promptUser As Boolean)

        Dim iRetry As Integer = 0

        dlgStt.SetStatus = "Removing Folder: " & folderName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
RemoveFolder:
        Try
            If usePassiveFTP Then
                ftp.ConnectMode = FTPConnectMode.PASV
            Else
                ftp.ConnectMode = FTPConnectMode.ACTIVE
            End If
            ftp.Login(userName, userPassword)
            ftp.TransferType = FTPTransferType.BINARY
            ftp.RmDir(folderName)

        Catch ex As FTPException

            If ex.ReplyCode = 550 Then
                iRetry += 1
                If iRetry >= 3 Then
                    Throw (ex)
                Else
                    Thread.Sleep(500)
                    GoTo RemoveFolder
                End If
            End If
            ' Other FTP errors are silently discarded.
            ' This represents a state error that doesn't need user
            ' intervention. The NOOP condition is intended.


        Catch ex As Exception

            Dim iRefresh As Boolean = False
            CheckForTimeout(Err, iRefresh)
            If iRefresh Then
                iRetry = 0
                GoTo RemoveFolder
            Else
                MessageBox.Show(ex.Message, "Transfer Error", _
                                       MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try


    End Sub
    ''' <summary>
    ''' Writes FileData to AppDir\gpl.tmp, uploads it to FilePath &amp; FileName, and copies it to
    ''' the local backup when required. Trailing CR and LF characters are trimmed and WriteLine adds
    ''' one line ending, so the file always ends in exactly one newline. No login comes before the
    ''' Put, so the session must already be logged in.
    ''' </summary>
    Public Sub FtpPutFile(ByVal FilePath As String, ByVal FileName As String, _
                          ByVal FileData As String, ByVal bUTF8 As Boolean)

        Dim iRetry As Integer = 0
        Dim sWriter As StreamWriter = Nothing

        dlgStt.SetStatus = "Writing file: " & FilePath & FileName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
FileOperation:

        Try

            Dim fName As String = FilePath & FileName
            If bUTF8 Then
                sWriter = New StreamWriter(AppDir & "\gpl.tmp", False, Encoding.UTF8)

            Else
                sWriter = New StreamWriter(AppDir & "\gpl.tmp", False)
            End If

            FileData = FileData.TrimEnd(vbCr, vbLf)
            sWriter.WriteLine(FileData)
            sWriter.Close()

            ftp.Put(AppDir & "\gpl.tmp", fName)

            ' Save a backup copy to the projects resource file if required.
            If ProjectBackupPath.Length > 0 And InStr(FilePath, "GPL") > 0 Then

RetryBackup:
                ' Backup runs only when ProjectBackupPath is non-empty and FilePath contains GPL.
                ' RetryBackup sits inside the backup branch, so a backup retry does not upload again.
                Dim pFolder As String = ""
                Dim localFile As String = ""
                ' localFile is FileName and pFolder is the last segment of FilePath.
                localFile = FileName
                pFolder = GetNameFromPath(FilePath, 0)

                If LogInfo Then
                    GDSCommon.LogFile.WriteLine("Backup: " & FilePath)
                End If

                Try
                    System.IO.File.Delete(ProjectBackupPath & pFolder & "\" & localFile)
                Catch ex As Exception
                    If LogInfo Then
                        GDSCommon.LogFile.WriteLine("Backup: Delete old exception: " & ex.Message)
                    End If

                    ' Dont worry about it. the file is likely on the remote location.
                End Try

                Try

                    Try
                        System.IO.Directory.CreateDirectory(ProjectBackupPath & pFolder)
                    Catch ex As Exception

                        If LogInfo Then
                            GDSCommon.LogFile.WriteLine("Backup: Create Directory Exception: " & ex.Message)
                        End If

                    End Try
                    System.IO.File.Copy(AppDir & "\gpl.tmp", ProjectBackupPath & pFolder & "\" & localFile)

                Catch ex2 As Exception


                    If LogInfo Then
                        GDSCommon.LogFile.WriteLine("Backup: Copy File: " & AppDir & "\gpl.tmp to: " & ProjectBackupPath & pFolder & "\" & localFile & " :" & ex2.Message)
                    End If

                    If MessageBox.Show(ex2.Message & " :" & vbCrLf & "Retry Backup Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        Console.WriteLine("Fcopy Copy: Retry")
                        Thread.Sleep(1000)
                        GoTo RetryBackup
                    Else
                        ' This rethrow is still inside the outer Try, so the generic catch below
                        ' handles it. The user may then be asked a second time and, on Yes, the
                        ' whole write and upload run again.
                        Throw (ex2)
                    End If
                End Try

            End If

        Catch ex As FTPException

            If LogInfo Then
                GDSCommon.LogFile.WriteLine("Backup: FTPException:" & ex.Message)
            End If
            ' The writer is already closed after a normal write, and closing it again does
            ' nothing. The close matters when the failure happens while gpl.tmp is still open, so
            ' the retry can reopen it.
            If sWriter Is Nothing = False Then
                sWriter.Close()
                sWriter = Nothing
            End If

            ' Reply 550 allows three attempts 750 ms apart, each rewriting and re-uploading from
            ' FileOperation. After the third, control falls through to the rethrow. Other FTP
            ' errors let the user retry without limit.
            If ex.ReplyCode = 550 Then
                iRetry += 1
                If iRetry < 3 Then
                    If LogInfo Then
                        GDSCommon.LogFile.WriteLine("Backup: Retry FtpPutFile: " & CStr(iRetry))
                    End If
                    Console.WriteLine("FtpPutFile: Retry")
                    Thread.Sleep(750)
                    GoTo FileOperation
                End If
            Else
                If MessageBox.Show(ex.Message & " :" & ex.ReplyCode & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    If LogInfo Then
                        GDSCommon.LogFile.WriteLine("Backup: FtpPut Failed: ")
                    End If
                    Thread.Sleep(1000)
                    GoTo FileOperation
                End If

            End If

            Throw (ex)

        Catch ex As Exception

            If sWriter Is Nothing = False Then
                sWriter.Close()
                sWriter = Nothing
            End If

            If LogInfo Then
                GDSCommon.LogFile.WriteLine("Backup: Exception: " & ex.Message)
            End If

            ' A reconnect restarts at FileOperation with a fresh retry count. Otherwise the user
            ' may retry without limit, and declining rethrows.
            Dim iRefresh As Boolean = False
            CheckForTimeout(Err, iRefresh)
            If iRefresh Then
                iRetry = 0
                GoTo FileOperation
            Else
                If MessageBox.Show(ex.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Thread.Sleep(1000)
                    GoTo FileOperation
                End If
                Throw (ex)
            End If

        End Try

    End Sub
    ''' <summary>
    ''' The Do loop runs once unless the user picks Retry after a failure. With promptUser,
    ''' answering No leaves the file in place. File.Delete does not throw for a missing file, so a
    ''' missing file is treated as removed.
    ''' </summary>
    Public Sub PcRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)

        Do
            Try
                ' No retry here. Do it and try again if you need to.
                If promptUser Then
                    Dim info As String = "This will remove the file from the controller" & vbCrLf
                    info += "permanently and cannot be undone." & vbCrLf
                    info += "Are you sure you want to remove the file:" & vbCrLf
                    info = info & FilePath & "?"
                    Dim selected As DialogResult = MessageBox.Show(info, _
                                                 "Are you sure?", MessageBoxButtons.YesNo, _
                                                 MessageBoxIcon.Warning)
                    If selected = Windows.Forms.DialogResult.Yes Then
                        System.IO.File.Delete(FilePath)
                        Exit Do
                    End If
                Else
                    System.IO.File.Delete(FilePath)
                End If
            Catch
                Dim selected As DialogResult = MessageBox.Show(Err.Description, _
                                                  "Delete Failed", MessageBoxButtons.AbortRetryIgnore, _
                                                  MessageBoxIcon.Error)
                If selected = Windows.Forms.DialogResult.Retry Then
                    ' Try the delete again
                    Continue Do
                ElseIf selected = Windows.Forms.DialogResult.Abort Then
                    Exit Do
                Else
                    ' let this error ignore
                End If

            End Try
            ' Ends the loop after a single pass whenever no retry was requested.
            Exit Do
        Loop

    End Sub
    ''' <summary>
    ''' Logs in, asks for confirmation when promptUser is set, and deletes the remote file. Reply
    ''' 257 or 550 shows a waiting status, pauses 750 ms and returns without retrying or telling the
    ''' user. Other FTP errors show a message. Non-FTP errors may reconnect and retry the whole
    ''' operation. Nothing is rethrown.
    ''' </summary>
    Public Sub FtpRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)
        dlgStt.SetStatus = "Removing file: " & FilePath & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
DoOperation:
        Try

            If usePassiveFTP Then
                ftp.ConnectMode = FTPConnectMode.PASV
            Else
                ftp.ConnectMode = FTPConnectMode.ACTIVE
            End If
            ftp.Login(userName, userPassword)

            Dim fName As String = FilePath
            If promptUser Then
                Dim info As String = "This will remove the file from the controller" & vbCrLf
                info += "permanetly and cannot be undone." & vbCrLf
                info += "Are you sure you want to remove the file:" & vbCrLf
                info = info & fName & "?"
                Dim selected As DialogResult = MessageBox.Show(info, _
                                             "Are you sure?", MessageBoxButtons.YesNo, _
                                             MessageBoxIcon.Warning)
                If selected = Windows.Forms.DialogResult.Yes Then
                    ftp.Delete(fName)
                End If
            Else
                ftp.Delete(fName)
            End If

        Catch ex As FTPException

            If ex.ReplyCode = 257 Or ex.ReplyCode = 550 Then
                dlgStt.SetStatus = "System Waiting .... "
                Application.DoEvents()

                Thread.Sleep(750)

            Else
                MessageBox.Show(ex.Message & ":" & ex.ReplyCode, _
                                          "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Catch ex As Exception
            Dim iRefresh As Boolean = False
            CheckForTimeout(Err, iRefresh)
            If iRefresh Then
                GoTo DoOperation
            End If
            MessageBox.Show(ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try


    End Sub


End Module
