<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DlvControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            DLValidData = False
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        Catch ex As Exception

        End Try

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents pnlSelectData As System.Windows.Forms.Panel
    Friend WithEvents pnlLogo As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents sbMain As System.Windows.Forms.StatusBar
    Friend WithEvents gbHeader As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents PreciseLogo As System.Windows.Forms.PictureBox
    Friend WithEvents gbDataType As System.Windows.Forms.GroupBox
    Friend WithEvents mFile As System.Windows.Forms.MenuItem
    Friend WithEvents mLoad As System.Windows.Forms.MenuItem
    Friend WithEvents mSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mExit As System.Windows.Forms.MenuItem
    Friend WithEvents mHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mAbout As System.Windows.Forms.MenuItem
    Public WithEvents chkNormalize As System.Windows.Forms.CheckBox
    Public WithEvents lblSampleTime As System.Windows.Forms.Label
    Public WithEvents lblLeftClick As System.Windows.Forms.Label
    Public WithEvents XAxisEndLabel As System.Windows.Forms.Label
    Public WithEvents XAxisMidLabel As System.Windows.Forms.Label
    Public WithEvents cmdAutoSize As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents lblSamplingInterval As System.Windows.Forms.Label
    Public WithEvents lblNumberOfSamples As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblDateTime As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblComment As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents EndTimeTextBox As System.Windows.Forms.TextBox
    Public WithEvents StartTimeTextBox As System.Windows.Forms.TextBox
    Public WithEvents VerticalMinTextBox As System.Windows.Forms.TextBox
    Public WithEvents VerticalMaxTextBox As System.Windows.Forms.TextBox
    Public WithEvents FinePanRightButton As System.Windows.Forms.Button
    Public WithEvents FinePanLeftButton As System.Windows.Forms.Button
    Public WithEvents DecreaseRangeButton As System.Windows.Forms.Button
    Public WithEvents IncreaseRangeButton As System.Windows.Forms.Button
    Public WithEvents DecreaseOffsetButton As System.Windows.Forms.Button
    Public WithEvents IncreaseOffsetButton As System.Windows.Forms.Button
    Public WithEvents IncreaseAmplitudeButton As System.Windows.Forms.Button
    Public WithEvents DecreaseAmplitudeButton As System.Windows.Forms.Button
    Friend WithEvents TmrUpdateGraph As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ilButtons As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents sbVersion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbFile As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mColor As System.Windows.Forms.MenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents helpProductActivationMenuItem As System.Windows.Forms.MenuItem
    Public WithEvents CoarsePanLeftButton As System.Windows.Forms.Button
    Public WithEvents CoarsePanRightButton As System.Windows.Forms.Button
    Friend WithEvents sbBusy As System.Windows.Forms.StatusBarPanel
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents XAxisStartLabel As System.Windows.Forms.Label
    Public WithEvents lblDeltaTime As System.Windows.Forms.Label
    Friend WithEvents Graph As AxOscilloChartProject.AxOscilloChartPro
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlvControl))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mFile = New System.Windows.Forms.MenuItem
        Me.mLoad = New System.Windows.Forms.MenuItem
        Me.mSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mColor = New System.Windows.Forms.MenuItem
        Me.mPrint = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mExit = New System.Windows.Forms.MenuItem
        Me.mHelp = New System.Windows.Forms.MenuItem
        Me.mAbout = New System.Windows.Forms.MenuItem
        Me.helpProductActivationMenuItem = New System.Windows.Forms.MenuItem
        Me.pnlSelectData = New System.Windows.Forms.Panel
        Me.gbDataType = New System.Windows.Forms.GroupBox
        Me.pnlLogo = New System.Windows.Forms.Panel
        Me.PreciseLogo = New System.Windows.Forms.PictureBox
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.gbHeader = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblSamplingInterval = New System.Windows.Forms.Label
        Me.lblNumberOfSamples = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDateTime = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblComment = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CoarsePanRightButton = New System.Windows.Forms.Button
        Me.ilButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.CoarsePanLeftButton = New System.Windows.Forms.Button
        Me.EndTimeTextBox = New System.Windows.Forms.TextBox
        Me.StartTimeTextBox = New System.Windows.Forms.TextBox
        Me.VerticalMinTextBox = New System.Windows.Forms.TextBox
        Me.VerticalMaxTextBox = New System.Windows.Forms.TextBox
        Me.FinePanRightButton = New System.Windows.Forms.Button
        Me.FinePanLeftButton = New System.Windows.Forms.Button
        Me.DecreaseRangeButton = New System.Windows.Forms.Button
        Me.IncreaseRangeButton = New System.Windows.Forms.Button
        Me.DecreaseOffsetButton = New System.Windows.Forms.Button
        Me.IncreaseOffsetButton = New System.Windows.Forms.Button
        Me.IncreaseAmplitudeButton = New System.Windows.Forms.Button
        Me.DecreaseAmplitudeButton = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdAutoSize = New System.Windows.Forms.Button
        Me.chkNormalize = New System.Windows.Forms.CheckBox
        Me.sbMain = New System.Windows.Forms.StatusBar
        Me.sbVersion = New System.Windows.Forms.StatusBarPanel
        Me.sbBusy = New System.Windows.Forms.StatusBarPanel
        Me.sbFile = New System.Windows.Forms.StatusBarPanel
        Me.lblSampleTime = New System.Windows.Forms.Label
        Me.XAxisEndLabel = New System.Windows.Forms.Label
        Me.XAxisMidLabel = New System.Windows.Forms.Label
        Me.XAxisStartLabel = New System.Windows.Forms.Label
        Me.lblLeftClick = New System.Windows.Forms.Label
        Me.TmrUpdateGraph = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Graph = New AxOscilloChartProject.AxOscilloChartPro
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblDeltaTime = New System.Windows.Forms.Label
        Me.pnlSelectData.SuspendLayout()
        Me.pnlLogo.SuspendLayout()
        CType(Me.PreciseLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        Me.gbHeader.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.sbVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbBusy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mFile, Me.mHelp})
        '
        'mFile
        '
        Me.mFile.Index = 0
        Me.mFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mLoad, Me.mSaveAs, Me.MenuItem3, Me.mColor, Me.mPrint, Me.MenuItem5, Me.mExit})
        Me.mFile.Text = "File"
        '
        'mLoad
        '
        Me.mLoad.Index = 0
        Me.mLoad.Text = "Load"
        '
        'mSaveAs
        '
        Me.mSaveAs.Enabled = False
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
        'mPrint
        '
        Me.mPrint.Enabled = False
        Me.mPrint.Index = 4
        Me.mPrint.Text = "Print"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'mExit
        '
        Me.mExit.Index = 6
        Me.mExit.Text = "E&xit"
        '
        'mHelp
        '
        Me.mHelp.Index = 1
        Me.mHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mAbout, Me.helpProductActivationMenuItem})
        Me.mHelp.Text = "Help"
        '
        'mAbout
        '
        Me.mAbout.Index = 0
        Me.mAbout.Text = "About"
        '
        'helpProductActivationMenuItem
        '
        Me.helpProductActivationMenuItem.Index = 1
        Me.helpProductActivationMenuItem.Text = "Product Activation"
        '
        'pnlSelectData
        '
        Me.pnlSelectData.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSelectData.Controls.Add(Me.gbDataType)
        Me.pnlSelectData.Controls.Add(Me.pnlLogo)
        Me.pnlSelectData.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSelectData.Location = New System.Drawing.Point(0, 0)
        Me.pnlSelectData.Name = "pnlSelectData"
        Me.pnlSelectData.Size = New System.Drawing.Size(240, 507)
        Me.pnlSelectData.TabIndex = 0
        '
        'gbDataType
        '
        Me.gbDataType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDataType.BackColor = System.Drawing.SystemColors.Control
        Me.gbDataType.Location = New System.Drawing.Point(8, 80)
        Me.gbDataType.Name = "gbDataType"
        Me.gbDataType.Size = New System.Drawing.Size(224, 424)
        Me.gbDataType.TabIndex = 1
        Me.gbDataType.TabStop = False
        Me.gbDataType.Text = " Select Data Types to Display "
        '
        'pnlLogo
        '
        Me.pnlLogo.BackColor = System.Drawing.Color.Transparent
        Me.pnlLogo.Controls.Add(Me.PreciseLogo)
        Me.pnlLogo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLogo.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogo.Name = "pnlLogo"
        Me.pnlLogo.Size = New System.Drawing.Size(240, 80)
        Me.pnlLogo.TabIndex = 0
        '
        'PreciseLogo
        '
        Me.PreciseLogo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreciseLogo.BackColor = System.Drawing.Color.White
        Me.PreciseLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PreciseLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.PreciseLogo.Image = CType(resources.GetObject("PreciseLogo.Image"), System.Drawing.Image)
        Me.PreciseLogo.Location = New System.Drawing.Point(24, 16)
        Me.PreciseLogo.Name = "PreciseLogo"
        Me.PreciseLogo.Size = New System.Drawing.Size(192, 48)
        Me.PreciseLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PreciseLogo.TabIndex = 1
        Me.PreciseLogo.TabStop = False
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.gbHeader)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(240, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(616, 80)
        Me.pnlHeader.TabIndex = 1
        '
        'gbHeader
        '
        Me.gbHeader.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbHeader.BackColor = System.Drawing.Color.Transparent
        Me.gbHeader.Controls.Add(Me.Label4)
        Me.gbHeader.Controls.Add(Me.lblSamplingInterval)
        Me.gbHeader.Controls.Add(Me.lblNumberOfSamples)
        Me.gbHeader.Controls.Add(Me.Label3)
        Me.gbHeader.Controls.Add(Me.lblDateTime)
        Me.gbHeader.Controls.Add(Me.Label2)
        Me.gbHeader.Controls.Add(Me.lblComment)
        Me.gbHeader.Controls.Add(Me.Label1)
        Me.gbHeader.Location = New System.Drawing.Point(0, 3)
        Me.gbHeader.Name = "gbHeader"
        Me.gbHeader.Size = New System.Drawing.Size(608, 72)
        Me.gbHeader.TabIndex = 0
        Me.gbHeader.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(384, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 90
        Me.Label4.Text = "Sampling interval:"
        '
        'lblSamplingInterval
        '
        Me.lblSamplingInterval.BackColor = System.Drawing.Color.Transparent
        Me.lblSamplingInterval.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSamplingInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSamplingInterval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSamplingInterval.Location = New System.Drawing.Point(480, 40)
        Me.lblSamplingInterval.Name = "lblSamplingInterval"
        Me.lblSamplingInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSamplingInterval.Size = New System.Drawing.Size(56, 17)
        Me.lblSamplingInterval.TabIndex = 89
        '
        'lblNumberOfSamples
        '
        Me.lblNumberOfSamples.BackColor = System.Drawing.Color.Transparent
        Me.lblNumberOfSamples.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumberOfSamples.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfSamples.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumberOfSamples.Location = New System.Drawing.Point(318, 39)
        Me.lblNumberOfSamples.Name = "lblNumberOfSamples"
        Me.lblNumberOfSamples.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumberOfSamples.Size = New System.Drawing.Size(58, 17)
        Me.lblNumberOfSamples.TabIndex = 88
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(246, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(69, 14)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "# of Samples:"
        '
        'lblDateTime
        '
        Me.lblDateTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDateTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateTime.Location = New System.Drawing.Point(78, 39)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateTime.Size = New System.Drawing.Size(161, 17)
        Me.lblDateTime.TabIndex = 86
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(64, 17)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Recorded:"
        '
        'lblComment
        '
        Me.lblComment.BackColor = System.Drawing.Color.Transparent
        Me.lblComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComment.Location = New System.Drawing.Point(78, 17)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComment.Size = New System.Drawing.Size(461, 17)
        Me.lblComment.TabIndex = 84
        Me.lblComment.Text = "No DataLogger file currently loaded"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(56, 15)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Comment:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(240, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(616, 80)
        Me.Panel1.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.CoarsePanRightButton)
        Me.GroupBox1.Controls.Add(Me.CoarsePanLeftButton)
        Me.GroupBox1.Controls.Add(Me.EndTimeTextBox)
        Me.GroupBox1.Controls.Add(Me.StartTimeTextBox)
        Me.GroupBox1.Controls.Add(Me.VerticalMinTextBox)
        Me.GroupBox1.Controls.Add(Me.VerticalMaxTextBox)
        Me.GroupBox1.Controls.Add(Me.FinePanRightButton)
        Me.GroupBox1.Controls.Add(Me.FinePanLeftButton)
        Me.GroupBox1.Controls.Add(Me.DecreaseRangeButton)
        Me.GroupBox1.Controls.Add(Me.IncreaseRangeButton)
        Me.GroupBox1.Controls.Add(Me.DecreaseOffsetButton)
        Me.GroupBox1.Controls.Add(Me.IncreaseOffsetButton)
        Me.GroupBox1.Controls.Add(Me.IncreaseAmplitudeButton)
        Me.GroupBox1.Controls.Add(Me.DecreaseAmplitudeButton)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmdAutoSize)
        Me.GroupBox1.Controls.Add(Me.chkNormalize)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(608, 72)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Graphing Controls "
        '
        'CoarsePanRightButton
        '
        Me.CoarsePanRightButton.BackColor = System.Drawing.SystemColors.Control
        Me.CoarsePanRightButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CoarsePanRightButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CoarsePanRightButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CoarsePanRightButton.ImageIndex = 9
        Me.CoarsePanRightButton.ImageList = Me.ilButtons
        Me.CoarsePanRightButton.Location = New System.Drawing.Point(328, 16)
        Me.CoarsePanRightButton.Name = "CoarsePanRightButton"
        Me.CoarsePanRightButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CoarsePanRightButton.Size = New System.Drawing.Size(32, 19)
        Me.CoarsePanRightButton.TabIndex = 100
        Me.CoarsePanRightButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.CoarsePanRightButton, "Coarse Pan right horizontal")
        Me.CoarsePanRightButton.UseVisualStyleBackColor = False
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
        'CoarsePanLeftButton
        '
        Me.CoarsePanLeftButton.BackColor = System.Drawing.SystemColors.Control
        Me.CoarsePanLeftButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CoarsePanLeftButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CoarsePanLeftButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CoarsePanLeftButton.ImageIndex = 8
        Me.CoarsePanLeftButton.ImageList = Me.ilButtons
        Me.CoarsePanLeftButton.Location = New System.Drawing.Point(224, 16)
        Me.CoarsePanLeftButton.Name = "CoarsePanLeftButton"
        Me.CoarsePanLeftButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CoarsePanLeftButton.Size = New System.Drawing.Size(32, 19)
        Me.CoarsePanLeftButton.TabIndex = 99
        Me.CoarsePanLeftButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.CoarsePanLeftButton, "Coarse Pan left horizontal")
        Me.CoarsePanLeftButton.UseVisualStyleBackColor = False
        '
        'EndTimeTextBox
        '
        Me.EndTimeTextBox.AcceptsReturn = True
        Me.EndTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EndTimeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EndTimeTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EndTimeTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EndTimeTextBox.Location = New System.Drawing.Point(296, 39)
        Me.EndTimeTextBox.MaxLength = 0
        Me.EndTimeTextBox.Name = "EndTimeTextBox"
        Me.EndTimeTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EndTimeTextBox.Size = New System.Drawing.Size(63, 20)
        Me.EndTimeTextBox.TabIndex = 96
        Me.EndTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StartTimeTextBox
        '
        Me.StartTimeTextBox.AcceptsReturn = True
        Me.StartTimeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.StartTimeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StartTimeTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartTimeTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StartTimeTextBox.Location = New System.Drawing.Point(224, 39)
        Me.StartTimeTextBox.MaxLength = 0
        Me.StartTimeTextBox.Name = "StartTimeTextBox"
        Me.StartTimeTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartTimeTextBox.Size = New System.Drawing.Size(63, 20)
        Me.StartTimeTextBox.TabIndex = 95
        Me.StartTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VerticalMinTextBox
        '
        Me.VerticalMinTextBox.AcceptsReturn = True
        Me.VerticalMinTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.VerticalMinTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VerticalMinTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VerticalMinTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.VerticalMinTextBox.Location = New System.Drawing.Point(56, 39)
        Me.VerticalMinTextBox.MaxLength = 0
        Me.VerticalMinTextBox.Name = "VerticalMinTextBox"
        Me.VerticalMinTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VerticalMinTextBox.Size = New System.Drawing.Size(63, 20)
        Me.VerticalMinTextBox.TabIndex = 86
        Me.VerticalMinTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VerticalMaxTextBox
        '
        Me.VerticalMaxTextBox.AcceptsReturn = True
        Me.VerticalMaxTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.VerticalMaxTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VerticalMaxTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VerticalMaxTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.VerticalMaxTextBox.Location = New System.Drawing.Point(56, 15)
        Me.VerticalMaxTextBox.MaxLength = 0
        Me.VerticalMaxTextBox.Name = "VerticalMaxTextBox"
        Me.VerticalMaxTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VerticalMaxTextBox.Size = New System.Drawing.Size(63, 20)
        Me.VerticalMaxTextBox.TabIndex = 85
        Me.VerticalMaxTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FinePanRightButton
        '
        Me.FinePanRightButton.BackColor = System.Drawing.SystemColors.Control
        Me.FinePanRightButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.FinePanRightButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinePanRightButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FinePanRightButton.ImageIndex = 6
        Me.FinePanRightButton.ImageList = Me.ilButtons
        Me.FinePanRightButton.Location = New System.Drawing.Point(296, 16)
        Me.FinePanRightButton.Name = "FinePanRightButton"
        Me.FinePanRightButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FinePanRightButton.Size = New System.Drawing.Size(32, 19)
        Me.FinePanRightButton.TabIndex = 92
        Me.FinePanRightButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.FinePanRightButton, "Fine Pan right horizontal")
        Me.FinePanRightButton.UseVisualStyleBackColor = False
        '
        'FinePanLeftButton
        '
        Me.FinePanLeftButton.BackColor = System.Drawing.SystemColors.Control
        Me.FinePanLeftButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.FinePanLeftButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinePanLeftButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FinePanLeftButton.ImageIndex = 5
        Me.FinePanLeftButton.ImageList = Me.ilButtons
        Me.FinePanLeftButton.Location = New System.Drawing.Point(256, 16)
        Me.FinePanLeftButton.Name = "FinePanLeftButton"
        Me.FinePanLeftButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FinePanLeftButton.Size = New System.Drawing.Size(32, 19)
        Me.FinePanLeftButton.TabIndex = 91
        Me.FinePanLeftButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.FinePanLeftButton, "Fine Pan left horizontal")
        Me.FinePanLeftButton.UseVisualStyleBackColor = False
        '
        'DecreaseRangeButton
        '
        Me.DecreaseRangeButton.BackColor = System.Drawing.SystemColors.Control
        Me.DecreaseRangeButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DecreaseRangeButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecreaseRangeButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DecreaseRangeButton.ImageIndex = 0
        Me.DecreaseRangeButton.ImageList = Me.ilButtons
        Me.DecreaseRangeButton.Location = New System.Drawing.Point(368, 40)
        Me.DecreaseRangeButton.Name = "DecreaseRangeButton"
        Me.DecreaseRangeButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DecreaseRangeButton.Size = New System.Drawing.Size(23, 19)
        Me.DecreaseRangeButton.TabIndex = 93
        Me.DecreaseRangeButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.DecreaseRangeButton, "Decreate graph range")
        Me.DecreaseRangeButton.UseVisualStyleBackColor = False
        '
        'IncreaseRangeButton
        '
        Me.IncreaseRangeButton.BackColor = System.Drawing.SystemColors.Control
        Me.IncreaseRangeButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncreaseRangeButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IncreaseRangeButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncreaseRangeButton.ImageIndex = 1
        Me.IncreaseRangeButton.ImageList = Me.ilButtons
        Me.IncreaseRangeButton.Location = New System.Drawing.Point(368, 15)
        Me.IncreaseRangeButton.Name = "IncreaseRangeButton"
        Me.IncreaseRangeButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncreaseRangeButton.Size = New System.Drawing.Size(23, 19)
        Me.IncreaseRangeButton.TabIndex = 94
        Me.IncreaseRangeButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.IncreaseRangeButton, "Increate graph range")
        Me.IncreaseRangeButton.UseVisualStyleBackColor = False
        '
        'DecreaseOffsetButton
        '
        Me.DecreaseOffsetButton.BackColor = System.Drawing.SystemColors.Control
        Me.DecreaseOffsetButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DecreaseOffsetButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecreaseOffsetButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DecreaseOffsetButton.ImageIndex = 4
        Me.DecreaseOffsetButton.ImageList = Me.ilButtons
        Me.DecreaseOffsetButton.Location = New System.Drawing.Point(128, 39)
        Me.DecreaseOffsetButton.Name = "DecreaseOffsetButton"
        Me.DecreaseOffsetButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DecreaseOffsetButton.Size = New System.Drawing.Size(23, 19)
        Me.DecreaseOffsetButton.TabIndex = 88
        Me.DecreaseOffsetButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.DecreaseOffsetButton, "Decrease vertical offset")
        Me.DecreaseOffsetButton.UseVisualStyleBackColor = False
        '
        'IncreaseOffsetButton
        '
        Me.IncreaseOffsetButton.BackColor = System.Drawing.SystemColors.Control
        Me.IncreaseOffsetButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncreaseOffsetButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IncreaseOffsetButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncreaseOffsetButton.ImageIndex = 7
        Me.IncreaseOffsetButton.ImageList = Me.ilButtons
        Me.IncreaseOffsetButton.Location = New System.Drawing.Point(128, 15)
        Me.IncreaseOffsetButton.Name = "IncreaseOffsetButton"
        Me.IncreaseOffsetButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncreaseOffsetButton.Size = New System.Drawing.Size(23, 19)
        Me.IncreaseOffsetButton.TabIndex = 87
        Me.IncreaseOffsetButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.IncreaseOffsetButton, "Increate vertical offset")
        Me.IncreaseOffsetButton.UseVisualStyleBackColor = False
        '
        'IncreaseAmplitudeButton
        '
        Me.IncreaseAmplitudeButton.BackColor = System.Drawing.SystemColors.Control
        Me.IncreaseAmplitudeButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncreaseAmplitudeButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IncreaseAmplitudeButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncreaseAmplitudeButton.ImageIndex = 3
        Me.IncreaseAmplitudeButton.ImageList = Me.ilButtons
        Me.IncreaseAmplitudeButton.Location = New System.Drawing.Point(152, 15)
        Me.IncreaseAmplitudeButton.Name = "IncreaseAmplitudeButton"
        Me.IncreaseAmplitudeButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncreaseAmplitudeButton.Size = New System.Drawing.Size(23, 19)
        Me.IncreaseAmplitudeButton.TabIndex = 89
        Me.IncreaseAmplitudeButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.IncreaseAmplitudeButton, "Increase amplitude sensitivity")
        Me.IncreaseAmplitudeButton.UseVisualStyleBackColor = False
        '
        'DecreaseAmplitudeButton
        '
        Me.DecreaseAmplitudeButton.BackColor = System.Drawing.SystemColors.Control
        Me.DecreaseAmplitudeButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DecreaseAmplitudeButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecreaseAmplitudeButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DecreaseAmplitudeButton.ImageIndex = 2
        Me.DecreaseAmplitudeButton.ImageList = Me.ilButtons
        Me.DecreaseAmplitudeButton.Location = New System.Drawing.Point(152, 39)
        Me.DecreaseAmplitudeButton.Name = "DecreaseAmplitudeButton"
        Me.DecreaseAmplitudeButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DecreaseAmplitudeButton.Size = New System.Drawing.Size(23, 19)
        Me.DecreaseAmplitudeButton.TabIndex = 90
        Me.DecreaseAmplitudeButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.DecreaseAmplitudeButton, "Decreate amplitude sensitivity")
        Me.DecreaseAmplitudeButton.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(184, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(32, 29)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "Time Range"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(48, 33)
        Me.Label5.TabIndex = 97
        Me.Label5.Text = "Vertical Range"
        '
        'cmdAutoSize
        '
        Me.cmdAutoSize.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAutoSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAutoSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutoSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAutoSize.Location = New System.Drawing.Point(400, 40)
        Me.cmdAutoSize.Name = "cmdAutoSize"
        Me.cmdAutoSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAutoSize.Size = New System.Drawing.Size(64, 19)
        Me.cmdAutoSize.TabIndex = 26
        Me.cmdAutoSize.Text = "Auto Size"
        Me.ToolTip1.SetToolTip(Me.cmdAutoSize, "Automatically scale the time range of the graph to fit all data")
        Me.cmdAutoSize.UseVisualStyleBackColor = False
        '
        'chkNormalize
        '
        Me.chkNormalize.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkNormalize.BackColor = System.Drawing.SystemColors.Control
        Me.chkNormalize.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNormalize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNormalize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNormalize.Location = New System.Drawing.Point(400, 16)
        Me.chkNormalize.Name = "chkNormalize"
        Me.chkNormalize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNormalize.Size = New System.Drawing.Size(64, 19)
        Me.chkNormalize.TabIndex = 25
        Me.chkNormalize.Text = "Normalize"
        Me.chkNormalize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkNormalize, "If enabled will normalize all data items on the graph")
        Me.chkNormalize.UseVisualStyleBackColor = False
        '
        'sbMain
        '
        Me.sbMain.Location = New System.Drawing.Point(0, 507)
        Me.sbMain.Name = "sbMain"
        Me.sbMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbVersion, Me.sbBusy, Me.sbFile})
        Me.sbMain.ShowPanels = True
        Me.sbMain.Size = New System.Drawing.Size(856, 22)
        Me.sbMain.TabIndex = 4
        '
        'sbVersion
        '
        Me.sbVersion.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbVersion.Name = "sbVersion"
        '
        'sbBusy
        '
        Me.sbBusy.Name = "sbBusy"
        Me.sbBusy.Width = 75
        '
        'sbFile
        '
        Me.sbFile.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbFile.Name = "sbFile"
        Me.sbFile.Width = 664
        '
        'lblSampleTime
        '
        Me.lblSampleTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSampleTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblSampleTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSampleTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSampleTime.Location = New System.Drawing.Point(736, 165)
        Me.lblSampleTime.Name = "lblSampleTime"
        Me.lblSampleTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSampleTime.Size = New System.Drawing.Size(79, 15)
        Me.lblSampleTime.TabIndex = 81
        Me.lblSampleTime.Text = "(0)"
        Me.lblSampleTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'XAxisEndLabel
        '
        Me.XAxisEndLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XAxisEndLabel.BackColor = System.Drawing.SystemColors.Control
        Me.XAxisEndLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.XAxisEndLabel.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XAxisEndLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XAxisEndLabel.Location = New System.Drawing.Point(776, 488)
        Me.XAxisEndLabel.Name = "XAxisEndLabel"
        Me.XAxisEndLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XAxisEndLabel.Size = New System.Drawing.Size(67, 12)
        Me.XAxisEndLabel.TabIndex = 76
        Me.XAxisEndLabel.Text = "0.000"
        Me.XAxisEndLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'XAxisMidLabel
        '
        Me.XAxisMidLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.XAxisMidLabel.BackColor = System.Drawing.SystemColors.Control
        Me.XAxisMidLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.XAxisMidLabel.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XAxisMidLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XAxisMidLabel.Location = New System.Drawing.Point(520, 488)
        Me.XAxisMidLabel.Name = "XAxisMidLabel"
        Me.XAxisMidLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XAxisMidLabel.Size = New System.Drawing.Size(67, 12)
        Me.XAxisMidLabel.TabIndex = 75
        Me.XAxisMidLabel.Text = "0.000"
        Me.XAxisMidLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'XAxisStartLabel
        '
        Me.XAxisStartLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.XAxisStartLabel.BackColor = System.Drawing.SystemColors.Control
        Me.XAxisStartLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.XAxisStartLabel.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XAxisStartLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XAxisStartLabel.Location = New System.Drawing.Point(256, 488)
        Me.XAxisStartLabel.Name = "XAxisStartLabel"
        Me.XAxisStartLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XAxisStartLabel.Size = New System.Drawing.Size(67, 12)
        Me.XAxisStartLabel.TabIndex = 74
        Me.XAxisStartLabel.Text = "0.000"
        Me.XAxisStartLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLeftClick
        '
        Me.lblLeftClick.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblLeftClick.BackColor = System.Drawing.SystemColors.Control
        Me.lblLeftClick.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeftClick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftClick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeftClick.Location = New System.Drawing.Point(132, 2)
        Me.lblLeftClick.Name = "lblLeftClick"
        Me.lblLeftClick.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeftClick.Size = New System.Drawing.Size(295, 18)
        Me.lblLeftClick.TabIndex = 73
        Me.lblLeftClick.Text = "Left click to display values, right click and drag to zoom in"
        '
        'Graph
        '
        Me.Graph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Graph.Enabled = True
        Me.Graph.Location = New System.Drawing.Point(240, 160)
        Me.Graph.Name = "Graph"
        Me.Graph.OcxState = CType(resources.GetObject("Graph.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Graph.Size = New System.Drawing.Size(616, 344)
        Me.Graph.TabIndex = 70
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(318, 162)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(295, 18)
        Me.Label11.TabIndex = 73
        Me.Label11.Text = "Left click to display values, right click and drag to zoom in"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeltaTime
        '
        Me.lblDeltaTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeltaTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeltaTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDeltaTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeltaTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDeltaTime.Location = New System.Drawing.Point(624, 166)
        Me.lblDeltaTime.Name = "lblDeltaTime"
        Me.lblDeltaTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeltaTime.Size = New System.Drawing.Size(106, 15)
        Me.lblDeltaTime.TabIndex = 81
        Me.lblDeltaTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DlvControl
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.XAxisEndLabel)
        Me.Controls.Add(Me.XAxisMidLabel)
        Me.Controls.Add(Me.XAxisStartLabel)
        Me.Controls.Add(Me.lblDeltaTime)
        Me.Controls.Add(Me.lblSampleTime)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlSelectData)
        Me.Controls.Add(Me.sbMain)
        Me.Controls.Add(Me.Graph)
        Me.Name = "DlvControl"
        Me.Size = New System.Drawing.Size(856, 529)
        Me.pnlSelectData.ResumeLayout(False)
        Me.pnlLogo.ResumeLayout(False)
        CType(Me.PreciseLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.gbHeader.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.sbVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbBusy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
