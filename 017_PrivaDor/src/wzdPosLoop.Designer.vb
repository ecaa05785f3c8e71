Partial Class wzdPosLoop
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents lblBackup2 As System.Windows.Forms.Label
    Friend WithEvents Backup As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblComplete As System.Windows.Forms.Label
    Friend WithEvents ConfigComplete As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents TimerEncoder As System.Windows.Forms.Timer
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents WizardPage1 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblCurrentLoop As System.Windows.Forms.Label
    Friend WithEvents MotorSigns As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents RobotAxisSelect1 As PrivaDor.RobotAxisSelect
    Friend WithEvents PositionLoopTune As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents HighPowerControl1 As PrivaDor.HighPowerControl
    Friend WithEvents WizDataID10202 As PrivaDor.WizDataID
    Friend WithEvents WizDataID10609 As PrivaDor.WizDataID
    Friend WithEvents CurrentStepControl1 As PrivaDor.CurrentStepControl
    Friend WithEvents lblManual As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPosWebInfo As System.Windows.Forms.Label
    Friend WithEvents lblWebInterfaceInfo2 As System.Windows.Forms.Label
    Friend WithEvents btnEncSign As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnPosLoop As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PositionLoop As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents HighPowerControl2 As PrivaDor.HighPowerControl
    Friend WithEvents RobotAxisSelect2 As PrivaDor.RobotAxisSelect
    Friend WithEvents PidControl1 As PrivaDor.PIDControl
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents gbWaveTest As System.Windows.Forms.GroupBox
    Friend WithEvents txtMag As System.Windows.Forms.TextBox
    Friend WithEvents lblMag As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblFreq As System.Windows.Forms.Label
    Friend WithEvents btnRunOnce As System.Windows.Forms.Button
    Friend WithEvents rbSine As System.Windows.Forms.RadioButton
    Friend WithEvents rbSquare As System.Windows.Forms.RadioButton
    Friend WithEvents TimerPosLoop As System.Windows.Forms.Timer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblRetrieve As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents btnDisk As System.Windows.Forms.Button
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents rbPoint As System.Windows.Forms.RadioButton
    Friend WithEvents btnPtoP As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim windowsClassicWizardRenderer1 As ActiproSoftware.Wizard.WindowsClassicWizardRenderer = New ActiproSoftware.Wizard.WindowsClassicWizardRenderer
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(wzdPosLoop))
        Me.Wizard1 = New ActiproSoftware.Wizard.Wizard
        Me.WizardWelcomePage1 = New ActiproSoftware.Wizard.WizardWelcomePage
        Me.Label7 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Backup = New ActiproSoftware.Wizard.WizardPage
        Me.lblBackup2 = New System.Windows.Forms.Label
        Me.btnBackup = New System.Windows.Forms.Button
        Me.lblBackup = New System.Windows.Forms.Label
        Me.MotorSigns = New ActiproSoftware.Wizard.WizardPage
        Me.Label27 = New System.Windows.Forms.Label
        Me.btnEncSign = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblManual = New System.Windows.Forms.Label
        Me.CurrentStepControl1 = New PrivaDor.CurrentStepControl
        Me.WizDataID10609 = New PrivaDor.WizDataID
        Me.WizDataID10202 = New PrivaDor.WizDataID
        Me.HighPowerControl1 = New PrivaDor.HighPowerControl
        Me.RobotAxisSelect1 = New PrivaDor.RobotAxisSelect
        Me.PositionLoopTune = New ActiproSoftware.Wizard.WizardPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnPosLoop = New System.Windows.Forms.Button
        Me.lblWebInterfaceInfo2 = New System.Windows.Forms.Label
        Me.lblPosWebInfo = New System.Windows.Forms.Label
        Me.lblCurrentLoop = New System.Windows.Forms.Label
        Me.PositionLoop = New ActiproSoftware.Wizard.WizardPage
        Me.gbWaveTest = New System.Windows.Forms.GroupBox
        Me.btnPtoP = New System.Windows.Forms.Button
        Me.txtFreq = New System.Windows.Forms.TextBox
        Me.txtMag = New System.Windows.Forms.TextBox
        Me.rbPoint = New System.Windows.Forms.RadioButton
        Me.btnLog = New System.Windows.Forms.Button
        Me.btnDisk = New System.Windows.Forms.Button
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblRetrieve = New System.Windows.Forms.Label
        Me.btnRunOnce = New System.Windows.Forms.Button
        Me.lblFreq = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblMag = New System.Windows.Forms.Label
        Me.rbSine = New System.Windows.Forms.RadioButton
        Me.rbSquare = New System.Windows.Forms.RadioButton
        Me.btnRun = New System.Windows.Forms.Button
        Me.PidControl1 = New PrivaDor.PIDControl
        Me.HighPowerControl2 = New PrivaDor.HighPowerControl
        Me.RobotAxisSelect2 = New PrivaDor.RobotAxisSelect
        Me.ConfigComplete = New ActiproSoftware.Wizard.WizardPage
        Me.btnSaveSettings = New System.Windows.Forms.Button
        Me.lblComplete = New System.Windows.Forms.Label
        Me.TimerEncoder = New System.Windows.Forms.Timer(Me.components)
        Me.WizardPage1 = New ActiproSoftware.Wizard.WizardPage
        Me.TimerPosLoop = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.Wizard1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardWelcomePage1.SuspendLayout()
        Me.Backup.SuspendLayout()
        Me.MotorSigns.SuspendLayout()
        Me.PositionLoopTune.SuspendLayout()
        Me.PositionLoop.SuspendLayout()
        Me.gbWaveTest.SuspendLayout()
        Me.ConfigComplete.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.Pages.AddRange(New ActiproSoftware.Wizard.WizardPage() {Me.WizardWelcomePage1, Me.Backup, Me.MotorSigns, Me.PositionLoopTune, Me.PositionLoop, Me.ConfigComplete})
        Me.Wizard1.Renderer = windowsClassicWizardRenderer1
        Me.Wizard1.Size = New System.Drawing.Size(650, 464)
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
        Me.WizardWelcomePage1.HelpButtonVisible = False
        Me.WizardWelcomePage1.IsInteriorPage = False
        Me.WizardWelcomePage1.Location = New System.Drawing.Point(0, 0)
        Me.WizardWelcomePage1.Name = "WizardWelcomePage1"
        Me.WizardWelcomePage1.PageCaption = ""
        Me.WizardWelcomePage1.PageDescription = ""
        Me.WizardWelcomePage1.Size = New System.Drawing.Size(650, 425)
        Me.WizardWelcomePage1.TabIndex = 0
        Me.WizardWelcomePage1.WatermarkImage = CType(resources.GetObject("WizardWelcomePage1.WatermarkImage"), System.Drawing.Image)
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Info
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(216, 352)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(376, 32)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Steps that include this button will open up the help system for additional details" & _
            " for that step."
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Info
        Me.Button1.Enabled = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(176, 352)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 32)
        Me.Button1.TabIndex = 54
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(178, 394)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To continue, click Next."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(176, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(320, 208)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "This wizard assists with tuning the PID values for the motor position control loo" & _
            "ps.  It also allows testing and configuring the motor direction and encoder sign" & _
            "."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(176, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(360, 67)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Welcome to the Position Control Loop Wizard."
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
        Me.Backup.PageCaption = "Step 1 of 5"
        Me.Backup.PageDescription = "Backup the current configuration from controller to the PC."
        Me.Backup.PageTitleBarText = "Backup"
        Me.Backup.Size = New System.Drawing.Size(618, 333)
        Me.Backup.TabIndex = 1
        '
        'lblBackup2
        '
        Me.lblBackup2.BackColor = System.Drawing.SystemColors.Info
        Me.lblBackup2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackup2.Location = New System.Drawing.Point(32, 72)
        Me.lblBackup2.Name = "lblBackup2"
        Me.lblBackup2.Size = New System.Drawing.Size(552, 40)
        Me.lblBackup2.TabIndex = 2
        Me.lblBackup2.Text = "Click [Backup] to select a folder on your PC where the current configuration will" & _
            " be copied."
        '
        'btnBackup
        '
        Me.btnBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackup.Image = CType(resources.GetObject("btnBackup.Image"), System.Drawing.Image)
        Me.btnBackup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackup.Location = New System.Drawing.Point(264, 144)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(96, 40)
        Me.btnBackup.TabIndex = 1
        Me.btnBackup.Text = "Backup"
        '
        'lblBackup
        '
        Me.lblBackup.BackColor = System.Drawing.SystemColors.Info
        Me.lblBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackup.Location = New System.Drawing.Point(32, 0)
        Me.lblBackup.Name = "lblBackup"
        Me.lblBackup.Size = New System.Drawing.Size(552, 56)
        Me.lblBackup.TabIndex = 0
        Me.lblBackup.Text = "Before modifying settings, please back up the existing configuration in case you " & _
            "would like to restore the configuration in the future."
        '
        'MotorSigns
        '
        Me.MotorSigns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MotorSigns.Controls.Add(Me.Label27)
        Me.MotorSigns.Controls.Add(Me.btnEncSign)
        Me.MotorSigns.Controls.Add(Me.Label5)
        Me.MotorSigns.Controls.Add(Me.lblManual)
        Me.MotorSigns.Controls.Add(Me.CurrentStepControl1)
        Me.MotorSigns.Controls.Add(Me.WizDataID10609)
        Me.MotorSigns.Controls.Add(Me.WizDataID10202)
        Me.MotorSigns.Controls.Add(Me.HighPowerControl1)
        Me.MotorSigns.Controls.Add(Me.RobotAxisSelect1)
        Me.MotorSigns.HelpButtonVisible = False
        Me.MotorSigns.InteriorPageHeaderImage = CType(resources.GetObject("MotorSigns.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.MotorSigns.Location = New System.Drawing.Point(16, 76)
        Me.MotorSigns.Name = "MotorSigns"
        Me.MotorSigns.PageCaption = "Step 2 of 5"
        Me.MotorSigns.PageDescription = "Check the motor encoder and torque sign."
        Me.MotorSigns.PageTitleBarText = "Motor and Torque Sign"
        Me.MotorSigns.Size = New System.Drawing.Size(618, 333)
        Me.MotorSigns.TabIndex = 11
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.Info
        Me.Label27.Location = New System.Drawing.Point(72, 301)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(464, 32)
        Me.Label27.TabIndex = 42
        Me.Label27.Text = "Click to open the help system for more details.  Scroll down to Step 2C: Current " & _
            "loop, DC brushless motor with incremental encoder, section Commutation sign'."
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEncSign
        '
        Me.btnEncSign.BackColor = System.Drawing.SystemColors.Info
        Me.btnEncSign.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEncSign.Image = CType(resources.GetObject("btnEncSign.Image"), System.Drawing.Image)
        Me.btnEncSign.Location = New System.Drawing.Point(32, 301)
        Me.btnEncSign.Name = "btnEncSign"
        Me.btnEncSign.Size = New System.Drawing.Size(32, 32)
        Me.btnEncSign.TabIndex = 41
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Info
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(584, 64)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "The encoder sign must be aligned with the torque sign.  If they are not set prope" & _
            "rly, the motor may run away when placed into position loop mode (next step).  It " & _
            "is highly recommended that the encoder sign be set such that the encoder counts " & _
            "up as the axis (as defined by the kinematic model) moves in a positive direction" & _
            ". "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblManual
        '
        Me.lblManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManual.Location = New System.Drawing.Point(328, 192)
        Me.lblManual.Name = "lblManual"
        Me.lblManual.Size = New System.Drawing.Size(240, 23)
        Me.lblManual.TabIndex = 5
        Me.lblManual.Text = "Encoder and Torque Settings"
        Me.lblManual.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CurrentStepControl1
        '
        Me.CurrentStepControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentStepControl1.GplMode = PrivaDor.CurrentStepControl.GplOperationMode.PositionLoopTestMode
        Me.CurrentStepControl1.GplTitle = " Encoder and Torque Sign Test "
        Me.CurrentStepControl1.Location = New System.Drawing.Point(48, 184)
        Me.CurrentStepControl1.Name = "CurrentStepControl1"
        Me.CurrentStepControl1.Size = New System.Drawing.Size(248, 112)
        Me.CurrentStepControl1.TabIndex = 4
        '
        'WizDataID10609
        '
        Me.WizDataID10609.GplAxesSelect = 1
        Me.WizDataID10609.GPLDataIsSingle = False
        Me.WizDataID10609.GPLSetDescription = "Torque sign +/- 1"
        Me.WizDataID10609.GPLSetNumOfChannels = 1
        Me.WizDataID10609.Location = New System.Drawing.Point(328, 248)
        Me.WizDataID10609.Name = "WizDataID10609"
        Me.WizDataID10609.Size = New System.Drawing.Size(240, 21)
        Me.WizDataID10609.TabIndex = 3
        '
        'WizDataID10202
        '
        Me.WizDataID10202.GplAxesSelect = 1
        Me.WizDataID10202.GPLDataIsSingle = False
        Me.WizDataID10202.GPLSetDescription = "Encoder Sign +/- 1"
        Me.WizDataID10202.GPLSetNumOfChannels = 1
        Me.WizDataID10202.Location = New System.Drawing.Point(328, 224)
        Me.WizDataID10202.Name = "WizDataID10202"
        Me.WizDataID10202.Size = New System.Drawing.Size(240, 21)
        Me.WizDataID10202.TabIndex = 2
        '
        'HighPowerControl1
        '
        Me.HighPowerControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighPowerControl1.GPLPowerType = PrivaDor.HighPowerControl.pType.ServoLevel
        Me.HighPowerControl1.gplselectAxis = 0
        Me.HighPowerControl1.GplSelectRobot = 0
        Me.HighPowerControl1.Location = New System.Drawing.Point(328, 68)
        Me.HighPowerControl1.Name = "HighPowerControl1"
        Me.HighPowerControl1.Size = New System.Drawing.Size(240, 120)
        Me.HighPowerControl1.TabIndex = 1
        '
        'RobotAxisSelect1
        '
        Me.RobotAxisSelect1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RobotAxisSelect1.GplControlID = 2
        Me.RobotAxisSelect1.GplIgnoreAxisState = False
        Me.RobotAxisSelect1.Location = New System.Drawing.Point(48, 68)
        Me.RobotAxisSelect1.Name = "RobotAxisSelect1"
        Me.RobotAxisSelect1.Size = New System.Drawing.Size(240, 112)
        Me.RobotAxisSelect1.TabIndex = 0
        '
        'PositionLoopTune
        '
        Me.PositionLoopTune.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PositionLoopTune.Controls.Add(Me.Label9)
        Me.PositionLoopTune.Controls.Add(Me.Label6)
        Me.PositionLoopTune.Controls.Add(Me.btnPosLoop)
        Me.PositionLoopTune.Controls.Add(Me.lblWebInterfaceInfo2)
        Me.PositionLoopTune.Controls.Add(Me.lblPosWebInfo)
        Me.PositionLoopTune.Controls.Add(Me.lblCurrentLoop)
        Me.PositionLoopTune.HelpButtonVisible = False
        Me.PositionLoopTune.InteriorPageHeaderImage = CType(resources.GetObject("PositionLoopTune.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.PositionLoopTune.Location = New System.Drawing.Point(16, 76)
        Me.PositionLoopTune.Name = "PositionLoopTune"
        Me.PositionLoopTune.PageCaption = "Step 3 of 5"
        Me.PositionLoopTune.PageDescription = "Instructions for tuning the position control loop for each motor."
        Me.PositionLoopTune.PageTitleBarText = "Position Loop Tune"
        Me.PositionLoopTune.Size = New System.Drawing.Size(968, 497)
        Me.PositionLoopTune.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Info
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(33, 208)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(552, 56)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "*Warning, if this is the first time the PID loop tuning is being performed, set a" & _
            "ll gains to low values prior to enabling power.  If there is a gravity loaded ax" & _
            "is, use caution as the PID loop may not be able to hold this axis from falling."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Info
        Me.Label6.Location = New System.Drawing.Point(72, 301)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(408, 32)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "Click to open the help system for more details on the position loop parameters."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPosLoop
        '
        Me.btnPosLoop.BackColor = System.Drawing.SystemColors.Info
        Me.btnPosLoop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPosLoop.Image = CType(resources.GetObject("btnPosLoop.Image"), System.Drawing.Image)
        Me.btnPosLoop.Location = New System.Drawing.Point(32, 301)
        Me.btnPosLoop.Name = "btnPosLoop"
        Me.btnPosLoop.Size = New System.Drawing.Size(32, 32)
        Me.btnPosLoop.TabIndex = 43
        '
        'lblWebInterfaceInfo2
        '
        Me.lblWebInterfaceInfo2.BackColor = System.Drawing.SystemColors.Info
        Me.lblWebInterfaceInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebInterfaceInfo2.Location = New System.Drawing.Point(32, 112)
        Me.lblWebInterfaceInfo2.Name = "lblWebInterfaceInfo2"
        Me.lblWebInterfaceInfo2.Size = New System.Drawing.Size(552, 64)
        Me.lblWebInterfaceInfo2.TabIndex = 16
        Me.lblWebInterfaceInfo2.Text = "If the step verification process was performed in the previous step, each motor w" & _
            "ill perform a twang reference during the power sequence.  This is a normal opera" & _
            "tion as the motor commutation reference must first be determined prior to being " & _
            "placed into position loop mode."
        '
        'lblPosWebInfo
        '
        Me.lblPosWebInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblPosWebInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosWebInfo.Location = New System.Drawing.Point(32, 48)
        Me.lblPosWebInfo.Name = "lblPosWebInfo"
        Me.lblPosWebInfo.Size = New System.Drawing.Size(552, 40)
        Me.lblPosWebInfo.TabIndex = 15
        Me.lblPosWebInfo.Text = "When power is enabled ALL motors will be placed into position loop mode.  It is i" & _
            "mportant that each motor configuration is set up properly before attempting this" & _
            " step."
        Me.lblPosWebInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrentLoop
        '
        Me.lblCurrentLoop.BackColor = System.Drawing.SystemColors.Info
        Me.lblCurrentLoop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentLoop.Location = New System.Drawing.Point(16, 0)
        Me.lblCurrentLoop.Name = "lblCurrentLoop"
        Me.lblCurrentLoop.Size = New System.Drawing.Size(584, 24)
        Me.lblCurrentLoop.TabIndex = 3
        Me.lblCurrentLoop.Text = "On the next page, select each axis to tune its position control loop."
        '
        'PositionLoop
        '
        Me.PositionLoop.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PositionLoop.Controls.Add(Me.gbWaveTest)
        Me.PositionLoop.Controls.Add(Me.PidControl1)
        Me.PositionLoop.Controls.Add(Me.HighPowerControl2)
        Me.PositionLoop.Controls.Add(Me.RobotAxisSelect2)
        Me.PositionLoop.HelpButtonVisible = False
        Me.PositionLoop.InteriorPageHeaderImage = CType(resources.GetObject("PositionLoop.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.PositionLoop.Location = New System.Drawing.Point(16, 76)
        Me.PositionLoop.Name = "PositionLoop"
        Me.PositionLoop.PageCaption = "Step 4 of 5"
        Me.PositionLoop.PageDescription = "Interactively tune each motor's PID loop."
        Me.PositionLoop.PageTitleBarText = "Position Loop Tuning"
        Me.PositionLoop.Size = New System.Drawing.Size(968, 497)
        Me.PositionLoop.TabIndex = 12
        '
        'gbWaveTest
        '
        Me.gbWaveTest.Controls.Add(Me.btnPtoP)
        Me.gbWaveTest.Controls.Add(Me.txtFreq)
        Me.gbWaveTest.Controls.Add(Me.txtMag)
        Me.gbWaveTest.Controls.Add(Me.rbPoint)
        Me.gbWaveTest.Controls.Add(Me.btnLog)
        Me.gbWaveTest.Controls.Add(Me.btnDisk)
        Me.gbWaveTest.Controls.Add(Me.lblRetrieve)
        Me.gbWaveTest.Controls.Add(Me.btnRunOnce)
        Me.gbWaveTest.Controls.Add(Me.lblFreq)
        Me.gbWaveTest.Controls.Add(Me.Label10)
        Me.gbWaveTest.Controls.Add(Me.Label8)
        Me.gbWaveTest.Controls.Add(Me.lblMag)
        Me.gbWaveTest.Controls.Add(Me.rbSine)
        Me.gbWaveTest.Controls.Add(Me.rbSquare)
        Me.gbWaveTest.Controls.Add(Me.btnRun)
        Me.gbWaveTest.Location = New System.Drawing.Point(328, 128)
        Me.gbWaveTest.Name = "gbWaveTest"
        Me.gbWaveTest.Size = New System.Drawing.Size(240, 197)
        Me.gbWaveTest.TabIndex = 6
        Me.gbWaveTest.TabStop = False
        Me.gbWaveTest.Text = " Test Operations"
        '
        'btnPtoP
        '
        Me.btnPtoP.BackColor = System.Drawing.SystemColors.Control
        Me.btnPtoP.Location = New System.Drawing.Point(104, 112)
        Me.btnPtoP.Name = "btnPtoP"
        Me.btnPtoP.Size = New System.Drawing.Size(120, 24)
        Me.btnPtoP.TabIndex = 29
        Me.btnPtoP.Text = "Setup Point To Point"
        '
        'txtFreq
        '
        Me.txtFreq.Location = New System.Drawing.Point(152, 84)
        Me.txtFreq.Name = "txtFreq"
        Me.txtFreq.Size = New System.Drawing.Size(40, 20)
        Me.txtFreq.TabIndex = 10
        Me.txtFreq.Text = "1"
        Me.txtFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMag
        '
        Me.txtMag.Location = New System.Drawing.Point(152, 54)
        Me.txtMag.Name = "txtMag"
        Me.txtMag.Size = New System.Drawing.Size(40, 20)
        Me.txtMag.TabIndex = 7
        Me.txtMag.Text = "100"
        Me.txtMag.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rbPoint
        '
        Me.rbPoint.Location = New System.Drawing.Point(8, 112)
        Me.rbPoint.Name = "rbPoint"
        Me.rbPoint.TabIndex = 28
        Me.rbPoint.Text = "Point to Point"
        '
        'btnLog
        '
        Me.btnLog.BackColor = System.Drawing.SystemColors.Control
        Me.btnLog.Location = New System.Drawing.Point(128, 16)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(96, 23)
        Me.btnLog.TabIndex = 27
        Me.btnLog.Text = "Setup Data Log"
        '
        'btnDisk
        '
        Me.btnDisk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisk.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDisk.ImageIndex = 0
        Me.btnDisk.ImageList = Me.ImageList2
        Me.btnDisk.Location = New System.Drawing.Point(8, 16)
        Me.btnDisk.Name = "btnDisk"
        Me.btnDisk.Size = New System.Drawing.Size(80, 23)
        Me.btnDisk.TabIndex = 26
        Me.btnDisk.Text = "Copy Graph"
        Me.btnDisk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDisk, "Make a duplicate graph display of the current datalog plot.")
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblRetrieve
        '
        Me.lblRetrieve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRetrieve.Location = New System.Drawing.Point(16, 144)
        Me.lblRetrieve.Name = "lblRetrieve"
        Me.lblRetrieve.Size = New System.Drawing.Size(208, 16)
        Me.lblRetrieve.TabIndex = 20
        Me.lblRetrieve.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRunOnce
        '
        Me.btnRunOnce.BackColor = System.Drawing.Color.LightGray
        Me.btnRunOnce.Location = New System.Drawing.Point(128, 164)
        Me.btnRunOnce.Name = "btnRunOnce"
        Me.btnRunOnce.Size = New System.Drawing.Size(96, 23)
        Me.btnRunOnce.TabIndex = 13
        Me.btnRunOnce.Text = "Run Once"
        '
        'lblFreq
        '
        Me.lblFreq.Location = New System.Drawing.Point(96, 84)
        Me.lblFreq.Name = "lblFreq"
        Me.lblFreq.Size = New System.Drawing.Size(64, 16)
        Me.lblFreq.TabIndex = 12
        Me.lblFreq.Text = "Frequency"
        Me.lblFreq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(192, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Hz"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(192, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "cnts"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMag
        '
        Me.lblMag.Location = New System.Drawing.Point(96, 56)
        Me.lblMag.Name = "lblMag"
        Me.lblMag.Size = New System.Drawing.Size(64, 16)
        Me.lblMag.TabIndex = 8
        Me.lblMag.Text = "Magnitude"
        Me.lblMag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbSine
        '
        Me.rbSine.Location = New System.Drawing.Point(8, 80)
        Me.rbSine.Name = "rbSine"
        Me.rbSine.TabIndex = 6
        Me.rbSine.Text = "Sine wave"
        '
        'rbSquare
        '
        Me.rbSquare.Checked = True
        Me.rbSquare.Location = New System.Drawing.Point(8, 50)
        Me.rbSquare.Name = "rbSquare"
        Me.rbSquare.TabIndex = 5
        Me.rbSquare.TabStop = True
        Me.rbSquare.Text = "Square wave"
        '
        'btnRun
        '
        Me.btnRun.BackColor = System.Drawing.Color.LightGray
        Me.btnRun.Location = New System.Drawing.Point(16, 164)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(96, 23)
        Me.btnRun.TabIndex = 4
        Me.btnRun.Text = "Run Continously"
        '
        'PidControl1
        '
        Me.PidControl1.GPLAdjustAmount = 0.001!
        Me.PidControl1.GPLTitle = "PID Loop Adjust "
        Me.PidControl1.Location = New System.Drawing.Point(48, 128)
        Me.PidControl1.Name = "PidControl1"
        Me.PidControl1.Size = New System.Drawing.Size(248, 199)
        Me.PidControl1.TabIndex = 5
        '
        'HighPowerControl2
        '
        Me.HighPowerControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighPowerControl2.GPLPowerType = PrivaDor.HighPowerControl.pType.PositionLoop
        Me.HighPowerControl2.gplselectAxis = 0
        Me.HighPowerControl2.GplSelectRobot = 0
        Me.HighPowerControl2.Location = New System.Drawing.Point(328, 8)
        Me.HighPowerControl2.Name = "HighPowerControl2"
        Me.HighPowerControl2.Size = New System.Drawing.Size(240, 120)
        Me.HighPowerControl2.TabIndex = 3
        '
        'RobotAxisSelect2
        '
        Me.RobotAxisSelect2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RobotAxisSelect2.GplControlID = 3
        Me.RobotAxisSelect2.GplIgnoreAxisState = False
        Me.RobotAxisSelect2.Location = New System.Drawing.Point(48, 8)
        Me.RobotAxisSelect2.Name = "RobotAxisSelect2"
        Me.RobotAxisSelect2.Size = New System.Drawing.Size(248, 112)
        Me.RobotAxisSelect2.TabIndex = 2
        '
        'ConfigComplete
        '
        Me.ConfigComplete.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfigComplete.Controls.Add(Me.btnSaveSettings)
        Me.ConfigComplete.Controls.Add(Me.lblComplete)
        Me.ConfigComplete.HelpButtonVisible = False
        Me.ConfigComplete.InteriorPageHeaderImage = CType(resources.GetObject("ConfigComplete.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.ConfigComplete.Location = New System.Drawing.Point(16, 76)
        Me.ConfigComplete.Name = "ConfigComplete"
        Me.ConfigComplete.PageCaption = "Step 5 of 5"
        Me.ConfigComplete.PageDescription = "Save new position loop tuning values."
        Me.ConfigComplete.PageTitleBarText = "Finish"
        Me.ConfigComplete.Size = New System.Drawing.Size(968, 497)
        Me.ConfigComplete.TabIndex = 5
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveSettings.Image = CType(resources.GetObject("btnSaveSettings.Image"), System.Drawing.Image)
        Me.btnSaveSettings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveSettings.Location = New System.Drawing.Point(256, 120)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(136, 40)
        Me.btnSaveSettings.TabIndex = 3
        Me.btnSaveSettings.Text = "Save Settings"
        '
        'lblComplete
        '
        Me.lblComplete.BackColor = System.Drawing.SystemColors.Info
        Me.lblComplete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplete.Location = New System.Drawing.Point(32, 0)
        Me.lblComplete.Name = "lblComplete"
        Me.lblComplete.Size = New System.Drawing.Size(552, 40)
        Me.lblComplete.TabIndex = 1
        Me.lblComplete.Text = "For the new position loop tuning values to be permanent they must be saved to sys" & _
            "tem flash.  Click on the 'Save Settings' button to save these values."
        Me.lblComplete.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerEncoder
        '
        Me.TimerEncoder.Interval = 200
        '
        'WizardPage1
        '
        Me.WizardPage1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage1.HelpButtonVisible = False
        Me.WizardPage1.InteriorPageHeaderImage = CType(resources.GetObject("WizardPage1.InteriorPageHeaderImage"), System.Drawing.Image)
        Me.WizardPage1.Location = New System.Drawing.Point(16, 76)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageCaption = "Step 3 of"
        Me.WizardPage1.PageDescription = "Set the motor current rating and maximum torque."
        Me.WizardPage1.PageTitleBarText = "Set motor current and max torque"
        Me.WizardPage1.Size = New System.Drawing.Size(520, 251)
        Me.WizardPage1.TabIndex = 6
        '
        'TimerPosLoop
        '
        Me.TimerPosLoop.Interval = 200
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'wzdPosLoop
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(650, 464)
        Me.Controls.Add(Me.Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "wzdPosLoop"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Position Loop Control Loop Wizard"
        CType(Me.Wizard1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardWelcomePage1.ResumeLayout(False)
        Me.Backup.ResumeLayout(False)
        Me.MotorSigns.ResumeLayout(False)
        Me.PositionLoopTune.ResumeLayout(False)
        Me.PositionLoop.ResumeLayout(False)
        Me.gbWaveTest.ResumeLayout(False)
        Me.ConfigComplete.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
