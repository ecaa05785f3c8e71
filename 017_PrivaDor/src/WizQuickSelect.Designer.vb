Partial Class WizQuickSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlleft As System.Windows.Forms.Panel
    Friend WithEvents lvSelect As System.Windows.Forms.ListView
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents rtWizardInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"1. Robots and Modules"}, 0, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"2. Axis Map and Servo Network"}, 2, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!))
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"3. Position Control Loop"}, 1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"4. Homing and Limits"}, 3, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WizQuickSelect))
        Me.pnlleft = New System.Windows.Forms.Panel
        Me.lvSelect = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.rtWizardInfo = New System.Windows.Forms.RichTextBox
        Me.pnlInfo = New System.Windows.Forms.Panel
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlleft.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlleft
        '
        Me.pnlleft.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlleft.Controls.Add(Me.lvSelect)
        Me.pnlleft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlleft.Location = New System.Drawing.Point(0, 0)
        Me.pnlleft.Name = "pnlleft"
        Me.pnlleft.Size = New System.Drawing.Size(96, 472)
        Me.pnlleft.TabIndex = 0
        '
        'lvSelect
        '
        Me.lvSelect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvSelect.BackColor = System.Drawing.SystemColors.Control
        Me.lvSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvSelect.Cursor = System.Windows.Forms.Cursors.No
        Me.lvSelect.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvSelect.HoverSelection = True
        ListViewItem1.StateImageIndex = 0
        ListViewItem1.Tag = "wzQuickRobot"
        ListViewItem2.Checked = True
        ListViewItem2.StateImageIndex = 2
        ListViewItem2.Tag = "wzQuickMap"
        ListViewItem3.Checked = True
        ListViewItem3.StateImageIndex = 1
        ListViewItem3.Tag = "wzPositionLoop"
        ListViewItem4.Checked = True
        ListViewItem4.StateImageIndex = 3
        ListViewItem4.Tag = "wzQuickHomeLimit"
        Me.lvSelect.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4})
        Me.lvSelect.LargeImageList = Me.ImageList1
        Me.lvSelect.Location = New System.Drawing.Point(4, 4)
        Me.lvSelect.MultiSelect = False
        Me.lvSelect.Name = "lvSelect"
        Me.lvSelect.Size = New System.Drawing.Size(90, 464)
        Me.lvSelect.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lvSelect, "Click on item to launch wizard")
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'rtWizardInfo
        '
        Me.rtWizardInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rtWizardInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtWizardInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtWizardInfo.Location = New System.Drawing.Point(0, 0)
        Me.rtWizardInfo.Name = "rtWizardInfo"
        Me.rtWizardInfo.ReadOnly = True
        Me.rtWizardInfo.Size = New System.Drawing.Size(476, 468)
        Me.rtWizardInfo.TabIndex = 1
        Me.rtWizardInfo.Text = ""
        '
        'pnlInfo
        '
        Me.pnlInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlInfo.Controls.Add(Me.StatusBar1)
        Me.pnlInfo.Controls.Add(Me.rtWizardInfo)
        Me.pnlInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInfo.Location = New System.Drawing.Point(96, 0)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(480, 472)
        Me.pnlInfo.TabIndex = 2
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 446)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(476, 22)
        Me.StatusBar1.TabIndex = 2
        '
        'WizQuickSelect
        '
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.pnlleft)
        Me.Name = "WizQuickSelect"
        Me.Size = New System.Drawing.Size(576, 472)
        Me.pnlleft.ResumeLayout(False)
        Me.pnlInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
