' Shared helpers for a desktop tool that works with a controller. The helpers read and write
' controller data IDs through Globals.GPLCOMM, move files and folders between the local disk and
' the controller over FTP, and save and load user preferences as a key/value text file. A Resource
' value chooses between local disk and FTP, and the dispatch functions hand each request to a Pc
' or Ftp helper. All FTP helpers share one FTPClient and the Globals.IsConnected flag. They log in
' again before most operations, retry 550 replies a fixed number of times, and send other errors
' to CheckForTimeout, which can reconnect through connect. Remote file contents pass through a
' local temporary file named gpl.tmp, and every data-ID helper does nothing when the communication
' object is not active.
Imports System.Net.Sockets
Imports System.Net
Imports System.IO
Imports System.Threading
Imports TcpGplEdit.Communications
Imports PacManager
Imports EnterpriseDT.Net.Ftp
Imports GDSCommon

Module ProjectModuleMain

#Region "Public Enums"
    ''' <summary>
    ''' Chooses where a file operation acts: PClocal and PClocalPrompt work on the local disk, and
    ''' RemoteConfig (implicitly 2) goes over FTP. Only PutFile handles PClocalPrompt; GetFile,
    ''' GetFileDirectory, RemoveFile, AddFolder and RemoveFolder have no case for it, so it falls
    ''' through their Select blocks.
    ''' </summary>
    Public Enum Resource
        PClocal = 0
        PClocalPrompt = 1
        RemoteConfig
    End Enum
    Enum NodeType
        Unknown = 0
        PCRoot = 1
        RemoteRoot = 2
        Controller = 3
        Robot = 4
        Calibration = 5
        Motor = 6
    End Enum

#End Region

#Region "Public Variable Definitions"
    ''' <summary>
    ''' One parsed row of an FTP directory listing. GetFTPDirectories fills EntryName and sets
    ''' EntryType to "dir" or "rwfile"; size and attributes keep their defaults of 0.
    ''' </summary>
    Public Class pDirEntry
        Public EntryName As String
        Public EntryType As String = "unknown"
        Public EntrySize As Integer = 0
        Public EntryAttrib As Integer = 0
    End Class
    Public PCProjectPath As String = ""
    Public PcProjectHistory(5) As String
    ''' <summary>
    ''' Captured once, when the module is first used, so a later change of the working directory
    ''' does not change it.
    ''' </summary>
    Public PcAppDir As String = System.IO.Directory.GetCurrentDirectory()
    Public IsDebugOn As Boolean = True
    Public userName As String = "ftpuser"
    ''' <summary>
    ''' The single FTP session shared by every Ftp helper; connect replaces its host and opens it,
    ''' and the other helpers reuse it as it stands.
    ''' </summary>
    Public ftp As FTPClient
    Public userPassword As String = "YOUR_PASSWORD"
    Public dlgStt2 As New dlgStatus()
    Public PacDefFileName As String = "controller.pad"
    ''' <summary>
    ''' Searched in order by GetDataIDDef, so when two definition objects list the same data ID, the
    ''' earlier one wins.
    ''' </summary>
    Public PacDefLUT As ArrayList = New ArrayList()
    ''' <summary>
    ''' Cache of controller definitions keyed by File path, filled lazily by GetConfigRef so each
    ''' path maps to one shared object.
    ''' </summary>
    Public CDefCache As ArrayList = New ArrayList
    Public ImportType As Resource

#End Region

#Region "Public Subroutines"

    ''' <summary>
    ''' When the read fails, ReadDataIdInt returns 0 with status -999, so high power is not treated
    ''' as already off.
    ''' </summary>
    Public Sub DisableHighPower(ByVal promptUser As Boolean)
        ' When the communication object is inactive, nothing is read or written and no prompt
        ' appears.
        If Globals.GPLCOMM.IsActive Then
            Dim high_power_addr As Integer = 14000
            Dim unit1 As Integer = 0
            Dim unit2 As Integer = 0
            Dim arr_idx As Integer = 0
            Dim stt = 0
            Dim high_power_state As Integer = ReadDataIdInt(high_power_addr, unit1, unit2, arr_idx, stt)
            ' Exits only when the read succeeded and reported 0. A failed read or any nonzero
            ' state goes on to the prompt or the write.
            If high_power_state = 0 AndAlso stt = 0 Then Exit Sub
            If promptUser Then
                If MessageBox.Show("Would you like to disable high power?", _
                    "Disable High Power?", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub
            End If
            ' Writes "0" to the same data ID with both units and the array index at 0. WriteDataID
            ' swallows errors, so a failed write is not reported.
            WriteDataID(14000, 0, 0, 0, 0)
        End If
    End Sub

    Public Function ReadDataIdStr(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, _
                ByVal ArrayIdx As Integer, ByRef Stt As Integer) As String
        Dim DataIdLoc As DataIDObj
        ' Returns an empty string without touching Stt when there is no active connection, so the
        ' caller's Stt value stays as it was.
        If Not Globals.GPLCOMM.IsActive Then Return ""
        Try
            DataIdLoc = New DataIDObj
            DataIdLoc.objDataID = DataID
            DataIdLoc.objDataUnit1 = Unit1
            DataIdLoc.objDataUnit2 = Unit2
            DataIdLoc.objArrayIdx = ArrayIdx
            Globals.GPLCOMM.DataIdGet(DataIdLoc)
            ' Stt is forced to 0 on any call that does not throw; the status code in the data
            ' object is not copied here, unlike ReadDataId.
            Stt = 0
            Return DataIdLoc.objDataValue
        Catch ex As Exception
            Stt = -999
            Return 0
        End Try
    End Function

    Public Sub SavePreferences(ByVal ResFile As String)
        Dim AppPath As String
        AppPath = Globals.AppDir
        Try
            ' File.CreateText overwrites an existing preference file, so the whole set of
            ' preferences is rewritten on each save.
            Dim prefFile As StreamWriter = File.CreateText(AppPath & "\" & ResFile)
            ' Lines starting with an apostrophe are header text; LoadPreferences reads only lines
            ' that start with "*".
            prefFile.WriteLine("'SollaRa Preference File")
            prefFile.WriteLine("'Created:" & Now())
            ' Each setting is written as "*key,value", and LoadPreferences splits on commas, so a
            ' value that contains a comma is read back only up to its first comma.
            prefFile.WriteLine("*ipaddress," & GCUPreferences.IpAddress)
            prefFile.WriteLine("*libraryfolder," & GCUPreferences.LibraryFolder)
            prefFile.WriteLine("*remoteftplibrary," & GCUPreferences.RemoteFtpLibrary)
            Dim projHist As Integer
            ' Writes five history slots, 0 through 4, which match the five projectfolderhistory
            ' cases in LoadPreferences.
            For projHist = 0 To 4
                prefFile.WriteLine("*projectfolderhistory" & projHist & "," & GCUPreferences.projectFolderHistory(projHist))
            Next projHist
            prefFile.WriteLine("*showstatus," & GDSCommon.GDSCommon.ShowStatusBar)
            prefFile.WriteLine("*showtoolbar," & GDSCommon.GDSCommon.ShowToolBar.ToString)
            prefFile.WriteLine("*maximizeonstart," & GCUPreferences.MaximizeOnStart.ToString)
            prefFile.WriteLine("*autoprompt," & GCUPreferences.AutoPrompt.ToString)
            prefFile.WriteLine("*logenable," & GCUPreferences.LogComEnabled.ToString)
            prefFile.WriteLine("*logfilename," & GCUPreferences.LogFileName)
            prefFile.WriteLine("*winheight," & GCUPreferences.WinLastHeight.ToString)
            prefFile.WriteLine("*winwidth," & GCUPreferences.WinLastWidth.ToString)
            prefFile.Close()
        Catch
            ' Any failure, such as a missing folder or a denied write, is shown to the user, and
            ' the preferences are left partly written or unwritten.
            MessageBox.Show(Err.Description, "File Error", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub LoadPreferences(ByVal ResFile As String)
        Dim AppPath As String
        AppPath = Globals.AppDir
        Try
            ' A missing file raises an exception that the empty Catch swallows, so the current
            ' preference values stay unchanged.
            Dim unitFile As StreamReader = File.OpenText(AppPath & "\" & ResFile)
            Dim buffer As String
            buffer = ""
            While unitFile.Peek <> -1
                buffer = unitFile.ReadLine
                If buffer.Length > 0 Then
                    ' Only lines starting with "*" are parsed. Blank lines and the apostrophe
                    ' header lines written by SavePreferences are skipped.
                    If buffer.Substring(0, 1) = "*" Then
                        buffer = buffer.TrimStart("*")
                        Dim BufSplit() As String
                        ' Example: "*winheight,600" becomes "winheight,600" after TrimStart,
                        ' splits into "winheight" and "600", and sets WinLastHeight to 600.
                        BufSplit = buffer.Split(",")
                        ' Keys are matched without regard to case; unknown keys are ignored, and a
                        ' later line with the same key overwrites the earlier value.
                        Select Case BufSplit(0).ToLower
                            Case "ipaddress"
                                GCUPreferences.IpAddress = BufSplit(1)
                            Case "libraryfolder"
                                GCUPreferences.LibraryFolder = BufSplit(1)
                            Case "remoteftplibrary"
                                GCUPreferences.RemoteFtpLibrary = BufSplit(1)
                            Case "projectfolderhistory0"
                                GCUPreferences.projectFolderHistory(0) = BufSplit(1)
                            Case "projectfolderhistory1"
                                GCUPreferences.projectFolderHistory(1) = BufSplit(1)
                            Case "projectfolderhistory2"
                                GCUPreferences.projectFolderHistory(2) = BufSplit(1)
                            Case "projectfolderhistory3"
                                GCUPreferences.projectFolderHistory(3) = BufSplit(1)
                            Case "projectfolderhistory4"
                                GCUPreferences.projectFolderHistory(4) = BufSplit(1)
                            Case "showstatus"
                                ' CBool and CInt throw on text they cannot convert. The exception
                                ' ends loading at that line, and settings read before it stay
                                ' applied.
                                GDSCommon.GDSCommon.ShowStatusBar = CBool(BufSplit(1))
                            Case "showtoolbar"
                                GDSCommon.GDSCommon.ShowToolBar = CBool(BufSplit(1))
                            Case "maximizeonstart"
                                GCUPreferences.MaximizeOnStart = CBool(BufSplit(1))
                            Case "autoprompt"
                                GCUPreferences.AutoPrompt = CBool(BufSplit(1))
                            Case "logenable"
                                GCUPreferences.LogComEnabled = CBool(BufSplit(1))
                            Case "logfilename"
                                GCUPreferences.LogFileName = BufSplit(1)
                            Case "winheight"
                                GCUPreferences.WinLastHeight = CInt(BufSplit(1))
                            Case "winwidth"
                                GCUPreferences.WinLastWidth = CInt(BufSplit(1))
                        End Select
                    End If
                End If
            End While
            unitFile.Close()
        Catch
        End Try
    End Sub

    Public Sub LogMessageToFile(ByVal FileName As String, ByVal Message As String)
        Dim logDoc As StreamWriter = File.AppendText(FileName)
        ' Each call appends the current time, a comma and the message; no line break is added, so
        ' callers supply their own.
        logDoc.Write(Now() & "," & Message)
        logDoc.Close()
    End Sub

    Public Function GetChildList(ByVal ParentNode As TreeNode) As String()
        Dim nodeChildList() As String
        Dim thisNode As TreeNode
        Dim idx As Integer = 0
        ' With no child nodes, the result is a one-element array whose only element is Nothing,
        ' not an empty array.
        ReDim nodeChildList(0)
        For Each thisNode In ParentNode.Nodes
            ' Grows the array by one slot per child, so the result holds the children's Text
            ' values in tree order.
            ReDim Preserve nodeChildList(idx)
            nodeChildList(idx) = thisNode.Text
            idx += 1
        Next
        Return nodeChildList
    End Function

    Public Function PutFile(ByVal mode As Resource, ByVal Fpath As String, _
             ByVal FName As String, ByVal FData As String) As Boolean
        ' False is returned when the user declines to overwrite or to connect, or when the upload
        ' gets a third 550 reply. Otherwise the result is True, even when the user declined a retry.
        PutFile = False
        Select Case mode
            Case Resource.PClocal, Resource.PClocalPrompt
                ' Only PClocalPrompt asks before overwriting. PClocal replaces an existing file
                ' silently.
                If mode = Resource.PClocalPrompt AndAlso File.Exists(Fpath & FName) Then
                    If MessageBox.Show("File " & FName & " exists.  Okay to replace it?", "File exists, replace?", _
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                        Exit Function
                    End If
                End If
                'Pc Resource writes the file to the local path
                Dim writeLog As StreamWriter = File.CreateText(Fpath & FName)
                If FData IsNot Nothing Then
                    ' Trailing CR and LF characters are stripped and exactly one CrLf is added.
                    ' For example, "x" followed by LF LF becomes "x" followed by CrLf. When FData
                    ' is Nothing, the file is created empty.
                    FData = FData.TrimEnd(ControlChars.Cr, ControlChars.Lf)
                    FData = FData & ControlChars.CrLf
                End If
                writeLog.Write(FData)
                writeLog.Close()
            Case Resource.RemoteConfig
                ' Keeps prompting while connect fails, because connect clears Globals.IsConnected
                ' on any error; answering anything but Yes leaves with False.
                While Not Globals.IsConnected
                    'Not connected to controller, prompt to connect
                    If MessageBox.Show("This operation requires connecting to the controller." & vbCrLf & _
                        "Would you like to connect to the controller now?", "Not connected", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                        Exit Function
                    Else
                        connect(GCUPreferences.IpAddress)
                    End If
                End While

                'Connected to controller, get Remote Resource and write the file
                Try
                    ' FtpPutFile joins Fpath and FName the same way, so Fpath must end with "/"
                    ' for a file inside that folder.
                    FtpPutFile(Fpath, FName, FData)
                Catch ftpex As FTPException
                    MessageBox.Show(ftpex.Message & ":" & ftpex.ReplyCode, "File Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End Try
                ' Adds a short pause after each upload before control returns to the caller.
                Thread.Sleep(200)
        End Select
        Return True
    End Function

    Public Function GetConfigRef(ByVal pathName As String) As ControllerDef
        Dim eCdef As ControllerDef
        For Each eCdef In CDefCache
            ' Paths are compared case-insensitively, so "A.pad" and "a.pad" share one cached
            ' object.
            If eCdef.File.ToLower = pathName.ToLower Then Return eCdef
        Next
        ' On a cache miss, a new definition holding only the path is stored and returned, so later
        ' calls with the same path return this same object.
        Dim newCdef As PacManager.ControllerDef = New PacManager.ControllerDef
        newCdef.File = pathName
        CDefCache.Add(newCdef)
        Return newCdef

    End Function

    Public Sub GetFile(ByVal mode As Resource, ByVal FPath As String, ByRef FData As String)
        Select Case mode
            ' PClocalPrompt matches no case here, so FData keeps its incoming value and only gets
            ' the trailing trim at the end.
            Case Resource.PClocal
                'This is the requested pc resource
                Dim unitFile As StreamReader = Nothing
                Try
                    unitFile = File.OpenText(FPath)
                    FData = unitFile.ReadToEnd()
                    unitFile.Close()
                Catch ex As Exception
                    ' On any read error, the reader is closed if it was opened, and FData becomes
                    ' an empty string instead of an exception reaching the caller.
                    If unitFile IsNot Nothing Then unitFile.Close()
                    FData = ""
                End Try
            Case Resource.RemoteConfig
                'This is the request for Remote Resource
                While Not Globals.IsConnected
                    If MessageBox.Show("This operation requires connecting to the controller." & vbCrLf & _
                        "Would you like to connect to the controller now?", "Not connected", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                        ' Declining to connect sets FData to an empty string, the same result as a
                        ' failed read, so callers cannot tell the two cases apart.
                        FData = ""
                        Exit Sub
                    Else
                        connect(GCUPreferences.IpAddress)
                    End If
                End While
                ' FtpGetFile rethrows a third 550 reply, so that exception reaches the caller of
                ' GetFile.
                FData = FtpGetFile(FPath)
        End Select
        ' Removes trailing CR and LF from every result. For example, "abc" followed by CrLf CrLf
        ' becomes "abc"; a Nothing value is left as is.
        If FData Is Nothing = False Then FData = FData.TrimEnd(ControlChars.Cr, ControlChars.Lf)
    End Sub

    Public Function GetDataIDDef(ByVal DataID As Integer) As DataIDDef
        Dim PacFileDef As PacFileDefObject
        Dim dataDef As DataIDDef
        ' Linear scan over every definition file and every data ID in it; it returns the first
        ' match, or Nothing when the ID is not defined anywhere.
        For Each PacFileDef In PacDefLUT
            For Each dataDef In PacFileDef.DataIDs
                If dataDef.DataID = DataID Then
                    Return dataDef
                End If
            Next
        Next
        Return Nothing
    End Function

    Public Function GetPcDirList(ByVal Path As String) As String()
        Dim DirList() As String = Nothing
        Try
            ' Returns full paths of subfolders; on error, the message is shown and Nothing is
            ' returned.
            DirList = Directory.GetDirectories(Path)
        Catch myexp As Exception
            MessageBox.Show(myexp.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return DirList
    End Function

    Public Function GetPcFileList(ByVal WildCard As String, ByVal Path As String) As String()
        Dim FileList() As String = Nothing
        Try
            ' The wildcard is passed straight to Directory.GetFiles, and an error shows a message
            ' and leaves the result as Nothing.
            FileList = Directory.GetFiles(Path, WildCard)
        Catch myexp As Exception
            MessageBox.Show(myexp.Message, "Directory Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If Not FileList Is Nothing Then
            Dim i As Integer
            Dim PathList() As String
            For i = 0 To FileList.Length - 1
                ' Keeps only the last segment of each path, splitting on both kinds of separator.
                ' For example, "C:\proj\main.gpl" becomes "main.gpl".
                PathList = FileList(i).Split("\"c, "/"c)
                FileList(i) = PathList(PathList.Length - 1)
            Next
        End If
        Return FileList
    End Function

    Public Function GetNameFromPath(ByVal PathOrFile As String) As String
        ' Trailing separators are trimmed first, so "C:\proj\sub\" gives "sub" rather than an
        ' empty string.
        PathOrFile = PathOrFile.TrimEnd("\")
        PathOrFile = PathOrFile.TrimEnd("/")
        Dim SplitArray() As String = PathOrFile.Split("\"c, "/"c)
        Return SplitArray(SplitArray.Length - 1)
    End Function

    Public Function GetRobNameFromNode(ByVal tvNode As TreeNode) As String
        If tvNode Is Nothing Then Return ""
        ' Takes the text before the first colon and returns its last character. For example, a
        ' node text of "Robot 2: arm" gives "2".
        Dim patha() As String = tvNode.Text.Split(":")
        Return patha(0).Substring(patha(0).Length - 1, 1)
    End Function

    Public Function GetFldFileDirectory(ByVal Path As String) As String()
        Dim ArFileList As New ArrayList
        Dim FileList() As String = New String(0) {}
        Dim fInfo As pDirEntry
        Try
            While True
                Try
                    ' Each login attempt writes the client's timeout value to the console.
                    Console.WriteLine(ftp.Timeout)
                    ftp.Login(userName, userPassword)
                    Exit While
                Catch exc As Exception
                    Dim eRetry As Boolean = False
                    ' Only a failure that CheckForTimeout treats as a timeout, and that the user
                    ' chooses to reconnect from, repeats the login; any other failure shows the
                    ' message and returns the list as it stands.
                    CheckForTimeout(Err, eRetry)
                    If eRetry = True Then
                        Continue While
                    Else
                        MessageBox.Show(exc.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    GoTo FldFileDirExit
                End Try
            End While
            ' Passive mode and binary transfer are set again after the login, as every Ftp helper
            ' here does before it transfers.
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            Dim ArTempList As New ArrayList
            ArTempList = GetFTPDirectories(Path)
            ' When no file entries are found, the result is a one-element array holding Nothing.
            ReDim FileList(0)
            Dim i As Integer = 0
            If ArTempList.Count > 0 Then
                For Each fInfo In ArTempList
                    ' GetFTPDirectories marks every entry that is not a directory as "rwfile", so
                    ' this keeps every listed file and drops directories.
                    If fInfo.EntryType = "rwfile" Or fInfo.EntryType = "rofile" Then
                        ReDim Preserve FileList(i)
                        FileList(i) = fInfo.EntryName
                        i = i + 1
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
' Both the failed-login jump and the normal path return through this label.
FldFileDirExit:
        Return FileList
    End Function

    Public Function GetFileDirectory(ByVal origin As Resource, ByVal pPath As String) As String()
        Dim FileList() As String = New String(0) {}
        Select Case origin
            Case Resource.PClocal
                ' Local listings use the "*.*" wildcard and return bare file names, the same form
                ' as the FTP branch.
                FileList = GetPcFileList("*.*", pPath)
            Case Resource.RemoteConfig
                ' Any origin other than PClocal or RemoteConfig returns the initial one-element
                ' array holding Nothing.
                FileList = GetFldFileDirectory(pPath)
        End Select
        Return FileList
    End Function

    Public Sub CollapsString(ByVal inStr() As String, ByRef outStr() As String)
        Dim Arln As Integer = 0
        ' Starts with one slot, so when no line is kept, outStr is a one-element array holding
        ' Nothing.
        ReDim outStr(Arln)
        Dim Ln As String
        For Each Ln In inStr
            If Ln.Length > 0 Then
                ' Drops empty strings and strings that are exactly one CR or one LF, and keeps
                ' every other line in order. For example, "a", "", a lone LF and "b" become "a"
                ' and "b".
                If Ln <> ControlChars.Cr AndAlso Ln <> ControlChars.Lf Then
                    ReDim Preserve outStr(Arln)
                    outStr(Arln) = Ln
                    Arln = Arln + 1
                End If
            End If
        Next
    End Sub

    Public Function GetFldProjectList(ByVal Path As String) As String()
        Dim ArFileList As New ArrayList
        Dim FileList() As String = New String(0) {}
        Dim fInfo As pDirEntry
        Try
            While True
                Try
                    Console.WriteLine(ftp.Timeout)
                    ftp.Login(userName, userPassword)
                    Exit While
                Catch exc As Exception
                    Dim eRetry As Boolean = False
                    ' Unlike GetFldFileDirectory, a login failure that is not retried returns
                    ' silently without showing a message.
                    CheckForTimeout(Err, eRetry)
                    If eRetry = True Then
                        Continue While
                    End If
                    GoTo FldProjListExit
                End Try
            End While
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            Dim ArTempList As New ArrayList
            ArTempList = GetFTPDirectories(Path)
            If ArTempList Is Nothing Then GoTo FldProjListExit
            ReDim FileList(0)
            Dim i As Integer = 0
            If ArTempList.Count > 0 Then
                For Each fInfo In ArTempList
                    ' Keeps only directory entries, which serve as the project list.
                    If fInfo.EntryType = "dir" Then
                        ReDim Preserve FileList(i)
                        FileList(i) = fInfo.EntryName
                        i = i + 1
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
FldProjListExit:
        Return FileList
    End Function

    Private Sub CheckForTimeout(ByRef Er As ErrObject, ByRef eRetry As Boolean)
        eRetry = False
        ' Only error number 5 is treated as a timeout. Every other error leaves eRetry False and
        ' sends the caller to its own error path.
        If Er.Number = 5 Then
            ' The connection flag is cleared before the prompt, so it stays cleared when the user
            ' declines.
            Globals.IsConnected = False
            If MessageBox.Show("You connection to the controller has timmed out." & vbCrLf & _
                               "Would you like to re-connect to the controller?", "Connection Timeout", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                connect(GCUPreferences.IpAddress)
                ' eRetry is set whenever the user answers Yes, even if connect failed, so the
                ' caller tries again and meets this prompt once more if the failure repeats.
                eRetry = True
            End If
        End If
    End Sub

    Private Sub connect(ByVal host As String)
        ' Lets pending window messages run before the blocking connection steps.
        System.Windows.Forms.Application.DoEvents()
        Try
            Try
                ' Any open session is closed first. A failure here is ignored, so the client can
                ' be reused whether or not it was connected.
                ftp.QuitImmediately()
            Catch exc As FTPException
            End Try
            ftp.RemoteHost = host
            ftp.Connect()
            ftp.Login(userName, userPassword)
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            ' The flag is set only after connecting, logging in and setting the transfer modes all
            ' succeed; the loops in PutFile and GetFile depend on it.
            Globals.IsConnected = True
        Catch myexp As FTPException
            MessageBox.Show(myexp.Message & ":" & myexp.ReplyCode, "Remote Connection Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Every failure clears the flag, so callers that loop on Globals.IsConnected prompt
            ' again.
            Globals.IsConnected = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Globals.IsConnected = False
        End Try
    End Sub

    ''' <summary>
    ''' Login failures are ignored and the listing is still attempted. Any exception is shown, stops
    ''' the listing and returns the entries collected so far. The result is never Nothing, but it
    ''' can be empty.
    ''' </summary>
    Public Function GetFTPDirectories(ByVal Path As String) As ArrayList
        Dim DirList As New ArrayList, FileInfo As pDirEntry
        Dim FilePath As String
        Try
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
            Catch exc As Exception
            End Try
            Dim EntryList() As String
            Dim DirEntry As String
            ' The listing is read with a Dir call whose second argument is True, and its lines are
            ' parsed below.
            EntryList = ftp.Dir(Path, True)
            For Each DirEntry In EntryList
                If DirEntry.Length = 0 Then
                    Continue For
                End If
                System.Console.WriteLine(DirEntry)
                Dim DirEntArr() As String
                ' Columns are split on runs of spaces. The name is every column from the ninth on, or
                ' the last column of a shorter line. The "total" summary line of a Unix listing is skipped.
                DirEntArr = dirEntryToArray(DirEntry)
                FilePath = DirEntArr(DirEntArr.Length - 1)
                If DirEntArr.Length > 9 Then FilePath = String.Join(" ", DirEntArr, 8, DirEntArr.Length - 8)
                If FilePath = "." Or FilePath = ".." Or DirEntArr(0) = "total" Then
                    Continue For
                End If
                ' This check runs after DirEntArr(0) has already been read above.
                If DirEntArr.Length = 0 Then
                    Continue For
                End If
                FileInfo = New pDirEntry
                Dim fType As String
                fType = DirEntArr(0)
                System.Console.WriteLine(fType)
                ' The entry type comes from the first character of the first column, as in a
                ' Unix-style listing: "d" marks a directory.
                If fType.Substring(0, 1) = "d" Then
                    FileInfo.EntryType = "dir"
                Else
                    FileInfo.EntryType = "rwfile"
                End If
                FileInfo.EntryName = FilePath
                DirList.Add(FileInfo)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GetFTPDirectories = DirList
    End Function

    Private Function dirEntryToArray(ByVal dirEntry As String) As String()
        Dim indx As Integer = 0
        Dim kept() As String = New String(0) {}
        Dim tokens() As String = New String(0) {}
        ' An empty line returns a one-element array holding Nothing; GetFTPDirectories skips empty
        ' lines before calling this.
        If dirEntry.Length = 0 Then
            Return tokens
        End If
        ' Splitting on single spaces leaves empty strings between repeated spaces, and the loop
        ' drops them. For example, "a  b" gives "a" and "b".
        tokens = dirEntry.Split(" ")
        For eidx As Integer = 0 To tokens.Length - 1
            If tokens(eidx).Length > 0 Then
                ReDim Preserve kept(indx)
                kept(indx) = tokens(eidx)
                indx += 1
            End If
        Next eidx
        Return kept
    End Function

    Public Function FtpGetFile(ByVal FilePath As String) As String
        Dim FileData As String = ""
        Dim i As Integer = 0
        ' A 550 reply is tried three times in all, with 750 ms between attempts, and the third one
        ' is rethrown to the caller. Any other FTPException is shown, then ends the loop and returns "". A
        ' timeout that the user reconnects from resets the counter.
        While True
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
                ' The remote file is first downloaded into the local temporary file, which is then
                ' read back as text.
                ftp.Get("gpl.tmp", FilePath)
                ' The temporary file is a relative path, so it lands in the current working
                ' directory and is overwritten on each download.
                Dim unitFile As StreamReader = File.OpenText("gpl.tmp")

                FileData = unitFile.ReadToEnd()
                unitFile.Close()
                ' Trailing CR and LF are trimmed here and again in GetFile, so the result never
                ' ends with a line break.
                FileData = FileData.TrimEnd(ControlChars.Cr, ControlChars.Lf)
                Return FileData
            Catch ftpex As FTPException
                If ftpex.ReplyCode = 550 Then
                    i = i + 1
                    If i < 3 Then
                        Thread.Sleep(750)
                        Continue While
                    Else
                        Throw ftpex
                    End If
                Else
                    MessageBox.Show(ftpex.Message & ":" & ftpex.ReplyCode, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    i = 0
                    Continue While
                Else
                    MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
            Exit While
        End While
        Return FileData
    End Function

    ''' <summary>
    ''' Neither helper asks the user, because promptUser is passed as False.
    ''' </summary>
    Public Function RemoveFile(ByVal origin As Resource, ByVal fileName As String) As Boolean
        Try
            Select Case origin
                Case Resource.PClocal
                    ' PcRemoveFile shows its own error dialog and does not rethrow, so True is
                    ' returned even when the delete did not happen.
                    PcRemoveFile(fileName, False)
                    Return True
                Case Resource.RemoteConfig
                    ' FtpRemoveFile handles its own errors, so this branch also returns True
                    ' whatever the outcome.
                    FtpRemoveFile(fileName, False)
                    Return True
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function AddFolder(ByVal origin As Resource, ByVal filePath As String) As Boolean
        Try
            Select Case origin
                Case Resource.PClocal
                    Return PcAddFolder(filePath)
                Case Resource.RemoteConfig
                    ' FtpAddFolder rethrows a third 550 reply; the Catch below turns that into
                    ' False.
                    Return FtpAddFolder(filePath)
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function PcAddFolder(ByVal filePath As String) As Boolean
        Try
            ' CreateDirectory also creates missing parent folders and succeeds when the folder
            ' already exists.
            Directory.CreateDirectory(filePath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function RemoveFolder(ByVal origin As Resource, ByVal folderName As String) As Boolean
        Try
            Select Case origin
                Case Resource.PClocal
                    PcRemoveFolder(folderName, False)
                    Return True
                Case Resource.RemoteConfig
                    ' A third 550 reply from FtpRemoveFolder is rethrown and caught below, giving
                    ' False; other failures are handled inside it and still give True.
                    FtpRemoveFolder(folderName, False)
                    Return True
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub PcRemoveFolder(ByVal folderName As String, ByVal promptUser As Boolean)
        Try
            ' Directory.Delete without a recursive flag fails on a folder that is not empty; the
            ' error is shown here and not passed on, so RemoveFolder still returns True.
            Directory.Delete(folderName)
        Catch myexp As Exception
            MessageBox.Show(myexp.Message, "Error Removing Folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Function FtpAddFolder(ByVal foldername As String) As Boolean
        Dim i As Integer = 0
        While True
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
                ' Trailing slashes are removed before creating the folder. For example,
                ' "proj/new/" becomes "proj/new".
                foldername = foldername.TrimEnd("/")
                ftp.MkDir(foldername)
                Return True
            Catch ftpex As FTPException
                ' A 550 reply is retried with 500 ms pauses and rethrown on the third one. Any
                ' other FTP reply leaves the loop and returns False without a message.
                If ftpex.ReplyCode = 550 Then
                    i = i + 1
                    If i < 3 Then
                        Thread.Sleep(500)
                        Continue While
                    Else
                        Throw ftpex
                    End If
                End If
            Catch ex As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    ' A reconnect after a timeout resets the 550 counter, so three new attempts
                    ' follow.
                    i = 0
                    Continue While
                Else
                    MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
            Exit While
        End While
        Return False
    End Function

    Public Sub FtpRemoveFolder(ByVal folderName As String, ByVal promptUser As Boolean)
        Dim i = 0
        System.Windows.Forms.Application.DoEvents()
        While (True)
            Try
                ftp.Login(userName, userPassword)
                ftp.ConnectMode = FTPConnectMode.PASV
                ftp.TransferType = FTPTransferType.BINARY
                ' A successful removal falls through to Exit While; failures follow the same retry
                ' rules as FtpAddFolder, with no return value.
                ftp.RmDir(folderName)
            Catch myexp As FTPException
                If myexp.ReplyCode = 550 Then
                    i = i + 1
                    If i < 3 Then
                        Threading.Thread.Sleep(500)
                        Continue While
                    Else
                        Throw myexp
                    End If
                End If
            Catch ex As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    i = 0
                    Continue While
                Else
                    MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
            Exit While
        End While
    End Sub

    Public Sub FtpPutFile(ByVal FilePath As String, ByVal FileName As String, ByVal FileData As String)
        Dim i = 0
        Dim unitFile As StreamWriter = Nothing
        ' No Login is issued here, so the FTP session must already be logged in. A 550 reply is
        ' tried three times and then rethrown to the caller. Other FTP errors, and errors that
        ' are not timeouts, ask the user, and the loop repeats for as long as the user chooses
        ' Yes.
        While True
            Try
                Dim FullPath As String = FilePath & FileName
                ' The data goes through the local temporary file and is uploaded to FilePath and
                ' FileName joined with no separator added.
                unitFile = File.CreateText("gpl.tmp")
                FileData = FileData.TrimEnd(ControlChars.Cr, ControlChars.Lf)
                ' WriteLine after trimming leaves exactly one line terminator at the end of the
                ' uploaded file.
                unitFile.WriteLine(FileData)
                unitFile.Close()
                ftp.Put("gpl.tmp", FullPath)
            Catch myftpex As FTPException
                ' The local writer may already be closed at this point; it is closed again before
                ' the retry, and the next attempt recreates the file.
                If unitFile IsNot Nothing Then unitFile.Close()
                If myftpex.ReplyCode = 550 Then
                    i = i + 1
                    If i < 3 Then
                        Console.WriteLine("FtpPutFile: Retry")
                        Thread.Sleep(750)
                        Continue While
                    Else
                        Throw myftpex
                    End If
                Else
                    If MessageBox.Show(myftpex.Message & " :" & myftpex.ReplyCode & vbCrLf & _
                        "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        Console.WriteLine("FtpPutfile: Retry")
                        Thread.Sleep(1000)
                        Continue While
                    Else
                        GoTo FtpPutFileExit
                    End If
                End If
            Catch ex As Exception
                If unitFile IsNot Nothing Then unitFile.Close()
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    ' A reconnect after a timeout resets the 550 counter, so three new attempts
                    ' follow.
                    i = 0
                    Continue While
                ElseIf MessageBox.Show(ex.Message & vbCrLf & _
                        "Retry Operation ?", "File Transfer Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                    Console.WriteLine("FtpPutfile: Retry")
                    Thread.Sleep(1000)
                    Continue While
                End If
            End Try
            Exit While
        End While
FtpPutFileExit:
    End Sub

    Public Sub PcRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)
' Retry returns to this label and runs the whole step again, including the confirmation prompt
' when promptUser is True.
Retry1:
        Try
            If promptUser Then
                If MessageBox.Show("This will remove the file from the controller" & vbCrLf & _
                    "permanetly and cannot be undone." & vbCrLf & _
                    "Are you sure you want to remove the file:" & vbCrLf & _
                    FilePath & "?", "Are you sure?", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    File.Delete(FilePath)
                End If
            Else
                File.Delete(FilePath)
            End If
        Catch
            Dim Answer As DialogResult
            ' Abort and Ignore both end the call. Only Retry tries the delete again, and no error
            ' is passed to the caller.
            Answer = MessageBox.Show(Err.Description, "Delete Failed", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Error)
            If Answer = DialogResult.Retry Then GoTo Retry1
            If Answer = DialogResult.Abort Then GoTo ExitProc1
        End Try
ExitProc1:
    End Sub
    Public Sub FtpRemoveFile(ByVal FilePath As String, ByVal promptUser As Boolean)
        System.Windows.Forms.Application.DoEvents()
Retry1:
        Try
            ' The session logs in again before each attempt, but only passive mode is set here
            ' because a delete transfers no data.
            ftp.Login(userName, userPassword)
            ftp.ConnectMode = FTPConnectMode.PASV
            If promptUser Then
                If MessageBox.Show("This will remove the file from the controller" & vbCrLf & _
                    "permanetly and cannot be undone." & vbCrLf & _
                    "Are you sure you want to remove the file:" & vbCrLf & _
                    FilePath & "?", "Are you sure?", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    ftp.Delete(FilePath)
                End If
            Else
                ftp.Delete(FilePath)
            End If
            Exit Sub
        Catch myftpex As FTPException
            ' Replies 257 and 550 end the call quietly after a 750 ms pause and are not reported
            ' as errors.
            If myftpex.ReplyCode = 257 Or myftpex.ReplyCode = 550 Then
                Thread.Sleep(750)
                Exit Sub
            Else
                MessageBox.Show(myftpex.Message & ":" & (myftpex.ReplyCode), "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Dim eRetry As Boolean = False
            CheckForTimeout(Err, eRetry)
            If eRetry = True Then
                ' After a reconnect, control jumps back to the label, which repeats the login and,
                ' when promptUser is True, the confirmation prompt.
                GoTo Retry1
            Else
                MessageBox.Show(ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    Public Sub HelpOpenLink(ByVal TopicPath As String)
        ' A new, unshown Form is passed as the parent, and the help file named in GDSCommon is
        ' opened at the given topic.
        System.Windows.Forms.Help.ShowHelp(New System.Windows.Forms.Form, _
                             GDSCommon.GDSCommon.GDSHelpFile, _
                               HelpNavigator.Topic, TopicPath)
    End Sub

    Public Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, _
              ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer

        Dim DataIdLoc As DataIDObj
        ' Exit Function here returns the Integer default of 0 and leaves Stt unchanged, so an
        ' inactive link cannot be told apart from a read of 0 by the value alone.
        If Globals.GPLCOMM.IsActive = False Then Exit Function
        Try
            DataIdLoc = New DataIDObj
            DataIdLoc.objDataID = DataID
            DataIdLoc.objDataUnit1 = Unit1
            DataIdLoc.objDataUnit2 = Unit2
            DataIdLoc.objArrayIdx = ArrayIdx
            Globals.GPLCOMM.DataIdGet(DataIdLoc)
            Stt = 0
            ' The value is converted from the object's stored value to Integer on return.
            Return DataIdLoc.objDataValue
        Catch ex As Exception
            Stt = -999
            Return 0
        End Try
    End Function

    Public Function ReadDataIdSng(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, _
              ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Single
        Dim DataIdLoc As DataIDObj
        ' Same as ReadDataIdInt: an inactive link returns 0 and leaves Stt as the caller set it.
        If Globals.GPLCOMM.IsActive = False Then Exit Function
        Try
            DataIdLoc = New DataIDObj
            DataIdLoc.objDataID = DataID
            DataIdLoc.objDataUnit1 = Unit1
            DataIdLoc.objDataUnit2 = Unit2
            DataIdLoc.objArrayIdx = ArrayIdx
            Globals.GPLCOMM.DataIdGet(DataIdLoc)
            Stt = 0
            Return DataIdLoc.objDataValue
        Catch ex As Exception
            Stt = -999
            Return 0
        End Try
    End Function

    Public Function ReadDataId(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As String
        Dim DataIdLoc As DataIDObj
        If Globals.GPLCOMM.IsActive = False Then Return ""
        Try
            DataIdLoc = New DataIDObj
            DataIdLoc.objDataID = DataID
            DataIdLoc.objDataUnit1 = Unit1
            DataIdLoc.objDataUnit2 = Unit2
            DataIdLoc.objArrayIdx = ArrayIdx
            Globals.GPLCOMM.DataIdGet(DataIdLoc)
            ' Unlike the typed readers, this passes on the status code from the data object, so a
            ' nonzero Stt can come back with a value.
            Stt = DataIdLoc.objStatusCode
            Return DataIdLoc.objDataValue
        Catch ex As Exception
            ' Only a thrown exception gives -999, and the value is then an empty string.
            Stt = -999
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Errors are swallowed, and the inactive case does nothing, so callers get no sign that a
    ''' write failed.
    ''' </summary>
    Public Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        Dim DataIdLoc As DataIDObj
        If Globals.GPLCOMM.IsActive = False Then Exit Sub
        Try
            DataIdLoc = New DataIDObj
            DataIdLoc.objDataID = DataID
            DataIdLoc.objDataUnit1 = Unit1
            DataIdLoc.objDataUnit2 = Unit2
            DataIdLoc.objArrayIdx = ArrayIdx
            DataIdLoc.objDataValue = Value
            Globals.GPLCOMM.DataIdPut(DataIdLoc)
        Catch ex As Exception
        End Try
    End Sub

    'Returns null string if transfer successful or return error
    Public Function WriteDataIDInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String) As String
        Dim DataIdLoc As DataIDObj
        If Globals.GPLCOMM.IsActive = False Then Return ""
        Try
            DataIdLoc = New DataIDObj
            DataIdLoc.objDataID = DataID
            DataIdLoc.objDataUnit1 = Unit1
            DataIdLoc.objDataUnit2 = Unit2
            DataIdLoc.objArrayIdx = ArrayIdx
            DataIdLoc.objDataValue = Value
            Globals.GPLCOMM.DataIdPut(DataIdLoc)
            ' A negative status code gives the code and its description joined by a comma. For
            ' example, -5 and "bad id" give "-5,bad id"; zero or positive codes give an empty
            ' string.
            If DataIdLoc.objStatusCode < 0 Then Return CStr(DataIdLoc.objStatusCode) & "," & DataIdLoc.objStatusDesc
            Return ""
        Catch ex As Exception
            ' An exception returns its message text, so any non-empty result means the write did
            ' not succeed.
            Return ex.Message
        End Try
    End Function

    Public Sub WriteDataIDStr(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        Dim DataIdLoc As DataIDObj
        If Globals.GPLCOMM.IsActive = False Then Exit Sub
        Try
            DataIdLoc = New DataIDObj
            DataIdLoc.objDataID = DataID
            DataIdLoc.objDataUnit1 = Unit1
            DataIdLoc.objDataUnit2 = Unit2
            DataIdLoc.objArrayIdx = ArrayIdx
            ' The value is wrapped in double quotes before sending. For example, abc is sent as
            ' "abc" with the quotes included; quotes already inside the value are not escaped.
            DataIdLoc.objDataValue = """" & Value & """"
            Globals.GPLCOMM.DataIdPut(DataIdLoc)
        Catch ex As Exception
        End Try
    End Sub


#End Region


End Module
