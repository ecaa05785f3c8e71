' Stands in for the EnterpriseDT edtFTPnet FTP library (EnterpriseDT.Net.Ftp), which cannot be had:
' only the members that the parts call. The FTP work is done by FluentFTP.
Imports System.IO
Imports FluentFTP
Imports FluentFTP.Exceptions

Namespace EnterpriseDT.Net.Ftp

    Public Enum FTPConnectMode
        PASV
        ACTIVE
    End Enum

    Public Enum FTPTransferType
        ASCII
        BINARY
    End Enum

    ''' <summary>An error reply from the FTP server, with its three-digit reply code.</summary>
    Public Class FTPException
        Inherits Exception

        Public ReadOnly ReplyCode As Integer

        Public Sub New(ByVal message As String, ByVal replyCode As Integer)
            MyBase.New(message)
            Me.ReplyCode = replyCode
        End Sub
    End Class

    ''' <summary>An FTP session: Connect opens the control connection, Login signs in.</summary>
    Public Class FTPClient

        ' FluentFTP signs in inside Connect; this opens its sign-in to Login.
        Private Class Session
            Inherits Global.FluentFTP.FtpClient
            Public Sub New(ByVal host As String, ByVal port As Integer)
                MyBase.New(host, port)
            End Sub
            Public Sub SignIn(ByVal user As String, ByVal password As String)
                Credentials = New System.Net.NetworkCredential(user, password)
                Authenticate(user, password, "")
                ' A new USER resets the server's transfer type; the next transfer sends it again.
                Status.CurrentDataType = FtpDataType.Unknown
            End Sub
            ' The lines that a command (LIST, NLST) sends over the data connection.
            Public Function ReadLines(ByVal command As String) As String()
                Dim lines As New List(Of String)
                Using reader As New StreamReader(OpenDataStream(command, 0), Encoding)
                    Do
                        Dim line As String = reader.ReadLine()
                        If line Is Nothing Then Exit Do
                        lines.Add(line)
                    Loop
                End Using
                Return lines.ToArray()
            End Function
        End Class

        Private ftp As Session

        Public Property RemoteHost As String = ""
        Public Property ControlPort As Integer = 21
        ''' <summary>Milliseconds to wait for the server; 0 keeps FluentFTP's default.</summary>
        Public Property Timeout As Integer = 0
        Public Property ConnectMode As FTPConnectMode = FTPConnectMode.PASV
        Public Property TransferType As FTPTransferType = FTPTransferType.ASCII

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return ftp IsNot Nothing AndAlso ftp.IsConnected
            End Get
        End Property

        Public Sub Connect()
            QuitImmediately()
            Dim s As New Session(RemoteHost, ControlPort)
            s.Credentials = Nothing
            If Timeout > 0 Then
                s.Config.ConnectTimeout = Timeout
                s.Config.ReadTimeout = Timeout
                s.Config.DataConnectionConnectTimeout = Timeout
                s.Config.DataConnectionReadTimeout = Timeout
            End If
            ' FluentFTP asks the folder (PWD) as it connects; before sign-in the server refuses that
            ' with 530, while the control connection stands.
            Run(Sub()
                    Try
                        s.Connect()
                    Catch ex As FtpCommandException When ex.CompletionCode = "530" AndAlso s.IsConnected
                    End Try
                End Sub)
            ftp = s
        End Sub

        Public Sub Login(ByVal user As String, ByVal password As String)
            Run(Sub() Open().SignIn(user, password))
        End Sub

        ''' <summary>Drops the connection without waiting for the server.</summary>
        Public Sub QuitImmediately()
            If ftp IsNot Nothing Then
                Try
                    ftp.Dispose()
                Catch
                End Try
                ftp = Nothing
            End If
        End Sub

        Public Function Dir() As String()
            Return Dir("", False)
        End Function

        ''' <summary>The names in a folder, or with full the server's listing lines as they come.</summary>
        Public Function Dir(ByVal dirname As String, ByVal full As Boolean) As String()
            Dim cmd As String = If(full, "LIST", "NLST")
            If Not String.IsNullOrEmpty(dirname) Then cmd &= " " & dirname.Replace("\"c, "/"c)
            Dim lines As String() = Nothing
            Run(Sub()
                    SetMode()
                    lines = ftp.ReadLines(cmd)
                End Sub)
            CheckReply(ftp.GetReply())
            Return lines
        End Function

        ''' <summary>Downloads remoteFile into the file localPath.</summary>
        Public Sub [Get](ByVal localPath As String, ByVal remoteFile As String)
            Run(Sub()
                    SetMode()
                    Using src As Stream = ftp.OpenRead(remoteFile, DataType(), 0, False)
                        Using dst As New FileStream(localPath, FileMode.Create, FileAccess.Write)
                            src.CopyTo(dst)
                        End Using
                    End Using
                End Sub)
            CheckReply(ftp.GetReply())
        End Sub

        ''' <summary>Uploads the file localPath to remoteFile.</summary>
        Public Sub Put(ByVal localPath As String, ByVal remoteFile As String)
            Using src As New FileStream(localPath, FileMode.Open, FileAccess.Read)
                Run(Sub()
                        SetMode()
                        Using dst As Stream = ftp.OpenWrite(remoteFile, DataType(), False)
                            src.CopyTo(dst)
                        End Using
                    End Sub)
                CheckReply(ftp.GetReply())
            End Using
        End Sub

        Public Sub Delete(ByVal remoteFile As String)
            Command("DELE " & remoteFile)
        End Sub

        Public Sub MkDir(ByVal dirname As String)
            Command("MKD " & dirname)
        End Sub

        Public Sub RmDir(ByVal dirname As String)
            Command("RMD " & dirname)
        End Sub

        Friend Sub ChDir(ByVal dirname As String)
            Command("CWD " & dirname)
        End Sub

        Private Sub Command(ByVal line As String)
            Dim reply As FtpReply
            ' The controller takes \ or / in paths; the server here takes /, as FluentFTP sends file paths.
            Run(Sub() reply = Open().Execute(line.Replace("\"c, "/"c)))
            CheckReply(reply)
        End Sub

        Private Shared Sub CheckReply(ByVal reply As FtpReply)
            If Not reply.Success Then Throw New FTPException(reply.Message, CInt(Val(reply.Code)))
        End Sub

        Private Function Open() As Session
            If ftp Is Nothing Then Throw New FTPException("Not connected", 0)
            Return ftp
        End Function

        Private Sub SetMode()
            Open().Config.DataConnectionType = If(ConnectMode = FTPConnectMode.ACTIVE, FtpDataConnectionType.PORT, FtpDataConnectionType.PASV)
        End Sub

        Private Function DataType() As FtpDataType
            Return If(TransferType = FTPTransferType.BINARY, FtpDataType.Binary, FtpDataType.ASCII)
        End Function

        ' Error replies of the server become FTPException with their reply code.
        Private Shared Sub Run(ByVal work As Action)
            Try
                work()
            Catch ex As FtpCommandException
                Throw Reply(ex)
            Catch ex As Global.FluentFTP.Exceptions.FtpException When TypeOf ex.InnerException Is FtpCommandException
                Throw Reply(DirectCast(ex.InnerException, FtpCommandException))
            End Try
        End Sub

        ' FluentFTP words its message "Code: 550 Message: text"; the server's text is kept.
        Private Shared Function Reply(ByVal ex As FtpCommandException) As FTPException
            Dim text As String = ex.Message
            Dim at As Integer = text.IndexOf("Message: ")
            If at >= 0 Then text = text.Substring(at + 9)
            Return New FTPException(text, CInt(Val(ex.CompletionCode)))
        End Function
    End Class

    ''' <summary>A session that signs in as it connects and works in one folder.</summary>
    Public Class FTPConnection
        Private ReadOnly client As New FTPClient With {.TransferType = FTPTransferType.BINARY}

        Public Property ServerAddress As String = ""
        Public Property UserName As String = ""
        Public Property Password As String = ""
        Public Property ConnectMode As FTPConnectMode = FTPConnectMode.PASV

        Public Sub Connect()
            client.RemoteHost = ServerAddress
            client.ConnectMode = ConnectMode
            client.Connect()
            client.Login(UserName, Password)
        End Sub

        Public Sub ChangeWorkingDirectory(ByVal directory As String)
            client.ChDir(directory)
        End Sub

        ''' <summary>The names in the working folder.</summary>
        Public Function GetFiles() As String()
            Return client.Dir()
        End Function

        Public Sub DownloadFile(ByVal localPath As String, ByVal remoteFile As String)
            client.Get(localPath, remoteFile)
        End Sub
    End Class
End Namespace
