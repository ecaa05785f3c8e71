<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GplConsole
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents reConsole As System.Windows.Forms.RichTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents cmClearMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmCopyMenuItem As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.reConsole = New System.Windows.Forms.RichTextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.cmClearMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmCopyMenuItem = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'reConsole
        '
        Me.reConsole.ContextMenu = Me.ContextMenu1
        Me.reConsole.Dock = System.Windows.Forms.DockStyle.Fill
        Me.reConsole.Enabled = False
        Me.reConsole.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.reConsole.Location = New System.Drawing.Point(0, 0)
        Me.reConsole.Name = "reConsole"
        Me.reConsole.Size = New System.Drawing.Size(536, 216)
        Me.reConsole.TabIndex = 0
        Me.reConsole.Text = ""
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
        'GplConsole
        '
        Me.Controls.Add(Me.reConsole)
        Me.Name = "GplConsole"
        Me.Size = New System.Drawing.Size(536, 216)
        Me.ResumeLayout(False)

    End Sub

End Class
