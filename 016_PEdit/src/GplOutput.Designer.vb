Partial Public Class GplOutput
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ilToolbar As System.Windows.Forms.ImageList
    Friend WithEvents reOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents cmClearMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmCopyMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents lvCompileResults As System.Windows.Forms.ListView
    Friend WithEvents cLine As System.Windows.Forms.ColumnHeader
    Friend WithEvents cDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents cFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbCompileResults As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlCompile As System.Windows.Forms.Panel
    Friend WithEvents lblCinfo As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GplOutput))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.tbCompileResults = New System.Windows.Forms.ToolBarButton
        Me.ilToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.reOutput = New System.Windows.Forms.RichTextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.cmClearMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmCopyMenuItem = New System.Windows.Forms.MenuItem
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.lvCompileResults = New System.Windows.Forms.ListView
        Me.cFile = New System.Windows.Forms.ColumnHeader
        Me.cLine = New System.Windows.Forms.ColumnHeader
        Me.cDescription = New System.Windows.Forms.ColumnHeader
        Me.pnlCompile = New System.Windows.Forms.Panel
        Me.lblCinfo = New System.Windows.Forms.Label
        Me.pnlCompile.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbCompileResults})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ilToolbar
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(608, 28)
        Me.ToolBar1.TabIndex = 0
        Me.ToolBar1.Visible = False
        '
        'tbCompileResults
        '
        Me.tbCompileResults.ImageIndex = 1
        Me.tbCompileResults.Name = "tbCompileResults"
        Me.tbCompileResults.Tag = "FileCompile"
        Me.tbCompileResults.ToolTipText = "Compiler Results"
        '
        'ilToolbar
        '
        Me.ilToolbar.ImageStream = CType(resources.GetObject("ilToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilToolbar.TransparentColor = System.Drawing.Color.Transparent
        Me.ilToolbar.Images.SetKeyName(0, "")
        Me.ilToolbar.Images.SetKeyName(1, "")
        '
        'reOutput
        '
        Me.reOutput.ContextMenu = Me.ContextMenu1
        Me.reOutput.DetectUrls = False
        Me.reOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.reOutput.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.reOutput.Location = New System.Drawing.Point(0, 28)
        Me.reOutput.Name = "reOutput"
        Me.reOutput.ReadOnly = True
        Me.reOutput.Size = New System.Drawing.Size(608, 137)
        Me.reOutput.TabIndex = 1
        Me.reOutput.Text = ""
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmClearMenuItem, Me.MenuItem2, Me.cmCopyMenuItem})
        '
        'cmClearMenuItem
        '
        Me.cmClearMenuItem.Index = 0
        Me.cmClearMenuItem.Text = "Clear"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'cmCopyMenuItem
        '
        Me.cmCopyMenuItem.Index = 2
        Me.cmCopyMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.cmCopyMenuItem.Text = "&Copy"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 165)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(608, 3)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'lvCompileResults
        '
        Me.lvCompileResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cFile, Me.cLine, Me.cDescription})
        Me.lvCompileResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvCompileResults.FullRowSelect = True
        Me.lvCompileResults.GridLines = True
        Me.lvCompileResults.HideSelection = False
        Me.lvCompileResults.Location = New System.Drawing.Point(0, 24)
        Me.lvCompileResults.Name = "lvCompileResults"
        Me.lvCompileResults.Size = New System.Drawing.Size(608, 112)
        Me.lvCompileResults.TabIndex = 3
        Me.lvCompileResults.UseCompatibleStateImageBehavior = False
        Me.lvCompileResults.View = System.Windows.Forms.View.Details
        '
        'cFile
        '
        Me.cFile.Text = "File"
        Me.cFile.Width = 99
        '
        'cLine
        '
        Me.cLine.Text = "Line"
        '
        'cDescription
        '
        Me.cDescription.Text = "Description"
        Me.cDescription.Width = 375
        '
        'pnlCompile
        '
        Me.pnlCompile.Controls.Add(Me.lvCompileResults)
        Me.pnlCompile.Controls.Add(Me.lblCinfo)
        Me.pnlCompile.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCompile.Location = New System.Drawing.Point(0, 168)
        Me.pnlCompile.Name = "pnlCompile"
        Me.pnlCompile.Size = New System.Drawing.Size(608, 136)
        Me.pnlCompile.TabIndex = 4
        Me.pnlCompile.Visible = False
        '
        'lblCinfo
        '
        Me.lblCinfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCinfo.Location = New System.Drawing.Point(0, 0)
        Me.lblCinfo.Name = "lblCinfo"
        Me.lblCinfo.Size = New System.Drawing.Size(608, 24)
        Me.lblCinfo.TabIndex = 4
        Me.lblCinfo.Text = "Compiler Errors (double click to goto)"
        Me.lblCinfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GplOutput
        '
        Me.Controls.Add(Me.reOutput)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlCompile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Name = "GplOutput"
        Me.Size = New System.Drawing.Size(608, 304)
        Me.pnlCompile.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
