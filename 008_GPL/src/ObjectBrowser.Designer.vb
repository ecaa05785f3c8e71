<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObjectBrowser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tvObjects As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbObjects As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents lblMember As System.Windows.Forms.Label
    Friend WithEvents lblLinkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblDescription As System.Windows.Forms.TextBox
    Friend WithEvents tbSelect As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuDisplayAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDisplayGPL As System.Windows.Forms.MenuItem
    Friend WithEvents menuDisplayUser As System.Windows.Forms.MenuItem

    'Windows Form Designer generated code
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ObjectBrowser))
        Me.tvObjects = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblDescription = New System.Windows.Forms.TextBox
        Me.lblLinkHelp = New System.Windows.Forms.LinkLabel
        Me.lblMember = New System.Windows.Forms.Label
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbObjects = New System.Windows.Forms.ToolBar
        Me.tbSelect = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.tbMenu = New System.Windows.Forms.ContextMenu
        Me.MenuDisplayAll = New System.Windows.Forms.MenuItem
        Me.MenuDisplayGPL = New System.Windows.Forms.MenuItem
        Me.menuDisplayUser = New System.Windows.Forms.MenuItem
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvObjects
        '
        Me.tvObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvObjects.HideSelection = False
        Me.tvObjects.ImageIndex = -1
        Me.tvObjects.Location = New System.Drawing.Point(0, 28)
        Me.tvObjects.Name = "tvObjects"
        Me.tvObjects.SelectedImageIndex = -1
        Me.tvObjects.Size = New System.Drawing.Size(304, 348)
        Me.tvObjects.Sorted = True
        Me.tvObjects.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 376)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(304, 96)
        Me.Panel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoScroll = True
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.lblDescription)
        Me.Panel2.Controls.Add(Me.lblLinkHelp)
        Me.Panel2.Controls.Add(Me.lblMember)
        Me.Panel2.Controls.Add(Me.lblDisplay)
        Me.Panel2.Location = New System.Drawing.Point(1, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(301, 88)
        Me.Panel2.TabIndex = 4
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDescription.ForeColor = System.Drawing.Color.Green
        Me.lblDescription.Location = New System.Drawing.Point(8, 37)
        Me.lblDescription.Multiline = True
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.ReadOnly = True
        Me.lblDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lblDescription.Size = New System.Drawing.Size(288, 43)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "Description:"
        '
        'lblLinkHelp
        '
        Me.lblLinkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLinkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLinkHelp.Location = New System.Drawing.Point(208, 16)
        Me.lblLinkHelp.Name = "lblLinkHelp"
        Me.lblLinkHelp.Size = New System.Drawing.Size(80, 16)
        Me.lblLinkHelp.TabIndex = 2
        Me.lblLinkHelp.TabStop = True
        Me.lblLinkHelp.Text = "Click for help."
        Me.lblLinkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMember
        '
        Me.lblMember.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMember.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMember.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblMember.Location = New System.Drawing.Point(4, 16)
        Me.lblMember.Name = "lblMember"
        Me.lblMember.Size = New System.Drawing.Size(212, 16)
        Me.lblMember.TabIndex = 1
        Me.lblMember.Text = "Member Of: Math"
        Me.lblMember.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblDisplay
        '
        Me.lblDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplay.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblDisplay.Location = New System.Drawing.Point(4, 2)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(284, 16)
        Me.lblDisplay.TabIndex = 0
        Me.lblDisplay.Text = "Public Property Sin(expression) as Double"
        '
        'tbObjects
        '
        Me.tbObjects.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbObjects.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbSelect})
        Me.tbObjects.DropDownArrows = True
        Me.tbObjects.ImageList = Me.ImageList1
        Me.tbObjects.Location = New System.Drawing.Point(0, 0)
        Me.tbObjects.Name = "tbObjects"
        Me.tbObjects.ShowToolTips = True
        Me.tbObjects.Size = New System.Drawing.Size(304, 28)
        Me.tbObjects.TabIndex = 3
        Me.tbObjects.Visible = False
        '
        'tbSelect
        '
        Me.tbSelect.DropDownMenu = Me.tbMenu
        Me.tbSelect.ImageIndex = 0
        Me.tbSelect.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbSelect.ToolTipText = "Select Display Mode"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 373)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(304, 3)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'tbMenu
        '
        Me.tbMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuDisplayAll, Me.MenuDisplayGPL, Me.menuDisplayUser})
        '
        'MenuDisplayAll
        '
        Me.MenuDisplayAll.Index = 0
        Me.MenuDisplayAll.Text = "Display ALL Objects"
        '
        'MenuDisplayGPL
        '
        Me.MenuDisplayGPL.Index = 1
        Me.MenuDisplayGPL.Text = "Display GPL Objects"
        '
        'menuDisplayUser
        '
        Me.menuDisplayUser.Index = 2
        Me.menuDisplayUser.Text = "Display User Objects"
        '
        'ObjectBrowser
        '
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.tvObjects)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tbObjects)
        Me.Name = "ObjectBrowser"
        Me.Size = New System.Drawing.Size(304, 472)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
