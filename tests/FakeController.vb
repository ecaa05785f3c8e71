Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

' The parts' forms and modules share state (open forms, message boxes, settings): one test at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A command-channel listener for tests: each line received is handed to Answer, and whatever
''' it returns is written back as is (Nothing sends no reply).
''' </summary>
Public Class FakeController
    Implements IDisposable

    Private listener As TcpListener
    Public ReadOnly Port As Integer
    Public ReadOnly Received As New List(Of String)
    Private ReadOnly answer As Func(Of String, String)

    Public Sub New(ByVal answer As Func(Of String, String))
        Me.answer = answer
        listener = New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        Dim t As New Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Shared Function Reply(ByVal data As String, Optional ByVal status As String = "0,""Success""") As String
        Return "<DATA>" & data & "</DATA>" & vbCrLf & "<STATUS>" & status & "</STATUS>" & vbCrLf
    End Function

    Private Sub Serve()
        Try
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim reader As New StreamReader(client.GetStream())
                Dim writer As New StreamWriter(client.GetStream())
                writer.AutoFlush = True
                Do
                    Dim line As String = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    If line.Length = 0 Then Continue Do
                    SyncLock Received
                        Received.Add(line)
                    End SyncLock
                    Dim r As String = answer(line)
                    If r IsNot Nothing Then writer.Write(r)
                Loop
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class

''' <summary>
''' A served FTP server for tests: /usr/bin/python3 (python3-pyftpdlib) run with the given
''' arguments, in which {port} stands for a free loopback port, and a client of the parts' FTP
''' library connected to it.
''' </summary>
Public Module FtpTestServer
    Public Function Start(ByVal pythonArgs As String, ByRef server As Process) As EnterpriseDT.Net.Ftp.FTPClient
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        server = Process.Start(New ProcessStartInfo("/usr/bin/python3", pythonArgs.Replace("{port}", port.ToString())) With {.UseShellExecute = False, .RedirectStandardError = True})
        server.BeginErrorReadLine()
        Dim ftp As New EnterpriseDT.Net.Ftp.FTPClient With {.RemoteHost = "127.0.0.1", .ControlPort = port}
        For i As Integer = 1 To 100
            Try
                ftp.Connect()
                Exit For
            Catch ex As Exception
                If i = 100 Then Throw
                Thread.Sleep(100)
            End Try
        Next
        Return ftp
    End Function

    ''' <summary>
    ''' The arguments for /usr/bin/python3 that serve root over FTP on host and port (pyftpdlib) for
    ''' user with the given rights. Like the controller, the server takes "\" between folders.
    ''' </summary>
    Public Function BackslashArgs(ByVal host As String, ByVal port As String, ByVal user As String, ByVal password As String, ByVal root As String, ByVal perm As String) As String
        Dim script As String = String.Join(vbLf,
            "import sys",
            "from pyftpdlib.authorizers import DummyAuthorizer",
            "from pyftpdlib.handlers import FTPHandler",
            "from pyftpdlib.servers import FTPServer",
            "from pyftpdlib.filesystems import AbstractedFS",
            "class FS(AbstractedFS):",
            "    def ftpnorm(self, p): return AbstractedFS.ftpnorm(self, p.replace(chr(92), '/'))",
            "a = DummyAuthorizer(); a.add_user(sys.argv[2], sys.argv[3], sys.argv[4], perm=sys.argv[6])",
            "FTPHandler.authorizer = a; FTPHandler.abstracted_fs = FS",
            "FTPServer((sys.argv[5], int(sys.argv[1])), FTPHandler).serve_forever()")
        Return "-c """ & script.Replace("""", "\""") & """ " & port & " " & user & " " & password & " """ & root & """ " & host & " " & perm
    End Function
End Module

''' <summary>Answers every modal dialog (message boxes) with the given result, as a user would, until stopped.</summary>
Public Module DialogAnswer
    Public Function AnswerDialogs(ByVal result As DialogResult) As System.Windows.Forms.Timer
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.Modal Then f.DialogResult = result
                               Next
                           End Sub
        t.Start()
        Return t
    End Function
End Module
