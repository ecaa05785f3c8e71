' Wraps one TCP text connection to a GPL controller. Connect opens the socket and the two streams
' that every command then shares: NetStrm for writing and RdStrm for reading. Each command method
' builds an ASCII line ending in CRLF, pauses ComTimer and writes the line. Except in
' SendCmdNoWait, it then blocks in ReadMessageObject until a reply running from <DATA> to
' </STATUS> arrives, and DecodeMessage splits that reply into data and status. Typed wrappers
' parse the data text into the nested result classes, while transport failures disconnect and
' raise GplCommError. ComTimer restarts after each exchange, so after 20 s of silence its tick can
' send a keep-alive line; if that write fails, a flag makes later commands throw until Connect
' runs again.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text


''' <summary>
''' Holds the per-connection state that all command methods share: client, streams, timer and flags.
''' Each write is followed by a blocking read on the shared RdStrm, so the reply that is read
''' belongs to whichever command wrote last.
''' </summary>
Public Class Communications

#Region "Objects"

    ''' <summary>
    ''' A decoded reply. objData is the text between the DATA tags, objStatusCode and objStatusDesc
    ''' come from the STATUS section, and objRawMessage keeps the whole reply. A fresh instance
    ''' (code 0, empty data, not valid) is what SendCmd returns when it reads nothing.
    ''' </summary>
    Public Class MessageObj
        Public objData As String = ""
        Public objStatusCode As Integer = 0
        Public objStatusDesc As String = ""
        ''' <summary>
        ''' DecodeMessage sets this True once it has cut out a status section; ReadMessageObject
        ''' leaves it False on any read failure.
        ''' </summary>
        Public objValid As Boolean = False
        Public objRawMessage As String = ""

        ''' <summary>Start options that RunProject takes in its stack-size place; None sends none.</summary>
        Enum StartFlags
            None = 0
        End Enum
    End Class

    ''' <summary>
    ''' Result of the project commands (unload, run, compile, load); objResults carries the reply's
    ''' data text. When RunProject fails it returns code -1 with the exception message.
    ''' </summary>
    Public Class CmdStatus
        Public objStatusCode As Integer = 0
        Public objStatusDesc As String = ""
        Public objValid As Boolean = False
        Public objResults As String = ""
    End Class


    ''' <summary>
    ''' One data ID address and its value. objDataID, the two unit numbers and objArrayIdx form the
    ''' key sent in PC(...) or PD ..., and DecodeDataID fills the description, value and objIsString
    ''' from the reply. DataIdPut and DataIdGet reject a zero objDataID.
    ''' </summary>
    Public Class DataIDObj
        Public objDataID As Integer = 0
        Public objDataUnit1 As Integer = 0
        Public objDataUnit2 As Integer = 0
        Public objArrayIdx As Integer = 0
        Public objDataIDdescription As String = ""
        Public objDataValue As String = ""
        Public objStatusCode As Integer = 0
        Public objStatusDesc As String = ""
        ''' <summary>
        ''' Nothing converts to False for a Boolean; DecodeDataID sets this True when the value text
        ''' is not numeric.
        ''' </summary>
        Public objIsString As Boolean = Nothing
        Public objIsValid As Boolean = False
    End Class

    ''' <summary>
    ''' Filled by GetMemoryStatus; the four numbers stay zero unless the reply status is 0 and both
    ''' report lines parse.
    ''' </summary>
    Public Class MemoryStatusObj
        Public objTotalFree As Single
        Public objTotalUsed As Single
        Public objNumberFree As Integer
        Public objNumberUsed As Integer
        Public objStatusCode As Integer = 0
        Public objStatusDesc As String = ""
        Public objIsValid As Boolean = False
        Public objRawMessage As String = ""
    End Class


    ''' <summary>
    ''' ThreadShow uses it in two ways. For a named thread with a full reply it fills the
    ''' single-thread fields (name, state, status, location); otherwise it fills the parallel
    ''' objThreadList and objThreadStt arrays. ThreadShowAll returns one instance per thread line.
    ''' </summary>
    Public Class ThreadStatusObj
        Inherits MessageObj

        Public objThreadName As String
        ''' <summary>
        ''' Idle is 0, so a state text that matches none of the parsing Select cases leaves
        ''' objThreadState, or an objThreadStt slot, at Idle.
        ''' </summary>
        Enum ThreadState
            Idle
            Running
            Paused
            ThreadError
            ' THREAD_INVALID marks a thread not listed. The other names that the editor reads are
            ' other names of the parsed states; ToString gives one name a value, in this order the
            ' parsed state's, or NOT_RUNNING for Idle.
            THREAD_INVALID
            THREAD_EX_FG = Running
            THREAD_EX_BG = Running
            Cycle_Stop = Paused
            Blank = Idle
            NOT_RUNNING = Idle
            Not_Defined = Idle
            Neg1_One = Idle
            Ended = Idle
        End Enum

        Public objThreadState As ThreadState
        Public objProjectName As String
        Public objProcessName As String
        Public objProcessLine As Integer
        Public objFileName As String
        Public objLineNumber As Integer
        Public objThreadStatus As Integer
        Public objThreadStatusString As String

        ''' <summary>
        ''' Parallel arrays: objThreadStt(i) holds the state of the thread named in
        ''' objThreadList(i).
        ''' </summary>
        Public objThreadList() As String
        Public objThreadStt() As ThreadState
    End Class

    ''' <summary>
    ''' Parallel arrays with one slot per breakpoint line of the Show Break reply, filled by
    ''' BreakPointShow in reply order; all of them stay Nothing when the reply data is empty.
    ''' </summary>
    Public Class BreakPointObj
        Inherits MessageObj
        Public objBreakNumber() As Integer
        Public objProjectName() As String
        Public ObjProcessName() As String
        Public ObjProcessLine() As Integer
        Public ObjFileName() As String
        Public ObjFileLine() As Integer
        Public ObjHitCount() As Integer
    End Class

    ''' <summary>
    ''' Parallel arrays with one slot per stack frame line, filled by StackShow in the reply's
    ''' column order.
    ''' </summary>
    Public Class StackObj
        Inherits MessageObj
        Public objFrameNumber() As Integer
        Public objProjectName() As String
        Public objProcessName() As String
        Public objProcessLine() As Integer
        Public objFileName() As String
        Public objFileLine() As Integer
        Public objFrameSize() As Integer
    End Class
    ''' <summary>
    ''' Parallel arrays with one slot per line of the ErrorLog reply; GetErrorMessages fills them
    ''' according to each line's shape.
    ''' </summary>
    Public Class ErrorObj
        Inherits MessageObj
        Public objErrorDate() As String
        Public objErrorThread() As String
        Public objErrorNumber() As Integer
        Public objErrorDescription() As String
    End Class

    ''' <summary>
    ''' One trimmed entry per line of the dir reply, filled by GetDirList.
    ''' </summary>
    Public Class DirObj
        Inherits MessageObj
        Public objDir() As String
    End Class

    ''' <summary>
    ''' objVariableValue holds the reply data split into lines by VariableShow, SetGlobal and
    ''' GetGlobal.
    ''' </summary>
    Public Class VariableObj
        Inherits MessageObj
        Public objVariableName As String
        Public objVariableType As String
        Public objVariableValue() As String
    End Class

    ''' <summary>
    ''' Thrown by CheckConnection after a keep-alive write has failed; GPLErrorType records which
    ''' condition raised it.
    ''' </summary>
    Public Class GPLMessageException
        Inherits ApplicationException

        Enum ExceptionType
            CommunicationTimeout
            MessageFormatError
        End Enum

        Dim messageType As ExceptionType

        ''' <summary>
        ''' Every branch returns the stored value, so the getter yields exactly what the setter
        ''' stored.
        ''' </summary>
        Property GPLErrorType() As ExceptionType
            Get
                Select Case messageType
                    Case ExceptionType.CommunicationTimeout
                        Return ExceptionType.CommunicationTimeout
                    Case ExceptionType.MessageFormatError
                        Return ExceptionType.MessageFormatError
                    Case Else
                        Return messageType
                End Select
            End Get

            Set(ByVal Value As ExceptionType)
                messageType = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the same fixed text whatever GPLErrorType holds, so callers tell the cases apart
        ''' by GPLErrorType, not by Message.
        ''' </summary>
        Overrides ReadOnly Property Message() As String
            Get
                Return "Communication Timeout"
            End Get
        End Property
    End Class
#End Region '-- Objects

#Region "Enumerations"
    ''' <summary>
    ''' Selects the keyword that GplShow and GplSet put after Show or Set. lfc has the same value as
    ''' StartupLog, so both produce Startup. SysWatch has a case in neither method.
    ''' </summary>
    Enum Switch
        Thread
        DIO
        Break
        NoBreak
        SysWatch
        Variable
        Stack
        StartupLog
        ErrorLog
        lfc = StartupLog
    End Enum

    ''' <summary>
    ''' Data IDs that the editor reads and writes by name: 234 is the power state that the pendant
    ''' also reads, 241 the power switch it writes; the others are this project's numbering.
    ''' </summary>
    Enum DataIdCodes
        eStat_SysState = 234
        eStat_SwitchPwrState = 241
        eGPL_RobotSpeedOverride = 650
        eStat_HomePos = 660
        eConfig_HomeAllState = 661
        eWeb_GPLSetWebPrompt = 1701
    End Enum

    ''' <summary>
    ''' ThreadStep maps these to -into, -over, -out or -noerror; StepNext adds no option.
    ''' </summary>
    Enum StepFlags
        StepNext
        StepInto
        StepOver
        StepOut
        StepNoError
    End Enum

    ''' <summary>
    ''' Field positions 0 to 8 in a single-thread reply, used as indexes into the comma-split fields
    ''' in ThreadShow and the pipe-split fields in ThreadShowAll. A reply needs all nine fields for
    ''' these indexes to be valid.
    ''' </summary>
    Private Enum TMess
        ThreadName
        ThreadState
        StatusCode
        StatusString
        ProjectName
        ProcessName
        ProcessLine
        FileName
        FileLine
    End Enum
#End Region '-- Enumerations

#Region "Members"

    ''' <summary>
    ''' Nothing while disconnected. isConnected reads this client's Connected flag, so every
    ''' command's connection check depends on this field.
    ''' </summary>
    Dim comClient As TcpClient
    ''' <summary>
    ''' A Windows Forms timer, so Tick runs on the UI thread. Every exchange disables and then
    ''' re-enables it, which restarts the countdown, so Tick fires only after a full interval
    ''' without traffic.
    ''' </summary>
    Dim WithEvents ComTimer As New System.Windows.Forms.Timer
    Dim gplCommandPort As Integer = 1402


    Dim IsLoggingEnabled As Boolean = False   ' Logging Enable/Disable

    Dim bDataModified As Boolean                    ' Flag to indicate that data has been modified (for File Save)

    ''' <summary>
    ''' Set only after a successful Connect and cleared when Connect throws. DisConnect leaves them,
    ''' so IPAddress and PortAddress still report the last session.
    ''' </summary>
    Dim LastIPAddress As String = ""
    Dim LastPort As Integer = 0

    Dim ComKeepAlive As Boolean = False             ' Send \r\n periodically to keep TCP Connection alive
    ''' <summary>
    ''' Set only when a keep-alive write fails in ComTimer_Tick. While True, CheckConnection makes
    ''' every command throw; Connect clears it when it opens a new connection.
    ''' </summary>
    Dim ComTimedOut As Boolean = False              ' Comm Timeout

    ''' <summary>
    ''' NetStrm carries all writes, and RdStrm wraps the same socket stream for line reads, so both
    ''' must be replaced together, as Connect does.
    ''' </summary>
    Dim NetStrm As NetworkStream
    Dim RdStrm As System.IO.StreamReader

    ''' <summary>
    ''' Event-channel client started by ConnectEvent. Connect stops and drops it, so ConnectEvent
    ''' must be called again after each Connect.
    ''' </summary>
    Public GplEvents As EventClientClass

    ''' <summary>
    ''' GplCommTransaction follows each completed exchange and GplCommError each transport failure;
    ''' the two log events fire only while EnableMessageLogging is on.
    ''' </summary>
    Public Event GplCommTransaction()
    Public Event GplLogSendMessage(ByVal Message As String)
    Public Event GplLogRecieveMessage(ByVal Message As String)
    Public Event GplCommError()

#End Region '-- Members

#Region "Connection Methods"
    ''' <summary>
    ''' If already connected, returns True at once without touching the socket. Otherwise it creates
    ''' a client with Nagle disabled, parses the address (a malformed string throws into the Catch),
    ''' connects and polls Connected. On success it opens both streams, records the address and
    ''' starts the timer. On any exception it closes a client that never connected, clears the last
    ''' address and rethrows.
    ''' </summary>
    Public Function Connect(ByVal IpAddress As String, ByVal Port As Integer) As Boolean
        ' Connect to GPL Server

        If Me.GplEvents IsNot Nothing Then Me.GplEvents.StopClientThread()
        ' The event client is dropped even when the command connection is already open, so every
        ' call to Connect ends event delivery until ConnectEvent runs.
        Me.GplEvents = Nothing
        Try
            'reset gpl service connection status

            Connect = isConnected

            If Not Connect Then
                ' 20000 ms of idle time passes before ComTimer_Tick fires.
                ComTimer.Interval = 20000               'Timeout -- may need to be adjustable
                Me.ComTimedOut = False
                'connect
                Dim interations As Integer
                comClient = New TcpClient
                comClient.NoDelay = True
                GplSetConnection(comClient)

                Dim connectIP As System.Net.IPAddress
                connectIP = System.Net.IPAddress.Parse(IpAddress)


                comClient.Connect(connectIP, Port)
                ' Re-checks Connected after the synchronous Connect; with 0 To 200 and a 100 ms
                ' sleep it waits at most about 20 s before returning False.
                For interations = 0 To 200
                    Connect = Me.isConnected

                    If Connect = True Then
                        Exit For
                    End If

                    System.Threading.Thread.Sleep(100)

                Next

                ' Returning False here leaves comClient set, but the streams, recorded address and
                ' timer untouched.
                If Not Connect Then
                    Exit Function
                End If
                NetStrm = Me.comClient.GetStream
                ' The StreamReader buffers bytes beyond the line it returns, so replies must
                ' always be read through RdStrm, never straight from NetStrm.
                Me.RdStrm = New System.IO.StreamReader(comClient.GetStream)
                Me.LastIPAddress = IpAddress
                Me.LastPort = Port

                ' Started here only after a successful connect; each command later disables and
                ' re-enables it around its exchange.
                Me.ComTimer.Enabled = True
                RaiseEvent GplCommTransaction()

            End If

        Catch ex As Exception

            ' Only a client that never reached Connected is closed here, so an already connected
            ' client survives a failed call.
            If Me.comClient IsNot Nothing AndAlso Not Me.comClient.Connected Then
                Me.comClient.Close()
                Me.comClient = Nothing
            End If
            Me.LastIPAddress = ""
            Me.LastPort = 0
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Starts the event client only while the command connection is up; otherwise it returns the
    ''' current GplEvents, which is Nothing right after Connect.
    ''' </summary>
    Public Function ConnectEvent(ByVal IpAddress As String, ByVal evForm As Form) As EventClientClass

        If Me.isConnected Then
            GplEvents = New EventClientClass(IpAddress, evForm)
            GplEvents.StartClientThread()

        End If
        ConnectEvent = GplEvents

    End Function

    ''' <summary>
    ''' Closes the client, waits in GplClearConnection and stops the event thread. Exceptions are
    ''' swallowed, so the error paths in ReadMessageObject, DataIdPut, DataIdGet and RunProject can
    ''' call it freely. GplEvents itself is kept.
    ''' </summary>
    Public Function DisConnect() As Boolean
        Try
            If Me.comClient IsNot Nothing Then
                Me.comClient.Close()
                GplClearConnection(Me.comClient)
                Me.comClient = Nothing
            End If

            If Not GplEvents Is Nothing Then
                GplEvents.StopClientThread()
            End If
        Catch ex As Exception

        End Try
        ' Placed after the Try so the timer stops even when closing the client failed.
        Me.ComTimer.Enabled = False 'no matter what
    End Function

    Public Sub ClearOutputEvents()
        If Me.GplEvents IsNot Nothing Then
            GplEvents.ClearOutput()
        End If
    End Sub


    ''' <summary>
    ''' True while the client reports Connected; it turns False after any DisConnect, since that
    ''' sets comClient to Nothing.
    ''' </summary>
    ReadOnly Property IsActive() As Boolean 'Check connection status
        Get
            Return Me.isConnected
        End Get
    End Property
    ReadOnly Property IPAddress() As String
        Get
            Return Me.LastIPAddress
        End Get
    End Property
    ReadOnly Property PortAddress() As Integer
        Get
            Return Me.LastPort
        End Get
    End Property

    ''' <summary>
    ''' ComTimer_Tick reads this at each tick; when it is off, idle ticks only write to the console.
    ''' </summary>
    Property KeepAlive() As Boolean
        Get
            Return Me.ComKeepAlive
        End Get
        Set(ByVal Value As Boolean)
            Me.ComKeepAlive = Value
        End Set
    End Property

    Property EnableMessageLogging() As Boolean
        Get
            Return Me.IsLoggingEnabled
        End Get
        Set(ByVal Value As Boolean)
            Me.IsLoggingEnabled = Value
        End Set
    End Property

    ''' <summary>
    ''' DataIdPut sets this True for IDs outside its exempt ranges; only this setter can set it back
    ''' to False.
    ''' </summary>
    Property DataModified() As Boolean
        Get
            Return Me.bDataModified
        End Get
        Set(ByVal Value As Boolean)
            Me.bDataModified = Value
        End Set
    End Property


#End Region '-- Connection Methods

#Region "Send Recieve Methods"
    ''' <summary>
    ''' Checks the timeout flag and the connection, pauses the timer, writes the text plus CRLF,
    ''' then blocks until ReadMessageObject returns the reply. An empty OutData still sends a bare
    ''' CRLF but reads nothing and returns a blank MessageObj. Read failures come back as code -999
    ''' rather than as exceptions; the connection checks and a failed write do throw.
    ''' </summary>
    Public Function SendCmd(ByVal OutData As String) As MessageObj
        ' Sends the GPL command and returns the message as a MessageObj

        Me.CheckConnection()

        If Not Me.isConnected Then Throw New Exception("Not Connected to Controller")
        Me.ComTimer.Enabled = False

        Dim databyte() As Byte
        ' ASCII encoding turns any character outside 0 to 127 into a question mark, so commands
        ' and values must be plain ASCII.
        databyte = Encoding.ASCII.GetBytes(OutData & vbCrLf)
        If Me.IsLoggingEnabled Then
            RaiseEvent GplLogSendMessage(OutData & vbCrLf)
        End If
        NetStrm.Write(databyte, 0, databyte.Length)

        SendCmd = New MessageObj
        If OutData.Length > 0 Then
            SendCmd = ReadMessageObject()
        End If
        Me.ComTimer.Enabled = True
        RaiseEvent GplCommTransaction()
    End Function

    ''' <summary>
    ''' Same checks and write as SendCmd, but returns a blank MessageObj without reading. Any reply
    ''' the controller sends stays in RdStrm, and the next ReadMessageObject reaches it first.
    ''' </summary>
    Public Function SendCmdNoWait(ByVal OutData As String) As MessageObj
        ' Sends the GPL command without waiting for a reply
        Me.CheckConnection()

        If Not Me.isConnected Then Throw New Exception("Not Connected to Controller")
        Me.ComTimer.Enabled = False

        Dim databyte() As Byte
        databyte = Encoding.ASCII.GetBytes(OutData & vbCrLf)

        If Me.IsLoggingEnabled Then
            RaiseEvent GplLogSendMessage(OutData & vbCrLf)
        End If
        ' Flush does nothing to data on a NetworkStream; the write below goes straight to the
        ' socket.
        NetStrm.Flush()
        NetStrm.Write(databyte, 0, databyte.Length)
        Dim Result As New MessageObj

        Me.ComTimer.Enabled = True
        RaiseEvent GplCommTransaction()

        Return Result

    End Function

    Public Function GetMemoryStatus() As MemoryStatusObj
        Dim MessageObj As New MessageObj
        Dim MemoryStatusObj As New MemoryStatusObj
        Dim CmdString As String = "memory"
        Dim ReportText() As String
        Dim ReportLine() As String
        Try
            MessageObj = Me.SendCmd(CmdString)
            MemoryStatusObj.objRawMessage = MessageObj.objRawMessage
            MemoryStatusObj.objStatusCode = MessageObj.objStatusCode
            MemoryStatusObj.objStatusDesc = MessageObj.objStatusDesc

            ' Parsing is tried only for status 0. Any other status returns the object with zero
            ' sizes and the copied status, and a malformed status-0 report throws to the caller.
            If MemoryStatusObj.objStatusCode = 0 Then
                ReportText = MessageObj.objData.Split(vbCr)
                Dim st() As Char = {",", ":"}
                ReportLine = ReportText(1).Split(st)
                Dim RepLine2() As String
                RepLine2 = ReportText(2).Split(st)

                MemoryStatusObj.objTotalFree = CSng(ReportLine(1).ToLower.Trim("mb"))
                MemoryStatusObj.objNumberFree = CInt(ReportLine(3))
                MemoryStatusObj.objTotalUsed = CSng(RepLine2(1).ToLower.Trim("mb"))
                MemoryStatusObj.objNumberUsed = CInt(RepLine2(3))
            End If

        Catch ex As Exception
            If MessageObj.objStatusCode < 0 Then
                MemoryStatusObj.objStatusCode = MessageObj.objStatusCode
                MemoryStatusObj.objStatusDesc = MessageObj.objStatusDesc
            Else
                Throw ex

            End If

        End Try

        Return MemoryStatusObj
    End Function

    ''' <summary>
    ''' Reads a reply line by line from RdStrm. Lines before the one holding &lt;data&gt; (in any
    ''' case) are discarded, then lines are appended until &lt;/status&gt; appears, and the text
    ''' from the data tag onward is decoded. The closing tag is tested only after at least one more
    ''' line is appended, so a reply spans two or more lines. Any exception yields code -999,
    ''' disconnects and raises GplCommError, and nothing is then decoded or logged.
    ''' </summary>
    Public Function ReadMessageObject() As MessageObj
        ' Reads a reply from the GPL Server and returns it as a MessageObj
        Dim buff As String = ""

        ReadMessageObject = New MessageObj

        Try
            Dim ScratchBuff() As Char = New Char(2) {}

            'Trap For Comm Timeout
            Dim Idx As Integer
            Do
                Dim sLine As String = Me.RdStrm.ReadLine
                ' ReadLine returns Nothing once the controller closes the socket; throwing here
                ' sends that case down the -999 path instead of looping.
                If sLine Is Nothing Then Throw New System.IO.IOException("Connection closed")
                buff = sLine & vbCrLf
                ' InStr returns a 1-based position or 0, and Loop Until converts it to Boolean, so
                ' any nonzero position ends the loop.
                Idx = InStr(buff.ToLower, "<data>")
            Loop Until Idx
            ' Mid is 1-based, so this keeps the text from the tag itself onward: with Idx 3,
            ' xx<DATA>... becomes <DATA>.... Only the search used lowercase, so the original case
            ' is kept.
            buff = Mid(buff, Idx)


            Do
                Dim sLine As String = Me.RdStrm.ReadLine
                If sLine Is Nothing Then Throw New System.IO.IOException("Connection closed")
                buff = buff & sLine & vbCrLf
            Loop Until InStr(buff.ToLower, "</status>")

            ReadMessageObject.objRawMessage = buff
            ' Peek shows the next character code without consuming it; this discards NUL
            ' characters (code 0) that follow the reply so they don't precede the next one.
            While Me.RdStrm.Peek = 0
                Me.RdStrm.Read()
            End While

        Catch ex2 As SocketException
            buff = ""                                       ' Clear to force an "Invalid message error"
            ReadMessageObject.objValid = False
            ReadMessageObject.objStatusCode = -999
            ReadMessageObject.objStatusDesc = "Communication Timeout"
            DisConnect()

            RaiseEvent GplCommError()

        Catch ex As Exception
            buff = ""                                       ' Clear to force an "Invalid message error"
            ReadMessageObject.objValid = False
            ReadMessageObject.objStatusCode = -999
            ReadMessageObject.objStatusDesc = "Communication Timeout"
            DisConnect()
            RaiseEvent GplCommError()
        End Try

        ' Show the received data if it is valid
        If buff.Length > 0 Then
            ' DecodeMessage throws for a reply missing a closing tag; that exception is outside
            ' the Try and reaches the caller.
            ReadMessageObject = DecodeMessage(buff)
            If Me.IsLoggingEnabled Then
                RaiseEvent GplLogRecieveMessage(buff)
            End If
        End If
    End Function

    ''' <summary>
    ''' Cuts the text between &lt;DATA&gt; and &lt;/DATA&gt;, and between &lt;STATUS&gt; and
    ''' &lt;/STATUS&gt;, with case-sensitive tags, then parses the status. Null or empty input
    ''' returns a blank, invalid MessageObj.
    ''' </summary>
    Public Function DecodeMessage(ByVal MessageIn As String) As MessageObj
        ' Takes a message from the Gpl Server and converts to Message Object
        Dim MessageObj As New MessageObj

        If (MessageIn Is Nothing) OrElse (MessageIn.Length = 0) Then Return MessageObj

        MessageObj.objRawMessage = MessageIn

        ' InStr is 1-based. Adding the tag length minus one gives the 0-based index just past the
        ' opening tag, and subtracting one from the closing tag's position gives the 0-based index
        ' of its '<'. For <DATA>ab</DATA>, BeginData = 1+5 = 6 and EndData = 9-1 = 8, so
        ' Substring(6, 2) is ab.
        Dim BeginData As Integer = InStr(MessageIn, "<DATA>") + 5
        Dim EndData As Integer = InStr(MessageIn, "</DATA>") - 1
        Dim BeginStatus As Integer = InStr(MessageIn, "<STATUS>") + 7
        Dim EndStatus As Integer = InStr(MessageIn, "</STATUS>") - 1
        ' A missing closing tag makes its End value -1 and triggers the throw; the raw text goes
        ' to the console first.
        If BeginData <= 0 Or EndData <= 0 Or BeginStatus <= 0 Or EndStatus <= 0 Then
            Console.WriteLine(MessageIn)
            Throw New Exception("Message Format Error")
        End If

        Dim Data As String = MessageIn.Substring(BeginData, EndData - BeginData)
        Dim Status As String = MessageIn.Substring(BeginStatus, EndStatus - BeginStatus)

        MessageObj.objData = Data
        ' Parse Status
        Dim strArray() As String = Status.Split(",")
        If strArray.Length > 0 Then
            Try
                MessageObj.objStatusCode = CInt(strArray(0))
            Catch ex As Exception
                MessageObj.objStatusCode = 0
                Console.WriteLine("Comm.vb:DecodeMessage: " & ex.Message & "," & ex.StackTrace)
            End Try
            MessageObj.objStatusDesc = strArray(1).Trim(Chr(34))      ' Remove ""
            MessageObj.objValid = True
        Else
            MessageObj.objStatusCode = -999
            MessageObj.objStatusDesc = "Message Format Error"

        End If


        DecodeMessage = MessageObj
    End Function
    ''' <summary>
    ''' Turns a reply whose data reads id,unit1,unit2,index,"description"=value into a DataIDObj;
    ''' only the first = separates key from value. An invalid message becomes -999 with the starred
    ''' timeout text, and data without = keeps the reply status with objIsValid False.
    ''' </summary>
    Private Function DecodeDataID(ByVal inMessageObj As MessageObj) As DataIDObj
        ' Takes a message from the Gpl Server and converts to Data ID Object
        Dim DataIDObj As New DataIDObj
        Dim strValue As String

        DataIDObj.objIsValid = False
        If inMessageObj IsNot Nothing Then
            DataIDObj.objStatusCode = inMessageObj.objStatusCode
            DataIDObj.objStatusDesc = inMessageObj.objStatusDesc
            If inMessageObj.objValid = False Then
                DataIDObj.objStatusCode = -999
                DataIDObj.objStatusDesc = "*Communication Timeout*"
            Else


                Dim Equal As Integer = inMessageObj.objData.IndexOf("=")
                If Equal >= 0 Then

                    Dim keyAndValue() As String = New String(1) {}
                    keyAndValue(0) = inMessageObj.objData.Substring(0, Equal)
                    keyAndValue(1) = inMessageObj.objData.Substring(Equal + 1)

                    Dim openQuote As Integer = InStr(keyAndValue(0), Chr(34))
                    ' InStr starts at openQuote+1, the 1-based position just after the first quote,
                    ' so closeQuote is the 0-based index of the closing quote. For a left side like
                    ' 1,0,0,0,"Speed", openQuote = 9 and closeQuote = 14, giving
                    ' Substring(9, 5) = "Speed".
                    Dim closeQuote As Integer = InStr(openQuote + 1, keyAndValue(0), Chr(34)) - 1
                    DataIDObj.objDataIDdescription = keyAndValue(0).Substring(openQuote, closeQuote - openQuote)

                    ' Commas inside the quoted description also split, but only the first four
                    ' fields are read, so such a description doesn't shift them.
                    Dim strInfo() As String = keyAndValue(0).Split(",")
                    DataIDObj.objDataID = CInt(strInfo(0))
                    DataIDObj.objDataUnit1 = CInt(strInfo(1))
                    DataIDObj.objDataUnit2 = CInt(strInfo(2))
                    DataIDObj.objArrayIdx = CInt(strInfo(3))

                    ' A value whose only quotes are at its ends is stored unquoted: "abc" gives
                    ' abc. If a quote remains inside after trimming, the value is kept with its
                    ' outer quotes and only the spaces, CR and LF at its ends are removed.
                    strValue = keyAndValue(1).Trim(Chr(34), " ", Chr(13), Chr(10))

                    If strValue.IndexOf(Chr(34)) < 0 Then
                        DataIDObj.objDataValue = strValue
                    Else
                        DataIDObj.objDataValue = keyAndValue(1).Trim(" ", Chr(13), Chr(10))
                    End If

                    ' Decided from the stored text, so a quoted numeric value such as "12", stored
                    ' as 12, counts as numeric.
                    DataIDObj.objIsString = Not IsNumeric(DataIDObj.objDataValue)

                    DataIDObj.objIsValid = True
                Else
                    DataIDObj.objIsValid = False
                End If

            End If
        End If

        DecodeDataID = DataIDObj
    End Function

#End Region '-- Send Recieve Methods

#Region "Private"
    ''' <summary>
    ''' Throws only while the keep-alive failure flag is set; the separate isConnected test in each
    ''' command covers a dropped connection.
    ''' </summary>
    Private Sub CheckConnection()
        If Me.ComTimedOut Then
            Dim exp As New GPLMessageException
            exp.GPLErrorType = GPLMessageException.ExceptionType.CommunicationTimeout
            Throw exp
        End If
    End Sub

    ''' <summary>
    ''' Runs only after a full interval with no completed exchange. With KeepAlive on, it writes a
    ''' bare CRLF. If that write fails, it sets ComTimedOut, stops the timer and disconnects, and
    ''' commands then throw GPLMessageException until Connect. With KeepAlive off, the timer keeps
    ''' firing at each interval and only logs.
    ''' </summary>
    Private Sub ComTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComTimer.Tick
        If Me.ComKeepAlive = True Then
            Try
                Console.WriteLine("KeepAlive Ping Start")
                Dim databyte() As Byte
                databyte = Encoding.ASCII.GetBytes(vbCrLf)
                NetStrm.Write(databyte, 0, databyte.Length)
                Console.WriteLine("KeepAlive Ping End")

            Catch ex As Exception
                Me.ComTimedOut = True
                ComTimer.Enabled = False
                DisConnect()
            End Try
        Else
            Console.WriteLine("Communication Timeout")
        End If

    End Sub
    ''' <summary>
    ''' Reflects the TcpClient's Connected flag, which tracks the socket's last operation, and is
    ''' False whenever comClient is Nothing.
    ''' </summary>
    Private ReadOnly Property isConnected() As Boolean
        Get
            If comClient IsNot Nothing Then Return comClient.Connected
            Return False
        End Get
    End Property


#End Region

    ''' <summary>
    ''' Polls the socket's Connected flag every 100 ms. If the flag is still set on the eleventh
    ''' check, after about 1 s of sleeps, it shuts down both directions and stops. A client whose
    ''' Client socket is Nothing is left alone.
    ''' </summary>
    Public Shared Sub GplClearConnection(ByVal tclient As System.Net.Sockets.TcpClient)
        Dim sock As Socket = tclient.Client


        If Not sock Is Nothing Then
            Dim tt As Integer
            tt = 0

            Do While (sock.Connected)
                tt = tt + 1

                If tt > 10 Then
                    sock.Shutdown(SocketShutdown.Both)
                    Exit Do
                End If

                System.Threading.Thread.Sleep(100)
            Loop


        End If
    End Sub

    ''' <summary>
    ''' Sets DontRoute so traffic goes only to directly reachable hosts. A failure is only written
    ''' to the console, and the connection proceeds without it.
    ''' </summary>
    Public Shared Sub GplSetConnection(ByVal tclient As System.Net.Sockets.TcpClient)

        Try
            tclient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.DontRoute, 1)
        Catch ex2 As SocketException
            Console.WriteLine("GplSetConnection: " & ex2.ToString)
        Catch ex As Exception
            Console.WriteLine("GplSetConnection: " & ex.ToString)
        End Try

    End Sub

#Region " Combined commands "
    ''' <summary>
    ''' Builds Show &lt;keyword&gt; &lt;arg&gt;; for example, GplShow(DIO, "5") sends Show Dio 5.
    ''' ErrorLog is the exception and sends Error &lt;arg&gt; without Show. A Switch with no case
    ''' sends Show followed only by a space.
    ''' </summary>
    Public Function GplShow(ByVal [Switch] As Switch, ByVal SwitchArg As String) As MessageObj
        ' Sends a Show command and returns the message
        Dim MessageObj As New MessageObj
        Dim SwitchString As String = ""
        Select Case [Switch]
            Case Communications.Switch.Thread
                SwitchString = "Thread " & SwitchArg
            Case Communications.Switch.DIO
                SwitchString = "Dio " & SwitchArg
            Case Communications.Switch.Break
                SwitchString = "Break " & SwitchArg
            Case Communications.Switch.Variable
                SwitchString = "Variable " & SwitchArg
            Case Communications.Switch.Stack
                SwitchString = "Stack " & SwitchArg
            Case Communications.Switch.ErrorLog
                SwitchString = "Error " & SwitchArg
            Case Communications.Switch.StartupLog
                SwitchString = "Startup " & SwitchArg
        End Select

        Dim CmdString As String = "Show " & SwitchString
        If [Switch] = Communications.Switch.ErrorLog Then
            CmdString = SwitchString
        End If
        Try
            MessageObj = Me.SendCmd(CmdString)
        Catch ex As Exception
            Throw ex
        End Try
        GplShow = MessageObj
    End Function

    ''' <summary>
    ''' Only Thread, Break and NoBreak have keywords (Set Thread, Set Break, Set Nobreak); any other
    ''' Switch sends Set followed by a space.
    ''' </summary>
    Public Function GplSet(ByVal [Switch] As Switch, ByVal SwitchArg As String) As MessageObj
        ' Sends a Set command and returns the message
        Dim MessageObj As New MessageObj
        Dim SwitchString As String = ""
        Select Case [Switch]
            Case Communications.Switch.Thread
                SwitchString = "Thread " & SwitchArg
            Case Communications.Switch.Break
                SwitchString = "Break " & SwitchArg
            Case Communications.Switch.NoBreak
                SwitchString = "Nobreak " & SwitchArg
        End Select
        Dim CmdString As String = "Set " & SwitchString
        Try
            MessageObj = Me.SendCmd(CmdString)
        Catch ex As Exception
            Throw ex
        End Try
        GplSet = MessageObj
    End Function

    ''' <summary>
    ''' Sends a two-line command: the header Set Global &lt;name&gt; &lt;project&gt;, then the value
    ''' followed by Chr(26) and CRLF. SendCmd appends one more CRLF and reads a single reply after
    ''' everything has been written.
    ''' </summary>
    Public Function GplSetGlobal(ByVal VariableName As String, ByVal VariableValue As String, ByVal ProjectName As String) As MessageObj
        Dim MessageObj As New MessageObj
        Dim CmdString As String = "Set Global " & VariableName & " " & ProjectName & vbCrLf
        CmdString = CmdString & VariableValue & Chr(26) & vbCrLf
        Try
            MessageObj = Me.SendCmd(CmdString)
        Catch ex As Exception
            Throw ex
        End Try
        GplSetGlobal = MessageObj

    End Function

    ''' <summary>
    ''' The command already ends in CRLF, so SendCmd's own CRLF adds an empty second line.
    ''' </summary>
    Public Function GplGetGlobal(ByVal VariableName As String, ByVal ProjectName As String) As MessageObj
        Dim MessageObj As New MessageObj
        Dim CmdString As String = "Show Global " & VariableName & " " & ProjectName & vbCrLf

        Try
            MessageObj = Me.SendCmd(CmdString)

        Catch ex As Exception
            Throw ex
        End Try
        GplGetGlobal = MessageObj

    End Function

    Public Function ThreadSet(ByVal threadName As String, ByVal lineNumber As Integer, ByVal Trace As Boolean) As MessageObj
        ' Sets a thread to break at a line number
        Dim SwitchArg As String = threadName
        If lineNumber > 0 Then SwitchArg = SwitchArg & " -line " & lineNumber.ToString
        If Trace Then
            SwitchArg = SwitchArg & " -trace"
        Else
            SwitchArg = SwitchArg & " -notrace"
        End If

        ThreadSet = Me.GplSet(Switch.Thread, SwitchArg)

    End Function

    ''' <summary>
    ''' Splits the trimmed reply on both CR and comma into one flat field list. With a thread name
    ''' and at least nine fields, the TMess positions fill the single-thread fields. Otherwise the
    ''' fields are read as name,state pairs into objThreadList and objThreadStt, and pairs with an
    ''' empty name are skipped.
    ''' </summary>
    Public Function ThreadShow(ByVal ThreadName As String) As ThreadStatusObj
        'Gets all threads and returns the status for the specified thread
        Dim ThreadStatusObj As New ThreadStatusObj
        Dim MessageObj As New MessageObj

        Dim sArg As String = ThreadName

        MessageObj = Me.GplShow(Switch.Thread, sArg)
        ThreadStatusObj.objData = MessageObj.objData
        ThreadStatusObj.objRawMessage = MessageObj.objRawMessage
        ThreadStatusObj.objStatusCode = MessageObj.objStatusCode
        ThreadStatusObj.objStatusDesc = MessageObj.objStatusDesc
        ThreadStatusObj.objValid = MessageObj.objValid

        Dim iCnt As Integer
        Dim sInfo() As String
        ' Splitting on CR leaves LF at the start of later fields; the loop below trims it off each
        ' field.
        Dim sData() As String = MessageObj.objData.Trim(vbCr, vbLf, " ").Split(vbCr, CChar(","))
        For iCnt = 0 To sData.Length - 1
            sData(iCnt) = sData(iCnt).Trim(vbCr, vbLf, vbCr, " ")
        Next iCnt

        ' With an empty name, even a reply of nine or more fields takes the pair branch.
        If ThreadName.Length > 0 And sData.Length >= 9 Then

            ThreadStatusObj.objThreadName = sData(TMess.ThreadName)

            Select Case sData(TMess.ThreadState).ToLower
                Case "idle"
                    ThreadStatusObj.objThreadState = Communications.ThreadStatusObj.ThreadState.Idle
                Case "running"
                    ThreadStatusObj.objThreadState = Communications.ThreadStatusObj.ThreadState.Running
                Case "paused"
                    ThreadStatusObj.objThreadState = Communications.ThreadStatusObj.ThreadState.Paused
                Case "error"
                    ThreadStatusObj.objThreadState = Communications.ThreadStatusObj.ThreadState.ThreadError
            End Select

            ' The status code and the two line fields are strings converted implicitly to Integer,
            ' so a non-numeric field throws here.
            ThreadStatusObj.objThreadStatus = sData(TMess.StatusCode)
            ThreadStatusObj.objThreadStatusString = sData(TMess.StatusString).Trim(Chr(34))


            ThreadStatusObj.objProjectName = sData(TMess.ProjectName)
            ThreadStatusObj.objProcessName = sData(TMess.ProcessName)
            ThreadStatusObj.objProcessLine = sData(TMess.ProcessLine)
            ThreadStatusObj.objFileName = sData(TMess.FileName)
            ThreadStatusObj.objLineNumber = sData(TMess.FileLine)

        Else
            ' For an even field count n this gives n/2 slots, one per name,state pair: 6 fields
            ' gives CInt(4/2) = 2, so indexes 0 to 2. An empty reply splits to one empty field,
            ' and CInt(-0.5) = 0 gives one slot that stays Nothing. Slots left over by skipped
            ' pairs stay Nothing and Idle.
            ReDim ThreadStatusObj.objThreadList(CInt((sData.Length - 2) / 2))
            ReDim ThreadStatusObj.objThreadStt(CInt((sData.Length - 2) / 2))

            Dim jCnt As Integer
            jCnt = 0
            ' Reads each name at an even index and its state just after it; jCnt advances only for
            ' stored names, so the arrays stay packed from index 0.
            For iCnt = 0 To sData.Length - 1 Step 2
                If sData(iCnt).Length > 0 Then
                    ThreadStatusObj.objThreadList(jCnt) = sData(iCnt)
                    Select Case sData(iCnt + 1).ToLower
                        Case "idle"
                            ThreadStatusObj.objThreadStt(jCnt) = Communications.ThreadStatusObj.ThreadState.Idle
                        Case "running"
                            ThreadStatusObj.objThreadStt(jCnt) = Communications.ThreadStatusObj.ThreadState.Running
                        Case "paused"
                            ThreadStatusObj.objThreadStt(jCnt) = Communications.ThreadStatusObj.ThreadState.Paused
                        Case "error"
                            ThreadStatusObj.objThreadStt(jCnt) = Communications.ThreadStatusObj.ThreadState.ThreadError
                    End Select
                    jCnt += 1
                End If
            Next iCnt
        End If

        Return ThreadStatusObj
    End Function

    ''' <summary>
    ''' Sends Show Thread with -web, splits the data into lines on CR and each line into |-separated
    ''' fields in TMess order. It builds one ThreadStatusObj per line, and each element also carries
    ''' the whole reply's data and status.
    ''' </summary>
    Public Function ThreadShowAll() As ThreadStatusObj()
        Dim ThreadStatusObj() As ThreadStatusObj
        Dim MessageObj As New MessageObj

        ' GplShow adds its own space after Thread, so the command contains two spaces before -web.
        Dim sArg As String = " -web"

        MessageObj = Me.GplShow(Switch.Thread, sArg)
        Dim sData() As String = MessageObj.objData.Trim(vbCr, vbLf, " ").Split(vbCr)
        ReDim ThreadStatusObj(sData.Length - 1)

        For iCnt = 0 To sData.Length - 1
            ' Any empty line, or one with fewer than nine fields, makes the whole result Nothing.
            ' An empty reply trims to one empty line, so it also returns Nothing.
            If sData(iCnt).Split("|").Length < 9 Then
                ThreadStatusObj = Nothing
                Exit For
            End If
            Dim sInfo() As String = sData(iCnt).Split("|")
            ThreadStatusObj(iCnt) = New Communications.ThreadStatusObj
            ThreadStatusObj(iCnt).objData = MessageObj.objData
            ThreadStatusObj(iCnt).objRawMessage = MessageObj.objRawMessage
            ThreadStatusObj(iCnt).objStatusCode = MessageObj.objStatusCode
            ThreadStatusObj(iCnt).objStatusDesc = MessageObj.objStatusDesc
            ThreadStatusObj(iCnt).objValid = MessageObj.objValid

            ThreadStatusObj(iCnt).objThreadName = sInfo(TMess.ThreadName).Trim

            Select Case sInfo(TMess.ThreadState).Trim.ToLower
                Case "idle"
                    ThreadStatusObj(iCnt).objThreadState = Communications.ThreadStatusObj.ThreadState.Idle
                Case "running"
                    ThreadStatusObj(iCnt).objThreadState = Communications.ThreadStatusObj.ThreadState.Running
                Case "paused"
                    ThreadStatusObj(iCnt).objThreadState = Communications.ThreadStatusObj.ThreadState.Paused
                Case "error"
                    ThreadStatusObj(iCnt).objThreadState = Communications.ThreadStatusObj.ThreadState.ThreadError
            End Select
            ThreadStatusObj(iCnt).objThreadStatus = sInfo(TMess.StatusCode)
            ' Spaces and double quotes are both trimmed from the ends of the status text.
            ThreadStatusObj(iCnt).objThreadStatusString = sInfo(TMess.StatusString).Trim(Chr(32), Chr(34))

            ThreadStatusObj(iCnt).objProjectName = sInfo(TMess.ProjectName).Trim
            ThreadStatusObj(iCnt).objProcessName = sInfo(TMess.ProcessName).Trim
            ThreadStatusObj(iCnt).objProcessLine = sInfo(TMess.ProcessLine).Trim
            ThreadStatusObj(iCnt).objFileName = sInfo(TMess.FileName).Trim
            ThreadStatusObj(iCnt).objLineNumber = sInfo(TMess.FileLine)
        Next iCnt

        Return ThreadStatusObj
    End Function

    ''' <summary>
    ''' ThreadStep("T1", StepOver, True, True) sends Step T1 -over -noerror -bex. StepNoError
    ''' already adds -noerror, so SkipErrors doesn't add it a second time.
    ''' </summary>
    Public Function ThreadStep(ByVal ThreadName As String, ByVal StepFlag As StepFlags, ByVal SkipErrors As Boolean, ByVal BreakOnException As Boolean) As MessageObj
        'Steps current thread
        Dim StepArg As String = ThreadName
        Select Case StepFlag
            Case Communications.StepFlags.StepInto
                StepArg = StepArg & " -into"
            Case Communications.StepFlags.StepNoError
                StepArg = StepArg & " -noerror"
            Case Communications.StepFlags.StepOut
                StepArg = StepArg & " -out"
            Case Communications.StepFlags.StepOver
                StepArg = StepArg & " -over"
            Case Communications.StepFlags.StepNext

        End Select
        If SkipErrors And StepFlag <> StepFlags.StepNoError Then
            StepArg = StepArg & " -noerror"
        End If

        If BreakOnException Then
            StepArg = StepArg & " -bex"
        End If

        Dim CmdString As String = "Step " & StepArg
        Return Me.SendCmd(CmdString)
    End Function


    ''' <summary>
    ''' Options follow in a fixed order: Continue &lt;name&gt;, then -noerror, then -bex, each only
    ''' when its flag is set.
    ''' </summary>
    Public Function ThreadContinue(ByVal ThreadName As String, ByVal NoError As Boolean, ByVal BreakOnException As Boolean) As MessageObj
        Dim StepArg As String = ThreadName
        If NoError Then
            StepArg = StepArg & " -noerror"
        End If

        If BreakOnException Then
            StepArg = StepArg & " -bex"
        End If

        Dim CmdString As String = "Continue " & StepArg
        Return Me.SendCmd(CmdString)
    End Function

    Public Function ThreadBreak(ByVal ThreadName As String) As MessageObj
        'Breaks the thread into an idle state
        Return Me.SendCmd("Break " & ThreadName)
    End Function
    Public Function ThreadStop(ByVal ThreadName As String) As MessageObj
        'Stops the current thread
        Return Me.SendCmd("Stop " & ThreadName)
    End Function
    Public Function SoftEstop() As MessageObj
        'Stops all threads
        Return Me.SendCmd("softestop")
    End Function

    ''' <summary>
    ''' Writes data ID 1700 through DataIdPut before sending Stop -a. With a nonzero index DataIdPut
    ''' quotes the value, so the line sent is PC(1700,0,0,1)="". Because 1700 \ 1000 = 1,
    ''' DataModified is unchanged. DataIdPut's checks can throw before Stop -a is sent.
    ''' </summary>
    Public Function ThreadStopAll() As MessageObj
        'Stops all threads
        Dim CmdString As String = "Stop -a"

        Dim eventParm = New DataIDObj
        eventParm.objDataID = 1700
        eventParm.objDataValue = ""
        eventParm.objArrayIdx = 1

        Me.DataIdPut(eventParm)


        Return Me.SendCmd(CmdString)
    End Function

    ''' <summary>
    ''' The line number follows the closing quote with no space: BreakPointSet("Proj", "main.gpl",
    ''' 12) sends Set Break Proj "main.gpl"12, and a negative line is sent as 0.
    ''' </summary>
    Public Function BreakPointSet(ByVal projectName As String, ByVal fileName As String, ByVal lineNumber As Integer) As MessageObj
        ' Sets a Break point
        Dim SwitchArg As String = projectName
        SwitchArg = SwitchArg & " " & Chr(34) & fileName & Chr(34)

        If lineNumber >= 0 Then SwitchArg = SwitchArg & lineNumber.ToString Else SwitchArg = SwitchArg & "0"

        BreakPointSet = Me.GplSet(Switch.Break, SwitchArg)
    End Function

    ''' <summary>
    ''' An empty file name omits the quoted file and a negative line omits the number, so
    ''' BreakPointClear("Proj", "", -1) sends Set Nobreak Proj.
    ''' </summary>
    Public Function BreakPointClear(ByVal projectName As String, ByVal fileName As String, ByVal lineNumber As Integer) As MessageObj
        ' Clears a Break point

        Dim SwitchArg As String = projectName
        If fileName.Length > 0 Then SwitchArg = SwitchArg & " " & Chr(34) & fileName & Chr(34)
        If lineNumber >= 0 Then SwitchArg = SwitchArg & lineNumber.ToString

        BreakPointClear = Me.GplSet(Switch.NoBreak, SwitchArg)
    End Function

    ''' <summary>
    ''' Sends Show Break with an empty argument and reads each LF-separated line as seven comma
    ''' fields: number, project, process, process line, file, file line and hit count. The numeric
    ''' fields go through CInt, so a malformed line throws.
    ''' </summary>
    Function BreakPointShow() As BreakPointObj
        ' Shows the break points
        Dim AL As New ArrayList
        Dim BKpoint As New BreakPointObj
        Dim BreakMessageObj As New MessageObj

        Dim SwitchArg As String = ""

        BreakMessageObj = Me.GplShow(Switch.Break, SwitchArg)
        BKpoint.objData = BreakMessageObj.objData
        BKpoint.objRawMessage = BreakMessageObj.objRawMessage
        BKpoint.objStatusCode = BreakMessageObj.objStatusCode
        BKpoint.objStatusDesc = BreakMessageObj.objStatusDesc
        BKpoint.objValid = BreakMessageObj.objValid

        If BKpoint.objData.Length = 0 Then Return BKpoint
        Dim ss() As String = BKpoint.objData.Trim(vbCr, vbLf, " ").Split(vbLf)

        For iCnt = 0 To ss.Length - 1
            Dim BpI() As String = ss(iCnt).Split(CChar(","))

            ' Each pass grows every array by one slot, so all seven arrays stay as long as the
            ' number of lines processed.
            ReDim Preserve BKpoint.objBreakNumber(iCnt)
            BKpoint.objBreakNumber(iCnt) = CInt(BpI(0))

            ReDim Preserve BKpoint.objProjectName(iCnt)
            BKpoint.objProjectName(iCnt) = BpI(1).Trim

            ReDim Preserve BKpoint.ObjProcessName(iCnt)
            BKpoint.ObjProcessName(iCnt) = BpI(2).Trim

            ReDim Preserve BKpoint.ObjProcessLine(iCnt)
            BKpoint.ObjProcessLine(iCnt) = CInt(BpI(3))

            ReDim Preserve BKpoint.ObjFileName(iCnt)
            BKpoint.ObjFileName(iCnt) = BpI(4).Trim

            ReDim Preserve BKpoint.ObjFileLine(iCnt)
            BKpoint.ObjFileLine(iCnt) = CInt(BpI(5))

            ReDim Preserve BKpoint.ObjHitCount(iCnt)
            BKpoint.ObjHitCount(iCnt) = CInt(BpI(6))

        Next iCnt

        BreakPointShow = BKpoint
    End Function
    ''' <summary>
    ''' Appends the frame index as name[n] only for a nonempty name and n &gt;= 0, for example
    ''' T1[2]; otherwise it sends the bare name. Each LF-separated line gives seven comma fields,
    ''' the last being the frame size.
    ''' </summary>
    Function StackShow(ByVal ThreadName As String, ByVal FrameNumber As Integer) As StackObj
        ' Shows the stack of a thread
        Dim AL As New ArrayList
        Dim StackObj As New StackObj
        Dim MessageObj As New MessageObj

        Dim SwitchArg As String = ThreadName
        If ThreadName.Length <> 0 AndAlso FrameNumber >= 0 Then
            SwitchArg = SwitchArg & "[" & FrameNumber.ToString & "]"
        End If

        MessageObj = Me.GplShow(Switch.Stack, SwitchArg)
        StackObj.objData = MessageObj.objData
        StackObj.objRawMessage = MessageObj.objRawMessage
        StackObj.objStatusCode = MessageObj.objStatusCode
        StackObj.objStatusDesc = MessageObj.objStatusDesc
        StackObj.objValid = MessageObj.objValid

        If StackObj.objData.Length = 0 Then Return StackObj
        Dim ss() As String = StackObj.objData.Trim(vbCr, vbLf, " ").Split(vbLf)

        For iCnt = 0 To ss.Length - 1
            Dim sInfo() As String = ss(iCnt).Split(CChar(","))

            ReDim Preserve StackObj.objFrameNumber(iCnt)
            StackObj.objFrameNumber(iCnt) = CInt(sInfo(0))

            ReDim Preserve StackObj.objProjectName(iCnt)
            StackObj.objProjectName(iCnt) = sInfo(1).Trim

            ReDim Preserve StackObj.objProcessName(iCnt)
            StackObj.objProcessName(iCnt) = sInfo(2).Trim

            ReDim Preserve StackObj.objProcessLine(iCnt)
            StackObj.objProcessLine(iCnt) = CInt(sInfo(3))

            ReDim Preserve StackObj.objFileName(iCnt)
            StackObj.objFileName(iCnt) = sInfo(4).Trim

            ReDim Preserve StackObj.objFileLine(iCnt)
            StackObj.objFileLine(iCnt) = CInt(sInfo(5))

            ReDim Preserve StackObj.objFrameSize(iCnt)
            StackObj.objFrameSize(iCnt) = CInt(sInfo(6))

        Next iCnt

        Return StackObj
    End Function

    ''' <summary>
    ''' Returns the bit value, or -1 with errStt set to -9999 for empty data or -99999 for an
    ''' invalid reply; errStt is reset to 0 first. The data is trimmed of CR, LF, space and Chr(42),
    ''' then split on Chr(58), and field 1 is the value. With a single field the result is -1 while
    ''' errStt stays 0.
    ''' </summary>
    Function DIOShow(ByVal DIOAddress As Integer, ByRef errStt As Integer) As Integer
        ' Shows a digital Output Bit
        Dim MessageObj As New MessageObj
        Dim DIOStatus As Integer = -1
        errStt = 0

        Dim SwitchArg As String = DIOAddress.ToString

        MessageObj = Me.GplShow(Switch.DIO, SwitchArg)
        If MessageObj.objData.Length = 0 Then
            errStt = -9999      'invalid buffer
            Return DIOStatus
        End If

        If MessageObj.objValid = False Then
            errStt = -99999     'invalid response
            Return DIOStatus
        End If


        Dim bit() As String = MessageObj.objData.Trim(vbCr, vbLf, " ", Chr(42)).Split(Chr(58))

        If bit.Length > 1 Then
            ' CInt throws for a non-numeric field, so that case reaches the caller as an
            ' exception, not as an errStt code.
            DIOStatus = CInt(bit(1))
        Else
            DIOStatus = -1
        End If

        ' Return the value
        DIOShow = DIOStatus

    End Function

    ''' <summary>
    ''' SwitchArgs goes directly before the thread name with no space, so a nonempty value must end
    ''' with one. The command is Show Variable &lt;args&gt;&lt;thread&gt; &lt;frame&gt;
    ''' &lt;name&gt;. Each LF line of the reply becomes one objVariableValue entry.
    ''' </summary>
    Function VariableShow(ByVal threadName As String, ByVal variableName As String, ByVal frameNum As Integer, ByVal SwitchArgs As String) As VariableObj
        ' Shows a variable
        Dim [VariableObj] As New [VariableObj]
        Dim MessageObj As New MessageObj

        Dim SwitchArg As String = SwitchArgs & threadName & " " & frameNum.ToString() & " " & variableName

        MessageObj = Me.GplShow(Switch.Variable, SwitchArg)
        [VariableObj].objData = MessageObj.objData
        [VariableObj].objRawMessage = MessageObj.objRawMessage
        [VariableObj].objStatusCode = MessageObj.objStatusCode
        [VariableObj].objStatusDesc = MessageObj.objStatusDesc
        [VariableObj].objValid = MessageObj.objValid

        If [VariableObj].objData.Length = 0 Then Return [VariableObj]
        Dim ss() As String = [VariableObj].objData.Trim(vbCr, vbLf, " ").Split(vbLf)

        For iCnt = 0 To ss.Length - 1

            ReDim Preserve [VariableObj].objVariableValue(iCnt)
            [VariableObj].objVariableValue(iCnt) = ss(iCnt)

        Next iCnt

        Return [VariableObj]
    End Function

    ''' <summary>
    ''' Wraps GplSetGlobal and splits the reply data into lines the same way VariableShow does.
    ''' </summary>
    Function SetGlobal(ByVal variableName As String, ByVal variableValue As String, ByVal ProjectName As String) As VariableObj
        ' Sets a global variable
        Dim [VariableObj] As New [VariableObj]
        Dim MessageObj As New MessageObj

        MessageObj = Me.GplSetGlobal(variableName, variableValue, ProjectName)

        [VariableObj].objData = MessageObj.objData
        [VariableObj].objRawMessage = MessageObj.objRawMessage
        [VariableObj].objStatusCode = MessageObj.objStatusCode
        [VariableObj].objStatusDesc = MessageObj.objStatusDesc
        [VariableObj].objValid = MessageObj.objValid

        If [VariableObj].objData.Length = 0 Then Return [VariableObj]
        Dim ss() As String = [VariableObj].objData.Trim(vbCr, vbLf, " ").Split(vbLf)

        For iCnt = 0 To ss.Length - 1

            ReDim Preserve [VariableObj].objVariableValue(iCnt)
            [VariableObj].objVariableValue(iCnt) = ss(iCnt)

        Next iCnt

        Return [VariableObj]
    End Function

    ''' <summary>
    ''' Wraps GplGetGlobal; each LF line of the reply data becomes one objVariableValue entry.
    ''' </summary>
    Function GetGlobal(ByVal variableName As String, ByVal ProjectName As String) As VariableObj
        ' Shows a global variable
        Dim [VariableObj] As New [VariableObj]
        Dim MessageObj As New MessageObj

        MessageObj = Me.GplGetGlobal(variableName, ProjectName)

        [VariableObj].objData = MessageObj.objData
        [VariableObj].objRawMessage = MessageObj.objRawMessage
        [VariableObj].objStatusCode = MessageObj.objStatusCode
        [VariableObj].objStatusDesc = MessageObj.objStatusDesc
        [VariableObj].objValid = MessageObj.objValid


        If [VariableObj].objData.Length = 0 Then Return [VariableObj]
        Dim ss() As String = [VariableObj].objData.Trim(vbCr, vbLf, " ").Split(vbLf)

        For iCnt = 0 To ss.Length - 1

            ReDim Preserve [VariableObj].objVariableValue(iCnt)
            [VariableObj].objVariableValue(iCnt) = ss(iCnt)

        Next iCnt

        Return [VariableObj]
    End Function


#End Region

#Region " Commands "
    ''' <summary>
    ''' Sends ErrorLog &lt;select&gt;,&lt;value&gt; and parses each LF line, splitting on | when
    ''' Version is at least 2.169 and on a comma otherwise. A line whose second field is msg gets
    ''' the date GPL: and its third field as description. Other multi-field lines read date, thread,
    ''' number and description, so X|T1|-5|Bad value gives X, T1, -5 and Bad value. A one-field line
    ''' becomes ...&gt;: plus its text.
    ''' </summary>
    Public Function GetErrorMessages(ByVal ErrSelect As String, ByVal Value As Integer, ByVal Version As Double) As ErrorObj
        Dim AL As New ArrayList
        Dim ErrorObj As New ErrorObj
        Dim MessageObj As New MessageObj

        Dim Cmd As String = "ErrorLog "
        Dim Args As String = ErrSelect & "," & Value.ToString
        Dim DeLim As String = ","

        If Version >= 2.169 Then
            DeLim = "|"
        End If

        Try
            MessageObj = Me.SendCmd(Cmd & Args)
        Catch ex As Exception
            Throw ex
        End Try

        ErrorObj.objData = MessageObj.objData
        ErrorObj.objRawMessage = MessageObj.objRawMessage
        ErrorObj.objStatusCode = MessageObj.objStatusCode
        ErrorObj.objStatusDesc = MessageObj.objStatusDesc
        ErrorObj.objValid = MessageObj.objValid

        If ErrorObj.objData.Length = 0 Then Return ErrorObj

        Dim ss() As String = ErrorObj.objData.Trim(vbCr, vbLf, " ").Split(Chr(10))

        For iCnt = 0 To ss.Length - 1

            Dim sInfo() As String = ss(iCnt).Split(CChar(DeLim))

            ReDim Preserve ErrorObj.objErrorDate(iCnt)
            ErrorObj.objErrorDate(iCnt) = sInfo(0).Trim

            ReDim Preserve ErrorObj.objErrorThread(iCnt)

            ReDim Preserve ErrorObj.objErrorNumber(iCnt)

            ReDim Preserve ErrorObj.objErrorDescription(iCnt)

            If sInfo.Length > 1 Then
                If sInfo(1).Trim.ToLower = "msg" Then
                    ErrorObj.objErrorDate(iCnt) = "GPL: "
                    ' The Integer 0 is stored into a String array, so the thread reads "0".
                    ErrorObj.objErrorThread(iCnt) = 0
                    ErrorObj.objErrorNumber(iCnt) = 0
                    ErrorObj.objErrorDescription(iCnt) = sInfo(2).Trim

                Else
                    ErrorObj.objErrorThread(iCnt) = sInfo(1).Trim
                    ErrorObj.objErrorNumber(iCnt) = CInt(sInfo(2).Trim)
                    ErrorObj.objErrorDescription(iCnt) = sInfo(3).Trim
                End If
            Else

                If sInfo.Length = 1 Then
                    ErrorObj.objErrorDate(iCnt) = "...>: " & sInfo(0)
                Else
                    ErrorObj.objErrorDate(iCnt) = "...>: "
                End If

                ErrorObj.objErrorThread(iCnt) = 0
                ErrorObj.objErrorNumber(iCnt) = 0
                ErrorObj.objErrorDescription(iCnt) = ""
            End If

        Next iCnt

        Return ErrorObj
    End Function

    ''' <summary>
    ''' Sends dir -f /flash and expects data that splits on Chr(47) into exactly two numbers,
    ''' remaining then total. In that case it returns 0 and sets both ByRef values; otherwise it
    ''' returns -1 and leaves them unchanged.
    ''' </summary>
    Public Function GetFreeFlash(ByRef Remaining As Integer, ByRef TotalBytes As Integer) As Integer
        ' Gets the amound of free flash
        Dim AL As New ArrayList
        Dim MessageObj As New MessageObj

        Dim CmdString As String = "dir -f /flash"

        Try
            MessageObj = Me.SendCmd(CmdString)
        Catch ex As Exception
            Throw ex
        End Try

        Dim rc As Integer = -1
        If MessageObj.objData.Length = 0 Then Return rc
        Dim Val As String() = MessageObj.objData.Trim(vbCr, vbLf, " ").Split(Chr(47))
        If Val.Length = 2 Then
            Remaining = CInt(Val(0))
            TotalBytes = CInt(Val(1))
            rc = 0
        End If
        Return rc
    End Function

    ''' <summary>
    ''' Wraps the path in backslashes, so GetDirList("flash") sends dir \flash\. Each LF line of the
    ''' reply becomes one trimmed objDir entry.
    ''' </summary>
    Public Function GetDirList(ByVal Path As String) As DirObj
        ' Gets the directory listing of a path
        Dim AL As New ArrayList
        Dim DirObj As New DirObj
        Dim MessageObj As New MessageObj

        Dim Cmd As String = "dir \"
        Dim Args As String = Path & "\"

        Try
            MessageObj = Me.SendCmd(Cmd & Args)
        Catch ex As Exception
            Throw ex
        End Try

        DirObj.objData = MessageObj.objData
        DirObj.objRawMessage = MessageObj.objRawMessage
        DirObj.objStatusCode = MessageObj.objStatusCode
        DirObj.objStatusDesc = MessageObj.objStatusDesc
        DirObj.objValid = MessageObj.objValid

        If DirObj.objData.Length = 0 Then Return DirObj

        Dim ss() As String = DirObj.objData.Trim(vbCr, vbLf, " ").Split(Chr(10))

        For iCnt = 0 To ss.Length - 1

            ReDim Preserve DirObj.objDir(iCnt)
            DirObj.objDir(iCnt) = ss(iCnt).Trim
        Next iCnt


        Return DirObj
    End Function
#End Region

    ''' <summary>
    ''' Writes PC(id,unit1,unit2,index)=value and decodes the reply into DataID, replacing the
    ''' caller's object. With index 0 the value is sent bare, otherwise in double quotes: ID 650,
    ''' units 0, index 0 and value 75 send PC(650,0,0,0)=75, while index 1 sends ="75". On a write
    ''' failure it stores the error in DataID and disconnects, but the read still follows and its
    ''' decoded result replaces DataID.
    ''' </summary>
    Public Sub DataIdPut(ByRef DataID As DataIDObj)
        Dim DataPutCmdString As String = "PC"
        Dim CmdString As String
        Dim DataID_In As Integer

        ' Saved before the call because DataID is reassigned once the reply is decoded.
        DataID_In = DataID.objDataID

        Me.CheckConnection()


        If DataID.objDataID = 0 Then
            Throw New Exception("ID not valid")
        End If
        If Not Me.isConnected Then
            Throw New Exception("Not Connected")
        End If

        Dim DataBytes() As Byte

        Try
            Me.ComTimer.Enabled = False
        Catch ex As Exception
            Console.WriteLine("DataIdPut: " & ex.Message)
        End Try

        If DataID.objArrayIdx = 0 Then
            CmdString = DataPutCmdString & "(" & DataID.objDataID.ToString & "," & _
                    DataID.objDataUnit1.ToString & "," & _
                    DataID.objDataUnit2.ToString & "," & _
                    DataID.objArrayIdx.ToString & ")=" & _
                    DataID.objDataValue & vbCrLf
        Else
            CmdString = DataPutCmdString & "(" & DataID.objDataID.ToString & "," & _
                    DataID.objDataUnit1.ToString & "," & _
                    DataID.objDataUnit2.ToString & "," & _
                    DataID.objArrayIdx.ToString & ")=" & Chr(34) & _
                    DataID.objDataValue & Chr(34) & vbCrLf

        End If
        DataBytes = Encoding.ASCII.GetBytes(CmdString)

        If Me.IsLoggingEnabled Then
            RaiseEvent GplLogSendMessage(CmdString)
        End If

        Try
            NetStrm.Write(DataBytes, 0, DataBytes.Length)
        Catch ex2 As SocketException
            DataID.objStatusCode = ex2.ErrorCode
            DataID.objStatusDesc = ex2.Message
            System.Console.WriteLine("DataIdPut: " & ex2.ErrorCode)
            DisConnect()
            RaiseEvent GplCommError()
        Catch ex As Exception
            DataID.objStatusCode = -999
            DataID.objStatusDesc = ex.Message
            DisConnect()
            RaiseEvent GplCommError()
        End Try

        Dim TempMessageObj As MessageObj = ReadMessageObject()
        DataID = DecodeDataID(TempMessageObj)

        ' bDataModified flag is used to determine if the program has been modified 
        ' and should be saved when closing/compiling/loading/etc.

        Select Case DataID_In \ 1000
            ' Integer division groups the IDs. IDs 1000-1999, 3000-3999 and 14000-15999 never set
            ' the flag, and 2000-2999 set it except for the four listed. Any other ID at 1000 or
            ' above sets it, while 0-999 is split by hundreds below. For example, 1701 \ 1000 = 1
            ' leaves the flag, and 4000 sets it.
            Case 0
                ' Within 0-999, IDs 100-299 set the flag except the listed ones, 241
                ' (eStat_SwitchPwrState) among them. IDs 300-499 and 900-999 never set it, and the
                ' rest always do: 650 \ 100 = 6 sets it.
                Select Case DataID_In \ 100
                    Case 1, 2
                        Select Case DataID_In
                            Case 156, 203, 213, 215, 241, 243, 245, 247, 248, 250
                            Case Else
                                bDataModified = True
                        End Select

                    Case 3, 4, 9
                    Case Else
                        bDataModified = True
                End Select

            Case 2
                Select Case DataID_In
                    Case 2100, 2106, 2108, 2800
                    Case Else
                        bDataModified = True
                End Select

            Case 1, 3, 14, 15
            Case Else
                bDataModified = True
        End Select

        ' The timer restarts only after the reply has been read and decoded.
        Me.ComTimer.Enabled = True
        RaiseEvent GplCommTransaction()

    End Sub

    ''' <summary>
    ''' Sends PD id,unit1,unit2,index; ID 234 with zero units and index sends PD 234,0,0,0. A valid
    ''' reply replaces DataId with the decoded object. An invalid reply only copies its status into
    ''' the existing object, keeping the caller's key fields. Any exception disconnects, raises
    ''' GplCommError and is rethrown.
    ''' </summary>
    Public Sub DataIdGet(ByRef DataId As DataIDObj)
        Dim DataGetCmdString As String = "PD"
        Dim CmdString As String

        Me.CheckConnection()

        If DataId.objDataID = 0 Then
            Throw New Exception("ID not valid")
        End If

        If Not Me.isConnected Then
            Throw New Exception("Not connected")
        End If

        Try
            Me.ComTimer.Enabled = False

            Dim DataBytes() As Byte
            CmdString = DataGetCmdString & " " & DataId.objDataID.ToString() & _
                "," & DataId.objDataUnit1.ToString() & "," & DataId.objDataUnit2.ToString() & _
                "," & DataId.objArrayIdx.ToString & vbCrLf


            DataBytes = Encoding.ASCII.GetBytes(CmdString)
            If Me.IsLoggingEnabled Then
                RaiseEvent GplLogSendMessage(CmdString)
            End If

            NetStrm.Write(DataBytes, 0, DataBytes.Length)

            Dim TempMessageObj As MessageObj = ReadMessageObject()
            If TempMessageObj.objValid = True Then
                DataId = DecodeDataID(TempMessageObj)
            Else
                DataId.objStatusCode = TempMessageObj.objStatusCode
                DataId.objStatusDesc = TempMessageObj.objStatusDesc
            End If

            Me.ComTimer.Enabled = True
            RaiseEvent GplCommTransaction()
        Catch ex As Exception
            DisConnect()
            RaiseEvent GplCommError()
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Sends UNLOAD &lt;name&gt; with the name as given and returns the reply data and status as a
    ''' CmdStatus. Write exceptions reach the caller directly, without the disconnect that
    ''' RunProject performs.
    ''' </summary>
    Public Function UnloadProject(ByVal ProjectName As String) As CmdStatus
        Dim UnloadProjectCmdString As String = "UNLOAD"
        Dim DataBytes() As Byte
        Dim CmdString As String

        Me.CheckConnection()

        If ProjectName.Length = 0 Then
            Throw New Exception("Project Name not valid")
        End If
        If Not Me.isConnected Then
            Throw New Exception("Not connected")
        End If

        Me.ComTimer.Enabled = False
        Dim FirstLetter As String = ProjectName.Substring(0, 1)
        Dim OtherLetters As String = ProjectName.Substring(1, ProjectName.Length - 1)
        Dim AdjustedProjectName As String = ProjectName
        CmdString = UnloadProjectCmdString & " " & AdjustedProjectName & vbCrLf

        DataBytes = Encoding.ASCII.GetBytes(CmdString)
        If Me.IsLoggingEnabled Then
            RaiseEvent GplLogSendMessage(CmdString)
        End If
        NetStrm.Write(DataBytes, 0, DataBytes.Length)

        Dim TempMessageObj As MessageObj = ReadMessageObject()
        Dim Result As New CmdStatus
        Result.objResults = TempMessageObj.objData
        Result.objStatusCode = TempMessageObj.objStatusCode
        Result.objStatusDesc = TempMessageObj.objStatusDesc
        Result.objValid = TempMessageObj.objValid

        Me.ComTimer.Enabled = True
        RaiseEvent GplCommTransaction()
        Return Result
    End Function


    ''' <summary>
    ''' Normalises the name to a capital first letter and lowercase rest, so myPROJ is sent as Start
    ''' Myproj -event, with -bex added when BreakOnException is set. Exceptions inside the Try
    ''' disconnect, raise GplCommError and come back as a CmdStatus with code -1 and the exception
    ''' text instead of throwing.
    ''' </summary>
    Public Function RunProject(ByVal ProjectName As String, ByVal BreakOnException As Boolean) As CmdStatus
        '-- RunProject breaks on first process
        Dim RunProjectCmdString As String = "Start"
        Dim DataBytes() As Byte
        Dim CmdString As String

        Me.CheckConnection()

        If ProjectName.Length = 0 Then
            Throw New Exception("Project Name not valid")
        End If
        If Not Me.isConnected Then
            Throw New Exception("Not connected")
        End If

        Me.ComTimer.Enabled = False
        Dim FirstLetter As String = ProjectName.Substring(0, 1)
        Dim OtherLetters As String = ProjectName.Substring(1, ProjectName.Length - 1)
        Dim AdjustedProjectName As String = FirstLetter.ToUpper() & OtherLetters.ToLower()
        CmdString = RunProjectCmdString & " " & AdjustedProjectName & " -event"

        If BreakOnException Then
            CmdString = CmdString & " -bex"
        End If

        CmdString = CmdString & vbCrLf

        DataBytes = Encoding.ASCII.GetBytes(CmdString)

        If Me.IsLoggingEnabled Then
            RaiseEvent GplLogSendMessage(CmdString)
        End If
        Try
            NetStrm.Write(DataBytes, 0, DataBytes.Length)

            Dim TempMessageObj As MessageObj = ReadMessageObject()
            Dim Result As New CmdStatus
            Result.objResults = TempMessageObj.objData
            Result.objStatusCode = TempMessageObj.objStatusCode
            Result.objStatusDesc = TempMessageObj.objStatusDesc
            Result.objValid = TempMessageObj.objValid

            Me.ComTimer.Enabled = True
            RaiseEvent GplCommTransaction()
            Return Result

        Catch ex2 As Exception
            DisConnect()
            RaiseEvent GplCommError()

            Return New CmdStatus With {.objStatusCode = -1, .objStatusDesc = ex2.Message}
        End Try


    End Function

    ''' <summary>
    ''' Builds options in a fixed order: -break, -event, -stack N (only for StackSize &gt; 0),
    ''' -trace, -bex, each followed by a space. ("demo", "T", True, False, 4000, False, False) sends
    ''' Start Demo -break -stack 4000 with a trailing space before CRLF. Failures are handled as in
    ''' the shorter overload.
    ''' </summary>
    Public Function RunProject(ByVal ProjectName As String, _
                               ByVal TName As String, _
                               ByVal Break As Boolean, _
                               ByVal TEvent As Boolean, _
                               ByVal StackSize As Integer, _
                               ByVal Trace As Boolean, ByVal BreakOnException As Boolean) As CmdStatus

        '-- RunProject breaks on first process
        Dim RunProjectCmdString As String = "Start"
        Dim DataBytes() As Byte
        Dim CmdString As String

        Me.CheckConnection()

        If ProjectName.Length = 0 Then
            Throw New Exception("Project Name not valid")
        End If
        If Not Me.isConnected Then
            Throw New Exception("Not connected")
        End If

        Me.ComTimer.Enabled = False

        Dim FirstLetter As String = ProjectName.Substring(0, 1)
        Dim OtherLetters As String = ProjectName.Substring(1, ProjectName.Length - 1)
        Dim AdjustedProjectName As String = FirstLetter.ToUpper() & OtherLetters.ToLower()

        'form start string
        Dim sStr As String = ""
        If Break Then
            sStr = sStr & "-break "
        End If

        If TEvent Then
            sStr = sStr & "-event "
        End If

        If StackSize > 0 Then
            sStr = sStr & "-stack " & StackSize.ToString & " "
        End If

        If Trace Then
            sStr = sStr & "-trace "
        End If

        If BreakOnException Then
            sStr = sStr & "-bex "
        End If

        CmdString = RunProjectCmdString & " " & AdjustedProjectName & " " & sStr & vbCrLf

        DataBytes = Encoding.ASCII.GetBytes(CmdString)
        If Me.IsLoggingEnabled Then
            RaiseEvent GplLogSendMessage(CmdString)
        End If
        Try
            NetStrm.Write(DataBytes, 0, DataBytes.Length)

            Dim TempMessageObj As MessageObj = ReadMessageObject()
            Dim Result As New CmdStatus
            Result.objResults = TempMessageObj.objData
            Result.objStatusCode = TempMessageObj.objStatusCode
            Result.objStatusDesc = TempMessageObj.objStatusDesc
            Result.objValid = TempMessageObj.objValid

            Me.ComTimer.Enabled = True
            RaiseEvent GplCommTransaction()
            Return Result

        Catch ex2 As Exception
            DisConnect()
            RaiseEvent GplCommError()

            Return New CmdStatus With {.objStatusCode = -1, .objStatusDesc = ex2.Message}
        End Try

    End Function

    ''' <summary>
    ''' Sends COMPILE &lt;name&gt; with the name unchanged, without RunProject's case normalising,
    ''' and returns the reply as a CmdStatus. Write exceptions reach the caller.
    ''' </summary>
    Public Function CompileProject(ByVal ProjectName As String) As CmdStatus
        Dim CompileProjectCmdString As String = "COMPILE"
        Dim DataBytes() As Byte
        Dim CmdString As String

        Me.CheckConnection()

        If ProjectName.Length = 0 Then
            Throw New Exception("Project Name not valid")
        End If
        If Not Me.isConnected Then
            Throw New Exception("Not connected")
        End If

        Me.ComTimer.Enabled = False
        Dim FirstLetter As String = ProjectName.Substring(0, 1)
        Dim OtherLetters As String = ProjectName.Substring(1, ProjectName.Length - 1)
        Dim AdjustedProjectName As String = ProjectName
        CmdString = CompileProjectCmdString & " " & AdjustedProjectName & vbCrLf

        DataBytes = Encoding.ASCII.GetBytes(CmdString)
        If Me.IsLoggingEnabled Then
            RaiseEvent GplLogSendMessage(CmdString)
        End If

        NetStrm.Write(DataBytes, 0, DataBytes.Length)

        Dim TempMessageObj As MessageObj = ReadMessageObject()
        Dim Result As New CmdStatus
        Result.objResults = TempMessageObj.objData
        Result.objStatusCode = TempMessageObj.objStatusCode
        Result.objStatusDesc = TempMessageObj.objStatusDesc
        Result.objValid = TempMessageObj.objValid

        Me.ComTimer.Enabled = True
        RaiseEvent GplCommTransaction()
        Return Result
    End Function

    ''' <summary>
    ''' FlashPath and the name are joined with no separator, so the path must end with one:
    ''' ("/flash/projects/", "Demo") sends Load /flash/projects/Demo. Both arguments must be
    ''' nonempty or it throws before anything is sent.
    ''' </summary>
    Public Function LoadProject(ByVal FlashPath As String, ByVal ProjectName As String) As CmdStatus
        ' Loads and Compiles a archived project from the controller
        Dim LoadProjectCmdString As String = "Load"
        Dim DataBytes() As Byte
        Dim CmdString As String

        Me.CheckConnection()

        If FlashPath.Length = 0 Then
            Throw New Exception("Flash Path not valid")
        End If

        If ProjectName.Length = 0 Then
            Throw New Exception("Project Name not valid")
        End If
        If Not Me.isConnected Then
            Throw New Exception("Not connected")
        End If

        Me.ComTimer.Enabled = False

        Dim AdjustedProjectName As String = ProjectName
        CmdString = LoadProjectCmdString & " " & FlashPath & AdjustedProjectName & vbCrLf

        DataBytes = Encoding.ASCII.GetBytes(CmdString)
        If Me.IsLoggingEnabled Then
            RaiseEvent GplLogSendMessage(CmdString)
        End If

        NetStrm.Write(DataBytes, 0, DataBytes.Length)

        Dim TempMessageObj As MessageObj = ReadMessageObject()
        Dim Result As New CmdStatus
        Result.objResults = TempMessageObj.objData
        Result.objStatusCode = TempMessageObj.objStatusCode
        Result.objStatusDesc = TempMessageObj.objStatusDesc
        Result.objValid = TempMessageObj.objValid

        Me.ComTimer.Enabled = True
        RaiseEvent GplCommTransaction()

        Return Result

    End Function
End Class
