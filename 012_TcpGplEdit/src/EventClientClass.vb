' Receives events over a TCP connection on a background thread and hands them in batches to a
' form's UI thread. ClientEventThread connects to port 1403 and adds received bytes to a growing
' buffer. FindEvent locates each complete tagged message in that buffer, and DecodeMessage turns
' its body into a GPLEventObj. QueueEvent merges each decoded event into a pending list that keeps
' one entry per event code, and raises that list through GplEvent either at once or after a 100 ms
' hold that PollEvent releases. The list and its deadline are shared by the receive thread and
' ClearOutput, so both touch them only under eventListLock. Callers construct the object with the
' address and form, call StartClientThread, and later call StopClientThread.
Imports System
Imports System.Collections
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.IPEndPoint
Imports System.Windows.Forms
Imports System.Threading
Imports System.Text

Public Class EventClientClass
    Public Const MaxOutputLines As Integer = 2100

    Public Delegate Sub GplEventEventHandler(ByVal e As ArrayList) 'set up the event handler
    Private Delegate Sub RaiseMainEventDelegate(ByVal e As ArrayList) 'set up the event handler

    ''' <summary>
    ''' Size of the socket receive buffer; rcvBuff gets bufferSize + 1 elements because a VB array
    ''' bound is the last index.
    ''' </summary>
    Const bufferSize As Integer = 4096
    Public Event GplEvent As GplEventEventHandler

    Private evClient As TcpClient
    Private evSocket As Socket
    Private ipAddress As String
    ''' <summary>
    ''' True while a connection is open. ConnectEvents skips connecting while it is set, and the
    ''' receive loop clears it when the peer closes so the next pass of the While reconnects.
    ''' </summary>
    Private isEvents As Boolean = False
    ''' <summary>
    ''' Cleared by StopClientThread; the receive loop checks it after each Receive and leaves when
    ''' it is False.
    ''' </summary>
    Private bEnabled As Boolean = False
    Private ClientThread As Thread
    Private eventForm As Form
    ''' <summary>
    ''' NullTime marks that no batch is being held, so the next queued event is delivered at once;
    ''' otherwise eventListTime is the moment PollEvent may release the held batch.
    ''' </summary>
    Private NullTime As New System.DateTime(0)
    Private eventListTime As DateTime = NullTime
    ''' <summary>
    ''' Pending events not yet handed to the form, or Nothing when there are none. A list that has
    ''' been raised is not touched again, because eventList is set to Nothing right after.
    ''' </summary>
    Private eventList As ArrayList = Nothing
    Private eventListLock As New Object


    ''' <summary>
    ''' Bytes of the tag characters that frame each message: &lt;E&gt; and &lt;/E&gt; around a
    ''' message, &lt;L&gt;n&lt;/L&gt; before a payload of n bytes, and an S tag around a status
    ''' part.
    ''' </summary>
    Private Const l_angle As Byte = &H3C, r_angle As Byte = &H3E, slash As Byte = &H2F, _
                  E_char As Byte = &H45, L_char As Byte = &H4C, S_char As Byte = &H53

    Sub New(ByVal ipArg As String, ByVal evFormArg As Form)
        ipAddress = ipArg
        eventForm = evFormArg
    End Sub
    ''' <summary>
    ''' Must follow the constructor. The thread runs until StopClientThread, an unexpected socket
    ''' error, or a failed connect.
    ''' </summary>
    Sub StartClientThread()
        ClientThread = New Thread(AddressOf ClientEventThread)
        ClientThread.Name = "GPLEvents"
        ClientThread.Priority = ThreadPriority.BelowNormal
        bEnabled = True
        ClientThread.Start()
    End Sub
    ''' <summary>
    ''' The worker checks bEnabled only after Receive returns or times out after 100 ms, so Join
    ''' waits for that; if five seconds pass, the thread is interrupted and aborted.
    ''' </summary>
    Sub StopClientThread()
        bEnabled = False
        If Not ClientThread Is Nothing Then
            If ClientThread.Join(5000) = False Then
                ClientThread.Interrupt()
                ClientThread.Abort()
                Console.WriteLine("Aborting Event Thread")
            End If
        End If
        isEvents = False
    End Sub
    ReadOnly Property isConnected() As Boolean
        Get
            Return ((Not evSocket Is Nothing) AndAlso evSocket.Connected)
        End Get
    End Property
    ''' <summary>
    ''' QueueEvent keeps at most one entry per event code, so removing the first output entry drops
    ''' all output text still waiting in the unsent batch; text already raised to the form is not
    ''' affected.
    ''' </summary>
    Sub ClearOutput() ' clear output on next pass through this object
        Dim n As Integer
        SyncLock eventListLock
            If eventList Is Nothing Then Exit Sub
            For n = 0 To eventList.Count - 1
                If CType(eventList(n), GPLEventObj).EventCode = GPLEventObj.GPLEvents.EventOutput Then
                    eventList.RemoveAt(n)
                    Exit Sub
                End If
            Next
        End SyncLock
    End Sub
    ''' <summary>
    ''' Returns True without reconnecting while isEvents is set. A failed connect closes the client
    ''' and rethrows, which ends ClientEventThread through its outer Catch.
    ''' </summary>
    Private Function ConnectEvents(ByVal IpAddress As String, ByVal Port As Integer) As Boolean
        Try
            If Not isEvents Then
                evClient = New System.Net.Sockets.TcpClient
                evSocket = evClient.Client
                evSocket.NoDelay = True
                Communications.GplSetConnection(evClient)
                evSocket.ReceiveBufferSize = bufferSize
                ' The 100 ms timeout makes Receive return regularly, so PollEvent can release held
                ' batches and bEnabled is checked even when no data arrives.
                evSocket.ReceiveTimeout = 100

                evSocket.Connect(System.Net.IPAddress.Parse(IpAddress), Port)
                isEvents = True
            End If
        Catch ex As Exception
            isEvents = False
            evClient.Close()
            Throw ex
        End Try
        Return isEvents
    End Function
    ''' <summary>
    ''' evClient is cleared after closing so that a second call does nothing.
    ''' </summary>
    Private Function DisConnect() As Boolean
        Try
            If Not evClient Is Nothing Then
                evClient.Close()
                Communications.GplClearConnection(evClient)
                evClient = Nothing
            End If
        Catch ex As Exception
            isEvents = False
        End Try
    End Function
    Private Sub DoRaiseMainEvent(ByVal e As ArrayList)
        RaiseEvent GplEvent(e)
    End Sub
    Private Sub RaiseMainEvent(ByVal e As ArrayList)
        If eventForm Is Nothing Then Exit Sub
        ' BeginInvoke queues the handler on the UI thread and returns without waiting for it.
        eventForm.BeginInvoke(New RaiseMainEventDelegate(AddressOf DoRaiseMainEvent), New Object() {e})
    End Sub
    ''' <summary>
    ''' Before adding, removes the most recent queued event with the same code, so each code appears
    ''' at most once. For output events the older text goes in front, so pending "ab" and new "cd"
    ''' become one entry "abcd". If no batch is held (eventListTime is NullTime) or the list passes
    ''' 1000 entries, the list is raised at once and the next 100 ms are held.
    ''' </summary>
    Private Sub QueueEvent(ByVal nMess As GPLEventObj)
        Dim n As Integer
        SyncLock eventListLock
            If eventList Is Nothing Then
                eventList = New ArrayList
            Else
                Dim evCode As GPLEventObj.GPLEvents = nMess.EventCode
                For n = eventList.Count - 1 To 0 Step -1
                    Dim ev As GPLEventObj = CType(eventList(n), GPLEventObj)
                    If evCode = ev.EventCode Then
                        If evCode = GPLEventObj.GPLEvents.EventOutput Then
                            nMess.EventData = ev.EventData + nMess.EventData
                        End If
                        eventList.RemoveAt(n)
                        Exit For
                    End If
                Next
            End If
            eventList.Add(nMess)
            If eventListTime = NullTime OrElse eventList.Count > 1000 Then
                RaiseMainEvent(eventList)
                ' Dropping the reference hands the raised list to the form; later events start a
                ' new list.
                eventList = Nothing
                eventListTime = DateTime.Now.AddMilliseconds(100)
            End If
        End SyncLock
    End Sub
    ''' <summary>
    ''' Called on each pass of the receive loop. Once the hold time has passed, it clears the hold
    ''' even when nothing is queued, so the first event after a quiet spell goes out immediately.
    ''' </summary>
    Private Sub PollEvent()
        SyncLock eventListLock
            If eventListTime <> NullTime Then
                If DateTime.Now > eventListTime Then
                    eventListTime = NullTime
                    If Not eventList Is Nothing Then
                        RaiseMainEvent(eventList)
                        eventList = Nothing
                    End If
                End If
            End If
        End SyncLock
    End Sub
    ''' <summary>
    ''' Searches arr from sindex for a complete message: &lt;E&gt;, a body and a closing &lt;/E&gt;.
    ''' If the body starts with &lt;L&gt;n&lt;/L&gt;, the n payload bytes after &lt;/L&gt; are
    ''' skipped, so '&lt;' bytes inside the payload are not taken for tags. On success sindex is the
    ''' first body byte, eindex is the '&lt;' of &lt;/E&gt; and stt is 0; otherwise stt is 1 and
    ''' both indexes are left unchanged. For "&lt;E&gt;3,1&lt;L&gt;5&lt;/L&gt;hello&lt;/E&gt;" the
    ''' length digit sits at 9 and &lt;/L&gt; at 10, so slen becomes 5 + 10 + 4 = 19, giving sindex
    ''' 3 and eindex 19.
    ''' </summary>
    Private Shared Sub FindEvent(ByRef arr() As Byte, ByRef sindex As Integer, ByRef eindex As Integer, ByRef stt As Integer)
        Dim e, start, n As Integer

        n = arr.Length
        e = sindex - 1
        Do
            e = Array.IndexOf(arr, l_angle, e + 1)
            If e >= 0 Then
                If e + 2 < n Then
                    If arr(e + 1) = E_char AndAlso arr(e + 2) = r_angle Then
                        e += 3
                        start = e
                        e = Array.IndexOf(arr, l_angle, e)
                        If e >= 0 AndAlso e + 3 < n Then
                            If arr(e + 1) = L_char AndAlso arr(e + 2) = r_angle Then
                                Dim lstart As Integer = e + 3
                                e = Array.IndexOf(arr, l_angle, lstart)
                                ' A missing or cut-off </L> means the rest has not arrived yet, so
                                ' the search ends without a message instead of failing.
                                If e < 0 OrElse e + 4 >= n Then Exit Do
                                If arr(e + 1) <> slash OrElse _
                                   arr(e + 2) <> L_char OrElse _
                                   arr(e + 3) <> r_angle Then
                                    Throw New System.Exception("EventClient Class: Message Parsing Error")
                                End If
                                ' The length is the decimal text between <L> and </L>; text that
                                ' is not a number throws from CInt.
                                Dim slen As Integer = CInt(Encoding.UTF8.GetString(arr, lstart, e - lstart))
                                If slen <= 0 Then
                                    Throw New System.Exception("EventClient Class: Message Parsing Error")
                                End If
                                slen += e + 4
                                If slen >= n Then Exit Do
                                e = Array.IndexOf(arr, l_angle, slen)
                                If e < 0 OrElse e + 3 >= n Then Exit Do
                            End If
                            ' Takes the first </E> at or after this point. A body without an L
                            ' part, such as one with an S tag, is scanned from its first '<'.
                            Do
                                If arr(e + 1) = slash AndAlso _
                                   arr(e + 2) = E_char AndAlso _
                                   arr(e + 3) = r_angle Then
                                    sindex = start
                                    eindex = e
                                    stt = 0
                                    Exit Sub
                                End If
                                e = Array.IndexOf(arr, l_angle, e + 1)
                                If e < 0 OrElse e + 3 >= n Then Exit Do
                            Loop
                        End If
                        ' If no complete </E> follows, the search ends here instead of trying a
                        ' later <E>.
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop
        stt = 1
    End Sub
    ''' <summary>
    ''' The outer loop reconnects whenever the peer closes, and the inner loop receives, frames and
    ''' decodes. Any other exception is logged and ends the thread, and DisConnect runs on both exit
    ''' paths.
    ''' </summary>
    Private Sub ClientEventThread()
        Try
            Dim stt As Integer
            Dim evMess As GPLEventObj
            Dim memBuff() As Byte = Nothing
            Dim rcvBuff(bufferSize) As Byte
            While ConnectEvents(ipAddress, 1403)
                ' A new connection starts with an empty buffer and no pending or held batch, so
                ' fragments and events from the old connection are dropped.
                Array.Resize(memBuff, 0)
                SyncLock eventListLock
                    eventList = Nothing
                    eventListTime = NullTime
                End SyncLock
                Do
                    Dim rcv As Integer
                    Try
                        evSocket.Blocking = True
                        rcv = evSocket.Receive(rcvBuff)
                    Catch e As SocketException
                        Select Case e.ErrorCode
                            Case 10035, 10060 ' WSAEWOULDBLOCK, WSAETIMEDOUT
                                rcv = -1
                            Case Else
                                Throw e
                        End Select
                    End Try
                    If Not bEnabled Then Exit Try
                    PollEvent()
                    ' rcv is -1 after a timeout, so only data or a close goes further; 0 means the
                    ' peer closed.
                    If rcv >= 0 Then
                        If rcv = 0 Then
                            DisConnect()
                            isEvents = False
                            Exit Do
                        End If 'connection closed
                        Dim msize As Integer = memBuff.Length
                        Array.Resize(memBuff, msize + rcv)
                        Array.Copy(rcvBuff, 0, memBuff, msize, rcv)
                        ' The search starts at 0 on each pass because memBuff holds only bytes not
                        ' yet consumed.
                        Dim si As Integer = 0
                        Dim ei As Integer = msize
                        FindEvent(memBuff, si, ei, stt)
                        If stt <= 0 Then
                            Do
                                evMess = DecodeMessage(memBuff, si, ei)
                                QueueEvent(evMess)
                                ' Skips the four bytes of </E> to continue after the message just
                                ' decoded.
                                si = ei + 4
                                FindEvent(memBuff, si, ei, stt)
                                If stt > 0 Then Exit Do
                            Loop
                            ' Moves the unconsumed tail, such as the start of a message still
                            ' arriving, to the front so the next Receive is appended after it.
                            rcv = memBuff.Length - si
                            Array.Copy(memBuff, si, memBuff, 0, rcv)
                            Array.Resize(memBuff, rcv)
                        End If
                    End If
                Loop
            End While
        Catch e As Exception
            Console.WriteLine("ClientEventThread: " & e.Message)
        End Try
        DisConnect()
    End Sub
    ''' <summary>
    ''' Decodes the body between spos and epos, as FindEvent returned them. A body of "code,thread"
    ''' followed by an L part fills EventCode, EventThread and EventData. One followed by an S part
    ''' also fills StatusCode and StatusString from the text inside the S tags. A body without tags
    ''' fills only EventCode, read from its first byte. An unknown or malformed tag throws a format
    ''' error. For "3,1&lt;L&gt;5&lt;/L&gt;hello", the header is "3,1", the length is 5 and
    ''' EventData is "hello".
    ''' </summary>
    Private Function DecodeMessage(ByRef msg() As Byte, ByVal spos As Integer, ByVal epos As Integer) As GPLEventObj
        Dim ev As New GPLEventObj
        Dim si, lOpen, lClose, sOpen, sClose, sz As Integer

        lOpen = -1
        lClose = -1
        sOpen = -1
        sClose = -1
        si = Array.IndexOf(msg, l_angle, spos, epos - spos)
        If si >= 0 Then
            If si + 3 <= epos Then
                Select Case msg(si + 1)
                    Case L_char
                        If msg(si + 2) <> r_angle Then GoTo errorpart
                        lOpen = si
                        ' Searches the rest of the body, up to epos, for the closing L tag.
                        si = Array.IndexOf(msg, l_angle, si + 1, epos - si)
                        If si >= 0 AndAlso si + 3 <= epos AndAlso _
                           msg(si + 1) = slash AndAlso _
                           msg(si + 2) = L_char AndAlso _
                           msg(si + 3) = r_angle Then
                            lClose = si
                        Else
                            GoTo errorpart
                        End If
                    Case S_char
                        ' The S tags are eight bytes opening and nine closing, so the status body
                        ' runs from sOpen + 8 up to sClose.
                        If si + 7 > epos OrElse msg(si + 7) <> r_angle Then GoTo errorpart
                        sOpen = si
                        si = Array.IndexOf(msg, l_angle, si + 1, epos - si)
                        If si >= 0 AndAlso si + 8 <= epos AndAlso _
                           msg(si + 1) = slash AndAlso _
                           msg(si + 2) = S_char AndAlso _
                           msg(si + 8) = r_angle Then
                            sClose = si
                        Else
                            GoTo errorpart
                        End If
                    Case Else
                        GoTo errorpart
                End Select
            Else
                GoTo errorpart
            End If
        End If
        If sOpen >= 0 Then
            sz = sOpen - spos
            Dim s1() As String = Encoding.UTF8.GetString(msg, spos, sz).Split(",")
            ev.EventCode = CType(s1(0), Integer)
            ev.EventThread = s1(1)
            ' With sOpen at 10 and sClose at 30, the status body is bytes 18 to 29, which is 12 bytes.
            sz = sClose - sOpen - 8
            Dim s2() As String = Encoding.UTF8.GetString(msg, sOpen + 8, sz).Split(",")
            ev.StatusCode = CType(s2(0), Integer)
            ev.StatusString = s2(1)
        Else
            If lOpen >= 0 Then
                sz = lOpen - spos
                Dim s1() As String = Encoding.UTF8.GetString(msg, spos, sz).Split(",")
                ev.EventCode = CType(s1(0), Integer)
                ev.EventThread = s1(1)
                ' Skips the three bytes of <L> to get the length of the digit text.
                sz = lClose - lOpen - 3
                sz = CInt(Encoding.UTF8.GetString(msg, lOpen + 3, sz))
                ' The payload starts after the four bytes of </L>.
                ev.EventData = Encoding.UTF8.GetString(msg, lClose + 4, sz)
                GoTo exit_routine
            Else
                ' Only one byte is read, so a body without tags must hold a single-digit code.
                ev.EventCode = CType(Encoding.UTF8.GetString(msg, spos, 1), Integer)
            End If
        End If
        Return ev

errorpart:
        Throw New System.Exception("EventClient Class: Message Format Error")
exit_routine:
        Return ev

    End Function
End Class
''' <summary>
''' Data holder for one decoded event; which fields are filled depends on the form of the message,
''' as DecodeMessage shows.
''' </summary>
Public Class GPLEventObj
    Enum GPLEvents
        EventPowerState = 0
        EventThreadState
        EventErrorStatus
        EventOutput
        ' The same codes by the editor's names.
        NoEvent = EventPowerState
        ThreadEvent = EventThreadState
        ErrorEvent = EventErrorStatus
        Informational = EventOutput
    End Enum

    ''' <summary>
    ''' Filled only for messages with an S status part.
    ''' </summary>
    Public StatusString As String
    Public StatusCode As Integer
    Public EventCode As GPLEvents
    Public EventThread As String
    ''' <summary>
    ''' Filled only for messages with an L payload; for output events QueueEvent may join several
    ''' payloads into it.
    ''' </summary>
    Public EventData As String
    Public EventValid As Boolean = False
End Class
