Partial Class dlgSelectNode
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents NodeSerialNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents NodeIpAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents NodeIsMaster As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBlink As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents NodeType As System.Windows.Forms.ColumnHeader
    Friend WithEvents NodeGPLVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents NodeControllerName As System.Windows.Forms.ColumnHeader
    Public WithEvents lvNodeInfo As System.Windows.Forms.ListView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(dlgSelectNode))
        Me.lvNodeInfo = New System.Windows.Forms.ListView()
        Me.NodeSerialNumber = New System.Windows.Forms.ColumnHeader()
        Me.NodeIpAddress = New System.Windows.Forms.ColumnHeader()
        Me.NodeType = New System.Windows.Forms.ColumnHeader()
        Me.NodeControllerName = New System.Windows.Forms.ColumnHeader()
        Me.NodeGPLVersion = New System.Windows.Forms.ColumnHeader()
        Me.NodeIsMaster = New System.Windows.Forms.ColumnHeader()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnBlink = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvNodeInfo
        '
        Me.lvNodeInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvNodeInfo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NodeSerialNumber, Me.NodeIpAddress, Me.NodeType, Me.NodeControllerName, Me.NodeGPLVersion, Me.NodeIsMaster})
        Me.lvNodeInfo.FullRowSelect = True
        Me.lvNodeInfo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvNodeInfo.HideSelection = False
        Me.lvNodeInfo.Location = New System.Drawing.Point(8, 48)
        Me.lvNodeInfo.MultiSelect = False
        Me.lvNodeInfo.Name = "lvNodeInfo"
        Me.lvNodeInfo.Size = New System.Drawing.Size(550, 262)
        Me.lvNodeInfo.TabIndex = 0
        Me.lvNodeInfo.View = System.Windows.Forms.View.Details
        '
        'NodeSerialNumber
        '
        Me.NodeSerialNumber.Text = "Serial Number"
        Me.NodeSerialNumber.Width = 117
        '
        'NodeIpAddress
        '
        Me.NodeIpAddress.Text = "IpAddress"
        Me.NodeIpAddress.Width = 103
        '
        'NodeType
        '
        Me.NodeType.Text = "Model"
        Me.NodeType.Width = 52
        '
        'NodeControllerName
        '
        Me.NodeControllerName.Text = "Controller Name"
        Me.NodeControllerName.Width = 131
        '
        'NodeGPLVersion
        '
        Me.NodeGPLVersion.Text = "GPL Version"
        Me.NodeGPLVersion.Width = 74
        '
        'NodeIsMaster
        '
        Me.NodeIsMaster.Text = "Is Master"
        Me.NodeIsMaster.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NodeIsMaster.Width = 69
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Info
        Me.lblDescription.Location = New System.Drawing.Point(8, 8)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(550, 32)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "Select controller for this node in the servo network collection."
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(486, 318)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.Location = New System.Drawing.Point(406, 318)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.TabIndex = 3
        Me.btnSelect.Text = "Select"
        '
        'btnBlink
        '
        Me.btnBlink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBlink.Location = New System.Drawing.Point(8, 318)
        Me.btnBlink.Name = "btnBlink"
        Me.btnBlink.TabIndex = 4
        Me.btnBlink.Text = "Blink Node"
        '
        'dlgSelectNode
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 350)
        Me.Controls.Add(Me.btnBlink)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lvNodeInfo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSelectNode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Node"
        Me.ResumeLayout(False)

    End Sub
End Class
