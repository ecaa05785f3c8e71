' Shared FTP session state lives in module fields, and PSystemIO turns a remote directory listing
' into pDirEntry objects. GetDirectories logs in on the shared ftp client with the stored
' credentials, sets the connect mode and ASCII transfer, then reads a full listing. It splits each
' line into fields with dirEntryToArray and keeps each entry except ".", ".." and the "total"
' header. The ftp field must hold a client before the call. Option Strict Off lets Integer lengths
' act as conditions and lets the IIf result be assigned to ConnectMode.
Option Strict Off
Option Explicit On
Module modMain

    Public IsDebugOn As Boolean = True
    Public ftp As EnterpriseDT.Net.Ftp.FTPClient
    Public IsConnected As Boolean = False
    Public LastIpAddress As String = ""
    Public LastUserName As String = ""
    Public LastPassword As String = ""
    ''' <summary>
    ''' Chooses PASV when True and ACTIVE when False at each GetDirectories call.
    ''' </summary>
    Public UsePassiveFtp As Boolean
    Public RootBase As String = ""
    Public Enum Resource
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
    Public Class pDirEntry
        Public EntryName As String
        ''' <summary>
        ''' GetDirectories sets this to "dir" or "rwfile" and leaves the size and attribute fields
        ''' at 0.
        ''' </summary>
        Public EntryType As String = "unknown"
        Public EntrySize As Integer = 0
        Public EntryAttrib As Integer = 0
    End Class
    Public Class PSystemIO
        '-------------------------------------------------------
        '--- Return a collection of the directory and file
        '--- entries found at the given remote path.
        '-------------------------------------------------------
        Public Function GetDirectories(ByVal Path As String) As ArrayList
            Dim DirectoryList As New ArrayList
            Dim SubDir() As String
            Dim SubDirectory As String
            Dim NextIndex As Integer
            Dim Result As pDirEntry
            Dim permissions As String
            Try
                NextIndex = 0
                Try
                    ' Login errors are swallowed, so the listing is still attempted, and any real
                    ' failure surfaces from Dir.
                    ftp.Login(LastUserName, LastPassword)
                    ftp.ConnectMode = IIf(UsePassiveFtp, EnterpriseDT.Net.Ftp.FTPConnectMode.PASV, EnterpriseDT.Net.Ftp.FTPConnectMode.ACTIVE)
                    ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.ASCII
                Catch ex As Exception
                End Try
                ' With True, each element is a full listing line whose first field is read as a
                ' permission string.
                SubDir = ftp.Dir(Path, True)
                For Each SubDirectory In SubDir
                    If SubDirectory.Length Then
                        Console.WriteLine(SubDirectory)
                        Dim es() As String = dirEntryToArray(SubDirectory)
                        ' The name is every field from the ninth on, or the last field of a shorter line.
                        Dim entryName As String = es(es.Length - 1)
                        ' For "drwxr-xr-x 2 u g 4096 Jan 1 12:00 my file" there are ten fields, so
                        ' fields 8 and 9 join into "my file". Runs of spaces inside a name come
                        ' back as one space.
                        If es.Length > 9 Then entryName = String.Join(" ", es, 8, es.Length - 8)
                        If entryName <> "." AndAlso entryName <> ".." _
                            AndAlso es.Length AndAlso es(0) <> "total" Then
                            Result = New pDirEntry
                            permissions = es(0)
                            Console.WriteLine(permissions)
                            ' Only a leading "d" marks a directory, and every other type is
                            ' recorded as "rwfile".
                            If permissions.Substring(0, 1) = "d" Then
                                Result.EntryType = "dir"
                            Else
                                Result.EntryType = "rwfile"
                            End If
                            Result.EntryName = entryName
                            DirectoryList.Add(Result)
                        End If
                    End If
                Next SubDirectory
            Catch ex As EnterpriseDT.Net.Ftp.FTPException
                ' Server errors show their reply code, and other errors show their message. Either way
                ' the entries gathered so far are returned.
                MessageBox.Show(ex.Message & ":" & CStr(ex.ReplyCode), "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Return DirectoryList
        End Function
        ''' <summary>
        ''' Splits on single spaces and drops the empty pieces, so "a  b" gives {"a","b"}. If a line
        ''' has no fields, the result is a one-element array holding Nothing.
        ''' </summary>
        Private Function dirEntryToArray(ByVal dirEntry As String) As String()
            Dim I As Integer
            Dim NextIndex As Integer = 0
            Dim retAry() As String = New String(0) {}
            Dim splitEntry() As String = New String(0) {}
            If dirEntry.Length Then
                splitEntry = dirEntry.Split(CType(" ", Char))
                For I = 0 To splitEntry.Length - 1
                    If splitEntry(I).Length Then
                        ' Grows the array by one slot for each kept field, keeping earlier fields.
                        ReDim Preserve retAry(NextIndex)
                        retAry(NextIndex) = splitEntry(I)
                        NextIndex = NextIndex + 1
                    End If
                Next
            End If
            Return retAry
        End Function
    End Class
End Module
