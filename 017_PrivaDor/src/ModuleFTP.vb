''' <summary>
''' Provides file and folder operations against either the local PC or a remote controller reached
''' through the shared `ftp` client, using the credentials and host address held in
''' ProjectModuleMain. Callers choose the target with a Resource value, and the dispatchers send
''' each group of values to a local IO routine or to an FTP routine. Most FTP routines log in,
''' switch to passive mode and binary transfer, and then loop. Reply 550 is retried with a counter,
''' and other exceptions go to CheckForTimeout, which can reconnect and tell the loop to try again.
''' Staged text transfers pass through a local file named gpl.tmp in the working directory, and
''' progress text goes to the shared dlgStt dialog.
''' </summary>
Module ModuleFTP


    Public ReadCommand As Boolean = True
#If False Then ' ProjectModuleMain holds the copy of these members that is built.
#If DEBUG Then
    Public IsDebugOn As Boolean = True
#Else
    Public IsDebugOn As Boolean = True
#End If
#End If
    ''' <summary>
    ''' The status dialog is created when the module loads and is shared by the FTP helpers. Each
    ''' helper overwrites its SetStatus text with the file or folder it is currently working on.
    ''' </summary>
    Public dlgStt As New dlgStatus

    Public isInstallOk As Boolean = False
    Public isInstallCancel As Boolean = False
#If False Then ' ProjectModuleMain holds the copy of these members that is built.
   
    ''' <summary>
    ''' The values form three groups of three: local PC, controller flash and controller memory. The
    ''' dispatchers below treat every member of a group alike. RemoteFTP is not matched by any
    ''' Select Case in this module, so passing it does nothing, and the Boolean dispatchers return
    ''' False for it.
    ''' </summary>
    Public Enum Resource
        PClocal         'Get or Put to PC storage
        RemoteFlash     'Get or Put to RTC Flash memory
        RemoteMemory    'Get or Put to RTC Memory
        PFileLocal      'Get or Put PFile to PC storage
        PFileFlash      'Get or Put PFile to Flash memory
        PFileMemory     'Get or Put PFile to RTC Memory
        CFileLocal      'Get or Put CFile on PC storage
        CFileFlash      'Get or Put CFile to Flash memory
        CFileMemory     'Get or Put CFile to RTC Memory
        RemoteFTP       'Get or Put via FTP
    End Enum

    ''' <summary>
    ''' Holds one parsed line of an FTP listing. GetFTPDirectories fills only EntryName and
    ''' EntryType, with EntryType set to "dir" or "rwfile", so EntrySize and EntryAttrib stay at 0
    ''' for entries built there.
    ''' </summary>
    Public Class pDirEntry
        Public EntryName As String
        Public EntryType As String = "unknown"
        Public EntrySize As Integer = 0
        Public EntryAttrib As Integer = 0
    End Class

    ' This function puts a file somewhere
    Public Sub PutFile(ByVal mode As Resource, ByVal Fpath As String, ByVal FName As String, ByVal FData As String)
        ' Local targets are written directly to disk. Flash and memory targets both go through
        ' FtpPutFile and differ only in the wait that follows a flash write.
        Select Case mode

            Case Resource.PClocal, _
                 Resource.PFileLocal, _
                 Resource.CFileLocal

                Dim sw As IO.StreamWriter

                ' Fpath and FName are joined with no separator, so Fpath must already end in a
                ' delimiter. CreateText replaces any existing file.
                sw = IO.File.CreateText(Fpath + FName)
                If Not FData Is Nothing Then
                    ' Trailing CR and LF characters are stripped and then exactly one CRLF is
                    ' added, so "abc" + CRLF + CRLF is stored as "abc" + CRLF. Nothing data skips
                    ' this step, and the file is left empty.
                    FData = FData.TrimEnd(vbCr + vbLf)
                    FData += vbCrLf
                End If
                sw.Write(FData)
                sw.Close()

                Return

            Case Resource.RemoteFlash, _
                 Resource.PFileFlash, _
                 Resource.CFileFlash


                FtpPutFile(Fpath, FName, FData)

                ' A flash write is followed by a 400 ms sleep between two message pumps, so the
                ' window repaints before control returns. Memory writes return without this wait.
                Application.DoEvents()
                Threading.Thread.Sleep(400)
                Application.DoEvents()

                Return

            Case Resource.RemoteMemory, _
                 Resource.PFileMemory, _
                 Resource.CFileMemory

                FtpPutFile(Fpath, FName, FData)

                Return
        End Select

    End Sub

    ' This function gets a file from somewhere
    Public Sub GetFile(ByVal mode As Resource, ByVal FPath As String, ByRef FData As String)

        ' FPath is the full path of the file. PClocal, RemoteFlash and RemoteMemory match no case,
        ' so FData keeps whatever value the caller passed in and is only trimmed.
        Select Case mode

            Case Resource.PFileLocal, _
                 Resource.CFileLocal

                Dim sr As IO.StreamReader

                sr = IO.File.OpenText(FPath)
                FData = sr.ReadToEnd()
                sr.Close()

            Case Resource.PFileFlash, _
                 Resource.CFileFlash

                FData = FtpGetFile(FPath)

            Case Resource.PFileMemory, _
                 Resource.CFileMemory
                FData = FtpGetFile(FPath)
        End Select

        ' Trailing CR and LF are removed, which undoes the single CRLF that PutFile adds. A round
        ' trip therefore returns the text without its final line break.
        If Not FData Is Nothing Then
            FData = FData.TrimEnd(vbCr + vbLf)
        End If

    End Sub
#End If

    ''' <summary>
    ''' Returns the full paths of the immediate subfolders of Path. On any error it shows a message
    ''' and returns a one-element array holding Nothing, so callers see Length 1 rather than 0.
    ''' </summary>
    Public Function GetPcDirectoryList(ByVal Path As String) As String()

        Dim FolderList As String()

        Try
            FolderList = IO.Directory.GetDirectories(Path)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ReDim FolderList(0)
        End Try

        Return FolderList

    End Function
    ' This function gets a directory listing of PC files
    Public Function GetPcFileDirectory(ByVal WildCard As String, ByVal Path As String) As String()
        Dim nDx As Integer

        ' FileList stays Nothing when GetFiles throws, so after the error box the caller receives
        ' Nothing instead of an empty array.
        Dim FileList As String() = Nothing

        Try
            FileList = IO.Directory.GetFiles(Path, WildCard)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        If Not FileList Is Nothing Then
            For nDx = 0 To FileList.Length - 1
                Dim directoryDelimiters(1) As Char
                directoryDelimiters(0) = "\"
                directoryDelimiters(1) = "/"

                ' Each full path is split on both kinds of slash and only the last piece is kept,
                ' so "C:\data\a.txt" becomes "a.txt" in place.
                Dim filePath As String() = FileList(nDx).Split(directoryDelimiters)
                FileList(nDx) = filePath(filePath.Length - 1)
            Next
        End If

        Return FileList

    End Function
#If False Then ' ProjectModuleMain holds the copy of these members that is built.

    Public Function GetNameFromPath(ByVal PathOrFile As String) As String

        Dim directoryDelimiters(1) As Char

        ' Trailing delimiters are trimmed first so a folder path gives its own name: "C:\dir\"
        ' becomes "C:\dir", which splits to "dir" rather than an empty string.
        PathOrFile = PathOrFile.TrimEnd("\")
        PathOrFile = PathOrFile.TrimEnd("/")

        directoryDelimiters(0) = "\"
        directoryDelimiters(1) = "/"

        Dim objectName As String() = PathOrFile.Split(directoryDelimiters)

        Return objectName(objectName.Length - 1)

    End Function
#End If
    ''' <summary>
    ''' Returns everything before the last path segment, rejoined with backslashes and ending in
    ''' one. For example, "a/b/file.txt" gives "a\b\", so forward slashes come back as backslashes.
    ''' A name with no delimiter gives "".
    ''' </summary>
    Public Function GetPathFromName(ByVal PathOrFile As String) As String
        Dim Dir_Path As String = ""

        Dim directoryDelimiters(1) As Char

        PathOrFile = PathOrFile.TrimEnd("\")
        PathOrFile = PathOrFile.TrimEnd("/")

        directoryDelimiters(0) = "\"
        directoryDelimiters(1) = "/"

        Dim objectName As String() = PathOrFile.Split(directoryDelimiters)

        Dir_Path = ""
        If objectName.Length > 1 Then
            For nDx As Integer = 0 To objectName.Length - 2
                Dir_Path += objectName(nDx) + "\"
            Next
        End If
        Return Dir_Path
    End Function
#If False Then ' ProjectModuleMain holds the copy of these members that is built.

    Public Function GetFldFileDirectory(ByVal Path As String) As String()
        Dim FileList As String() = Nothing
        Dim FTPfiles As New ArrayList
        Dim FTPDirectories As ArrayList
        Dim FTPFileCount As Integer

        ' The array starts with one empty slot. The first matching file overwrites slot 0 and each
        ' later match grows the array by one. With no files, the caller gets a one-element array
        ' holding Nothing.
        ReDim FileList(0)

        Try

            ' The login is repeated only when CheckForTimeout reports that the user chose to
            ' reconnect. Any other login failure shows a message and returns the one-slot array.
            While (1)
                Try
                    Console.WriteLine(ftp.Timeout)
                    ftp.Login(ProjectModuleMain.userName, ProjectModuleMain.userPassword)
                    Exit While
                Catch ex As Exception
                    Dim eRetry As Boolean = False
                    CheckForTimeout(Err, eRetry)
                    If eRetry = True Then Continue While
                    MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return FileList
                End Try
            End While


            ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
            ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.BINARY
            FTPfiles = New ArrayList
            FTPDirectories = GetFTPDirectories(Path)
            FTPFileCount = 0
            If FTPDirectories.Count > 0 Then
                For Each FTPDirEntry As ModuleFTP.pDirEntry In FTPDirectories
                    ' Folder entries are dropped, so only file names reach the returned list.
                    If FTPDirEntry.EntryType = "rwfile" Or FTPDirEntry.EntryType = "rofile" Then
                        ReDim Preserve FileList(FTPFileCount)
                        FileList(FTPFileCount) = FTPDirEntry.EntryName
                        FTPFileCount += 1
                    End If
                Next
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return FileList

    End Function

    ''' <summary>
    ''' Flash and memory both use the FTP listing, and local storage lists every file with "*.*". An
    ''' unmatched origin returns the initial one-slot array holding Nothing.
    ''' </summary>
    Public Function GetFileDirectory(ByVal origin As Resource, ByVal pPath As String) As String()
        Dim files() As String

        ReDim files(0)
        dlgStt.SetStatus = "Please Stand By ..."
        Select Case origin
            Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                files = GetFldFileDirectory(pPath)

            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                files = GetPcFileDirectory("*.*", pPath)

            Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                files = GetFldFileDirectory(pPath)
        End Select

        Return files

    End Function
#End If


    ''' <summary>
    ''' Must be called from inside a Catch block, where Err describes the caught exception. Only
    ''' error number 5 is acted on. It marks the link as down, asks the user, reconnects to
    ''' ProjectModuleMain.ipAddress and sets eRetry True after a Yes, even if the reconnect failed.
    ''' That failure then surfaces on the caller's next attempt.
    ''' </summary>
    Private Sub CheckForTimeout(ByRef Er As ErrObject, ByRef eRetry As Boolean)
        eRetry = False
        If (Er.Number = 5) Then
            Globals.IsConnected = False
            If MessageBox.Show("Would you like to re-connect to the controller?", "Connection Timeout", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                connect(PacManager.ProjectModuleMain.ipAddress)
                eRetry = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' QuitImmediately drops any current session before Connect opens a new one. Login is left to
    ''' the caller's retry loop. Errors are shown rather than thrown, and Globals.IsConnected
    ''' records the outcome.
    ''' </summary>
    Private Sub connect(ByVal host As String)
        Application.DoEvents()
        Try
            ftp.QuitImmediately()
            ftp.RemoteHost = host
            ftp.Connect()
            ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
            ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.BINARY
            Globals.IsConnected = True
        Catch e1 As EnterpriseDT.Net.Ftp.FTPException
            MessageBox.Show(e1.Message & ":" & e1.ReplyCode, "Remote Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Globals.IsConnected = False
        Catch e2 As Exception
            MessageBox.Show(e2.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Globals.IsConnected = False
        End Try

    End Sub
#If False Then ' ProjectModuleMain holds the copy of these members that is built.
    ''' <summary>
    ''' Takes a full listing of Path and turns each non-empty line into a pDirEntry. Any exception
    ''' during listing or parsing ends the loop and returns the entries collected so far.
    ''' </summary>
    Function GetFTPDirectories(ByVal Path As String) As ArrayList

        Dim FTPDirectories As New ArrayList
        Dim DirEntry As pDirEntry
        Dim FTPDirString As String

        Try

            ' Login errors are ignored here, and the listing is attempted on whatever session the
            ' client already holds.
            Try
                ftp.Login(ProjectModuleMain.userName, ProjectModuleMain.userPassword)
                ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
                ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.BINARY
            Catch
            End Try


            Dim directories() As String = ftp.Dir(Path, True)
            For Each FTPDirString In directories
                If FTPDirString.Length <> 0 Then
                    Console.WriteLine(FTPDirString)
                    Dim entries() As String = dirEntryToArray(FTPDirString)
                    ' The name is the last whitespace-separated token, so "." and ".." are
                    ' skipped. A name containing spaces keeps only its last word.
                    Dim foldername As String = entries(entries.Length - 1)
                    If foldername <> "." AndAlso foldername <> ".." Then
                        If entries.Length <> 0 Then
                            DirEntry = New pDirEntry

                            Dim typeEntry As String = entries(0)
                            Console.WriteLine(typeEntry)
                            ' The first character of the permission token decides the type:
                            ' "drwxr-xr-x" gives "dir", and anything else is recorded as "rwfile".
                            If typeEntry.Substring(0, 1) = "d" Then
                                DirEntry.EntryType = "dir"
                            Else
                                DirEntry.EntryType = "rwfile"
                            End If

                            DirEntry.EntryName = foldername

                            FTPDirectories.Add(DirEntry)
                        End If
                    End If

                End If
            Next

        Catch e2 As Exception
        End Try

        Return FTPDirectories

    End Function
    ''' <summary>
    ''' Splits a listing line on single spaces and drops the empty pieces, so runs of spaces
    ''' collapse. For example, "a  b   c" gives {"a","b","c"}. Empty input returns a one-element
    ''' array holding Nothing.
    ''' </summary>
    Private Function dirEntryToArray(ByVal dirEntry As String) As String()
        Dim count As Integer = 0
        Dim directories() As String
        Dim entries() As String
        ReDim directories(0)
        ReDim entries(0)
        If dirEntry.Length <> 0 Then
            entries = dirEntry.Split(" ")
            For i As Integer = 0 To entries.Length - 1
                If entries(i).Length <> 0 Then
                    ReDim Preserve directories(count)
                    directories(count) = entries(i)
                    count += 1
                End If
            Next

        End If
        Return directories
    End Function

    ''' <summary>
    ''' Downloads FilePath into gpl.tmp and returns its text with trailing CR and LF removed. Reply
    ''' 550 is retried after 750 ms; the counter reaches 1, then 2, and the third 550 is rethrown,
    ''' so there are three attempts in all. Any other FTP reply leaves the loop and returns "".
    ''' </summary>
    Public Function FtpGetFile(ByVal FilePath As String) As String

        Dim tmpFileData As String = ""
        Dim retries As Integer = 0

        dlgStt.SetStatus = "Retrieving file: " & FilePath & vbCrLf & "Please Stand By ..."
        While (1)
            Try
                Dim remoteFile As String = FilePath
                Dim sr As IO.StreamReader

                ftp.Login(ProjectModuleMain.userName, ProjectModuleMain.userPassword)
                ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
                ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.BINARY
                ' In this call the local file name comes first and the remote name second, so the
                ' remote file always lands in the same local temp file.
                ftp.Get("gpl.tmp", remoteFile)

                sr = IO.File.OpenText("gpl.tmp")
                tmpFileData = sr.ReadToEnd()
                sr.Close()
                tmpFileData = tmpFileData.TrimEnd(vbCr + vbLf)
                Return tmpFileData

            Catch e1 As EnterpriseDT.Net.Ftp.FTPException
                If (e1.ReplyCode = 550) Then
                    retries = retries + 1
                    If (retries < 3) Then
                        Threading.Thread.Sleep(750)
                        Continue While
                    End If
                    Throw e1
                Else
                    Exit While
                End If

            
            Catch e2 As Exception
                ' A non-FTP exception may mean the connection was lost. A reconnect resets the 550
                ' counter and starts over, and otherwise the exception is rethrown to the caller.
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    retries = 0
                    Continue While
                Else
                    Throw e2
                End If
            
            End Try
        End While

        Return tmpFileData

    End Function
    ''' <summary>
    ''' Returns True once the matching helper returns. The helpers report their own errors in
    ''' message boxes instead of throwing, so True means the removal was attempted, not that it
    ''' succeeded.
    ''' </summary>
    Public Function RemoveFile(ByVal origin As Resource, ByVal fileName As String) As Boolean

        Try
            Select Case origin
                Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                    PcRemoveFile(fileName, False)
                    Return True

                Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                    FtpRemoveFile(fileName, False)
                    Return True

                Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                    FtpRemoveFile(fileName, False)
                    Return True
            End Select
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' FTP targets use ProjectModuleMain.FtpAddFolder, not FtpMakeFolder from this module. Any
    ''' exception, or an unmatched origin, yields False.
    ''' </summary>
    Public Function AddFolder(ByVal origin As Resource, ByVal filePath As String) As Boolean
        Try
            Select Case origin
                Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                    Return PcAddFolder(filePath)

                Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                    Return ProjectModuleMain.FtpAddFolder(filePath)

                Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                    Return ProjectModuleMain.FtpAddFolder(filePath)

            End Select
        Catch ex As Exception
            Return False
        End Try


    End Function


    Public Function PcAddFolder(ByVal filePath As String) As Boolean

        Try
            IO.Directory.CreateDirectory(filePath)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Only PClocal, the PFile values, RemoteFlash and RemoteMemory are handled. The CFile values
    ''' and RemoteFTP return False without touching anything.
    ''' </summary>
    Public Function RemoveFolder(ByVal origin As Resource, ByVal folderName As String) As Boolean

        Try
            Select Case origin

                Case Resource.PClocal, Resource.PFileLocal
                    PcRemoveFolder(folderName, False)
                    Return True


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
            ' Directory.Delete without the recursive flag removes only an empty folder. A folder
            ' with contents raises an exception, which is shown here.
            IO.Directory.Delete(folderName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Removing Folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End If

    ''' <summary>
    ''' Returns True only when MkDir completes. Any FTP exception returns False. Other exceptions
    ''' lead to a reconnect offer, and if the user declines, an error box and False.
    ''' </summary>
    Public Function FtpMakeFolder(ByVal foldername As String) As Boolean

        Dim retries As Integer = 0

        dlgStt.SetStatus = "Creating Folder: " & foldername & vbCrLf & "Please Stand By ..."

        Application.DoEvents()
        While (1)
            Try

                ftp.Login(ProjectModuleMain.userName, ProjectModuleMain.userPassword)
                ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
                ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.BINARY
                ' Trims any mix of trailing slashes, so "a/b/" becomes "a/b" before MkDir.
                ' Trimming again on a retry changes nothing.
                foldername = foldername.TrimEnd("/", "\")
                ftp.MkDir(foldername)
                Return True
            Catch e1 As EnterpriseDT.Net.Ftp.FTPException
                If (e1.ReplyCode = 550) Then
                    retries = retries + 1
                    If retries < 1 Then
                        Threading.Thread.Sleep(500)
                        Continue While
                    End If
                End If
                Exit While

            Catch e2 As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    retries = 0
                    Continue While
                Else
                    MessageBox.Show(e2.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit While
                End If
            End Try
        End While
        Return False
    End Function
#If False Then ' ProjectModuleMain holds the copy of these members that is built.

    ''' <summary>
    ''' Reply 550 is retried after 500 ms and rethrown on the third failure. Other FTP replies are
    ''' dropped without a message. Non-FTP errors either reconnect and start over or show a message
    ''' and stop.
    ''' </summary>
    Public Sub FtpRemoveFolder(ByVal folderName As String, ByVal promptUser As Boolean)
        Dim retries As Integer = 0

        dlgStt.SetStatus = "Removing Folder: " & folderName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
        While (1)
            Try

                ftp.Login(ProjectModuleMain.userName, ProjectModuleMain.userPassword)
                ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
                ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.BINARY
                ftp.RmDir(folderName)

            Catch e1 As EnterpriseDT.Net.Ftp.FTPException
                If (e1.ReplyCode = 550) Then
                    retries = retries + 1
                    If retries < 3 Then
                        Threading.Thread.Sleep(500)
                        Continue While
                    Else
                        Throw e1
                    End If
                End If

            Catch e2 As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    retries = 0
                    Continue While
                Else
                    MessageBox.Show(e2.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit While
                End If
            End Try
            ' Reached after a successful RmDir or after an FTP reply other than 550. Retries leave
            ' the loop body earlier through Continue While.
            Exit While

        End While

    End Sub


    ''' <summary>
    ''' Stages FileData in gpl.tmp with its trailing breaks replaced by one line break, then uploads
    ''' it to FilePath &amp; FileName. The GoTo TryAgain jumps land just before End While, skipping
    ''' Exit While, so the loop runs again. Failures end with the method returning normally and
    ''' never reach the caller as exceptions.
    ''' </summary>
    Public Sub FtpPutFile(ByVal FilePath As String, ByVal FileName As String, ByVal FileData As String)

        Dim retries = 0
        dlgStt.SetStatus = "Writing file: " & FilePath & FileName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
        ' The writer is declared outside the loop so either Catch can close it when a failure
        ' happens between opening and closing gpl.tmp. This frees the file for the next attempt.
        Dim sr As IO.StreamWriter = Nothing
        While (1)
            Try
                Dim remoteFilename As String = FilePath & FileName
                sr = IO.File.CreateText("gpl.tmp")
                FileData = FileData.TrimEnd(vbCr + vbLf)
                sr.WriteLine(FileData)
                sr.Close()

                ftp.Put("gpl.tmp", remoteFilename)

            Catch e1 As EnterpriseDT.Net.Ftp.FTPException
                If Not (sr Is Nothing) Then
                    sr.Close()
                    sr = Nothing
                End If
                ' Reply 550 is retried up to three attempts with 750 ms waits. Any other reply
                ' asks the user whether to retry after a one-second pause.
                If e1.ReplyCode = 550 Then
                    retries = retries + 1
                    If retries < 3 Then
                        Console.WriteLine("FtpPutFile: Retry")
                        Threading.Thread.Sleep(750)
                        GoTo TryAgain
                    End If
                    GoTo quitit
                Else
                    If MessageBox.Show(e1.Message & " :" & e1.ReplyCode & vbCrLf & "Retry Operation ?", _
                        "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        Console.WriteLine("FtpPutfile: Retry")
                        Threading.Thread.Sleep(1000)
                        GoTo TryAgain
                    End If
                End If
quitit:
                ' Reached after the third 550 or after the user declines a retry. Control then
                ' falls to Exit While and the upload is abandoned silently.
                retries = 0
            Catch e2 As Exception
                If Not (sr Is Nothing) Then
                    sr.Close()
                End If
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    retries = 0
                    GoTo TryAgain
                End If
                If MessageBox.Show(e2.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Threading.Thread.Sleep(1000)
                    GoTo TryAgain
                End If
            End Try
            Exit While
TryAgain:
        End While

    End Sub
#End If
    ''' <summary>
    ''' Returns 0 after a successful download of RemoteName into LocalName and -1 after an FTP
    ''' exception. A non-FTP error that the user does not answer with a reconnect is rethrown
    ''' instead.
    ''' </summary>
    Public Function FtpGetDirect(ByVal LocalName As String, ByVal RemoteName As String) As Integer

        Dim retries = 0
        Dim result As Integer = 0

        While (1)
            Try
                ftp.Login(ProjectModuleMain.userName, ProjectModuleMain.userPassword)
                ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
                ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.BINARY
                ftp.Get(LocalName, RemoteName)
                result = 0
            Catch e1 As EnterpriseDT.Net.Ftp.FTPException
                result = -1
                If e1.ReplyCode = 550 Then
                    retries = retries + 1
                    If retries < 1 Then
                        Threading.Thread.Sleep(750)
                        GoTo TryAgain
                    End If
                End If


            Catch e2 As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    retries = 0
                    GoTo TryAgain
                Else
                    result = -1
                    Throw e2
                End If
            End Try
            Exit While
TryAgain:
        End While
        Return result
    End Function

    ''' <summary>
    ''' Uploads SrcPath &amp; FileName to DestPath &amp; FileName with no temp file. Unlike the
    ''' staged helpers it neither logs in nor sets the mode, so it uses whatever session state
    ''' earlier calls left behind.
    ''' </summary>
    Public Sub FtpPutDirect(ByVal SrcPath As String, ByVal DestPath As String, ByVal FileName As String)

        Dim retries = 0
        dlgStt.SetStatus = "Writing file: " & SrcPath & FileName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()

        While (1)
            Try
                ftp.Put(SrcPath & FileName, DestPath & FileName)

            Catch e1 As EnterpriseDT.Net.Ftp.FTPException

                ' The retry rules match FtpPutFile: three attempts on 550, a Yes/No prompt for
                ' other replies, and a reconnect offer for non-FTP errors.
                If e1.ReplyCode = 550 Then
                    retries = retries + 1
                    If retries < 3 Then
                        Console.WriteLine("FtpPutFile: Retry")
                        Threading.Thread.Sleep(750)
                        GoTo TryAgain
                    End If
                    GoTo quitit
                Else
                    If MessageBox.Show(e1.Message & " :" & e1.ReplyCode & vbCrLf & "Retry Operation ?", _
                        "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        Console.WriteLine("FtpPutfile: Retry")
                        Threading.Thread.Sleep(1000)
                        GoTo TryAgain
                    End If
                End If
quitit:
                retries = 0
            Catch e2 As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    retries = 0
                    GoTo TryAgain
                End If
                If MessageBox.Show(e2.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Threading.Thread.Sleep(1000)
                    GoTo TryAgain
                End If
            End Try
            Exit While
TryAgain:
        End While

    End Sub

    ''' <summary>
    ''' Takes complete source and destination names. It shows no status text and waits only 200 ms
    ''' before a 550 retry. Like the three-argument overload, it does not log in first.
    ''' </summary>
    Public Sub FtpPutDirect(ByVal SrcName As String, ByVal DestName As String)

        Dim retries = 0

        While (1)
            Try
                ftp.Put(SrcName, DestName)

            Catch e1 As EnterpriseDT.Net.Ftp.FTPException

                If e1.ReplyCode = 550 Then
                    retries = retries + 1
                    If retries < 1 Then
                        Console.WriteLine("FtpPutFile: Retry")
                        Threading.Thread.Sleep(200)
                        GoTo TryAgain
                    End If
                    GoTo quitit
                Else
                    If MessageBox.Show(e1.Message & " :" & e1.ReplyCode & vbCrLf & "Retry Operation ?", _
                        "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        Console.WriteLine("FtpPutfile: Retry")
                        Threading.Thread.Sleep(1000)
                        GoTo TryAgain
                    End If
                End If
quitit:
                retries = 0
            Catch e2 As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    retries = 0
                    GoTo TryAgain
                End If
                If MessageBox.Show(e2.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Threading.Thread.Sleep(1000)
                    GoTo TryAgain
                End If
            End Try
            Exit While
TryAgain:
        End While

    End Sub
#If False Then ' ProjectModuleMain holds the copy of these members that is built.

    ''' <summary>
    ''' A Retry answer jumps back to label1 and repeats the whole attempt, including the
    ''' confirmation prompt. Abort jumps to the end label, and Ignore reaches the same end by
    ''' falling through. A No answer to the prompt skips the delete.
    ''' </summary>
    Public Sub PcRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)

label1:

        Try

            If promptUser = True Then
                Select Case MessageBox.Show("This will remove the file from the controller" + vbCrLf + _
                                        "permanetly and cannot be undone." + vbCrLf + _
                                        "Are you sure you want to remove the file:" + vbCrLf + _
                                         FilePath + "?", _
                                        "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    Case DialogResult.Yes
                        IO.File.Delete(FilePath)
                End Select
            Else
                IO.File.Delete(FilePath)
            End If

        Catch
            Dim opt As DialogResult = MessageBox.Show(Err.Description, "Delete Failed", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Error)

            If (opt = DialogResult.Retry) Then
                GoTo label1
            ElseIf (opt = DialogResult.Abort) Then
                GoTo 100
            End If

        End Try

100:
    End Sub

    ''' <summary>
    ''' Reply 257 or 550 ends quietly with a "System Waiting" status, and other FTP replies are
    ''' shown. There is no retry counter, so a lost connection is retried for as long as the user
    ''' keeps choosing to reconnect, and each retry prompts again when promptUser is True.
    ''' </summary>
    Public Sub FtpRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)


        dlgStt.SetStatus = "Removing file: " & FilePath & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
        While (1)
            Try

                ftp.Login(ProjectModuleMain.userName, ProjectModuleMain.userPassword)

                ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV

                Dim remoteFile As String = FilePath

                If promptUser = True Then
                    Select Case MessageBox.Show("This will remove the file from the controller" + vbCrLf + _
                                            "permanetly and cannot be undone." + vbCrLf + _
                                            "Are you sure you want to remove the file:" + vbCrLf + _
                                             remoteFile + "?", _
                                            "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                        Case DialogResult.Yes
                            ftp.Delete(remoteFile)
                    End Select
                Else
                    ftp.Delete(remoteFile)
                End If

            Catch e1 As EnterpriseDT.Net.Ftp.FTPException
                If e1.ReplyCode = 257 Or e1.ReplyCode = 550 Then
                    dlgStt.SetStatus = "System Waiting .... "
                    Application.DoEvents()
                    Exit While
                Else
                    MessageBox.Show(e1.Message & ":" & e1.ReplyCode, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit While
                End If

            Catch e2 As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    GoTo TryAgain
                Else
                    MessageBox.Show(e2.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit While
                End If
            End Try
            Exit While

TryAgain:

        End While

    End Sub
#End If

End Module
