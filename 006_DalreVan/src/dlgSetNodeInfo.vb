''' <summary>
''' Shows and edits the IP address, subnet mask and gateway of a controller, identified by a serial
''' number. GplSetNodeSerial must be called first: it stores the serial and runs initForm, which
''' looks the node up through GuidanceDiscover and fills the text boxes, keeping the returned NodeID
''' in nI. On Change, the three entries are checked for four dot-separated parts and for the gateway
''' lying on the IP's subnet. After the user confirms, the values are written back into nI and sent
''' with GD_SetNodeID. GplGetNewIP then reads the IP box, which by then holds the value the node
''' reported back.
''' </summary>
Public Class dlgSetNodeInfo

    Private nI As New NodeID
    Private cSerialNumber As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Try
            ' If the icon file is missing or unreadable, the exception is swallowed and the form
            ' keeps its default icon.
            Dim i As New System.Drawing.Icon(GDSCommon.GDSCommon.GDSSharedPath() & "Oem\oem_controller.ico")
            Me.Icon = i
        Catch ex As Exception

        End Try

    End Sub

    Public Sub GplSetNodeSerial(ByVal SerialNum As String)
        lblSerial.Text = "Serial #: " & SerialNum
        cSerialNumber = SerialNum

        initForm()
    End Sub

    Public Function GplGetNewIP() As String
        GplGetNewIP = txtIP.Text
    End Function

    Private Sub initForm()
        ' An empty serial skips the lookup, so the boxes stay blank and nI remains a new NodeID.
        If cSerialNumber.Length <> 0 Then
            Dim GD As New GuidanceDiscover
            nI = GD.GD_FindNode(cSerialNumber)
            txtIP.Text = nI.IPAddress
            txtSubnet.Text = nI.IPSubNet
            txtGateway.Text = nI.IPGateway
        End If
    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click

        ' If any box is empty, the click does nothing and shows no message.
        If txtIP.Text.Length <> 0 AndAlso txtGateway.Text.Length <> 0 AndAlso txtSubnet.Text.Length <> 0 Then
            Dim IPComponents() As String = txtIP.Text.Split(CChar("."))
            Dim GatewayComponents() As String = txtGateway.Text.Split(CChar("."))
            Dim SubnetComponents() As String = txtSubnet.Text.Split(CChar("."))

            If IPComponents.Length <> 4 Then
                MessageBox.Show("Invalid IP address format." & ControlChars.CrLf & "Must be 'xxx.xxx.xxx.xxx'", "Invalid Format", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If GatewayComponents.Length <> 4 Then
                MessageBox.Show("Invalid Gateway address format." & ControlChars.CrLf & "Must be 'xxx.xxx.xxx.xxx'", "Invalid Format", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If SubnetComponents.Length <> 4 Then
                MessageBox.Show("Invalid Subnet address format." & ControlChars.CrLf & "Must be 'xxx.xxx.xxx.xxx'", "Invalid Format", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim i As Integer
            Dim Incompatible As Boolean = False

            Try
                For i = 0 To 3
                    If (CType(IPComponents(i), Integer) And CType(SubnetComponents(i), Integer)) <> (CType(GatewayComponents(i), Integer) And CType(SubnetComponents(i), Integer)) Then
                        Incompatible = True
                    End If
                Next
            Catch ex As Exception
                ' A part that cannot be converted to Integer, such as "abc" or an empty part from
                ' "1..2.3", is reported as a gateway mismatch.
                Incompatible = True
            End Try

            If Incompatible = True Then
                MessageBox.Show("Gateway must be compatible with IP address or controller" & ControlChars.CrLf & "will not be seen on network.  Please correct and try" & ControlChars.CrLf & "again.", "Invalid Gateway Address", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If MessageBox.Show("This operation will overwrite the IP settings for the selected" & ControlChars.CrLf & "controller.  This change is immediate." & ControlChars.CrLf & "Okay to continue?", _
                            "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                Exit Sub
            End If

            ' Only the three IP fields are replaced, so other fields keep the values read in
            ' initForm.
            nI.IPAddress = txtIP.Text
            nI.IPGateway = txtGateway.Text
            nI.IPSubNet = txtSubnet.Text

            Dim GD As New GuidanceDiscover
            Dim nResult As NodeID = GD.GD_SetNodeID(nI)

            ' The boxes show the values returned by the node, not the values that were typed.
            txtIP.Text = nResult.IPAddress
            txtSubnet.Text = nResult.IPSubNet
            txtGateway.Text = nResult.IPGateway

            MessageBox.Show("Operation completed", "Updated", MessageBoxButtons.OK)

            ' Setting DialogResult closes the dialog when it is shown modally.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

End Class
