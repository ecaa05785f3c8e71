Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports DalreVan
Imports Xunit

''' <summary>
''' Stands in for two controllers on a loopback UDP socket, so the discovery, node-selection and
''' node-settings dialogs can be run against known answers. Every request text received is recorded
''' in requests so the tests can check what was sent.
''' </summary>
Public Class DalreVanTests
    Implements IDisposable

    ' Two controllers answering discovery on loopback; SET changes the one whose serial it names.
    Private ReadOnly udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
    ''' <summary>
    ''' Filled by the responder thread and read by the test thread, so writes go under SyncLock on
    ''' the list itself.
    ''' </summary>
    Private ReadOnly requests As New List(Of String)
    ''' <summary>
    ''' Maps each serial to the body of its reply, as Key=Value lines ending in LF; a matching SET
    ''' replaces the body, so later FINDs return the new values.
    ''' </summary>
    Private ReadOnly nodes As New Dictionary(Of String, String) From {
        {"S100", "IPAddress=10.1.1.5" & vbLf & "IPSubNet=255.255.255.0" & vbLf & "IPGateway=10.1.1.1" & vbLf & "ModelNumber=M1" & vbLf & "GplVersion=5.0" & vbLf},
        {"S200", "IPAddress=10.1.1.6" & vbLf & "IPSubNet=255.255.255.0" & vbLf & "IPGateway=10.1.1.1" & vbLf & "ModelNumber=M2" & vbLf & "GplVersion=5.1" & vbLf}}

    ''' <summary>
    ''' Points GuidanceDiscover's shared settings at this socket before any test runs; the port is
    ''' whatever free port the OS assigned to the socket.
    ''' </summary>
    Public Sub New()
        GuidanceDiscover.DiscoveryAddress = "127.0.0.1"
        GuidanceDiscover.DiscoveryPort = CType(udp.Client.LocalEndPoint, IPEndPoint).Port
        ' Keeps each discovery wait short, so the FIND for S999, which gets no reply, ends
        ' quickly.
        GuidanceDiscover.ReplyTimeout = 400
        Dim t As New Thread(AddressOf Respond)
        ' A background thread, so a Receive that is still blocked cannot keep the test process
        ' alive.
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Respond()
        ' Loops until Dispose closes the socket; Receive then throws one of the two caught
        ' exceptions, and the thread ends quietly.
        Try
            Do
                Dim from As New IPEndPoint(IPAddress.Any, 0)
                Dim text As String = Encoding.ASCII.GetString(udp.Receive(from))
                SyncLock requests
                    requests.Add(text)
                End SyncLock
                ' The first line holds the command and an optional serial, e.g. "FIND S200" gives
                ' words = {"FIND", "S200"}.
                Dim words() As String = text.Split(ControlChars.Lf)(0).Split(" "c)
                ' Takes a snapshot of the keys, so the loop does not enumerate the dictionary that
                ' a SET writes to.
                For Each serial As String In nodes.Keys.ToList()
                    If words(0) = "SET" AndAlso text.Contains("SerialNumber=" & serial & vbLf) Then
                        ' Keeps every request line after the first except SerialNumber=, so the
                        ' stored body becomes the new IP, subnet and gateway lines; the reply
                        ' below then carries them.
                        nodes(serial) = String.Join(vbLf, text.Split(ControlChars.Lf).Skip(1).Where(Function(l) Not l.StartsWith("SerialNumber=")))
                    ElseIf words.Length > 1 AndAlso words(1) <> serial OrElse words(0) = "SET" Then
                        Continue For
                    End If
                    ' The reply starts with "NODE", then the SerialNumber line, then the stored
                    ' body.
                    Dim reply() As Byte = Encoding.ASCII.GetBytes("NODE" & vbLf & "SerialNumber=" & serial & vbLf & nodes(serial))
                    udp.Send(reply, reply.Length, from)
                Next
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    ''' <summary>
    ''' Closing the socket unblocks Receive in Respond and ends that thread.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        udp.Close()
    End Sub

    <Fact>
    Public Sub FindsAllNodesAndOneBySerial()
        Dim gd As New GuidanceDiscover
        Dim all() As NodeID = gd.GD_FindAllNodes()
        Assert.Equal({"S100", "S200"}, all.Select(Function(n) n.SerialNumber).OrderBy(Function(s) s).ToArray())
        Dim one As NodeID = gd.GD_FindNode("S200")
        Assert.Equal("10.1.1.6", one.IPAddress)
        Assert.Equal("M2", one.ModelNumber)
        ' The FIND for one serial is sent as exactly "FIND S200", with no trailing lines.
        Assert.Contains("FIND S200", requests)
        ' No answer: an empty NodeID, not Nothing.
        Assert.Equal("", gd.GD_FindNode("S999").IPAddress)
    End Sub

    <Fact>
    Public Sub SelectNodeListsNodesAndTakesSeveralAsGuidanceUpdateDoes()
        Using dlg As New dlgSelectNode
            ' Multi-select is switched on before Show, so every row can be selected below.
            dlg.GPLSetMultiSelect()
            dlg.Show()
            Assert.Equal(2, dlg.lvNodeInfo.Items.Count)
            For Each li As ListViewItem In dlg.lvNodeInfo.Items
                li.Selected = True
            Next
            Assert.Equal(2, dlg.lvNodeInfo.SelectedItems.Count)
            Dim first As ListViewItem = dlg.lvNodeInfo.SelectedItems(0)
            ' With both rows selected, the node returned is the first selected item, whose Text is
            ' its serial.
            Assert.Equal(first.Text, dlg.GPLGetSelectedNode().SerialNumber)
            Assert.Equal(dlg.GPLGetSelectedNode().IPAddress, first.SubItems(1).Text)
            ' The fifth column starts with "5", as both GplVersion values (5.0 and 5.1) do.
            Assert.Equal("5", first.SubItems(4).Text.Substring(0, 1))
        End Using
    End Sub

    ''' <summary>Fills dlgSetNodeInfo for S100, clicks Change and answers each message box
    ''' with Yes; returns the message texts shown.</summary>
    Private Function ChangeNode(ByVal ip As String, ByVal subnet As String, ByVal gateway As String) As List(Of String)
        ' Filled from the timer's Tick, which runs on this thread while the modal boxes pump
        ' messages during PerformClick.
        Dim shown As New List(Of String)
        Using dlg As New dlgSetNodeInfo
            dlg.GplSetNodeSerial("S100")
            dlg.Show()
            dlg.Controls.Find("txtIP", True)(0).Text = ip
            dlg.Controls.Find("txtSubnet", True)(0).Text = subnet
            dlg.Controls.Find("txtGateway", True)(0).Text = gateway
            ' A Forms timer, not a threading timer, so it ticks inside the modal message loop and
            ' can touch the forms.
            Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           ' The settings dialog was opened with Show, not as
                                           ' modal, so only boxes that Change opens are answered.
                                           If f IsNot dlg AndAlso f.Modal Then
                                               ' Records every control's text plus the caption, so
                                               ' callers can search for message wording anywhere in
                                               ' the box.
                                               shown.Add(String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & f.Text)
                                               ' Setting DialogResult closes the modal box, as a
                                               ' Yes click would.
                                               f.DialogResult = DialogResult.Yes
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            CType(dlg.Controls.Find("btnChange", True)(0), Button).PerformClick()
            ' PerformClick returns only after every box has closed, so stopping here cannot cut
            ' off an answer.
            timer.Stop()
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub GatewayOutsideTheSubnetIsRefused()
        Dim shown As List(Of String) = ChangeNode("10.1.1.5", "255.255.255.0", "10.2.0.1")
        Assert.Single(shown)
        Assert.Contains("Invalid Gateway Address", shown(0))
        ' The refusal happens before any SET leaves the dialog.
        Assert.DoesNotContain(requests, Function(r) r.StartsWith("SET"))
    End Sub

    <Fact>
    Public Sub GatewayInsideTheSubnetIsSetOnTheController()
        Dim shown As List(Of String) = ChangeNode("10.1.2.7", "255.255.0.0", "10.1.0.1")
        Assert.Contains(shown, Function(s) s.Contains("Updated"))
        ' A fresh lookup reads the node back through FIND, so it shows what the responder stored
        ' from the SET.
        Dim now As NodeID = New GuidanceDiscover().GD_FindNode("S100")
        Assert.Equal({"10.1.2.7", "255.255.0.0", "10.1.0.1"}, {now.IPAddress, now.IPSubNet, now.IPGateway})
    End Sub

End Class
