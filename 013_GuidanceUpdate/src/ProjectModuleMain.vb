' Runs file and folder operations either on the local PC file system or on a remote controller
' over FTP, with a Resource value choosing the target. The dispatch methods (PutFile, GetFile,
' GetFileDirectory, RemoveFile, AddFolder, RemoveFolder) use System.IO for the local values and
' the Ftp helpers for the flash and memory values. Every FTP helper shares the one module-level
' client `ftp`, which must already be connected; most helpers log in with userName and
' userPassword and set passive binary mode before each operation. Text transfers pass through the
' temporary file "gpl.tmp" in the current directory, so FTP calls must not overlap. Failures go
' through CheckForTimeout, which can reconnect to ipAddress after the user agrees, and then
' through per-method retry counts and message boxes, while dlgStt shows progress text.
Imports System.IO
Imports TcpGplEdit.Communications
Imports TcpGplEdit.GlobalDeclarations
Imports TcpGplEdit.ProjectModuleMain
Imports System.Threading
Imports EnterpriseDT.Net.Ftp

Module ProjectModuleMain


    Public GPLComm As TcpGplEdit.Communications
    Public IsDebugOn As Boolean = True
    Public gProcess As GuidanceInstall

    ''' <summary>
    ''' Passed unchanged to every ftp.Login call in this module, together with userPassword.
    ''' </summary>
    Public userName As String = "<FTP_USER>"
    Public userPassword As String = "<FTP_PASSWORD>"
    ''' <summary>
    ''' Empty by default. GetFldFileDirectory and CheckForTimeout reconnect to this host, so it must
    ''' hold the controller address before any reconnect can work.
    ''' </summary>
    Public ipAddress As String = ""
    ''' <summary>
    ''' Status dialog created with the module; the FTP helpers and GetFileDirectory set its text
    ''' before they start their work.
    ''' </summary>
    Public dlgStt As New dlgStatus

    Public GplBackupFolder As String
    Public LogGlobal As String

    ''' <summary>
    ''' Captured once, when the module is first initialised, with a trailing backslash added. The
    ''' "gpl.tmp" paths below are relative and follow the current directory at the time of each call
    ''' instead.
    ''' </summary>
    Public AppPath As String = Directory.GetCurrentDirectory & "\"
    ''' <summary>
    ''' Set by connect on success and cleared by connect on failure and by CheckForTimeout when it
    ''' sees a timeout.
    ''' </summary>
    Public isConnected As Boolean = False

    Public flgProjects As Boolean = False
    Public isInstallOk As Boolean = False
    Public isInstallCancel As Boolean = False
    Public flgRestart As Boolean = False
    Public flgPacFiles As Boolean = False
    Public flgGPL As Boolean = False
    Public flgFPGA As Boolean = False
    Public isFtpRequired As Boolean = False


    Public ReadCommand As Boolean = True
    ''' <summary>
    ''' One client shared by all FTP helpers, so its connection, login and mode settings carry over
    ''' from one call to the next.
    ''' </summary>
    Public ftp As New EnterpriseDT.Net.Ftp.FTPClient


#Region "main methods"

    ''' <summary>
    ''' Writes FData to Fpath &amp; FName, so Fpath needs a trailing separator. Local targets are
    ''' written directly; the flash and memory targets go through FtpPutFile. RemoteFTP and unlisted
    ''' values do nothing.
    ''' </summary>
    Public Sub PutFile(ByVal mode As Resource, ByVal Fpath As String, ByVal FName As String, ByVal FData As String)
        Select Case mode
            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                ' CreateText overwrites any existing file. Trailing CR and LF characters are then
                ' collapsed to one CRLF, so "abc" & vbLf & vbLf is written as "abc" & vbCrLf. A
                ' Nothing FData produces an empty file.
                Dim sw As StreamWriter = File.CreateText(Fpath & FName)
                If FData IsNot Nothing Then
                    FData = FData.TrimEnd(ControlChars.Cr, ControlChars.Lf)
                    FData &= vbCrLf
                End If
                sw.Write(FData)
                sw.Close()
            ' Flash writes wait 400 ms after the upload and pump UI messages before and after the
            ' wait. Memory writes return at once.
            Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                FtpPutFile(Fpath, FName, FData)
                Application.DoEvents()
                Thread.Sleep(400)
                Application.DoEvents()
            Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                FtpPutFile(Fpath, FName, FData)
        End Select
    End Sub

    ''' <summary>
    ''' FPath is a full path. PClocal, RemoteFlash, RemoteMemory and RemoteFTP match no case, so
    ''' FData keeps the value the caller passed in. The trim below still applies to that value.
    ''' </summary>
    Public Sub GetFile(ByVal mode As Resource, ByVal FPath As String, ByRef FData As String)
        Select Case mode
            Case Resource.PFileLocal, Resource.CFileLocal
                Dim sr As StreamReader = File.OpenText(FPath)
                FData = sr.ReadToEnd()
                sr.Close()
            Case Resource.PFileFlash, Resource.CFileFlash
                FData = FtpGetFile(FPath)
            Case Resource.PFileMemory, Resource.CFileMemory
                FData = FtpGetFile(FPath)
        End Select
        ' Strips every trailing CR and LF, so the text comes back without a final line break even
        ' if the file had one.
        If FData IsNot Nothing Then
            FData = FData.TrimEnd(ControlChars.Cr, ControlChars.Lf)
        End If
    End Sub

    ''' <summary>
    ''' Returns full paths of the immediate subfolders. On any error it shows a message and returns
    ''' Nothing.
    ''' </summary>
    Public Function GetPcDirectoryList(ByVal Path As String) As String()
        Dim dirs() As String = Nothing
        Try
            dirs = Directory.GetDirectories(Path)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dirs
    End Function

    ''' <summary>
    ''' Returns bare file names, not full paths. For example "C:\a\b.gpl" becomes "b.gpl". On error
    ''' it shows a message and returns Nothing.
    ''' </summary>
    Public Function GetPcFileDirectory(ByVal WildCard As String, ByVal Path As String) As String()
        Dim files() As String = Nothing
        Try
            files = Directory.GetFiles(Path, WildCard)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If files IsNot Nothing Then
            For i As Integer = 0 To files.Length - 1
                Dim sep(1) As Char
                sep(0) = "\"c
                sep(1) = "/"c
                ' Splits on both separators, so names in paths that use forward slashes are also
                ' reduced to their last segment.
                Dim parts() As String = files(i).Split(sep)
                files(i) = parts(parts.Length - 1)
            Next
        End If
        Return files
    End Function

    ''' <summary>
    ''' Returns the last path segment after trailing separators are removed, so "C:\proj\main\"
    ''' gives "main". Backslashes are trimmed first and slashes second.
    ''' </summary>
    Public Function GetNameFromPath(ByVal PathOrFile As String) As String
        Dim sep(1) As Char
        PathOrFile = PathOrFile.TrimEnd("\"c)
        PathOrFile = PathOrFile.TrimEnd("/"c)
        sep(0) = "\"c
        sep(1) = "/"c
        Dim parts() As String = PathOrFile.Split(sep)
        Return parts(parts.Length - 1)
    End Function

    ''' <summary>
    ''' Returns every segment except the last, rejoined with backslashes and ending in one. For
    ''' example "/flash/proj/main.gpl" splits into "", "flash", "proj", "main.gpl" and gives
    ''' "\flash\proj\". A path with a single segment gives "".
    ''' </summary>
    Public Function GetPathFromName(ByVal PathOrFile As String) As String
        Dim result As String = ""
        Dim sep(1) As Char
        PathOrFile = PathOrFile.TrimEnd("\"c)
        PathOrFile = PathOrFile.TrimEnd("/"c)
        sep(0) = "\"c
        sep(1) = "/"c
        Dim parts() As String = PathOrFile.Split(sep)
        result = ""
        If parts.Length > 1 Then
            For i As Integer = 0 To parts.Length - 2
                result = result & parts(i) & "\"
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Lists the file entries of a remote folder. It logs in (reconnecting if needed), lists
    ''' through GetFTPDirectories, and keeps only the entries typed "rwfile" or "rofile", with
    ''' trailing double quotes trimmed from their names.
    ''' </summary>
    Public Function GetFldFileDirectory(ByVal Path As String) As String()
        Dim entries As New ArrayList
        ' Allows one silent reconnect: the first login failure quits, reconnects to ipAddress and
        ' tries again. Any later failure goes to CheckForTimeout.
        Dim retries As Integer = 1
        Try
            Do
                Try
                    Console.WriteLine(ftp.Timeout)
                    ftp.Login(userName, userPassword)
                    Exit Do
                Catch ex As Exception
                    If retries > 0 Then
                        retries -= 1
                        ' The session is dropped before reconnecting. If Connect throws inside
                        ' this catch block, the outer handler reports it as a Communication Error.
                        ftp.QuitImmediately()
                        ftp.RemoteHost = ipAddress
                        ftp.Connect()
                        Continue Do
                    End If
                    Dim retry As Boolean = False
                    ' Err holds the exception that was just caught. CheckForTimeout reads its
                    ' Number to decide whether the user is asked to reconnect.
                    CheckForTimeout(Err, retry)
                    If retry Then
                        ftp.QuitImmediately()
                        ftp.RemoteHost = ipAddress
                        ftp.Connect()
                        Continue Do
                    End If
                    MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End Try
            Loop
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            ' GetFTPDirectories logs in again. A Nothing result skips the loop, so the caller
            ' receives Nothing.
            entries = GetFTPDirectories(Path)
            Dim files() As String = Nothing
            Dim count As Integer = 0
            If entries IsNot Nothing AndAlso entries.Count > 0 Then
                For Each entry As pDirEntry In entries
                    If entry.EntryType = "rwfile" Or entry.EntryType = "rofile" Then
                        ' The array grows by one slot per file, so its length always equals the
                        ' number of files found.
                        ReDim Preserve files(count)
                        files(count) = entry.EntryName.TrimEnd(""""c)
                        count += 1
                    End If
                Next
            End If
            ' files stays Nothing when the folder holds no files, so callers must check for
            ' Nothing instead of a zero length.
            Return files
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Shows the stand-by status and then dispatches. Both flash and memory values use the same FTP
    ''' listing, and local listing uses "*.*". RemoteFTP falls through and returns Nothing.
    ''' </summary>
    Public Function GetFileDirectory(ByVal origin As Resource, ByVal pPath As String) As String()
        Dim files() As String = Nothing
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

    ''' <summary>
    ''' Returns the names of the subdirectories in a remote folder. Unlike GetFldFileDirectory, it
    ''' retries login only after CheckForTimeout has reconnected, and it returns Nothing silently
    ''' when login fails.
    ''' </summary>
    Public Function GetFldProjectList(ByVal Path As String) As String()
        Dim entries As ArrayList = Nothing
        Try
            Do
                Try
                    Console.WriteLine(ftp.Timeout)
                    ftp.Login(userName, userPassword)
                    Exit Do
                Catch ex As Exception
                    Dim retry As Boolean = False
                    CheckForTimeout(Err, retry)
                    If retry Then
                        Continue Do
                    End If
                    Return Nothing
                End Try
            Loop
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            entries = GetFTPDirectories(Path)
            If entries Is Nothing Then
                Return Nothing
            End If
            ' An upper bound of -1 creates a zero-length array. An empty folder therefore yields
            ' an empty array, while a failed listing yields Nothing.
            Dim projects(-1) As String
            Dim count As Integer = 0
            If entries.Count > 0 Then
                For Each entry As pDirEntry In entries
                    If entry.EntryType = "dir" Then
                        ReDim Preserve projects(count)
                        projects(count) = entry.EntryName
                        count += 1
                    End If
                Next
            End If
            Return projects
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only error number 5 counts as a timeout here. Any other number returns with eRetry False and
    ''' no prompt.
    ''' </summary>
    Private Sub CheckForTimeout(ByRef Er As ErrObject, ByRef eRetry As Boolean)
        eRetry = False
        If Er.Number = 5 Then
            isConnected = False
            ' isConnected is cleared before the prompt. After Yes, eRetry becomes True whether or
            ' not connect succeeded; connect reports its own failure through a message box.
            If MessageBox.Show("Would you like to re-connect to the controller?", "Connection Timeout", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                connect(ipAddress)
                eRetry = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops any current session, reconnects to host and sets passive binary mode. It does not log
    ''' in, because each helper logs in itself. Failures are shown to the user rather than thrown,
    ''' and FTP failures include the reply code.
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
        Catch ftpEx As FTPException
            MessageBox.Show(ftpEx.Message & ":" & CStr(ftpEx.ReplyCode), "Remote Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            isConnected = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            isConnected = False
        End Try
    End Sub

    ''' <summary>
    ''' Login errors are ignored and the listing is still tried. A 550 reply (no such folder) ends
    ''' the listing silently and returns the entries gathered so far. Any other error is shown and
    ''' returns Nothing.
    ''' </summary>
    Public Function GetFTPDirectories(ByVal Path As String) As ArrayList
        Dim entries As New ArrayList
        Try
            Try
                ' This login is expected to fail when the session is already logged in, so its
                ' exception is swallowed and the listing goes ahead.
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
            Catch ex As Exception
            End Try
            Dim line As String
            ' Asks for the full listing, one text line per entry. Each line is split into fields
            ' on runs of spaces.
            For Each line In ftp.Dir(Path, True)
                If line.Length <> 0 Then
                    Console.WriteLine(line)
                    Dim fields() As String = dirEntryToArray(line)
                    ' The name is every field from the ninth on, or the last field of a shorter
                    ' line. The "total" summary line of a Unix listing is skipped.
                    Dim name As String = fields(fields.Length - 1)
                    ' For example, a ten-field line whose last two fields are "my" and "file.gpl"
                    ' gets the name "my file.gpl".
                    If fields.Length > 9 Then name = String.Join(" ", fields, 8, fields.Length - 8)
                    If name <> "." AndAlso name <> ".." AndAlso fields.Length <> 0 AndAlso fields(0) <> "total" Then
                        Dim entry As New pDirEntry
                        Dim attributes As String = fields(0)
                        Console.WriteLine(attributes)
                        ' Only a leading "d" in the attribute field marks a directory; every other
                        ' entry becomes "rwfile". EntrySize and EntryAttrib keep their defaults.
                        If attributes.Substring(0, 1) = "d" Then
                            entry.EntryType = "dir"
                        Else
                            entry.EntryType = "rwfile"
                        End If
                        entry.EntryName = name
                        entries.Add(entry)
                    End If
                End If
            Next
        Catch ftpEx As FTPException When ftpEx.ReplyCode = 550
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
        Return entries
    End Function

    ''' <summary>
    ''' Splits on single spaces and drops the empty pieces, so runs of spaces act as one separator:
    ''' "a  b" gives "a", "b". Tabs are not separators. An empty input returns a one-element array
    ''' holding Nothing.
    ''' </summary>
    Private Function dirEntryToArray(ByVal dirEntry As String) As String()
        Dim count As Integer = 0
        Dim result(0) As String
        Dim parts(0) As String
        If dirEntry.Length <> 0 Then
            parts = dirEntry.Split(" "c)
            For i As Integer = 0 To parts.Length - 1
                If parts(i).Length <> 0 Then
                    ReDim Preserve result(count)
                    result(count) = parts(i)
                    count += 1
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' Downloads FilePath into "gpl.tmp", reads the file back as text and returns it with trailing
    ''' CR and LF characters removed. It never returns an error value; every unrecovered failure is
    ''' thrown to the caller.
    ''' </summary>
    Public Function FtpGetFile(ByVal FilePath As String) As String
        Dim data As String = ""
        Dim retries As Integer = 0
        dlgStt.SetStatus = "Retrieving file: " & FilePath & vbCrLf & "Please Stand By ..."
        Do
            Try
                Dim remoteName As String = FilePath
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
                ' The local target comes first and the remote file second. Any earlier "gpl.tmp"
                ' is overwritten, and the same file is used by FtpPutFile.
                ftp.Get("gpl.tmp", remoteName)
                Dim sr As StreamReader = File.OpenText("gpl.tmp")
                data = sr.ReadToEnd()
                sr.Close()
                Dim trimChars(1) As Char
                trimChars(0) = ControlChars.Cr
                trimChars(1) = ControlChars.Lf
                data = data.TrimEnd(trimChars)
                Return data
            Catch ftpEx As FTPException
                ' A 550 reply is retried after 750 ms. The count reaches 3 on the third failure,
                ' so there are three attempts in all before the exception is rethrown.
                If ftpEx.ReplyCode = 550 Then
                    retries += 1
                    If retries < 3 Then
                        Thread.Sleep(750)
                        Continue Do
                    End If
                End If
                ' Any other FTP reply is rethrown to the caller at once.
                Throw ftpEx
            Catch ex As Exception
                Dim retry As Boolean = False
                CheckForTimeout(Err, retry)
                If retry Then
                    ' A reconnect starts the 550 count again from zero.
                    retries = 0
                    Continue Do
                End If
                Throw ex
            End Try
        Loop
        Return data
    End Function

    ''' <summary>
    ''' True only means the chosen helper returned without throwing. Both remove helpers handle
    ''' their own errors through dialogs, so a failed delete can still yield True. RemoteFTP yields
    ''' False.
    ''' </summary>
    Public Function RemoveFile(ByVal origin As Resource, ByVal fileName As String) As Boolean
        Dim ok As Boolean
        Try
            Select Case origin
                Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                    PcRemoveFile(fileName, False)
                    ok = True
                Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                    FtpRemoveFile(fileName, False)
                    ok = True
                Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                    FtpRemoveFile(fileName, False)
                    ok = True
            End Select
        Catch ex As Exception
            ok = False
        End Try
        Return ok
    End Function

    ''' <summary>
    ''' Returns the helper's own result. Exceptions, including the one FtpAddFolder rethrows on a
    ''' 550 reply, become False. RemoteFTP also yields False.
    ''' </summary>
    Public Function AddFolder(ByVal origin As Resource, ByVal filePath As String) As Boolean
        Dim ok As Boolean
        Try
            Select Case origin
                Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                    ok = PcAddFolder(filePath)
                Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                    ok = FtpAddFolder(filePath)
                Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                    ok = FtpAddFolder(filePath)
            End Select
        Catch ex As Exception
            ok = False
        End Try
        Return ok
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
    ''' The CFile values are not listed here, so they return False without doing anything.
    ''' </summary>
    Public Function RemoveFolder(ByVal origin As Resource, ByVal folderName As String) As Boolean
        Dim ok As Boolean
        Try
            Select Case origin
                Case Resource.PClocal, Resource.PFileLocal
                    PcRemoveFolder(folderName, False)
                    ok = True
                Case Resource.RemoteFlash, Resource.PFileFlash
                    FtpRemoveFolder(folderName, False)
                    ok = True
                Case Resource.RemoteMemory, Resource.PFileMemory
                    FtpRemoveFolder(folderName, False)
                    ok = True
            End Select
        Catch ex As Exception
            ok = False
        End Try
        Return ok
    End Function

    ''' <summary>
    ''' Directory.Delete without the recursive flag removes only empty folders. Errors are shown,
    ''' not thrown, so RemoveFolder still reports True.
    ''' </summary>
    Public Sub PcRemoveFolder(ByVal folderName As String, ByVal promptUser As Boolean)
        Try
            Directory.Delete(folderName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Removing Folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Logs in, removes trailing separators ("proj/" becomes "proj") and creates the remote folder.
    ''' It returns True only when MkDir succeeds.
    ''' </summary>
    Public Function FtpAddFolder(ByVal foldername As String) As Boolean
        Dim retries As Integer = 0
        dlgStt.SetStatus = "Creating Folder: " & foldername & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
        Do
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
                foldername = foldername.TrimEnd("/"c, "\"c)
                ftp.MkDir(foldername)
                Return True
            Catch ftpEx As FTPException
                ' The first 550 reply sets retries to 1, which is not below the limit of 1, so the
                ' exception is rethrown at once and no retry happens.
                If ftpEx.ReplyCode = 550 Then
                    retries += 1
                    If retries < 1 Then
                        Thread.Sleep(500)
                        Continue Do
                    End If
                    Throw ftpEx
                End If
                ' Any other FTP reply ends the loop quietly and the function returns False.
                Exit Do
            Catch ex As Exception
                Dim retry As Boolean = False
                CheckForTimeout(Err, retry)
                If retry Then
                    retries = 0
                    Continue Do
                End If
                MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Do
            End Try
        Loop
        Return False
    End Function

    ''' <summary>
    ''' Logs in and removes the remote folder. A 550 reply is retried after 500 ms, three attempts
    ''' in all, and then rethrown. Other FTP replies are dropped silently, and other errors are
    ''' shown unless a reconnect is accepted.
    ''' </summary>
    Public Sub FtpRemoveFolder(ByVal folderName As String, ByVal promptUser As Boolean)
        Dim retries As Integer = 0
        dlgStt.SetStatus = "Removing Folder: " & folderName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
        Do
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
                ftp.RmDir(folderName)
            Catch ftpEx As FTPException
                If ftpEx.ReplyCode = 550 Then
                    retries += 1
                    If retries < 3 Then
                        Thread.Sleep(500)
                        Continue Do
                    End If
                    Throw ftpEx
                End If
            Catch ex As Exception
                Dim retry As Boolean = False
                CheckForTimeout(Err, retry)
                If retry Then
                    retries = 0
                    Continue Do
                End If
                MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Reached after success and after every handled error that did not restart the loop.
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Saves FileData to "gpl.tmp" with its trailing line breaks replaced by a single line
    ''' terminator, then uploads that file to FilePath &amp; FileName. There is no login here, so
    ''' the session must already be logged in. Errors are never thrown to the caller.
    ''' </summary>
    Public Sub FtpPutFile(ByVal FilePath As String, ByVal FileName As String, ByVal FileData As String)
        Dim retries As Integer = 0
        dlgStt.SetStatus = "Writing file: " & FilePath & FileName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
        Dim sw As StreamWriter = Nothing
        Do
            Try
                Dim remoteName As String = FilePath & FileName
                ' Rewritten on every attempt, so a retry always uploads freshly trimmed data.
                sw = File.CreateText("gpl.tmp")
                Dim trimChars(1) As Char
                trimChars(0) = ControlChars.Cr
                trimChars(1) = ControlChars.Lf
                FileData = FileData.TrimEnd(trimChars)
                sw.WriteLine(FileData)
                sw.Close()
                ftp.Put("gpl.tmp", remoteName)
            Catch ftpEx As FTPException
                ' Releases the temporary file if the failure came before the writer was closed.
                ' Closing a writer that is already closed has no effect.
                If sw IsNot Nothing Then
                    sw.Close()
                End If
                If ftpEx.ReplyCode = 550 Then
                    retries += 1
                    ' Three attempts in all for 550. After the third, the call falls through and
                    ' ends without telling the user.
                    If retries < 3 Then
                        Console.WriteLine("FtpPutFile: Retry")
                        Thread.Sleep(750)
                        Continue Do
                    End If
                ElseIf MessageBox.Show(ftpEx.Message & " :" & CStr(ftpEx.ReplyCode) & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Thread.Sleep(1000)
                    Continue Do
                End If
                ' Reached when 550 retries are used up or the user answers No. The loop then
                ' exits.
                retries = 0
            Catch ex As Exception
                If sw IsNot Nothing Then
                    sw.Close()
                End If
                Dim retry As Boolean = False
                CheckForTimeout(Err, retry)
                If retry Then
                    retries = 0
                    Continue Do
                End If
                If MessageBox.Show(ex.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Thread.Sleep(1000)
                    Continue Do
                End If
            End Try
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Downloads RemoteName into LocalName. It returns 0 on success and -1 after an FTP error. A
    ''' 550 reply is not retried, because the count reaches the limit of 1 at once. Other errors are
    ''' rethrown unless the user reconnects.
    ''' </summary>
    Public Function FtpGetDirect(ByVal LocalName As String, ByVal RemoteName As String) As Integer
        Dim retries As Integer = 0
        Dim result As Integer = 0
        Do
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
                ftp.Get(LocalName, RemoteName)
                result = 0
            Catch ftpEx As FTPException
                result = -1
                If ftpEx.ReplyCode = 550 Then
                    retries += 1
                    If retries < 1 Then
                        Thread.Sleep(750)
                        Continue Do
                    End If
                End If
            Catch ex As Exception
                Dim retry As Boolean = False
                CheckForTimeout(Err, retry)
                If retry Then
                    retries = 0
                    Continue Do
                End If
                result = -1
                Throw ex
            End Try
            Exit Do
        Loop
        Return result
    End Function

    ''' <summary>
    ''' Returns 0 on success, or when the user answers No. Returns -1 on Cancel and after the third
    ''' 550 reply. Source and destination are both formed by appending FileName, so
    ''' each path needs a trailing separator.
    ''' </summary>
    Public Function FtpPutDirect(ByVal SrcPath As String, ByVal DestPath As String, ByVal FileName As String) As Integer
        Dim retries As Integer = 0
        Dim result As Integer = 0
        dlgStt.SetStatus = "Writing file: " & SrcPath & FileName & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
        Do
            Try
                ' No login or mode setting here, so the session must already be logged in.
                ftp.Put(SrcPath & FileName, DestPath & FileName)
            Catch ftpEx As FTPException
                If ftpEx.ReplyCode = 550 Then
                    retries += 1
                    If retries < 3 Then
                        Console.WriteLine("FtpPutFile: Retry")
                        Thread.Sleep(750)
                        Continue Do
                    End If
                    result = -1
                Else
                    Dim answer As DialogResult
                    Dim msg As String = ""
                    ' Only reply 452 adds an explanation. For other replies, msg stays empty and
                    ' the dialog shows just the retry question.
                    If ftpEx.ReplyCode = 452 Then
                        msg = ftpEx.Message & ":" & CStr(ftpEx.ReplyCode) & vbCrLf
                        msg &= "This error could be caused by" & vbCrLf
                        msg &= "insufficient flash space." & vbCrLf & vbCrLf
                    End If
                    answer = MessageBox.Show(msg & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error)
                    Select Case answer
                        Case DialogResult.Yes
                            Console.WriteLine("FtpPutfile: Retry")
                            Thread.Sleep(1000)
                            Continue Do
                        Case DialogResult.No
                            result = 0
                        Case DialogResult.Cancel
                            result = -1
                    End Select
                End If
                retries = 0
            Catch ex As Exception
                Dim retry As Boolean = False
                CheckForTimeout(Err, retry)
                If retry Then
                    retries = 0
                    Continue Do
                End If
                ' Declining here leaves result at its initial 0, so this failure also returns 0.
                If MessageBox.Show(ex.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Thread.Sleep(1000)
                    Continue Do
                End If
            End Try
            Exit Do
        Loop
        Return result
    End Function

    ''' <summary>
    ''' This overload shows no status. It returns 0 once the file is written, and -1 when a 550
    ''' reply ends the call or a retry is declined; other FTP errors ask whether to retry.
    ''' </summary>
    Public Function FtpPutDirect(ByVal SrcName As String, ByVal DestName As String) As Integer
        Dim retries As Integer = 0
        Do
            Try
                ftp.Put(SrcName, DestName)
                Return 0
            Catch ftpEx As FTPException
                If ftpEx.ReplyCode = 550 Then
                    retries += 1
                    ' Since retries becomes 1 on the first 550, the limit of 1 stops any retry and
                    ' the call goes on to return -1.
                    If retries < 1 Then
                        Console.WriteLine("FtpPutFile: Retry")
                        Thread.Sleep(200)
                        Continue Do
                    End If
                ElseIf MessageBox.Show(ftpEx.Message & " :" & CStr(ftpEx.ReplyCode) & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Thread.Sleep(1000)
                    Continue Do
                End If
                retries = 0
            Catch ex As Exception
                Dim retry As Boolean = False
                CheckForTimeout(Err, retry)
                If retry Then
                    retries = 0
                    Continue Do
                End If
                If MessageBox.Show(ex.Message & vbCrLf & "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Thread.Sleep(1000)
                    Continue Do
                End If
            End Try
            Exit Do
        Loop
        ' Reached only when the loop ends without the early Return 0.
        Return -1
    End Function

    ''' <summary>
    ''' Deletes a local file, asking first when promptUser is set. File.Delete does not throw for a
    ''' missing file. On failure, Retry repeats the attempt, and Abort or Ignore both end the call.
    ''' </summary>
    Public Sub PcRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)
        Do
            Try
                If promptUser Then
                    If MessageBox.Show("This will remove the file from the controller" & vbCrLf & "permanetly and cannot be undone." & vbCrLf & "Are you sure you want to remove the file:" & vbCrLf & FilePath & "?", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                        File.Delete(FilePath)
                    End If
                Else
                    File.Delete(FilePath)
                End If
            Catch ex As Exception
                ' Err.Description holds the message of the exception just caught.
                Dim answer As DialogResult = MessageBox.Show(Err.Description, "Delete Failed", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Error)
                If answer = DialogResult.Retry Then
                    Continue Do
                End If
                If answer = DialogResult.Abort Then
                    Exit Do
                End If
            End Try
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Logs in and deletes the remote file, asking first when promptUser is set. Replies 257 and
    ''' 550 end the call with only a status update. Other failures are shown rather than thrown,
    ''' unless the user accepts a reconnect.
    ''' </summary>
    Public Sub FtpRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)
        dlgStt.SetStatus = "Removing file: " & FilePath & vbCrLf & "Please Stand By ..."
        Application.DoEvents()
        Do
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                Dim remoteName As String = FilePath
                If promptUser Then
                    If MessageBox.Show("This will remove the file from the controller" & vbCrLf & "permanetly and cannot be undone." & vbCrLf & "Are you sure you want to remove the file:" & vbCrLf & remoteName & "?", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                        ftp.Delete(remoteName)
                    End If
                Else
                    ftp.Delete(remoteName)
                End If
            Catch ftpEx As FTPException
                If ftpEx.ReplyCode = 257 Or ftpEx.ReplyCode = 550 Then
                    dlgStt.SetStatus = "System Waiting .... "
                    Application.DoEvents()
                    Exit Do
                End If
                MessageBox.Show(ftpEx.Message & ":" & CStr(ftpEx.ReplyCode), "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ex As Exception
                Dim retry As Boolean = False
                CheckForTimeout(Err, retry)
                If retry Then
                    Continue Do
                End If
                MessageBox.Show(ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' One parsed listing entry. GetFTPDirectories sets EntryType to "dir" or "rwfile", and
    ''' GetFldFileDirectory also accepts "rofile". EntryName starts as Nothing.
    ''' </summary>
    Public Class pDirEntry
        Public EntryName As String
        Public EntryType As String
        Public EntrySize As Integer
        Public EntryAttrib As Integer

        Public Sub New()
            EntryType = "unknown"
            EntrySize = 0
            EntryAttrib = 0
        End Sub
    End Class

#End Region

    ''' <summary>
    ''' The dispatch methods group values by storage: 0, 3 and 6 are local, 1, 4 and 7 are flash,
    ''' and 2, 5 and 8 are memory. No dispatcher handles RemoteFTP, and some do not accept every
    ''' value in a group.
    ''' </summary>
    Public Enum Resource As Integer
        PClocal = 0
        RemoteFlash = 1
        RemoteMemory = 2
        PFileLocal = 3
        PFileFlash = 4
        PFileMemory = 5
        CFileLocal = 6
        CFileFlash = 7
        CFileMemory = 8
        RemoteFTP = 9
    End Enum

End Module
