Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' The network data of one controller, as discovery reports it.
''' </summary>
Public Class NodeID
    Public SerialNumber As String = ""
    Public IPAddress As String = ""
    Public IPSubNet As String = ""
    Public IPGateway As String = ""
    Public NodeNumber As String = ""
    Public ModelNumber As String = ""
    Public GplVersion As String = ""
    Public ControllerName As String = ""
    Public PropertyKeyword As String = ""
End Class

''' <summary>
''' Finds controllers on the network over UDP. A request is one datagram: a command line
''' (FIND, FIND serial, SET, BLINK serial) and, for SET, one "Field=value" line per NodeID field.
''' Each controller that matches answers with "NODE" and its own NodeID lines.
''' </summary>
Public Class GuidanceDiscover

    ''' <summary>Where requests go; broadcast unless a run points it at one address.</summary>
    Public Shared DiscoveryAddress As String = If(Environment.GetEnvironmentVariable("GDS_DISCOVERY_ADDRESS"), "255.255.255.255")
    Public Shared DiscoveryPort As Integer = 1404
    ''' <summary>How long to wait for answers, in milliseconds.</summary>
    Public Shared ReplyTimeout As Integer = 1000

    Public Function GD_FindAllNodes() As NodeID()
        Return Ask("FIND", 0).ToArray()
    End Function

    Public Function GD_FindNode(ByVal SerialNumber As String) As NodeID
        Dim found As List(Of NodeID) = Ask("FIND " & SerialNumber, 1)
        If found.Count > 0 Then Return found(0)
        Return New NodeID
    End Function

    ''' <summary>Sends new IP settings to the controller with the node's serial number and returns
    ''' what the controller reports back.</summary>
    Public Function GD_SetNodeID(ByVal Node As NodeID) As NodeID
        Dim found As List(Of NodeID) = Ask("SET" & vbLf & ToText(Node), 1)
        If found.Count > 0 Then Return found(0)
        Return New NodeID
    End Function

    Public Function GD_BlinkNode(ByVal SerialNumber As String) As Boolean
        Return Ask("BLINK " & SerialNumber, 1).Count > 0
    End Function

    Private Shared Function ToText(ByVal Node As NodeID) As String
        Dim sb As New StringBuilder
        For Each f As Reflection.FieldInfo In GetType(NodeID).GetFields()
            sb.Append(f.Name & "=" & CStr(f.GetValue(Node)) & vbLf)
        Next
        Return sb.ToString()
    End Function

    Private Shared Function FromText(ByVal Lines() As String) As NodeID
        Dim n As New NodeID
        For Each line As String In Lines
            Dim eq As Integer = line.IndexOf("="c)
            If eq < 0 Then Continue For
            Dim f As Reflection.FieldInfo = GetType(NodeID).GetField(line.Substring(0, eq))
            If f IsNot Nothing Then f.SetValue(n, line.Substring(eq + 1))
        Next
        Return n
    End Function

    ''' <summary>Sends one request and gathers the NODE answers until the timeout, or until
    ''' wanted answers came (0: all).</summary>
    Private Function Ask(ByVal Request As String, ByVal Wanted As Integer) As List(Of NodeID)
        Dim nodes As New List(Of NodeID)
        Using udp As New UdpClient(New IPEndPoint(Net.IPAddress.Any, 0))
            udp.EnableBroadcast = True
            Dim data() As Byte = Encoding.ASCII.GetBytes(Request)
            udp.Send(data, data.Length, New IPEndPoint(Net.IPAddress.Parse(DiscoveryAddress), DiscoveryPort))
            Dim endAt As DateTime = DateTime.Now.AddMilliseconds(ReplyTimeout)
            Do
                Dim left As Integer = CInt((endAt - DateTime.Now).TotalMilliseconds)
                If left <= 0 Then Exit Do
                udp.Client.ReceiveTimeout = left
                Dim from As New IPEndPoint(Net.IPAddress.Any, 0)
                Dim reply() As Byte
                Try
                    reply = udp.Receive(from)
                Catch ex As SocketException
                    Exit Do
                End Try
                Dim lines() As String = Encoding.ASCII.GetString(reply).Split(ControlChars.Lf)
                If lines(0) <> "NODE" Then Continue Do
                nodes.Add(FromText(lines))
                If Wanted > 0 AndAlso nodes.Count >= Wanted Then Exit Do
            Loop
        End Using
        Return nodes
    End Function

End Class
