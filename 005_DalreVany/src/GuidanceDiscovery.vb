' Shows a Windows form where the user picks a controller node in a selection dialog. The form can
' then show that node's network details, or open the same dialog in its change-IP mode. The
' constructor loads the form icon from the shared path, and the load handler adds the executing
' assembly's file version to the title. Each button creates its own dialog and disposes of it
' after it closes.
Imports GDSCommon.GDSCommon
Partial Public Class GuidanceDiscovery
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        ' If the icon file is missing or can't be read, the exception is swallowed and the form
        ' keeps its existing icon.
        Try
            Dim ic As Icon
            ic = New Icon(GDSSharedPath() & "Oem\oem_controller.ico")
            Me.Icon = ic

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScan.Click
        Dim SelNode As New DalreVan.dlgSelectNode
        ' Any result other than Cancel counts as a selection, so the node is read and shown.
        If (SelNode.ShowDialog <> DialogResult.Cancel) Then
            Dim Node As New DalreVan.NodeID
            Node = SelNode.GPLGetSelectedNode

            Dim str As String
            ' vbCr & vbLf puts each field on its own line in the message box.
            str = "Controller Information:" & vbCr & vbLf
            str = str & "Serial Number:" & Node.SerialNumber & vbCr & vbLf
            str = str & "IP Address:" & Node.IPAddress & vbCr & vbLf
            str = str & "SubNet:" & Node.IPSubNet & vbCr & vbLf
            str = str & "Gateway:" & Node.IPGateway & vbCr & vbLf
            str = str & "Node Number:" & Node.NodeNumber & vbCr & vbLf
            str = str & "Key:" & Node.PropertyKeyword & vbCr & vbLf

            MessageBox.Show(Me, str, "Controller Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Runs whether or not a node was chosen, because closing a modal dialog does not dispose
        ' of it.
        SelNode.Dispose()
    End Sub


    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        Dim frm As New DalreVan.dlgSelectNode()
        frm.GplSetDlgMode = DalreVan.dlgSelectNode.GplDlgMode.ChangeIPSelect
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub GuidanceDiscovery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Guidance Discovery " & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
    End Sub
End Class
