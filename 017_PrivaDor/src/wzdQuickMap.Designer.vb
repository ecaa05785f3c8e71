Partial Class wzdQuickMap
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents lblBackup2 As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents btnInstall As System.Windows.Forms.Button
    Friend WithEvents Backup As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents StoreConfigPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents ConfigComplete As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RobotOnlySelect3 As PrivaDor.RobotOnlySelect
    Friend WithEvents RobotOnlySelect4 As PrivaDor.RobotOnlySelect
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents btnSaveToFolder As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents fbFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblStoreConfigWarning As System.Windows.Forms.Label
    Friend WithEvents lblStoreConfigWarning2 As System.Windows.Forms.Label
    Friend WithEvents lblConfigComplete2 As System.Windows.Forms.Label
    Friend WithEvents lblConfigComplete1 As System.Windows.Forms.Label
    Friend WithEvents lblConfigComplete As System.Windows.Forms.Label
    Friend WithEvents lblConfigComplete3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents SelectOptionPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents gbMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbExistingConfig As System.Windows.Forms.RadioButton
    Friend WithEvents rbLoadFiles As System.Windows.Forms.RadioButton
    Friend WithEvents lbLoadFiles As System.Windows.Forms.Label
    Friend WithEvents lblExistingConfig As System.Windows.Forms.Label
    Friend WithEvents lblConfigInfo As System.Windows.Forms.Label
    Friend WithEvents NodeInfoControl6 As PrivaDor.NodeInfoControl
    Friend WithEvents NodeInfoControl5 As PrivaDor.NodeInfoControl
    Friend WithEvents NodeInfoControl4 As PrivaDor.NodeInfoControl
    Friend WithEvents NodeInfoControl3 As PrivaDor.NodeInfoControl
    Friend WithEvents NodeInfoControl2 As PrivaDor.NodeInfoControl
    Friend WithEvents NodeInfoControl1 As PrivaDor.NodeInfoControl
    Friend WithEvents gbNumNodes As System.Windows.Forms.GroupBox
    Friend WithEvents cbNumNodes As System.Windows.Forms.ComboBox
    Friend WithEvents lblNodeInfo As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents DataGrid10028 As PrivaDor.DataGrid12
    Friend WithEvents DataGrid10026 As PrivaDor.DataGrid12
    Friend WithEvents DataGrid2010 As PrivaDor.DataGrid12
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NodeSetupPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents AxisMapPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lbModDefRobot As System.Windows.Forms.Label
    Friend WithEvents gbRobotAxisMap As System.Windows.Forms.GroupBox
    Friend WithEvents cbRobotAxisMap As System.Windows.Forms.ComboBox
    Friend WithEvents NodeSetupComplete As PrivaDor.CompleteFlag
    Friend WithEvents AxisMapComplete As PrivaDor.CompleteFlag
    Friend WithEvents btnAutoMap As System.Windows.Forms.Button
    Friend WithEvents lblAxisMapServo As System.Windows.Forms.Label
    Friend WithEvents lblAxisMapEnc As System.Windows.Forms.Label
    Friend WithEvents lblAxisMapAmp As System.Windows.Forms.Label
    Friend WithEvents btnHelpNodeSetup As System.Windows.Forms.Button
    Friend WithEvents lblHelpNodeSetup As System.Windows.Forms.Label
    Friend WithEvents btnHelpAxisMap As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim WindowsClassicWizardRenderer1 As ActiproSoftware.Wizard.WindowsClassicWizardRenderer = New ActiproSoftware.Wizard.WindowsClassicWizardRenderer()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(wzdQuickMap))
        Me.Wizard1 = New ActiproSoftware.Wizard.Wizard()
        Me.WizardWelcomePage1 = New ActiproSoftware.Wizard.WizardWelcomePage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Backup = New ActiproSoftware.Wizard.WizardPage()
        Me.lblBackup2 = New System.Windows.Forms.Label()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.lblBackup = New System.Windows.Forms.Label()
        Me.SelectOptionPage = New ActiproSoftware.Wizard.WizardPage()
        Me.gbMode = New System.Windows.Forms.GroupBox()
        Me.lblExistingConfig = New System.Windows.Forms.Label()
        Me.rbExistingConfig = New System.Windows.Forms.RadioButton()
        Me.rbLoadFiles = New System.Windows.Forms.RadioButton()
        Me.lbLoadFiles = New System.Windows.Forms.Label()
        Me.lblConfigInfo = New System.Windows.Forms.Label()
        Me.NodeSetupPage = New ActiproSoftware.Wizard.WizardPage()
        Me.lblHelpNodeSetup = New System.Windows.Forms.Label()
        Me.btnHelpNodeSetup = New System.Windows.Forms.Button()
        Me.NodeSetupComplete = New PrivaDor.CompleteFlag()
        Me.lblNodeInfo = New System.Windows.Forms.Label()
        Me.NodeInfoControl6 = New PrivaDor.NodeInfoControl()
        Me.NodeInfoControl5 = New PrivaDor.NodeInfoControl()
        Me.NodeInfoControl4 = New PrivaDor.NodeInfoControl()
        Me.NodeInfoControl3 = New PrivaDor.NodeInfoControl()
        Me.NodeInfoControl2 = New PrivaDor.NodeInfoControl()
        Me.NodeInfoControl1 = New PrivaDor.NodeInfoControl()
        Me.gbNumNodes = New System.Windows.Forms.GroupBox()
        Me.cbNumNodes = New System.Windows.Forms.ComboBox()
        Me.AxisMapPage = New ActiproSoftware.Wizard.WizardPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnHelpAxisMap = New System.Windows.Forms.Button()
        Me.lblAxisMapServo = New System.Windows.Forms.Label()
        Me.btnAutoMap = New System.Windows.Forms.Button()
        Me.AxisMapComplete = New PrivaDor.CompleteFlag()
        Me.gbRobotAxisMap = New System.Windows.Forms.GroupBox()
        Me.lbModDefRobot = New System.Windows.Forms.Label()
        Me.cbRobotAxisMap = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.DataGrid2010 = New PrivaDor.DataGrid12()
        Me.lblAxisMapEnc = New System.Windows.Forms.Label()
        Me.DataGrid10026 = New PrivaDor.DataGrid12()
        Me.lblAxisMapAmp = New System.Windows.Forms.Label()
        Me.DataGrid10028 = New PrivaDor.DataGrid12()
        Me.StoreConfigPage = New ActiproSoftware.Wizard.WizardPage()
        Me.lblStoreConfigWarning2 = New System.Windows.Forms.Label()
        Me.lblStoreConfigWarning = New System.Windows.Forms.Label()
        Me.btnInstall = New System.Windows.Forms.Button()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.btnSaveToFolder = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ConfigComplete = New ActiproSoftware.Wizard.WizardPage()
        Me.btnDisconnect = New System.Windows.Forms.Button()
        Me.lblConfigComplete2 = New System.Windows.Forms.Label()
        Me.lblConfigComplete1 = New System.Windows.Forms.Label()
        Me.lblConfigComplete = New System.Windows.Forms.Label()
        Me.lblConfigComplete3 = New System.Windows.Forms.Label()
        Me.RobotOnlySelect3 = New PrivaDor.RobotOnlySelect()
        Me.RobotOnlySelect4 = New PrivaDor.RobotOnlySelect()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.fbFolder = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.Wizard1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardWelcomePage1.SuspendLayout()
        Me.Backup.SuspendLayout()
        Me.SelectOptionPage.SuspendLayout()
        Me.gbMode.SuspendLayout()
        Me.NodeSetupPage.SuspendLayout()
        Me.gbNumNodes.SuspendLayout()
        Me.AxisMapPage.SuspendLayout()
        Me.gbRobotAxisMap.SuspendLayout()
        Me.StoreConfigPage.SuspendLayout()
        Me.ConfigComplete.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.Pages.AddRange(New ActiproSoftware.Wizard.WizardPage() {Me.WizardWelcomePage1, Me.Backup, Me.SelectOptionPage, Me.NodeSetupPage, Me.AxisMapPage, Me.StoreConfigPage, Me.ConfigComplete})
        Me.Wizard1.Renderer = WindowsClassicWizardRenderer1
        Me.Wizard1.Size = New System.Drawing.Size(794, 464)
        Me.Wizard1.TabIndex = 0
        Me.Wizard1.Text = "Wizard1"
        '
        'WizardWelcomePage1
        '
        Me.WizardWelcomePage1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardWelcomePage1.BackColor = System.Drawing.SystemColors.Window
        Me.WizardWelcomePage1.Controls.Add(Me.Label7)
        Me.WizardWelcomePage1.Controls.Add(Me.Button1)
        Me.WizardWelcomePage1.Controls.Add(Me.Label3)
        Me.WizardWelcomePage1.Controls.Add(Me.Label2)
        Me.WizardWelcomePage1.Controls.Add(Me.Label1)
        Me.WizardWelcomePage1.Controls.Add(Me.Label4)
        Me.WizardWelcomePage1.HelpButtonVisible = False
        Me.WizardWelcomePage1.IsInteriorPage = False
        Me.WizardWelcomePage1.Location = New System.Drawing.Point(0, 0)
        Me.WizardWelcomePage1.Name = "WizardWelcomePage1"
        Me.WizardWelcomePage1.PageCaption = ""
        Me.WizardWelcomePage1.PageDescription = ""
        Me.WizardWelcomePage1.Size = New System.Drawing.Size(794, 425)
        Me.WizardWelcomePage1.TabIndex = 0
        Me.WizardWelcomePage1.WatermarkImage = CType(resources.GetObject("WizardWelcomePage1.WatermarkImage"), System.Drawing.Image)
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Info
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(224, 344)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(528, 32)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Steps that include this button, will open up the help system for additional detai" & _
    "ls for that step."
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Info
        Me.Button1.Enabled = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(184, 344)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 32)
        Me.Button1.TabIndex = 52
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(178, 394)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To continue, click Next."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(176, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(560, 64)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "This wizard allows you to specify which axes are controlled by which servos in an" & _
    " MCS-P4 controller.  If you have multiple controllers connected in a network thi" & _
    "s wizard also allows you to specify which robot axes are assigned to servos on t" & _
    "he remote nodes."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(176, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(560, 55)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Welcome to the Axis Map Quick Configuration Wizard."
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Info
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(176, 248)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(568, 64)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "This wizard modifies configuration files and optionally installs them onto your c" & _
    "ontroller.  If the modified configuration is installed onto the controller, you " & _
    "must reboot it before the changes take effect.  That means you must reboot your " & _
    "controller before running other wizards in this utility."
        '
        'Backup
        '
        Me.Backup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Backup.Controls.Add(Me.lblBackup2)
        Me.Backup.Controls.Add(Me.btnBackup)
        Me.Backup.Controls.Add(Me.lblBackup)
        Me.Backup.HelpButtonVisible = False
        Me.Backup.InteriorPageHeaderImage = CType(resources.GetObject("Backup.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.Backup.Location = New System.Drawing.Point(16, 76)
        Me.Backup.Name = "Backup"
        Me.Backup.PageCaption = "Step 1"
        Me.Backup.PageDescription = "Backup up the current configuration from controller to the PC."
        Me.Backup.PageTitleBarText = "Step 1 of 11"
        Me.Backup.Size = New System.Drawing.Size(1256, 497)
        Me.Backup.TabIndex = 1
        '
        'lblBackup2
        '
        Me.lblBackup2.BackColor = System.Drawing.SystemColors.Info
        Me.lblBackup2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackup2.Location = New System.Drawing.Point(32, 72)
        Me.lblBackup2.Name = "lblBackup2"
        Me.lblBackup2.Size = New System.Drawing.Size(696, 40)
        Me.lblBackup2.TabIndex = 2
        Me.lblBackup2.Text = "Click [Backup] to select a folder on your PC where the current configuration will" & _
    " be copied."
        '
        'btnBackup
        '
        Me.btnBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackup.Image = CType(resources.GetObject("btnBackup.Image"), System.Drawing.Image)
        Me.btnBackup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackup.Location = New System.Drawing.Point(352, 160)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(88, 40)
        Me.btnBackup.TabIndex = 1
        Me.btnBackup.Text = "    Backup"
        '
        'lblBackup
        '
        Me.lblBackup.BackColor = System.Drawing.SystemColors.Info
        Me.lblBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackup.Location = New System.Drawing.Point(32, 0)
        Me.lblBackup.Name = "lblBackup"
        Me.lblBackup.Size = New System.Drawing.Size(696, 56)
        Me.lblBackup.TabIndex = 0
        Me.lblBackup.Text = "Before modifying an existing configuration, please back up the existing settings " & _
    "in case you would like to restore this configuration in the future."
        '
        'SelectOptionPage
        '
        Me.SelectOptionPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectOptionPage.Controls.Add(Me.gbMode)
        Me.SelectOptionPage.Controls.Add(Me.lblConfigInfo)
        Me.SelectOptionPage.HelpButtonVisible = False
        Me.SelectOptionPage.InteriorPageHeaderImage = CType(resources.GetObject("SelectOptionPage.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.SelectOptionPage.Location = New System.Drawing.Point(16, 76)
        Me.SelectOptionPage.Name = "SelectOptionPage"
        Me.SelectOptionPage.PageCaption = "Step 2"
        Me.SelectOptionPage.PageDescription = "Select an operation to perform"
        Me.SelectOptionPage.PageTitleBarText = "Axis Map Quick Configuration Wizard"
        Me.SelectOptionPage.Size = New System.Drawing.Size(1256, 497)
        Me.SelectOptionPage.TabIndex = 6
        '
        'gbMode
        '
        Me.gbMode.Controls.Add(Me.lblExistingConfig)
        Me.gbMode.Controls.Add(Me.rbExistingConfig)
        Me.gbMode.Controls.Add(Me.rbLoadFiles)
        Me.gbMode.Controls.Add(Me.lbLoadFiles)
        Me.gbMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMode.Location = New System.Drawing.Point(32, 80)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New System.Drawing.Size(696, 248)
        Me.gbMode.TabIndex = 3
        Me.gbMode.TabStop = False
        Me.gbMode.Text = " Select procedure and click on the 'Next' button."
        '
        'lblExistingConfig
        '
        Me.lblExistingConfig.BackColor = System.Drawing.SystemColors.Info
        Me.lblExistingConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExistingConfig.Location = New System.Drawing.Point(40, 56)
        Me.lblExistingConfig.Name = "lblExistingConfig"
        Me.lblExistingConfig.Size = New System.Drawing.Size(616, 56)
        Me.lblExistingConfig.TabIndex = 4
        Me.lblExistingConfig.Text = "Change the existing configuration by loading the configuration files from the co" & _
    "nnected controller.  These file are modified on the PC.  At the end of this wiza" & _
    "rd the modified files may be stored back onto the controller."
        Me.lblExistingConfig.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbExistingConfig
        '
        Me.rbExistingConfig.BackColor = System.Drawing.SystemColors.ControlLight
        Me.rbExistingConfig.Checked = True
        Me.rbExistingConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbExistingConfig.Location = New System.Drawing.Point(24, 32)
        Me.rbExistingConfig.Name = "rbExistingConfig"
        Me.rbExistingConfig.Size = New System.Drawing.Size(304, 24)
        Me.rbExistingConfig.TabIndex = 3
        Me.rbExistingConfig.TabStop = True
        Me.rbExistingConfig.Text = "Change settings on current controller."
        '
        'rbLoadFiles
        '
        Me.rbLoadFiles.BackColor = System.Drawing.SystemColors.ControlLight
        Me.rbLoadFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbLoadFiles.Location = New System.Drawing.Point(24, 136)
        Me.rbLoadFiles.Name = "rbLoadFiles"
        Me.rbLoadFiles.Size = New System.Drawing.Size(304, 24)
        Me.rbLoadFiles.TabIndex = 0
        Me.rbLoadFiles.Text = "Load configuration from folder"
        '
        'lbLoadFiles
        '
        Me.lbLoadFiles.BackColor = System.Drawing.SystemColors.Info
        Me.lbLoadFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLoadFiles.Location = New System.Drawing.Point(40, 160)
        Me.lbLoadFiles.Name = "lbLoadFiles"
        Me.lbLoadFiles.Size = New System.Drawing.Size(616, 40)
        Me.lbLoadFiles.TabIndex = 3
        Me.lbLoadFiles.Text = "Load existing configuration files from a folder.  Normally these are files that w" & _
    "ere previously saved by this utility.  These files are modified on the PC and ma" & _
    "y be stored to a connected controller."
        Me.lbLoadFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblConfigInfo
        '
        Me.lblConfigInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblConfigInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfigInfo.Location = New System.Drawing.Point(32, 0)
        Me.lblConfigInfo.Name = "lblConfigInfo"
        Me.lblConfigInfo.Size = New System.Drawing.Size(696, 56)
        Me.lblConfigInfo.TabIndex = 4
        Me.lblConfigInfo.Text = "Select an operation to perform.  This wizard will only modify an existing configu" & _
    "ration.  To create an entirely new configuration, use the Robots and Modules Qui" & _
    "ck Configuration Wizard."
        '
        'NodeSetupPage
        '
        Me.NodeSetupPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NodeSetupPage.Controls.Add(Me.lblHelpNodeSetup)
        Me.NodeSetupPage.Controls.Add(Me.btnHelpNodeSetup)
        Me.NodeSetupPage.Controls.Add(Me.NodeSetupComplete)
        Me.NodeSetupPage.Controls.Add(Me.lblNodeInfo)
        Me.NodeSetupPage.Controls.Add(Me.NodeInfoControl6)
        Me.NodeSetupPage.Controls.Add(Me.NodeInfoControl5)
        Me.NodeSetupPage.Controls.Add(Me.NodeInfoControl4)
        Me.NodeSetupPage.Controls.Add(Me.NodeInfoControl3)
        Me.NodeSetupPage.Controls.Add(Me.NodeInfoControl2)
        Me.NodeSetupPage.Controls.Add(Me.NodeInfoControl1)
        Me.NodeSetupPage.Controls.Add(Me.gbNumNodes)
        Me.NodeSetupPage.HelpButtonVisible = False
        Me.NodeSetupPage.InteriorPageHeaderImage = CType(resources.GetObject("NodeSetupPage.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.NodeSetupPage.Location = New System.Drawing.Point(16, 76)
        Me.NodeSetupPage.Name = "NodeSetupPage"
        Me.NodeSetupPage.PageCaption = "Step 3"
        Me.NodeSetupPage.PageDescription = "Specify servo network nodes"
        Me.NodeSetupPage.PageTitleBarText = "Axis Map Quick Configuration Wizard"
        Me.NodeSetupPage.Size = New System.Drawing.Size(1256, 497)
        Me.NodeSetupPage.TabIndex = 7
        '
        'lblHelpNodeSetup
        '
        Me.lblHelpNodeSetup.BackColor = System.Drawing.SystemColors.Info
        Me.lblHelpNodeSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblHelpNodeSetup.Location = New System.Drawing.Point(72, 288)
        Me.lblHelpNodeSetup.Name = "lblHelpNodeSetup"
        Me.lblHelpNodeSetup.Size = New System.Drawing.Size(88, 48)
        Me.lblHelpNodeSetup.TabIndex = 55
        Me.lblHelpNodeSetup.Text = "Click to open the help system for more details"
        Me.lblHelpNodeSetup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnHelpNodeSetup
        '
        Me.btnHelpNodeSetup.BackColor = System.Drawing.SystemColors.Info
        Me.btnHelpNodeSetup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelpNodeSetup.Image = CType(resources.GetObject("btnHelpNodeSetup.Image"), System.Drawing.Image)
        Me.btnHelpNodeSetup.Location = New System.Drawing.Point(32, 296)
        Me.btnHelpNodeSetup.Name = "btnHelpNodeSetup"
        Me.btnHelpNodeSetup.Size = New System.Drawing.Size(32, 32)
        Me.btnHelpNodeSetup.TabIndex = 54
        '
        'NodeSetupComplete
        '
        Me.NodeSetupComplete.Complete = False
        Me.NodeSetupComplete.Location = New System.Drawing.Point(672, 0)
        Me.NodeSetupComplete.Name = "NodeSetupComplete"
        Me.NodeSetupComplete.Size = New System.Drawing.Size(64, 64)
        Me.NodeSetupComplete.TabIndex = 25
        '
        'lblNodeInfo
        '
        Me.lblNodeInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblNodeInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNodeInfo.Location = New System.Drawing.Point(32, 0)
        Me.lblNodeInfo.Name = "lblNodeInfo"
        Me.lblNodeInfo.Size = New System.Drawing.Size(624, 80)
        Me.lblNodeInfo.TabIndex = 24
        Me.lblNodeInfo.Text = "Specify the total number of controllers connected in your servo network.  If you " & _
    "do not have a servo network specify '1'.  The first controller is always the mas" & _
    "ter.  Additional controllers are slaves.  Specify the serial number for each sla" & _
    "ve controller.  If the master and slave controllers are currently connected to t" & _
    "he network, click the 'Select Node' button to find the remote controllers and re" & _
    "ad their serial numbers automatically."
        '
        'NodeInfoControl6
        '
        Me.NodeInfoControl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NodeInfoControl6.GplControlID = 6
        Me.NodeInfoControl6.GplControllerModel = ""
        Me.NodeInfoControl6.GplDescription = "Slave node #6"
        Me.NodeInfoControl6.GPLNodeIPAddress = ""
        Me.NodeInfoControl6.GPLNodeSerialNumber = ""
        Me.NodeInfoControl6.GPLReadOnly = False
        Me.NodeInfoControl6.Location = New System.Drawing.Point(216, 288)
        Me.NodeInfoControl6.Name = "NodeInfoControl6"
        Me.NodeInfoControl6.Size = New System.Drawing.Size(504, 40)
        Me.NodeInfoControl6.TabIndex = 23
        '
        'NodeInfoControl5
        '
        Me.NodeInfoControl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NodeInfoControl5.GplControlID = 5
        Me.NodeInfoControl5.GplControllerModel = ""
        Me.NodeInfoControl5.GplDescription = "Slave node #5"
        Me.NodeInfoControl5.GPLNodeIPAddress = ""
        Me.NodeInfoControl5.GPLNodeSerialNumber = ""
        Me.NodeInfoControl5.GPLReadOnly = False
        Me.NodeInfoControl5.Location = New System.Drawing.Point(216, 248)
        Me.NodeInfoControl5.Name = "NodeInfoControl5"
        Me.NodeInfoControl5.Size = New System.Drawing.Size(504, 40)
        Me.NodeInfoControl5.TabIndex = 22
        '
        'NodeInfoControl4
        '
        Me.NodeInfoControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NodeInfoControl4.GplControlID = 4
        Me.NodeInfoControl4.GplControllerModel = ""
        Me.NodeInfoControl4.GplDescription = "Slave node #4"
        Me.NodeInfoControl4.GPLNodeIPAddress = ""
        Me.NodeInfoControl4.GPLNodeSerialNumber = ""
        Me.NodeInfoControl4.GPLReadOnly = False
        Me.NodeInfoControl4.Location = New System.Drawing.Point(216, 208)
        Me.NodeInfoControl4.Name = "NodeInfoControl4"
        Me.NodeInfoControl4.Size = New System.Drawing.Size(504, 40)
        Me.NodeInfoControl4.TabIndex = 21
        '
        'NodeInfoControl3
        '
        Me.NodeInfoControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NodeInfoControl3.GplControlID = 3
        Me.NodeInfoControl3.GplControllerModel = ""
        Me.NodeInfoControl3.GplDescription = "Slave node #3"
        Me.NodeInfoControl3.GPLNodeIPAddress = ""
        Me.NodeInfoControl3.GPLNodeSerialNumber = ""
        Me.NodeInfoControl3.GPLReadOnly = False
        Me.NodeInfoControl3.Location = New System.Drawing.Point(216, 168)
        Me.NodeInfoControl3.Name = "NodeInfoControl3"
        Me.NodeInfoControl3.Size = New System.Drawing.Size(504, 40)
        Me.NodeInfoControl3.TabIndex = 20
        '
        'NodeInfoControl2
        '
        Me.NodeInfoControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NodeInfoControl2.GplControlID = 2
        Me.NodeInfoControl2.GplControllerModel = ""
        Me.NodeInfoControl2.GplDescription = "Slave node #2"
        Me.NodeInfoControl2.GPLNodeIPAddress = ""
        Me.NodeInfoControl2.GPLNodeSerialNumber = ""
        Me.NodeInfoControl2.GPLReadOnly = False
        Me.NodeInfoControl2.Location = New System.Drawing.Point(216, 128)
        Me.NodeInfoControl2.Name = "NodeInfoControl2"
        Me.NodeInfoControl2.Size = New System.Drawing.Size(504, 40)
        Me.NodeInfoControl2.TabIndex = 19
        '
        'NodeInfoControl1
        '
        Me.NodeInfoControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NodeInfoControl1.GplControlID = 1
        Me.NodeInfoControl1.GplControllerModel = ""
        Me.NodeInfoControl1.GplDescription = "Master node #1"
        Me.NodeInfoControl1.GPLNodeIPAddress = ""
        Me.NodeInfoControl1.GPLNodeSerialNumber = ""
        Me.NodeInfoControl1.GPLReadOnly = True
        Me.NodeInfoControl1.Location = New System.Drawing.Point(216, 88)
        Me.NodeInfoControl1.Name = "NodeInfoControl1"
        Me.NodeInfoControl1.Size = New System.Drawing.Size(504, 40)
        Me.NodeInfoControl1.TabIndex = 18
        '
        'gbNumNodes
        '
        Me.gbNumNodes.Controls.Add(Me.cbNumNodes)
        Me.gbNumNodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.75!)
        Me.gbNumNodes.Location = New System.Drawing.Point(40, 88)
        Me.gbNumNodes.Name = "gbNumNodes"
        Me.gbNumNodes.Size = New System.Drawing.Size(96, 64)
        Me.gbNumNodes.TabIndex = 17
        Me.gbNumNodes.TabStop = False
        Me.gbNumNodes.Text = "# Controllers "
        '
        'cbNumNodes
        '
        Me.cbNumNodes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNumNodes.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.cbNumNodes.Location = New System.Drawing.Point(16, 24)
        Me.cbNumNodes.Name = "cbNumNodes"
        Me.cbNumNodes.Size = New System.Drawing.Size(64, 23)
        Me.cbNumNodes.TabIndex = 0
        '
        'AxisMapPage
        '
        Me.AxisMapPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AxisMapPage.Controls.Add(Me.Label6)
        Me.AxisMapPage.Controls.Add(Me.btnHelpAxisMap)
        Me.AxisMapPage.Controls.Add(Me.lblAxisMapServo)
        Me.AxisMapPage.Controls.Add(Me.btnAutoMap)
        Me.AxisMapPage.Controls.Add(Me.AxisMapComplete)
        Me.AxisMapPage.Controls.Add(Me.gbRobotAxisMap)
        Me.AxisMapPage.Controls.Add(Me.Label8)
        Me.AxisMapPage.Controls.Add(Me.lbl6)
        Me.AxisMapPage.Controls.Add(Me.lbl5)
        Me.AxisMapPage.Controls.Add(Me.lbl4)
        Me.AxisMapPage.Controls.Add(Me.lbl3)
        Me.AxisMapPage.Controls.Add(Me.lbl2)
        Me.AxisMapPage.Controls.Add(Me.lbl1)
        Me.AxisMapPage.Controls.Add(Me.DataGrid2010)
        Me.AxisMapPage.Controls.Add(Me.lblAxisMapEnc)
        Me.AxisMapPage.Controls.Add(Me.DataGrid10026)
        Me.AxisMapPage.Controls.Add(Me.lblAxisMapAmp)
        Me.AxisMapPage.Controls.Add(Me.DataGrid10028)
        Me.AxisMapPage.HelpButtonVisible = False
        Me.AxisMapPage.Location = New System.Drawing.Point(16, 76)
        Me.AxisMapPage.Name = "AxisMapPage"
        Me.AxisMapPage.PageCaption = "Step 4"
        Me.AxisMapPage.PageDescription = "Specify the map from axes to servos"
        Me.AxisMapPage.PageTitleBarText = "Axis Map Quick Configuration Wizard"
        Me.AxisMapPage.Size = New System.Drawing.Size(1256, 497)
        Me.AxisMapPage.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Info
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(72, 288)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 48)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Click to open the help system for more details"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnHelpAxisMap
        '
        Me.btnHelpAxisMap.BackColor = System.Drawing.SystemColors.Info
        Me.btnHelpAxisMap.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelpAxisMap.Image = CType(resources.GetObject("btnHelpAxisMap.Image"), System.Drawing.Image)
        Me.btnHelpAxisMap.Location = New System.Drawing.Point(32, 296)
        Me.btnHelpAxisMap.Name = "btnHelpAxisMap"
        Me.btnHelpAxisMap.Size = New System.Drawing.Size(32, 32)
        Me.btnHelpAxisMap.TabIndex = 55
        '
        'lblAxisMapServo
        '
        Me.lblAxisMapServo.Location = New System.Drawing.Point(200, 160)
        Me.lblAxisMapServo.Name = "lblAxisMapServo"
        Me.lblAxisMapServo.Size = New System.Drawing.Size(88, 32)
        Me.lblAxisMapServo.TabIndex = 35
        Me.lblAxisMapServo.Text = "Servo Node"
        Me.lblAxisMapServo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAutoMap
        '
        Me.btnAutoMap.Location = New System.Drawing.Point(328, 64)
        Me.btnAutoMap.Name = "btnAutoMap"
        Me.btnAutoMap.Size = New System.Drawing.Size(112, 48)
        Me.btnAutoMap.TabIndex = 34
        Me.btnAutoMap.Text = "Auto Map Axes"
        '
        'AxisMapComplete
        '
        Me.AxisMapComplete.Complete = False
        Me.AxisMapComplete.Location = New System.Drawing.Point(672, 0)
        Me.AxisMapComplete.Name = "AxisMapComplete"
        Me.AxisMapComplete.Size = New System.Drawing.Size(64, 64)
        Me.AxisMapComplete.TabIndex = 33
        '
        'gbRobotAxisMap
        '
        Me.gbRobotAxisMap.Controls.Add(Me.lbModDefRobot)
        Me.gbRobotAxisMap.Controls.Add(Me.cbRobotAxisMap)
        Me.gbRobotAxisMap.Location = New System.Drawing.Point(32, 56)
        Me.gbRobotAxisMap.Name = "gbRobotAxisMap"
        Me.gbRobotAxisMap.Size = New System.Drawing.Size(272, 64)
        Me.gbRobotAxisMap.TabIndex = 32
        Me.gbRobotAxisMap.TabStop = False
        Me.gbRobotAxisMap.Text = " Robot Select "
        '
        'lbModDefRobot
        '
        Me.lbModDefRobot.Location = New System.Drawing.Point(32, 40)
        Me.lbModDefRobot.Name = "lbModDefRobot"
        Me.lbModDefRobot.Size = New System.Drawing.Size(192, 16)
        Me.lbModDefRobot.TabIndex = 2
        Me.lbModDefRobot.Text = "* not configured"
        '
        'cbRobotAxisMap
        '
        Me.cbRobotAxisMap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRobotAxisMap.Location = New System.Drawing.Point(8, 16)
        Me.cbRobotAxisMap.Name = "cbRobotAxisMap"
        Me.cbRobotAxisMap.Size = New System.Drawing.Size(256, 24)
        Me.cbRobotAxisMap.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Info
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(32, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(632, 48)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "For standard applications, click the 'Auto Map Axes' button below.  Otherwise for" & _
    " each axis of each robot, specify the servo node, encoder input channel, and amp" & _
    "lifier output channel."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl6
        '
        Me.lbl6.Location = New System.Drawing.Point(656, 128)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(64, 16)
        Me.lbl6.TabIndex = 29
        Me.lbl6.Text = "Axis 6/12"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl5
        '
        Me.lbl5.Location = New System.Drawing.Point(584, 128)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(64, 16)
        Me.lbl5.TabIndex = 28
        Me.lbl5.Text = "Axis 5/11"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl4
        '
        Me.lbl4.Location = New System.Drawing.Point(512, 128)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(64, 16)
        Me.lbl4.TabIndex = 27
        Me.lbl4.Text = "Axis 4/10"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl3
        '
        Me.lbl3.Location = New System.Drawing.Point(440, 128)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(64, 16)
        Me.lbl3.TabIndex = 26
        Me.lbl3.Text = "Axis 3/9"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(368, 128)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(64, 16)
        Me.lbl2.TabIndex = 25
        Me.lbl2.Text = "Axis 2/8"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(296, 128)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(64, 16)
        Me.lbl1.TabIndex = 24
        Me.lbl1.Text = "Axis 1/7"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DataGrid2010
        '
        Me.DataGrid2010.GplAxesSelect = 0
        Me.DataGrid2010.GPLDataIsSingle = False
        Me.DataGrid2010.GPLReadOnly = False
        Me.DataGrid2010.GPLSetDescription = ""
        Me.DataGrid2010.Location = New System.Drawing.Point(136, 152)
        Me.DataGrid2010.Name = "DataGrid2010"
        Me.DataGrid2010.Size = New System.Drawing.Size(592, 48)
        Me.DataGrid2010.TabIndex = 21
        '
        'lblAxisMapEnc
        '
        Me.lblAxisMapEnc.Location = New System.Drawing.Point(216, 216)
        Me.lblAxisMapEnc.Name = "lblAxisMapEnc"
        Me.lblAxisMapEnc.Size = New System.Drawing.Size(72, 40)
        Me.lblAxisMapEnc.TabIndex = 35
        Me.lblAxisMapEnc.Text = "Encoder Channel"
        Me.lblAxisMapEnc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGrid10026
        '
        Me.DataGrid10026.GplAxesSelect = 0
        Me.DataGrid10026.GPLDataIsSingle = False
        Me.DataGrid10026.GPLReadOnly = False
        Me.DataGrid10026.GPLSetDescription = ""
        Me.DataGrid10026.Location = New System.Drawing.Point(136, 216)
        Me.DataGrid10026.Name = "DataGrid10026"
        Me.DataGrid10026.Size = New System.Drawing.Size(592, 48)
        Me.DataGrid10026.TabIndex = 22
        '
        'lblAxisMapAmp
        '
        Me.lblAxisMapAmp.Location = New System.Drawing.Point(216, 280)
        Me.lblAxisMapAmp.Name = "lblAxisMapAmp"
        Me.lblAxisMapAmp.Size = New System.Drawing.Size(72, 40)
        Me.lblAxisMapAmp.TabIndex = 35
        Me.lblAxisMapAmp.Text = "Amplifier Channel"
        Me.lblAxisMapAmp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGrid10028
        '
        Me.DataGrid10028.GplAxesSelect = 0
        Me.DataGrid10028.GPLDataIsSingle = False
        Me.DataGrid10028.GPLReadOnly = False
        Me.DataGrid10028.GPLSetDescription = ""
        Me.DataGrid10028.Location = New System.Drawing.Point(136, 280)
        Me.DataGrid10028.Name = "DataGrid10028"
        Me.DataGrid10028.Size = New System.Drawing.Size(592, 48)
        Me.DataGrid10028.TabIndex = 23
        '
        'StoreConfigPage
        '
        Me.StoreConfigPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StoreConfigPage.Controls.Add(Me.lblStoreConfigWarning2)
        Me.StoreConfigPage.Controls.Add(Me.lblStoreConfigWarning)
        Me.StoreConfigPage.Controls.Add(Me.btnInstall)
        Me.StoreConfigPage.Controls.Add(Me.lblUpdate)
        Me.StoreConfigPage.Controls.Add(Me.btnSaveToFolder)
        Me.StoreConfigPage.Controls.Add(Me.Label5)
        Me.StoreConfigPage.HelpButtonVisible = False
        Me.StoreConfigPage.InteriorPageHeaderImage = CType(resources.GetObject("StoreConfigPage.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.StoreConfigPage.Location = New System.Drawing.Point(16, 76)
        Me.StoreConfigPage.Name = "StoreConfigPage"
        Me.StoreConfigPage.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
        Me.StoreConfigPage.PageCaption = "Step 5"
        Me.StoreConfigPage.PageDescription = "Save the modified configuration to a folder or download to the controller."
        Me.StoreConfigPage.PageTitleBarText = ""
        Me.StoreConfigPage.Size = New System.Drawing.Size(1256, 497)
        Me.StoreConfigPage.TabIndex = 3
        '
        'lblStoreConfigWarning2
        '
        Me.lblStoreConfigWarning2.BackColor = System.Drawing.SystemColors.Info
        Me.lblStoreConfigWarning2.Location = New System.Drawing.Point(184, 48)
        Me.lblStoreConfigWarning2.Name = "lblStoreConfigWarning2"
        Me.lblStoreConfigWarning2.Size = New System.Drawing.Size(392, 24)
        Me.lblStoreConfigWarning2.TabIndex = 3
        Me.lblStoreConfigWarning2.Text = "Click the Back button to finish configuring all axes for all robots."
        Me.lblStoreConfigWarning2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStoreConfigWarning
        '
        Me.lblStoreConfigWarning.BackColor = System.Drawing.Color.Yellow
        Me.lblStoreConfigWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStoreConfigWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.lblStoreConfigWarning.Location = New System.Drawing.Point(184, 8)
        Me.lblStoreConfigWarning.Name = "lblStoreConfigWarning"
        Me.lblStoreConfigWarning.Size = New System.Drawing.Size(392, 32)
        Me.lblStoreConfigWarning.TabIndex = 2
        Me.lblStoreConfigWarning.Text = "Warning, not all robots are configured!"
        Me.lblStoreConfigWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnInstall
        '
        Me.btnInstall.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInstall.Image = CType(resources.GetObject("btnInstall.Image"), System.Drawing.Image)
        Me.btnInstall.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInstall.Location = New System.Drawing.Point(56, 104)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Size = New System.Drawing.Size(176, 40)
        Me.btnInstall.TabIndex = 1
        Me.btnInstall.Text = "Install to controller"
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.SystemColors.Info
        Me.lblUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdate.Location = New System.Drawing.Point(256, 104)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(472, 40)
        Me.lblUpdate.TabIndex = 0
        Me.lblUpdate.Text = "Click on the 'Install To Controller' button to install this configuration on the" & _
    " controller.  This will overwrite any existing configuration files on the contro" & _
    "ller."
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSaveToFolder
        '
        Me.btnSaveToFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveToFolder.Image = CType(resources.GetObject("btnSaveToFolder.Image"), System.Drawing.Image)
        Me.btnSaveToFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveToFolder.Location = New System.Drawing.Point(56, 184)
        Me.btnSaveToFolder.Name = "btnSaveToFolder"
        Me.btnSaveToFolder.Size = New System.Drawing.Size(176, 40)
        Me.btnSaveToFolder.TabIndex = 1
        Me.btnSaveToFolder.Text = "Save to Folder"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Info
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(256, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(472, 40)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Click on the 'Save to Folder' button save this configuration to a folder on your " & _
    "local PC."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ConfigComplete
        '
        Me.ConfigComplete.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfigComplete.Controls.Add(Me.btnDisconnect)
        Me.ConfigComplete.Controls.Add(Me.lblConfigComplete2)
        Me.ConfigComplete.Controls.Add(Me.lblConfigComplete1)
        Me.ConfigComplete.Controls.Add(Me.lblConfigComplete)
        Me.ConfigComplete.Controls.Add(Me.lblConfigComplete3)
        Me.ConfigComplete.FinishButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
        Me.ConfigComplete.HelpButtonVisible = False
        Me.ConfigComplete.InteriorPageHeaderImage = CType(resources.GetObject("ConfigComplete.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.ConfigComplete.Location = New System.Drawing.Point(16, 76)
        Me.ConfigComplete.Name = "ConfigComplete"
        Me.ConfigComplete.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
        Me.ConfigComplete.NextButtonVisible = False
        Me.ConfigComplete.PageCaption = "Step 6"
        Me.ConfigComplete.PageDescription = "Configuration Complete"
        Me.ConfigComplete.PageTitleBarText = "Finish"
        Me.ConfigComplete.Size = New System.Drawing.Size(1256, 497)
        Me.ConfigComplete.TabIndex = 5
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisconnect.Image = CType(resources.GetObject("btnDisconnect.Image"), System.Drawing.Image)
        Me.btnDisconnect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDisconnect.Location = New System.Drawing.Point(296, 152)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(136, 40)
        Me.btnDisconnect.TabIndex = 3
        Me.btnDisconnect.Text = "Disconnect"
        '
        'lblConfigComplete2
        '
        Me.lblConfigComplete2.BackColor = System.Drawing.SystemColors.Info
        Me.lblConfigComplete2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfigComplete2.Location = New System.Drawing.Point(32, 88)
        Me.lblConfigComplete2.Name = "lblConfigComplete2"
        Me.lblConfigComplete2.Size = New System.Drawing.Size(696, 32)
        Me.lblConfigComplete2.TabIndex = 2
        Me.lblConfigComplete2.Text = "Before turning off your controller, click the 'Disconnect' button below to close" & _
    " any network connections."
        '
        'lblConfigComplete1
        '
        Me.lblConfigComplete1.BackColor = System.Drawing.SystemColors.Info
        Me.lblConfigComplete1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfigComplete1.Location = New System.Drawing.Point(32, 48)
        Me.lblConfigComplete1.Name = "lblConfigComplete1"
        Me.lblConfigComplete1.Size = New System.Drawing.Size(696, 32)
        Me.lblConfigComplete1.TabIndex = 1
        Me.lblConfigComplete1.Text = "You have installed the new configuration on your controller.  For the new values" & _
    " to take effect, you must re-boot the controller by turning it off and on again." & _
    ""
        '
        'lblConfigComplete
        '
        Me.lblConfigComplete.BackColor = System.Drawing.SystemColors.Info
        Me.lblConfigComplete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfigComplete.Location = New System.Drawing.Point(32, 8)
        Me.lblConfigComplete.Name = "lblConfigComplete"
        Me.lblConfigComplete.Size = New System.Drawing.Size(696, 32)
        Me.lblConfigComplete.TabIndex = 1
        Me.lblConfigComplete.Text = "You have completed defining the axis to servo mapping."
        '
        'lblConfigComplete3
        '
        Me.lblConfigComplete3.BackColor = System.Drawing.SystemColors.Info
        Me.lblConfigComplete3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfigComplete3.Location = New System.Drawing.Point(32, 304)
        Me.lblConfigComplete3.Name = "lblConfigComplete3"
        Me.lblConfigComplete3.Size = New System.Drawing.Size(696, 32)
        Me.lblConfigComplete3.TabIndex = 1
        Me.lblConfigComplete3.Text = "Click 'Finish' to exit this wizard."
        '
        'RobotOnlySelect3
        '
        Me.RobotOnlySelect3.GplControlID = 0
        Me.RobotOnlySelect3.Location = New System.Drawing.Point(8, 8)
        Me.RobotOnlySelect3.Name = "RobotOnlySelect3"
        Me.RobotOnlySelect3.Size = New System.Drawing.Size(240, 48)
        Me.RobotOnlySelect3.TabIndex = 7
        '
        'RobotOnlySelect4
        '
        Me.RobotOnlySelect4.GplControlID = 0
        Me.RobotOnlySelect4.Location = New System.Drawing.Point(0, 0)
        Me.RobotOnlySelect4.Name = "RobotOnlySelect4"
        Me.RobotOnlySelect4.Size = New System.Drawing.Size(240, 48)
        Me.RobotOnlySelect4.TabIndex = 6
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(584, 448)
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 6
        Me.Label28.Text = "Label28"
        '
        'wzdQuickMap
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(794, 464)
        Me.Controls.Add(Me.Wizard1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "wzdQuickMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Axis Map Quick Configuration Wizard"
        CType(Me.Wizard1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardWelcomePage1.ResumeLayout(False)
        Me.Backup.ResumeLayout(False)
        Me.SelectOptionPage.ResumeLayout(False)
        Me.gbMode.ResumeLayout(False)
        Me.NodeSetupPage.ResumeLayout(False)
        Me.gbNumNodes.ResumeLayout(False)
        Me.AxisMapPage.ResumeLayout(False)
        Me.gbRobotAxisMap.ResumeLayout(False)
        Me.StoreConfigPage.ResumeLayout(False)
        Me.ConfigComplete.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
