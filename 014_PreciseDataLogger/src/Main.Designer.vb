Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#Region "Main - Declarations"

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mFile As System.Windows.Forms.MenuItem
    Friend WithEvents mLoad As System.Windows.Forms.MenuItem
    Friend WithEvents mSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mExit As System.Windows.Forms.MenuItem
    Friend WithEvents mHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mAbout As System.Windows.Forms.MenuItem
    Friend WithEvents TmrUpdateGraph As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ilButtons As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mColor As System.Windows.Forms.MenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mFile = New System.Windows.Forms.MenuItem()
        Me.mLoad = New System.Windows.Forms.MenuItem()
        Me.mSaveAs = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mColor = New System.Windows.Forms.MenuItem()
        Me.mUncheckAllItems = New System.Windows.Forms.MenuItem()
        Me.mPrint = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mExit = New System.Windows.Forms.MenuItem()
        Me.mHelp = New System.Windows.Forms.MenuItem()
        Me.mAbout = New System.Windows.Forms.MenuItem()
        Me.ilButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.TmrUpdateGraph = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mFile, Me.mHelp})
        '
        'mFile
        '
        Me.mFile.Index = 0
        Me.mFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mLoad, Me.mSaveAs, Me.MenuItem3, Me.mColor, Me.mUncheckAllItems, Me.mPrint, Me.MenuItem5, Me.mExit})
        Me.mFile.Text = "File"
        '
        'mLoad
        '
        Me.mLoad.Index = 0
        Me.mLoad.Text = "Load"
        '
        'mSaveAs
        '
        Me.mSaveAs.Index = 1
        Me.mSaveAs.Text = "Save As"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mColor
        '
        Me.mColor.Index = 3
        Me.mColor.Text = "Background Color"
        Me.mColor.Visible = False
        '
        'mUncheckAllItems
        '
        Me.mUncheckAllItems.Index = 4
        Me.mUncheckAllItems.Text = "Uncheck All Items"
        '
        'mPrint
        '
        Me.mPrint.Enabled = False
        Me.mPrint.Index = 5
        Me.mPrint.Text = "Print"
        Me.mPrint.Visible = False
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 6
        Me.MenuItem5.Text = "-"
        '
        'mExit
        '
        Me.mExit.Index = 7
        Me.mExit.Text = "E&xit"
        '
        'mHelp
        '
        Me.mHelp.Index = 1
        Me.mHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mAbout})
        Me.mHelp.Text = "Help"
        '
        'mAbout
        '
        Me.mAbout.Index = 0
        Me.mAbout.Text = "About"
        '
        'ilButtons
        '
        Me.ilButtons.ImageStream = CType(resources.GetObject("ilButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilButtons.Images.SetKeyName(0, "")
        Me.ilButtons.Images.SetKeyName(1, "")
        Me.ilButtons.Images.SetKeyName(2, "")
        Me.ilButtons.Images.SetKeyName(3, "")
        Me.ilButtons.Images.SetKeyName(4, "")
        Me.ilButtons.Images.SetKeyName(5, "")
        Me.ilButtons.Images.SetKeyName(6, "")
        Me.ilButtons.Images.SetKeyName(7, "")
        Me.ilButtons.Images.SetKeyName(8, "")
        Me.ilButtons.Images.SetKeyName(9, "")
        '
        'Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(816, 529)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Main"
        Me.Text = "Guidance DataLog Viewer"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents DlvControl1 As DatalogControl.DlvControl
    Friend WithEvents mUncheckAllItems As MenuItem

#End Region

End Class
