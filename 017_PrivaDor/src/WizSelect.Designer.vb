<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WizSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlleft As System.Windows.Forms.Panel
    Friend WithEvents lvSelect As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents rtWizardInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"1. Robot, Axes and Nodes"}, 0, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"2. Current loop and encoder"}, 1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"3. Commutation Setup"}, 5, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"4. Position Control Loop"}, 2, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"5. Joint and Cartesian"}, 3, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"6. Joint zero and limits"}, 4, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WizSelect))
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
        Me.lvSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvSelect.BackColor = System.Drawing.SystemColors.Control
        Me.lvSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvSelect.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvSelect.HoverSelection = True
        ListViewItem18.StateImageIndex = 0
        ListViewItem18.Tag = "wzNewConfig"
        ListViewItem19.StateImageIndex = 0
        ListViewItem19.Tag = "wzCurrentLoop"
        ListViewItem20.Checked = True
        ListViewItem20.StateImageIndex = 5
        ListViewItem20.Tag = "wzHallEffect"
        ListViewItem21.StateImageIndex = 0
        ListViewItem21.Tag = "wzPositionLoop"
        ListViewItem22.StateImageIndex = 0
        ListViewItem22.Tag = "wzJointCartesian"
        ListViewItem23.StateImageIndex = 0
        ListViewItem23.Tag = "wzJointLimits"
        Me.lvSelect.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23})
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
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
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
        'WizSelect
        '
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.pnlleft)
        Me.Name = "WizSelect"
        Me.Size = New System.Drawing.Size(576, 472)
        Me.pnlleft.ResumeLayout(False)
        Me.pnlInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
