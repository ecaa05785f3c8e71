Imports TcpGplEdit
Imports Xunit

Public Class TcpGplEditTests

    ''' <summary>
    ''' Connects a new client to the fake controller on the loopback address and port it reports,
    ''' asserting the connection succeeded so later assertions only test commands.
    ''' </summary>
    Private Shared Function Connected(ByVal fake As FakeController) As Communications
        Dim comm As New Communications
        Assert.True(comm.Connect("127.0.0.1", fake.Port))
        Return comm
    End Function

    <Fact>
    Public Sub DataIdPutThenGetReturnsTheStoredValue()
        ' Shared by both branches of the handler, so a value written by the put command is what
        ' the following get command reads back.
        Dim store As New Dictionary(Of String, String)
        Using fake As New FakeController(
            Function(line)
                If line.StartsWith("PC(") Then
                    ' For "PC(600,1,0,0)=42" the key is the text between the first "(" and ")",
                    ' "600,1,0,0", and the value is everything after "=", "42".
                    Dim key As String = line.Substring(3, line.IndexOf(")"c) - 3)
                    store(key) = line.Substring(line.IndexOf("=") + 1)
                    Return FakeController.Reply("")
                End If
                ' Any other line is treated as a get: "PD 600,1,0,0" minus its first three
                ' characters gives the key "600,1,0,0", answered as "600,1,0,0,"Speed"=42".
                Dim k As String = line.Substring(3).Trim()
                Return FakeController.Reply(k & ",""Speed""=" & store(k))
            End Function)
            Dim comm As Communications = Connected(fake)
            Dim put As New Communications.DataIDObj With {.objDataID = 600, .objDataUnit1 = 1, .objDataValue = "42"}
            comm.DataIdPut(put)
            Dim got As New Communications.DataIDObj With {.objDataID = 600, .objDataUnit1 = 1}
            comm.DataIdGet(got)
            ' The received lines show how DataIdPut and DataIdGet format the ID and its units in
            ' the order they were sent.
            Assert.Equal("PC(600,1,0,0)=42", fake.Received(0))
            Assert.Equal("PD 600,1,0,0", fake.Received(1))
            Assert.True(got.objIsValid)
            Assert.Equal("42", got.objDataValue)
            Assert.Equal("Speed", got.objDataIDdescription)
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub ErrorStatusIsReportedWithItsCodeAndText()
        ' Every command gets empty data with a negative status code and quoted text, which the
        ' client must still treat as a valid message.
        Using fake As New FakeController(Function(line) FakeController.Reply("", "-702,""*Invalid command*"""))
            Dim comm As Communications = Connected(fake)
            Dim m As Communications.MessageObj = comm.SendCmd("Bogus")
            Assert.True(m.objValid)
            Assert.Equal(-702, m.objStatusCode)
            Assert.Equal("*Invalid command*", m.objStatusDesc)
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub ReplySpreadOverLinesKeepsItsLinesAndSkipsStrayOutput()
        Using fake As New FakeController(
            Function(line) "noise" & vbCrLf & FakeController.Reply("first" & vbCrLf & "second"))
            Dim comm As Communications = Connected(fake)
            Dim m As Communications.MessageObj = comm.SendCmd("Show Thread")
            Assert.Equal(0, m.objStatusCode)
            Assert.Equal("first" & vbCrLf & "second", m.objData)
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub TheStatesTheEditorNamesAreTheParsedOnes()
        ' Three records separated by carriage returns, whose second field names the state the
        ' client maps to its enum.
        Using fake As New FakeController(Function(line) FakeController.Reply(String.Join(vbCr,
                "A|Idle|0|""No error""|P|Main|2|Main.gpl|2", "B|Paused|0|""No error""|P|Main|2|Main.gpl|2", "C|Running|0|""No error""|P|Main|2|Main.gpl|2")))
            Dim comm As Communications = Connected(fake)
            Dim t() As Communications.ThreadStatusObj = comm.ThreadShowAll()
            Assert.Equal(Communications.ThreadStatusObj.ThreadState.NOT_RUNNING, t(0).objThreadState)
            Assert.Equal(Communications.ThreadStatusObj.ThreadState.Cycle_Stop, t(1).objThreadState)
            Assert.Equal(Communications.ThreadStatusObj.ThreadState.THREAD_EX_FG, t(2).objThreadState)
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub MalformedReplyIsAFormatError()
        Dim comm As New Communications
        ' Assert.Throws requires exactly Exception, not a subclass, for a reply missing its status
        ' part.
        Assert.Throws(Of Exception)(Function() comm.DecodeMessage("<DATA>x</DATA> no status"))
    End Sub

    <Fact>
    Public Sub ControllerClosingWhileAReplyIsAwaitedEndsTheCommandAsACommunicationError()
        ' The controller drops the connection instead of answering.
        Using fake As New FakeController(Function(line) As String
                                             Throw New InvalidOperationException("controller gone")
                                         End Function)
            Dim comm As Communications = Connected(fake)
            ' Run on another task so a client that waits forever fails the five-second Wait
            ' instead of hanging the test.
            Dim cmd As Task(Of Communications.MessageObj) = Task.Run(Function() comm.SendCmd("Show Thread"))
            Assert.True(cmd.Wait(5000), "the command still waits for a reply")
            Assert.False(cmd.Result.objValid)
            ' A lost connection yields an invalid message with status -999 rather than an
            ' exception.
            Assert.Equal(-999, cmd.Result.objStatusCode)
        End Using
    End Sub

End Class
