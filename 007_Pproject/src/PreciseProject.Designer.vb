<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PreciseProject

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PreciseProject))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.tbNewProject = New System.Windows.Forms.ToolBarButton()
        Me.tbNewItem = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.tbEdit = New System.Windows.Forms.ToolBarButton()
        Me.tbRemoveItem = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.tbLoad = New System.Windows.Forms.ToolBarButton()
        Me.tbCompile = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.tbProperties = New System.Windows.Forms.ToolBarButton()
        Me.tbSaveMemory = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.tbRefresh = New System.Windows.Forms.ToolBarButton()
        Me.IlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cbView = New System.Windows.Forms.ComboBox()
        Me.pnlMemory = New System.Windows.Forms.Panel()
        Me.lblLoaded = New System.Windows.Forms.Label()
        Me.tvMemory = New System.Windows.Forms.TreeView()
        Me.lblMemory = New System.Windows.Forms.Label()
        Me.pbGplMemory = New System.Windows.Forms.ProgressBar()
        Me.lblFlash = New System.Windows.Forms.Label()
        Me.pbGplFlash = New System.Windows.Forms.ProgressBar()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.tvProjects = New System.Windows.Forms.TreeView()
        Me.cmToolbar = New System.Windows.Forms.ContextMenu()
        Me.cmMemory = New System.Windows.Forms.ContextMenu()
        Me.FileNewProject = New System.Windows.Forms.MenuItem()
        Me.FileNewItem = New System.Windows.Forms.MenuItem()
        Me.FileEdit = New System.Windows.Forms.MenuItem()
        Me.FileRemove = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.FileLoad = New System.Windows.Forms.MenuItem()
        Me.FileCompile = New System.Windows.Forms.MenuItem()
        Me.FileSelectProject = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.FileCopyProject = New System.Windows.Forms.MenuItem()
        Me.FileRename = New System.Windows.Forms.MenuItem()
        Me.FileProperties = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.FileProtect = New System.Windows.Forms.MenuItem()
        Me.FileUnprotect = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.FileSetProjectPath = New System.Windows.Forms.MenuItem()
        Me.FileRecentProjects = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.FileImport = New System.Windows.Forms.MenuItem()
        Me.FileExport = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.FileRefresh = New System.Windows.Forms.MenuItem()
        Me.MemoryRemove = New System.Windows.Forms.MenuItem()
        Me.MemorySaveFlash = New System.Windows.Forms.MenuItem()
        Me.MemorySavePC = New System.Windows.Forms.MenuItem()
        Me.FileHistory1 = New System.Windows.Forms.MenuItem()
        Me.FileHistory2 = New System.Windows.Forms.MenuItem()
        Me.FileHistory3 = New System.Windows.Forms.MenuItem()
        Me.FileHistory4 = New System.Windows.Forms.MenuItem()
        Me.FileHistory5 = New System.Windows.Forms.MenuItem()
        Me.TimerKeepAlive = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlMemory.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbNewProject, Me.tbNewItem, Me.ToolBarButton1, Me.tbEdit, Me.tbRemoveItem, Me.ToolBarButton2, Me.tbLoad, Me.tbCompile, Me.ToolBarButton3, Me.tbProperties, Me.tbSaveMemory, Me.ToolBarButton4, Me.tbRefresh})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.IlToolBar
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(280, 28)
        Me.tbNewProject.ImageIndex = 0
        Me.tbNewProject.Tag = "FileNewProject"
        Me.tbNewProject.ToolTipText = "New Project"
        Me.tbNewItem.ImageIndex = 1
        Me.tbNewItem.Tag = "FileNewItem"
        Me.tbNewItem.ToolTipText = "Add Item To Project"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbEdit.ImageIndex = 2
        Me.tbEdit.Tag = "FileEdit"
        Me.tbEdit.ToolTipText = "Edit File"
        Me.tbRemoveItem.ImageIndex = 3
        Me.tbRemoveItem.Tag = "FileRemove"
        Me.tbRemoveItem.ToolTipText = "Remove"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbLoad.ImageIndex = 4
        Me.tbLoad.Tag = "FileLoadProject"
        Me.tbLoad.ToolTipText = "Load Project To Memory"
        Me.tbCompile.ImageIndex = 5
        Me.tbCompile.Tag = "FileCompile"
        Me.tbCompile.ToolTipText = "Compile Project"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbProperties.ImageIndex = 6
        Me.tbProperties.Tag = "FileProperties"
        Me.tbProperties.ToolTipText = "Project Properties"
        Me.tbSaveMemory.ImageIndex = 7
        Me.tbSaveMemory.Tag = "FileSaveMemory"
        Me.tbSaveMemory.ToolTipText = "Save Memory To:"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.tbRefresh.ImageIndex = 8
        Me.tbRefresh.Tag = "FileRefresh"
        Me.tbRefresh.ToolTipText = "Refresh View"
        Me.IlToolBar.ImageStream = CType(resources.GetObject("IlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'cbView
        '
        Me.cbView.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbView.Visible = False
        '
        'pnlMemory: the projects in the controller's memory, its memory and flash use
        '
        Me.pnlMemory.Controls.Add(Me.tvMemory)
        Me.pnlMemory.Controls.Add(Me.lblLoaded)
        Me.pnlMemory.Controls.Add(Me.pbGplFlash)
        Me.pnlMemory.Controls.Add(Me.lblFlash)
        Me.pnlMemory.Controls.Add(Me.pbGplMemory)
        Me.pnlMemory.Controls.Add(Me.lblMemory)
        Me.pnlMemory.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMemory.Size = New System.Drawing.Size(280, 200)
        Me.lblMemory.Location = New System.Drawing.Point(4, 0)
        Me.lblMemory.Size = New System.Drawing.Size(150, 16)
        Me.lblMemory.Text = "Memory"
        Me.lblFlash.Location = New System.Drawing.Point(4, 18)
        Me.lblFlash.Size = New System.Drawing.Size(150, 16)
        Me.lblFlash.Text = "Flash"
        Me.pbGplMemory.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pbGplMemory.Location = New System.Drawing.Point(156, 2)
        Me.pbGplMemory.Size = New System.Drawing.Size(120, 12)
        Me.pbGplFlash.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pbGplFlash.Location = New System.Drawing.Point(156, 20)
        Me.pbGplFlash.Size = New System.Drawing.Size(120, 12)
        Me.lblLoaded.Location = New System.Drawing.Point(4, 38)
        Me.lblLoaded.Size = New System.Drawing.Size(200, 16)
        Me.lblLoaded.Text = "Projects In Memory"
        Me.tvMemory.AllowDrop = True
        Me.tvMemory.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tvMemory.ContextMenu = Me.cmToolbar
        Me.tvMemory.HideSelection = False
        Me.tvMemory.ImageList = Me.ImageList1
        Me.tvMemory.Location = New System.Drawing.Point(0, 56)
        Me.tvMemory.Size = New System.Drawing.Size(280, 144)
        Me.tvMemory.Sorted = True
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Size = New System.Drawing.Size(280, 3)
        '
        'tvProjects: the projects in the PC project folders and in the controller's flash
        '
        Me.tvProjects.AllowDrop = True
        Me.tvProjects.ContextMenu = Me.cmToolbar
        Me.tvProjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvProjects.HideSelection = False
        Me.tvProjects.ImageList = Me.ImageList1
        Me.tvProjects.Sorted = True
        '
        'cmToolbar
        '
        Me.cmToolbar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileNewProject, Me.FileNewItem, Me.FileEdit, Me.FileRemove, Me.MenuItem1, Me.FileLoad, Me.FileCompile, Me.FileSelectProject, Me.MenuItem2, Me.FileCopyProject, Me.FileRename, Me.FileProperties, Me.MenuItem7, Me.FileProtect, Me.FileUnprotect, Me.MenuItem6, Me.FileSetProjectPath, Me.FileRecentProjects, Me.MenuItem4, Me.FileImport, Me.FileExport, Me.MenuItem5, Me.FileRefresh})
        Me.FileNewProject.Index = 0
        Me.FileNewProject.Text = "New Project"
        Me.FileNewItem.Index = 1
        Me.FileNewItem.Text = "New Item"
        Me.FileEdit.Index = 2
        Me.FileEdit.Text = "Edit"
        Me.FileRemove.Index = 3
        Me.FileRemove.Text = "Remove"
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        Me.FileLoad.Index = 5
        Me.FileLoad.Text = "Load To Memory"
        Me.FileCompile.Index = 6
        Me.FileCompile.Text = "Compile"
        Me.FileSelectProject.Index = 7
        Me.FileSelectProject.Text = "Select Project"
        Me.MenuItem2.Index = 8
        Me.MenuItem2.Text = "-"
        Me.FileCopyProject.Index = 9
        Me.FileCopyProject.Text = "Copy Project As"
        Me.FileRename.Index = 10
        Me.FileRename.Text = "Rename"
        Me.FileProperties.Index = 11
        Me.FileProperties.Text = "Properties"
        Me.MenuItem7.Index = 12
        Me.MenuItem7.Text = "-"
        Me.FileProtect.Index = 13
        Me.FileProtect.Text = "Protect"
        Me.FileUnprotect.Index = 14
        Me.FileUnprotect.Text = "Unprotect"
        Me.MenuItem6.Index = 15
        Me.MenuItem6.Text = "-"
        Me.FileSetProjectPath.Index = 16
        Me.FileSetProjectPath.Text = "Set PC Project Path"
        Me.FileRecentProjects.Index = 17
        Me.FileRecentProjects.Text = "Recent Project Paths"
        Me.MenuItem4.Index = 18
        Me.MenuItem4.Text = "-"
        Me.FileImport.Index = 19
        Me.FileImport.Text = "Import Project"
        Me.FileExport.Index = 20
        Me.FileExport.Text = "Export Project"
        Me.MenuItem5.Index = 21
        Me.MenuItem5.Text = "-"
        Me.FileRefresh.Index = 22
        Me.FileRefresh.Text = "Refresh"
        Me.FileRecentProjects.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileHistory1, Me.FileHistory2, Me.FileHistory3, Me.FileHistory4, Me.FileHistory5})
        Me.FileHistory1.Index = 0
        Me.FileHistory2.Index = 1
        Me.FileHistory3.Index = 2
        Me.FileHistory4.Index = 3
        Me.FileHistory5.Index = 4
        '
        'cmMemory
        '
        Me.cmMemory.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MemoryRemove, Me.MemorySaveFlash, Me.MemorySavePC})
        Me.MemoryRemove.Index = 0
        Me.MemoryRemove.Text = "Remove From Memory"
        Me.MemorySaveFlash.Index = 1
        Me.MemorySaveFlash.Text = "Save To Flash"
        Me.MemorySavePC.Index = 2
        Me.MemorySavePC.Text = "Save To PC"
        '
        'TimerKeepAlive
        '
        Me.TimerKeepAlive.Interval = 20000
        Me.FolderBrowserDialog1.Description = "Select new project path"
        '
        'PreciseProject
        '
        Me.Controls.Add(Me.tvProjects)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlMemory)
        Me.Controls.Add(Me.cbView)
        Me.Controls.Add(Me.ToolBar1)
        Me.Name = "PreciseProject"
        Me.Size = New System.Drawing.Size(280, 480)
        Me.pnlMemory.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
