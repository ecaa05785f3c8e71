' Reads, writes, lists, creates and deletes files and folders either on the local disk or on a
' controller reached over FTP, with the Resource value passed in choosing the branch. All of it
' shares module-level state: the single FTPClient in ftp, the isConnected flag, ipAddress and the
' login credentials that most remote helpers send before working. Remote reads and writes stage
' their data in a temporary file named gpl.tmp in the current directory, so FtpGetFile and
' FtpPutFile both pass through the local disk. Most remote helpers loop: an FTP 550 reply is
' retried a few times after a pause, and other exceptions go to CheckForTimeout, which on error
' number 5 offers to reconnect through connect and then repeats the operation. Failures are mostly
' reported in message boxes rather than returned to the caller.
Imports System.Threading
Imports PacManager.ProjectModuleMain
Imports System.IO
Imports EnterpriseDT.Net.Ftp
Imports System.String
Imports System.Windows.Forms

Public Module ProjectModuleMain
    Public PCProjectPath As String = ""
    ''' <summary>
    ''' Declared with upper bound 5, so it has six slots, indexes 0 through 5.
    ''' </summary>
    Public PcProjectHistory(5) As String
    ''' <summary>
    ''' Read once when the module is first used, so a later change of the current directory does not
    ''' update it; PcAppLibDir starts with the same value.
    ''' </summary>
    Public PcAppDir As String = System.IO.Directory.GetCurrentDirectory
    Public PcAppLibDir As String = PcAppDir
    ''' <summary>
    ''' Set by connect on success and cleared by connect on failure and by CheckForTimeout on error
    ''' 5; GetFile keeps prompting while it is False.
    ''' </summary>
    Public isConnected As Boolean = False
    Public ipAddress As String = ""
    ''' <summary>
    ''' Every remote helper calls through this one client, so it has to hold an FTPClient before any
    ''' of them runs.
    ''' </summary>
    Public ftp As FTPClient
    Public GPLcomm As TcpGplEdit.Communications
    Public ImportType As Resource
    Public IsDebugOn As Boolean = True

    ' Reqd for GPL File Ops
    Public userName As String = "ftpuser"
    ''' <summary>
    ''' These credentials are sent to ftp.Login at the start of most remote helpers, and by
    ''' GetFTPDirectories again inside the listing helpers.
    ''' </summary>
    Public userPassword As String = "<password>"

    Public dlgStt2 As dlgStatus = New dlgStatus()  ' msgbox async

    ' GPL Command Data
    Public PacDefFileName As String = "controller.pad"
    ''' <summary>
    ''' GetDataIDDef casts each entry to PacFileDefObject, so only that type may be added here.
    ''' </summary>
    Public PacDefLUT As ArrayList = New ArrayList  ' class PacFileDefObject


    ''' <summary>
    ''' Filled by GetConfigRef, which adds one ControllerDef per distinct path, compared
    ''' case-insensitively.
    ''' </summary>
    Public CDefCache As ArrayList = New ArrayList 'Of controllerdef

    ''' <summary>
    ''' Chooses between the local-disk branch and the FTP branch in PutFile, GetFile,
    ''' GetFileDirectory, RemoveFile, AddFolder and RemoveFolder.
    ''' </summary>
    Public Enum Resource
        PClocal
        RemoteConfig
    End Enum

    ''' <summary>
    ''' Stored in TvTagID.NodeType to tell what kind of entry a tree node stands for.
    ''' </summary>
    Public Enum NodeType
        Unknown
        PCRoot
        Folder
        RemoteRoot
        Controller
        Robot
        Calibration
        Motor
    End Enum

    ''' <summary>
    ''' Returns the Text of each direct child in tree order, growing the array by one per child; a
    ''' node with no children returns Nothing, not an empty array.
    ''' </summary>
    Function GetChildList(ByVal ParentNode As TreeNode) As String()

        Dim ChildList() As String = Nothing
        Dim Cnode As TreeNode, x As Integer = 0

        For Each Cnode In ParentNode.Nodes
            ReDim Preserve ChildList(x)

            ChildList(x) = Cnode.Text
            x = x + 1
        Next

        Return ChildList

    End Function

    ''' <summary>
    ''' The local branch writes the file directly; the remote branch hands the data to FtpPutFile,
    ''' which stages it in gpl.tmp and may rethrow when the user gives up.
    ''' </summary>
    Sub PutFile(ByVal mode As Resource, ByVal Fpath As String, ByVal FName As String, ByVal FData As String)
        Dim writer As StreamWriter
        Select Case mode
            Case Resource.PClocal
                ' Fpath and FName are joined with no separator, so Fpath has to end with one;
                ' CreateText replaces any existing file.
                writer = System.IO.File.CreateText(Fpath & FName)
                ' A Nothing FData skips the normalizing step and results in an empty file.
                If Not FData Is Nothing Then
                    FData = FData.TrimEnd(vbCr, vbLf)
                    ' Normalize the file to end with a single CRLF
                    FData = FData & vbCrLf
                End If
                writer.Write(FData)  '[!] Poss problems doing it this way on non Win platforms
                writer.Close()
            Case Resource.RemoteConfig
                Call FtpPutFile(Fpath, FName, FData)
                ' The 200 ms pause runs after every remote put that FtpPutFile finished.
                Thread.Sleep(200)
        End Select
    End Sub

    ''' <summary>
    ''' Bundles what a tree entry refers to: local or remote, the node kind, a path, robot and motor
    ''' numbers and a controller definition.
    ''' </summary>
    Public Class TvTagID

        Public ResourceType As Resource
        Public NodeType As NodeType
        Public Path As String = ""
        Public RobNum As Integer = 0
        Public MotorNum As Integer = 0
        ''' <summary>
        ''' Each instance starts with its own new ControllerDef, separate from the shared instances
        ''' that GetConfigRef hands out.
        ''' </summary>
        Public Controller As New ControllerDef
    End Class

    Public Class pDirEntry
        Public EntryName As String
        ''' <summary>
        ''' GetFTPDirectories sets this to "dir" or "rwfile"; GetFldFileDirectory also accepts
        ''' "rofile".
        ''' </summary>
        Public EntryType As String = "unknown"
        Public EntrySize As Integer = 0
        Public EntryAttrib As Integer = 0
    End Class


    ''' <summary>
    ''' Returns the cached ControllerDef whose File matches pathName regardless of case, or creates,
    ''' caches and returns a new one; asking for "A.pad" and then "a.pad" yields the same object.
    ''' </summary>
    Function GetConfigRef(ByVal pathName As String) As ControllerDef
        For Each ctrlDef As ControllerDef In CDefCache
            If ctrlDef.File.ToLower = pathName.ToLower Then Return ctrlDef
        Next
        Dim cDef As New ControllerDef
        cDef.File = pathName  ' Stored in the cache....
        CDefCache.Add(cDef)   '
        Return cDef

    End Function

    ''' <summary>
    ''' Returns the contents through the ByRef FData, with trailing CR and LF removed; any failure
    ''' or refusal leaves FData as "".
    ''' </summary>
    Sub GetFile(ByVal mode As Resource, ByVal FPath As String, ByRef FData As String)
        Select Case mode
            Case Resource.PClocal
                Dim sr As StreamReader = Nothing
                Try
                    ' FPath is the full file path here, unlike PutFile, which takes the folder and
                    ' the name separately.
                    sr = System.IO.File.OpenText(FPath)
                    FData = sr.ReadToEnd
                    sr.Close()
                Catch ex As Exception
                    ' Any failure, including a missing file, closes the reader if it was opened
                    ' and gives an empty string, so callers cannot tell a missing file from an
                    ' empty one.
                    If Not sr Is Nothing Then sr.Close()
                    FData = ""
                End Try

            Case Resource.RemoteConfig
                'Now try to connect if not connected
                Dim ans As DialogResult
                ' Keeps asking until connect sets isConnected; answering No returns "" without
                ' trying the download.
                While (Not isConnected)
                    ans = MessageBox.Show("This operation requires connecting to the controller." & vbCrLf & _
                      "Would you like to connect to the controller now?", _
                     "Not connected", _
                     MessageBoxButtons.YesNo, _
                     MessageBoxIcon.Question)

                    If ans = DialogResult.Yes Then
                        Call connect(ipAddress)
                    Else
                        FData = ""
                        Exit Sub
                    End If
                End While
                FData = FtpGetFile(FPath)
        End Select
        ' Applies to both branches, so a file ending in several blank lines comes back with none.
        If Not FData Is Nothing Then FData = FData.TrimEnd(vbCr, vbLf)

    End Sub
    ''' <summary>
    ''' Searches every DataIDs list of every entry in PacDefLUT in order and returns the first
    ''' match, or Nothing when no entry has that id.
    ''' </summary>
    Function GetDataIDDef(ByVal DataID As Integer) As DataIDDef

        For Each Pac As PacFileDefObject In PacDefLUT
            For Each did As DataIDDef In Pac.DataIDs
                If did.DataID = DataID Then Return did
            Next

        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Directory.GetDirectories returns full paths; on any error a message is shown and Nothing is
    ''' returned.
    ''' </summary>
    Function GetPcDirList(ByVal Path As String) As String()
        'Given a path return list of directories

        Dim DirList() As String = Nothing

        Try
            DirList = System.IO.Directory.GetDirectories(Path)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return DirList
    End Function

    ''' <summary>
    ''' On error a message is shown and Nothing is returned; otherwise each entry is cut down to its
    ''' last path piece.
    ''' </summary>
    Function GetPcFileList(ByVal WildCard As String, ByVal Path As String) As String()
        'Given a wildcard and path returns list of files fullnames (without path)

        Dim FileList() As String = Nothing
        Dim a As Integer

        Try
            FileList = System.IO.Directory.GetFiles(Path, WildCard)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        If Not FileList Is Nothing Then
            For a = 0 To FileList.Length - 1
                ' Strips the path out of the listed filenames
                Dim separators() As Char = New Char(1) {}
                separators(0) = "\"c
                separators(1) = "/"
                ' Splitting on both kinds of separator handles either style; "C:\proj\cfg/a.pad"
                ' gives "a.pad".
                Dim sarray As String() = FileList(a).Split(separators)
                FileList(a) = sarray(sarray.Length - 1)
            Next
        End If

        Return FileList

    End Function

    ''' <summary>
    ''' Trailing separators are removed first so a folder path still yields its last name:
    ''' "cfg/robots/" becomes "cfg/robots" and then "robots".
    ''' </summary>
    Function GetNameFromPath(ByVal PathOrFile As String) As String
        PathOrFile = PathOrFile.TrimEnd("\") 'Remove trailing path delimiter
        PathOrFile = PathOrFile.TrimEnd("/")
        Dim separators() As Char = New Char(1) {}
        separators(0) = "\"c
        separators(1) = "/"
        Dim msgarray As String() = PathOrFile.Split(separators)
        Return msgarray(msgarray.Length - 1)
    End Function

    ''' <summary>
    ''' Takes the text before the first colon and returns its last character; a node text "Robot 2:
    ''' arm" gives "2".
    ''' </summary>
    Function GetRobNameFromNode(ByVal tvNode As TreeNode) As String
        If tvNode Is Nothing Then Return ""
        Dim msgarray As String() = tvNode.Text.Split(":"c)
        Return msgarray(0).Substring(msgarray(0).Length - 1, 1)
    End Function


    ''' <summary>
    ''' Logs in, retrying only after an accepted reconnect, then lists Path through
    ''' GetFTPDirectories and keeps the file entries; a login failure without a retry shows a
    ''' message and returns Nothing.
    ''' </summary>
    Function GetFldFileDirectory(ByVal Path As String) As String()
        'Returns files only
        'Given path e.g "defaultw" returns list of file fullnames (without path)

        Dim a As Integer

        Dim dirlist As New ArrayList
        Try
            While True
                Try
                    Console.WriteLine(ftp.Timeout)
                    ftp.Login(userName, userPassword)
                Catch ex As Exception
                    Dim eRetry As Boolean = False
                    CheckForTimeout(Err, eRetry) 'Bug in GPLTP Lib.  Does not recover and error 5 not trapped. Is a user lock out. Test with telnet is same
                    ' eRetry is True only when the error was number 5 and the user agreed to
                    ' reconnect, so every other login error ends the function.
                    If eRetry = True Then
                        Continue While
                    Else
                        MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Function
                    End If
                End Try
                Exit While
            End While
            ' Passive mode and binary transfer are set again after each login before listing.
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            Dim ParentDirList As New ArrayList
            dirlist = GetFTPDirectories(Path)

            ' The array starts with one slot, so when no file entries are found the result still
            ' has length 1, holding Nothing.
            Dim FileList(0) As String
            a = 0
            If dirlist.Count > 0 Then
                For Each dConfig As pDirEntry In dirlist
                    ' A file entry is kept whether marked "rwfile" or "rofile"; "dir" entries are
                    ' skipped.
                    If dConfig.EntryType = "rwfile" Or dConfig.EntryType = "rofile" Then
                        ReDim Preserve FileList(a)
                        FileList(a) = dConfig.EntryName
                        a = a + 1
                    End If
                Next
            End If
            Return FileList

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached only after an exception was caught and shown.
        Return Nothing
    End Function

    ''' <summary>
    ''' Local listings use the "*.*" pattern and strip paths; remote listings come from
    ''' GetFldFileDirectory, so both branches return bare names or Nothing.
    ''' </summary>
    Function GetFileDirectory(ByVal origin As Resource, ByVal pPath As String) As String()
        'Returns files only
        'Given path e.g "defaultw" returns list of file fullnames (without path)
        Dim FileList() As String = Nothing

        Select Case origin
            Case Resource.PClocal
                FileList = GetPcFileList("*.*", pPath)
            Case Resource.RemoteConfig
                FileList = GetFldFileDirectory(pPath)

        End Select

        Return FileList

    End Function
    ''' <summary>
    ''' Keeps only elements that are non-empty and not exactly vbCr or vbLf; {"a", "", vbLf, "b"}
    ''' gives {"a", "b"}. With nothing kept, outStr is a single Nothing element.
    ''' </summary>
    Public Sub CollapsString(ByVal inStr() As String, ByRef outStr() As String)
        'Convert a string array into an array that does not contain empty elements or CRLFs.
        ReDim outStr(0)
        Dim e As String, i As Integer = 0
        For Each e In inStr
            If e.Length > 0 AndAlso e <> vbCr AndAlso e <> vbLf Then
                ReDim Preserve outStr(i)
                outStr(i) = e
                i = i + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Needs names with at least five fields after splitting on "_", "-" and "." for the GPL
    ''' prefixes, and four for "pac_"; matching is case-sensitive.
    ''' </summary>
    Public Function GetGplName(ByVal fname As String) As String
        'Converts a GPL file name into a sutible label that
        'contains revision and other info.
        '
        Dim GPLStr() As String
        Dim separators() As Char = New Char() {"_"c, "-"c, "."c}
        Dim gplStructText As String

        If (fname.StartsWith("GPL_External_") OrElse fname.StartsWith("gpl_mids_")) Then
            ' "GPL_External_4_2_rel.zip" splits into GPL, External, 4, 2, rel, zip and becomes
            ' "GPL 4.2 REL (GPL_External_4_2_rel.zip)".
            GPLStr = fname.Split(separators)
            gplStructText = "GPL " + GPLStr(2) + "." + GPLStr(3) + " " + GPLStr(4).ToUpper()
            gplStructText = gplStructText + " (" + fname + ")"
        ElseIf (fname.StartsWith("pac_")) Then
            ' "pac_3_1_beta.zip" splits into pac, 3, 1, beta, zip and becomes "Config Files 3.1
            ' BETA   (pac_3_1_beta.zip)".
            GPLStr = fname.Split(separators)
            gplStructText = "Config Files " + GPLStr(1) + "." + GPLStr(2) + " " + GPLStr(3).ToUpper()
            gplStructText = gplStructText + "   (" + fname + ")"
        Else
            gplStructText = fname
        End If
        Return gplStructText
    End Function

    ''' <summary>
    ''' Same rules as GetFldFileDirectory, but only "dir" entries are kept. No folders gives an
    ''' empty array.
    ''' </summary>
    Function GetFldProjectList(ByVal Path As String) As String()
        'Returns folders only
        'Given path e.g "defaultw" returns list of folder names (without path)
        Dim a As Integer

        Dim dirlist As New ArrayList
        Try
            ' The same login loop as GetFldFileDirectory: retry only after an accepted reconnect
            ' on error 5, otherwise show the message and return Nothing.
            While True
                Try
                    Console.WriteLine(ftp.Timeout)
                    ftp.Login(userName, userPassword)
                Catch ex As Exception
                    Dim eRetry As Boolean = False
                    CheckForTimeout(Err, eRetry) 'Bug in GPLTP Lib.  Does not recover and error 5 not trapped. Is a user lock out. Test with telnet is same
                    If eRetry = True Then
                        Continue While
                    Else
                        MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Function
                    End If
                End Try
                Exit While
            End While
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            Dim ParentDirList As New ArrayList
            dirlist = GetFTPDirectories(Path)

            If IsNothing(dirlist) Then Exit Function

            ' Declared with upper bound -1, so it starts with zero elements.
            Dim FileList(-1) As String
            a = 0
            If dirlist.Count > 0 Then
                For Each dConfig As pDirEntry In dirlist
                    If dConfig.EntryType = "dir" Then
                        ReDim Preserve FileList(a)
                        FileList(a) = dConfig.EntryName
                        a = a + 1
                    End If
                Next
            End If
            Return FileList

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Error number 5 marks the connection as lost and asks to reconnect; eRetry becomes True
    ''' whenever the user says Yes, even if connect then fails, so a caller's loop asks again on the
    ''' next failure.
    ''' </summary>
    Private Sub CheckForTimeout(ByRef Er As ErrObject, ByRef eRetry As Boolean)

        eRetry = False
        If Er.Number = 5 Then
            isConnected = False
            Dim ans As DialogResult = MessageBox.Show("Your connection to the controller has timed out." & vbCrLf & _
                "Would you like to re-connect to the controller?", _
                "Connection Timeout", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question)

            If Not ans = DialogResult.Yes Then Exit Sub
            connect(ipAddress)
            eRetry = True
        End If
    End Sub

    ''' <summary>
    ''' Drops any existing session with QuitImmediately, then connects to host and sets passive
    ''' binary transfers; it does not log in, since each helper does that itself.
    ''' </summary>
    Private Sub connect(ByVal host As String)

        ' Lets pending window messages run, such as repainting after the prompt that led here.
        Application.DoEvents()

        Try
            ftp.QuitImmediately()
            ftp.RemoteHost = host
            ftp.Connect()
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            isConnected = True
        Catch ex As FTPException
            ' An FTP error shows the server reply code along with the message; either failure
            ' leaves isConnected False.
            MessageBox.Show(ex.Message & ":" & ex.ReplyCode, "Remote Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            isConnected = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            isConnected = False
        End Try
    End Sub

    ''' <summary>
    ''' Each entry's type comes from the first character of the listing line: "d" gives "dir" and
    ''' anything else gives "rwfile". Errors are shown in a message, and whatever was read so far
    ''' is still returned, possibly an empty list.
    ''' </summary>
    Function GetFTPDirectories(ByVal Path As String) As ArrayList
        Dim dirEntry As String
        Dim ftpDirArray As String()
        Dim dirList As ArrayList = New ArrayList

        Try
            ' Login errors are ignored here so that a session already logged in by the caller can
            ' still list.
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
            Catch
            End Try
            ' The True argument asks for the full listing, one line per entry, whose fields are
            ' then split on spaces.
            ftpDirArray = ftp.Dir(Path, True)
            For Each dirEntry In ftpDirArray
                If dirEntry.Length = 0 Then Continue For
                Console.WriteLine(dirEntry)

                '[] Check for file string lengths of 1: This means no files at ftpDirArray(0)
                Dim EntryList() As String = dirEntryToArray(dirEntry)
                ' The name is every field from the ninth on, or the last field of a shorter line.
                ' The "total" summary line of a Unix listing is skipped.
                Dim ename As String = EntryList(EntryList.Length - 1)
                ' A ten-field line whose last two fields are "my" and "dir" gives the name "my
                ' dir"; a line with exactly nine fields uses field eight alone.
                If EntryList.Length > 9 Then ename = String.Join(" ", EntryList, 8, EntryList.Length - 8)
                If ename = "." OrElse ename = ".." OrElse EntryList(0) = "total" Then Continue For
                If EntryList.Length() = 0 Then Continue For
                Dim pEntry As New pDirEntry
                Dim permissions As String = EntryList(0)
                Console.WriteLine(permissions)
                ' Only the first character of the permission field is checked, so links and other
                ' entry kinds all become "rwfile".
                If permissions.Substring(0, 1) = "d" Then
                    pEntry.EntryType = "dir"
                Else
                    pEntry.EntryType = "rwfile"
                End If
                pEntry.EntryName = ename
                dirList.Add(pEntry)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dirList

    End Function

    ''' <summary>
    ''' Splits on single spaces and drops the empty pieces caused by runs of spaces, so "a   b"
    ''' gives {"a", "b"}; an empty input returns one Nothing element.
    ''' </summary>
    Private Function dirEntryToArray(ByVal dirEntry As String) As String()
        Dim d As Integer = 0
        Dim eleList(0) As String
        Dim dirList() As String = New String(0) {}
        If dirEntry.Length = 0 Then Return eleList
        dirList = dirEntry.Split(" "c)
        For i As Integer = 0 To dirList.Length - 1
            If dirList(i).Length = 0 Then Continue For
            ReDim Preserve eleList(d)
            eleList(d) = dirList(i)
            d = d + 1
        Next
        Return eleList
    End Function

    ''' <summary>
    ''' Downloads FilePath into gpl.tmp, reads it back and returns the text without trailing CR or
    ''' LF; failures that are not rethrown return "".
    ''' </summary>
    Public Function FtpGetFile(ByVal FilePath As String) As String
        FtpGetFile = ""
        Dim cnt As Integer = 0  'Retry counter

        While True
            Try

                Dim LocFile As String = FilePath
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV

                ftp.TransferType = FTPTransferType.BINARY  '[] Not needed so long as file is read properly
                ' The first argument of Get is the local file and the second the remote one, so
                ' gpl.tmp is overwritten on each read.
                ftp.Get("gpl.tmp", LocFile)
                Dim fStream As StreamReader = File.OpenText("gpl.tmp")
                FtpGetFile = fStream.ReadToEnd
                fStream.Close()
                FtpGetFile = FtpGetFile.TrimEnd(New Char() {vbCr, vbLf})
                Return FtpGetFile

            Catch ftpex As FTPException
                ' Reply 550 allows three attempts in all, 750 ms apart, and the third 550 is
                ' rethrown to the caller. Any other FTP reply shows a message and returns "".
                If ftpex.ReplyCode = 550 Then
                    cnt = cnt + 1
                    If (cnt < 3) Then
                        Thread.Sleep(750)
                        Continue While ' Try again after delay
                    Else
                        Throw ftpex

                    End If
                Else
                    MessageBox.Show(ftpex.Message & ":" & ftpex.ReplyCode, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
            Catch ex As Exception
                Dim eRetry As Boolean = False
                ' A non-FTP failure can be a lost connection; after an accepted reconnect the 550
                ' counter is reset and the download starts over.
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    cnt = 0
                    Continue While
                Else
                    MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
            End Try
        End While
        Return FtpGetFile
    End Function

    ''' <summary>
    ''' Returns True once the helper returns, since both helpers report their own errors; False only
    ''' when a helper throws, such as FtpRemoveFile passing an exception out.
    ''' </summary>
    Function RemoveFile(ByVal origin As Resource, ByVal fileName As String) As Boolean
        'Deletes a file either locally or remotely.
        Try
            Select Case origin
                Case Resource.PClocal
                    PcRemoveFile(fileName, False)
                    Return True
                Case Resource.RemoteConfig
                    FtpRemoveFile(fileName, False)
                    Return True
            End Select
        Catch NewError As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes on the helper's own result; an exception thrown out of the helper, such as a third
    ''' 550 from FtpAddFolder, gives False.
    ''' </summary>
    Function AddFolder(ByVal origin As Resource, ByVal filePath As String) As Boolean
        'Creates a folder either locally or remotely.
        Try
            Select Case origin
                Case Resource.PClocal
                    Return PcAddFolder(filePath)
                Case Resource.RemoteConfig
                    Return FtpAddFolder(filePath)
            End Select
        Catch NewError As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' CreateDirectory also makes any missing parent folders and succeeds when the folder already
    ''' exists, both giving True.
    ''' </summary>
    Public Function PcAddFolder(ByVal filePath As String) As Boolean
        Try
            Directory.CreateDirectory(filePath)
            Return True
        Catch NewError As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True means the helper returned, not that the folder was removed: PcRemoveFolder shows errors
    ''' itself and FtpRemoveFolder ends quietly on most FTP replies.
    ''' </summary>
    Function RemoveFolder(ByVal origin As Resource, ByVal folderName As String) As Boolean
        'Removes a folder either locally or remotely.
        Try
            Select Case origin
                Case Resource.PClocal
                    PcRemoveFolder(folderName, False)
                    Return True
                Case Resource.RemoteConfig
                    FtpRemoveFolder(folderName, False)
                    Return True
            End Select
        Catch NewError As Exception
            Return False
        End Try
    End Function

    Public Sub PcRemoveFolder(ByVal folderName As String, ByVal promptUser As Boolean)
        Try
            ' Without the recursive flag only an empty folder can be deleted; otherwise the
            ' exception is shown in a message.
            Directory.Delete(folderName)
        Catch NewError As Exception
            MessageBox.Show(NewError.Message, "Error Removing Folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Returns True once MkDir succeeds; reply 550 is retried three times in all, 500 ms apart, and
    ''' then rethrown, while any other FTP reply returns False without a message.
    ''' </summary>
    Public Function FtpAddFolder(ByVal foldername As String) As Boolean

        Dim cnt As Integer = 0  'Retry counter

        While True
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
                ' A trailing "/" is removed before the folder is created, so "cfg/new/" creates
                ' "cfg/new".
                foldername = foldername.TrimEnd("/")
                ftp.MkDir(foldername)
                Return True
            Catch ftpex As FTPException
                If ftpex.ReplyCode = 550 Then
                    cnt = cnt + 1
                    If (cnt < 3) Then
                        Thread.Sleep(500)
                        Continue While ' Try again after delay
                    Else
                        Throw ftpex

                    End If
                Else
                    Exit Function
                End If
            Catch ex As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    cnt = 0
                    Continue While
                Else
                    MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
            End Try

        End While
        Return False
    End Function

    Public Sub FtpRemoveFolder(ByVal folderName As String, ByVal promptUser As Boolean)
        Dim cnt As Integer = 0  'Retry counter
        ' Lets the interface process pending messages before the possibly slow remote calls.
        Application.DoEvents()
        While True
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
                ftp.RmDir(folderName)
            Catch ftpex As FTPException
                ' Reply 550 is retried three times in all, 500 ms apart, then rethrown; any other
                ' FTP reply falls through to the exit without a message.
                If ftpex.ReplyCode = 550 Then
                    cnt = cnt + 1
                    If (cnt < 3) Then
                        Thread.Sleep(500)
                        Continue While ' Try again after delay
                    Else
                        Throw ftpex

                    End If
                End If
            Catch ex As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    cnt = 0
                    Continue While
                Else
                    MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End Try
            ' Reached after a successful RmDir and after any FTP reply other than 550.
            Exit While
        End While

    End Sub
    ''' <summary>
    ''' Uploads the local file FileSource to the remote path FileDest with no login of its own, so
    ''' an existing session is needed.
    ''' </summary>
    Public Sub FtpCopyFile(ByVal FileSource As String, ByVal FileDest As String)
        Dim cnt As Integer = 0  'Retry counter

        While True
            Try
                'Exceptions seen : Fne , System
                ftp.Put(FileSource, FileDest)

            Catch ftpex As FTPException
                ' After a third 550 reply the loop ends without a message or exception, so the
                ' caller cannot tell the copy failed.
                If ftpex.ReplyCode = 550 Then  '[] relies on spcific lib error code
                    cnt = cnt + 1
                    If (cnt < 3) Then
                        Console.WriteLine("FtpPutFile: Retry")
                        Thread.Sleep(750)
                        Continue While ' try again after a delay
                    End If
                Else
                    If MessageBox.Show(ftpex.Message & " :" & ftpex.ReplyCode & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        Console.WriteLine("FtpPutfile: Retry")
                        Thread.Sleep(1000)
                        Continue While
                    End If
                End If
                ' Reached when the user declines a retry, after which the loop exits quietly.
                cnt = 0  ' Explictly reset retry counter
            Catch ex As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    cnt = 0
                    Continue While
                End If

                If MessageBox.Show(ex.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Thread.Sleep(1000)
                    Continue While
                End If
            End Try
            Exit While
        End While

    End Sub
    ''' <summary>
    ''' Writes FileData to gpl.tmp and uploads it to FilePath &amp; FileName, retrying as the user
    ''' chooses; it does not log in first.
    ''' </summary>
    Public Sub FtpPutFile(ByVal FilePath As String, ByVal FileName As String, ByVal FileData As String)
        Dim cnt As Integer = 0  'Retry counter
        Dim writer As StreamWriter = Nothing

        While True
            Try
                Dim psConFilePath As String
                psConFilePath = FilePath & FileName

                ' The staging file is rewritten on every attempt, so a retry always uploads the
                ' current data.
                writer = File.CreateText("gpl.tmp")
                FileData = FileData.TrimEnd(vbCr, vbLf)
                ' WriteLine adds one line ending after the trimmed text, so the uploaded file ends
                ' with exactly one newline.
                writer.WriteLine(FileData)
                writer.Close()
                writer = Nothing
                ftp.Put("gpl.tmp", psConFilePath)  '[] Reads PC file 
                Exit While
            Catch ftpex As FTPException
                If Not writer Is Nothing Then
                    writer.Close()
                    writer = Nothing
                End If
                ' Three 550 replies in a row end the retries with no prompt. Other FTP errors ask
                ' the user whether to retry. A put given up is passed on to the caller.
                If ftpex.ReplyCode = 550 Then  '[] relies on specific lib error code
                    cnt = cnt + 1
                    If (cnt < 3) Then
                        Console.WriteLine("FtpPutFile: Retry")
                        Thread.Sleep(750)
                        Continue While ' try again after a delay
                    End If
                Else
                    If MessageBox.Show(ftpex.Message & " :" & ftpex.ReplyCode & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        Console.WriteLine("FtpPutfile: Retry")
                        Thread.Sleep(1000)
                        Continue While
                    End If
                End If
                cnt = 0  ' Explictly reset retry counter
                ' Rethrows the FTP exception to the caller, such as PutFile, once retries are used
                ' up or declined.
                Throw

            Catch ex As Exception
                If Not writer Is Nothing Then
                    writer.Close()
                    writer = Nothing
                End If
                Dim eRetry As Boolean = False
                ' A timeout with an accepted reconnect restarts the upload with the counter reset;
                ' otherwise the user is asked, and declining rethrows.
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    cnt = 0
                    Continue While
                End If
                If MessageBox.Show(ex.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Thread.Sleep(1000)
                    Continue While
                End If
                Throw
            End Try
            Exit While
        End While

    End Sub

    ''' <summary>
    ''' Deletes a local file, optionally after confirmation; on failure the user picks Retry to try
    ''' again or Abort or Ignore to stop.
    ''' </summary>
    Public Sub PcRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)
        'Removes file from PC


        Dim delResult As DialogResult
        While True
            Try
                If promptUser Then
                    delResult = MessageBox.Show("This will remove the file from the controller" + vbCrLf + "permanently and cannot be undone." + vbCrLf + "Are you sure you want to remove the file:" _
                        + vbCrLf + FilePath + "?", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If delResult = DialogResult.Yes Then File.Delete(FilePath)

                Else
                    File.Delete(FilePath)
                End If
            Catch
                ' The error text comes from the VB Err object, which holds the exception caught
                ' here.
                delResult = MessageBox.Show(Err.Description, "Delete Failed", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Error)
                If delResult = DialogResult.Retry Then
                    Continue While
                ElseIf delResult = DialogResult.Abort Then
                    Exit While
                End If

            End Try
            Exit While
        End While

    End Sub

    ''' <summary>
    ''' Logs in and deletes the remote file, optionally after confirmation; replies 257 and 550 are
    ''' taken as done, and a timeout with an accepted reconnect repeats the attempt.
    ''' </summary>
    Public Sub FtpRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)
        Dim delResult As DialogResult

        Application.DoEvents()
        While True
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV

                Dim LocFile As String = FilePath

                If promptUser Then
                    delResult = MessageBox.Show("This will remove the file from the controller" + vbCrLf + "permanently and cannot be undone." + vbCrLf + "Are you sure you want to remove the file:" _
                        + vbCrLf + LocFile + "?", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If delResult = DialogResult.Yes Then ftp.Delete(LocFile)
                Else
                    ftp.Delete(LocFile)
                End If
                Exit While
            Catch ftpex As FTPException
                If ftpex.ReplyCode = 257 Or ftpex.ReplyCode = 550 Then ' path ok and file does not exist 
                    Thread.Sleep(750) 'Needed so Listboxes can get the device refresh
                    Exit While
                Else
                    MessageBox.Show(ftpex.Message & ":" & ftpex.ReplyCode, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    Continue While
                Else
                    MessageBox.Show(ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Ends the loop after a non-timeout failure has been shown, so there is no second
                ' attempt.
                Exit While
            End Try
            Exit While
        End While
    End Sub

End Module
