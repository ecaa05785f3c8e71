Partial Public Class dlgDataLogView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents DlvControl1 As DatalogControl.DlvControl
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents FileSaveMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents LoadMenuItem As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgDataLogView))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.LoadMenuItem = New System.Windows.Forms.MenuItem()
        Me.FileSaveMenuItem = New System.Windows.Forms.MenuItem()
        Me.DlvControl1 = New DatalogControl.DlvControl()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.LoadMenuItem, Me.FileSaveMenuItem})
        Me.MenuItem1.Text = "F&ile"
        '
        'LoadMenuItem
        '
        Me.LoadMenuItem.Index = 0
        Me.LoadMenuItem.Text = "&Load File"
        '
        'FileSaveMenuItem
        '
        Me.FileSaveMenuItem.Index = 1
        Me.FileSaveMenuItem.Text = "S&ave As"
        '
        'DlvControl1
        '
        Me.DlvControl1.BackColor = System.Drawing.SystemColors.Control
        Me.DlvControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DlvControl1.Location = New System.Drawing.Point(0, 0)
        Me.DlvControl1.Name = "DlvControl1"
        Me.DlvControl1.Size = New System.Drawing.Size(760, 481)
        Me.DlvControl1.TabIndex = 0
        '
        'dlgDataLogView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(760, 481)
        Me.Controls.Add(Me.DlvControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "dlgDataLogView"
        Me.Text = "Data Log Viewer"
        Me.ResumeLayout(False)

    End Sub

End Class
