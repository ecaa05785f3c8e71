Partial Class GplStack
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ilToolbar As System.Windows.Forms.ImageList
    Friend WithEvents tbRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents chProjectName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chLine As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbMain As System.Windows.Forms.ToolBar
    Friend WithEvents chFrame As System.Windows.Forms.ColumnHeader
    Friend WithEvents chProcessName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chProcessLine As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFrameSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvStack As System.Windows.Forms.ListView
    Friend WithEvents cmStack As System.Windows.Forms.ContextMenu
    Friend WithEvents gotoMenuItem As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(GplStack))
        Me.tbMain = New System.Windows.Forms.ToolBar
        Me.tbRefresh = New System.Windows.Forms.ToolBarButton
        Me.ilToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.lvStack = New System.Windows.Forms.ListView
        Me.chFrame = New System.Windows.Forms.ColumnHeader
        Me.chProjectName = New System.Windows.Forms.ColumnHeader
        Me.chProcessName = New System.Windows.Forms.ColumnHeader
        Me.chProcessLine = New System.Windows.Forms.ColumnHeader
        Me.chFileName = New System.Windows.Forms.ColumnHeader
        Me.chLine = New System.Windows.Forms.ColumnHeader
        Me.chFrameSize = New System.Windows.Forms.ColumnHeader
        Me.cmStack = New System.Windows.Forms.ContextMenu
        Me.gotoMenuItem = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'tbMain
        '
        Me.tbMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbRefresh})
        Me.tbMain.DropDownArrows = True
        Me.tbMain.ImageList = Me.ilToolbar
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.ShowToolTips = True
        Me.tbMain.Size = New System.Drawing.Size(640, 28)
        Me.tbMain.TabIndex = 0
        Me.tbMain.Visible = False
        '
        'tbRefresh
        '
        Me.tbRefresh.ImageIndex = 0
        Me.tbRefresh.Tag = "FileRefresh"
        Me.tbRefresh.ToolTipText = "Refresh"
        '
        'ilToolbar
        '
        Me.ilToolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ilToolbar.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilToolbar.ImageStream = CType(resources.GetObject("ilToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilToolbar.TransparentColor = System.Drawing.Color.Transparent
        '
        'lvStack
        '
        Me.lvStack.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chFrame, Me.chProjectName, Me.chProcessName, Me.chProcessLine, Me.chFileName, Me.chLine, Me.chFrameSize})
        Me.lvStack.ContextMenu = Me.cmStack
        Me.lvStack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvStack.FullRowSelect = True
        Me.lvStack.GridLines = True
        Me.lvStack.Location = New System.Drawing.Point(0, 28)
        Me.lvStack.MultiSelect = False
        Me.lvStack.Name = "lvStack"
        Me.lvStack.Size = New System.Drawing.Size(640, 252)
        Me.lvStack.TabIndex = 1
        Me.lvStack.View = System.Windows.Forms.View.Details
        '
        'chFrame
        '
        Me.chFrame.Text = "Frame"
        Me.chFrame.Width = 43
        '
        'chProjectName
        '
        Me.chProjectName.Text = "Project"
        Me.chProjectName.Width = 67
        '
        'chProcessName
        '
        Me.chProcessName.Text = "Process"
        Me.chProcessName.Width = 77
        '
        'chProcessLine
        '
        Me.chProcessLine.Text = "Proc Line"
        Me.chProcessLine.Width = 66
        '
        'chFileName
        '
        Me.chFileName.Text = "File"
        '
        'chLine
        '
        Me.chLine.Text = "Line"
        Me.chLine.Width = 53
        '
        'chFrameSize
        '
        Me.chFrameSize.Text = "Size"
        Me.chFrameSize.Width = 50
        '
        'cmStack
        '
        Me.cmStack.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.gotoMenuItem})
        '
        'gotoMenuItem
        '
        Me.gotoMenuItem.Index = 0
        Me.gotoMenuItem.Text = "Goto"
        '
        'GplStack
        '
        Me.Controls.Add(Me.lvStack)
        Me.Controls.Add(Me.tbMain)
        Me.Name = "GplStack"
        Me.Size = New System.Drawing.Size(640, 280)
        Me.ResumeLayout(False)

    End Sub

End Class
