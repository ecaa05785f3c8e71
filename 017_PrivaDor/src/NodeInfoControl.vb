''' <summary>
''' One node row of the node setup pages (wzdQuickMap, wzdRobotConfig): the node's description,
''' its serial number (editable unless GPLReadOnly), IP address and controller model. Editing the
''' serial number raises GPLDataChanged with the row's GplControlID.
''' </summary>
Public Class NodeInfoControl
    Inherits UserControl

    ''' <summary>
    ''' Raised only by LookUpNode, after a typed serial number has been looked up. ID is the row's
    ''' controlID. IPAddress and Model are empty when the serial is blank or the node is not found.
    ''' Model is ByRef, so a handler's change to it is what the row then shows.
    ''' </summary>
    Public Event GPLDataChanged(ByVal ID As Integer, ByVal SerialNumber As String, ByVal IPAddress As String, ByRef Model As String)

    Private ReadOnly lblDescription As New Label
    Private WithEvents txtSerial As New TextBox
    Private ReadOnly lblIP As New Label
    Private ReadOnly lblModel As New Label
    Private controlID As Integer
    ''' <summary>
    ''' Set only while GPLNodeSerialNumber writes the text box, so that text set by the program does
    ''' not count as typing.
    ''' </summary>
    Private noUpdate As Boolean

    Public Sub New()
        Size = New Size(568, 40)
        lblDescription.Bounds = New Rectangle(0, 10, 120, 20)
        txtSerial.Bounds = New Rectangle(124, 8, 150, 20)
        lblIP.Bounds = New Rectangle(284, 10, 130, 20)
        lblModel.Bounds = New Rectangle(420, 10, 140, 20)
        Controls.AddRange(New Control() {lblDescription, txtSerial, lblIP, lblModel})
    End Sub

    Public Property GplControlID() As Integer
        Get
            Return controlID
        End Get
        Set(ByVal value As Integer)
            controlID = value
        End Set
    End Property

    Public Property GplDescription() As String
        Get
            Return lblDescription.Text
        End Get
        Set(ByVal value As String)
            lblDescription.Text = value
        End Set
    End Property

    Public Property GPLNodeSerialNumber() As String
        Get
            Return txtSerial.Text
        End Get
        Set(ByVal value As String)
            ' Set by the program, not typed: no GPLDataChanged.
            noUpdate = True
            txtSerial.Text = value
            noUpdate = False
        End Set
    End Property

    Public Property GPLNodeIPAddress() As String
        Get
            Return lblIP.Text
        End Get
        Set(ByVal value As String)
            lblIP.Text = value
        End Set
    End Property

    Public Property GplControllerModel() As String
        Get
            Return lblModel.Text
        End Get
        Set(ByVal value As String)
            lblModel.Text = value
        End Set
    End Property

    Public Property GPLReadOnly() As Boolean
        Get
            Return txtSerial.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            txtSerial.ReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Set by a user edit and cleared by LookUpNode, so one edit leads to one lookup even when
    ''' Enter is followed by leaving the box.
    ''' </summary>
    Private typed As Boolean

    Private Sub txtSerial_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSerial.TextChanged
        If Not noUpdate Then typed = True
    End Sub

    Private Sub txtSerial_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSerial.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The Enter key is not passed on to the text box; it only starts the lookup.
            e.SuppressKeyPress = True
            LookUpNode()
        End If
    End Sub

    ''' <summary>
    ''' Tabbing or clicking away after typing also looks up the node.
    ''' </summary>
    Private Sub txtSerial_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtSerial.Leave
        LookUpNode()
    End Sub

    ''' <summary>Finds the typed serial number on the network and reports the node.</summary>
    Private Sub LookUpNode()
        ' The flag is cleared before the search, so a second Enter with no new edit does nothing.
        If Not typed Then Exit Sub
        typed = False
        ' A blank or all-space serial skips the search, and the row's IP and model are then
        ' cleared.
        Dim serial As String = txtSerial.Text.Trim()
        Dim ip As String = ""
        Dim model As String = ""
        ' Resets any red "Node not found" left from the last lookup.
        lblIP.ForeColor = ForeColor
        If serial.Length > 0 Then
            ' The search runs on the UI thread and blocks it, hence the wait cursor.
            Cursor = Cursors.WaitCursor
            Dim node As DalreVan.NodeID = New DalreVan.GuidanceDiscover().GD_FindNode(serial)
            Cursor = Cursors.Default
            ip = node.IPAddress
            model = node.ModelNumber
        End If
        ' For example, serial "123" with no IP returned shows "Node not found" in red. An empty
        ' serial shows a blank label.
        If serial.Length > 0 AndAlso ip.Length = 0 Then
            lblIP.Text = "Node not found"
            lblIP.ForeColor = Color.Red
        Else
            lblIP.Text = ip
        End If
        RaiseEvent GPLDataChanged(controlID, serial, ip, model)
        ' Set after the event, so a handler's change to the ByRef model appears here.
        lblModel.Text = model
    End Sub
End Class
