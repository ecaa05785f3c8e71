Partial Public Class Form1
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
    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblApplication As System.Windows.Forms.Label
    Friend WithEvents btnBrowseInf As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtFileInfo As System.Windows.Forms.TextBox
    Friend WithEvents WizSelectFile As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents WizSetIP As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnInstall As System.Windows.Forms.Button
    Friend WithEvents txtFileData As System.Windows.Forms.TextBox
    Friend WithEvents ProgressTotal As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressCurrent As System.Windows.Forms.ProgressBar
    Friend WithEvents lblOperation As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents WizInstall As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAutoStart As System.Windows.Forms.RadioButton
    Friend WithEvents rbManualStart As System.Windows.Forms.RadioButton
    Friend WithEvents rbShowWebApplication As System.Windows.Forms.RadioButton
    Friend WithEvents rbShowStandardPage As System.Windows.Forms.RadioButton
    Friend WithEvents WizStartup As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents btnSetStartup As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblInformation As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblFree As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim WindowsClassicWizardRenderer1 As ActiproSoftware.Wizard.WindowsClassicWizardRenderer = New ActiproSoftware.Wizard.WindowsClassicWizardRenderer
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Wizard1 = New ActiproSoftware.Wizard.Wizard
        Me.WizardWelcomePage1 = New ActiproSoftware.Wizard.WizardWelcomePage
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.WizSelectFile = New ActiproSoftware.Wizard.WizardPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblInformation = New System.Windows.Forms.Label
        Me.lblFile = New System.Windows.Forms.Label
        Me.btnBrowseInf = New System.Windows.Forms.Button
        Me.lblApplication = New System.Windows.Forms.Label
        Me.txtFileInfo = New System.Windows.Forms.TextBox
        Me.WizSetIP = New ActiproSoftware.Wizard.WizardPage
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtIP = New System.Windows.Forms.TextBox
        Me.WizInstall = New ActiproSoftware.Wizard.WizardPage
        Me.lblFree = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblOperation = New System.Windows.Forms.Label
        Me.ProgressCurrent = New System.Windows.Forms.ProgressBar
        Me.ProgressTotal = New System.Windows.Forms.ProgressBar
        Me.txtFileData = New System.Windows.Forms.TextBox
        Me.btnInstall = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.WizStartup = New ActiproSoftware.Wizard.WizardPage
        Me.btnSetStartup = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbManualStart = New System.Windows.Forms.RadioButton
        Me.rbAutoStart = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbShowStandardPage = New System.Windows.Forms.RadioButton
        Me.rbShowWebApplication = New System.Windows.Forms.RadioButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.Wizard1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardWelcomePage1.SuspendLayout()
        Me.WizSelectFile.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.WizSetIP.SuspendLayout()
        Me.WizInstall.SuspendLayout()
        Me.WizStartup.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.Pages.AddRange(New ActiproSoftware.Wizard.WizardPage() {Me.WizardWelcomePage1, Me.WizSelectFile, Me.WizSetIP, Me.WizInstall, Me.WizStartup})
        Me.Wizard1.PageSequenceType = ActiproSoftware.Wizard.WizardPageSequenceType.Dynamic
        WindowsClassicWizardRenderer1.WizardInteriorPageHeaderDefaultImage = CType(resources.GetObject("WindowsClassicWizardRenderer1.WizardInteriorPageHeaderDefaultImage"), System.Drawing.Image)
        Me.Wizard1.Renderer = WindowsClassicWizardRenderer1
        Me.Wizard1.Size = New System.Drawing.Size(576, 446)
        Me.Wizard1.TabIndex = 0
        Me.Wizard1.Text = "Wizard1"
        '
        'WizardWelcomePage1
        '
        Me.WizardWelcomePage1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardWelcomePage1.BackColor = System.Drawing.SystemColors.Window
        Me.WizardWelcomePage1.Controls.Add(Me.lblVersion)
        Me.WizardWelcomePage1.Controls.Add(Me.Label3)
        Me.WizardWelcomePage1.Controls.Add(Me.Label2)
        Me.WizardWelcomePage1.Controls.Add(Me.Label1)
        Me.WizardWelcomePage1.HelpButtonVisible = False
        Me.WizardWelcomePage1.IsInteriorPage = False
        Me.WizardWelcomePage1.Location = New System.Drawing.Point(0, 0)
        Me.WizardWelcomePage1.Name = "WizardWelcomePage1"
        Me.WizardWelcomePage1.PageCaption = ""
        Me.WizardWelcomePage1.PageDescription = ""
        Me.WizardWelcomePage1.Size = New System.Drawing.Size(576, 407)
        Me.WizardWelcomePage1.TabIndex = 0
        Me.WizardWelcomePage1.WatermarkImage = CType(resources.GetObject("WizardWelcomePage1.WatermarkImage"), System.Drawing.Image)
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Location = New System.Drawing.Point(363, 346)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(205, 53)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "GWI Version 0.1, April 10, 2007"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(178, 376)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To continue, click Next."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(178, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(316, 244)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "This wizard will install the selected Guidance Web based application."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(176, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(309, 55)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Welcome to the Guidance Web Application Installation Wizard"
        '
        'WizSelectFile
        '
        Me.WizSelectFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizSelectFile.Controls.Add(Me.GroupBox3)
        Me.WizSelectFile.Controls.Add(Me.lblFile)
        Me.WizSelectFile.Controls.Add(Me.btnBrowseInf)
        Me.WizSelectFile.Controls.Add(Me.lblApplication)
        Me.WizSelectFile.Controls.Add(Me.txtFileInfo)
        Me.WizSelectFile.HelpButtonVisible = False
        Me.WizSelectFile.Location = New System.Drawing.Point(16, 76)
        Me.WizSelectFile.Name = "WizSelectFile"
        Me.WizSelectFile.PageCaption = "Select Application To Install"
        Me.WizSelectFile.PageDescription = "Browse to a PC folder that contains the application information file."
        Me.WizSelectFile.PageTitleBarText = "SelectApplication"
        Me.WizSelectFile.Size = New System.Drawing.Size(1372, 753)
        Me.WizSelectFile.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lblInformation)
        Me.GroupBox3.Location = New System.Drawing.Point(40, 184)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1292, 72)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Web Application Information "
        '
        'lblInformation
        '
        Me.lblInformation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInformation.Location = New System.Drawing.Point(8, 16)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(1276, 48)
        Me.lblInformation.TabIndex = 0
        Me.lblInformation.Text = "none"
        '
        'lblFile
        '
        Me.lblFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFile.Location = New System.Drawing.Point(40, 8)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(1292, 64)
        Me.lblFile.TabIndex = 3
        Me.lblFile.Text = "Locate the Guidance Web Application  '.GWA' file.  This file will be in the root " & _
            "folder where the web application files are located."
        '
        'btnBrowseInf
        '
        Me.btnBrowseInf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseInf.Location = New System.Drawing.Point(1276, 136)
        Me.btnBrowseInf.Name = "btnBrowseInf"
        Me.btnBrowseInf.Size = New System.Drawing.Size(64, 23)
        Me.btnBrowseInf.TabIndex = 2
        Me.btnBrowseInf.Text = "Browse"
        '
        'lblApplication
        '
        Me.lblApplication.Location = New System.Drawing.Point(40, 136)
        Me.lblApplication.Name = "lblApplication"
        Me.lblApplication.Size = New System.Drawing.Size(136, 16)
        Me.lblApplication.TabIndex = 1
        Me.lblApplication.Text = "Guidance web application"
        Me.lblApplication.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFileInfo
        '
        Me.txtFileInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileInfo.Location = New System.Drawing.Point(192, 136)
        Me.txtFileInfo.Name = "txtFileInfo"
        Me.txtFileInfo.Size = New System.Drawing.Size(1076, 20)
        Me.txtFileInfo.TabIndex = 0
        '
        'WizSetIP
        '
        Me.WizSetIP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizSetIP.Controls.Add(Me.Label6)
        Me.WizSetIP.Controls.Add(Me.Label5)
        Me.WizSetIP.Controls.Add(Me.Label4)
        Me.WizSetIP.Controls.Add(Me.txtIP)
        Me.WizSetIP.HelpButtonVisible = False
        Me.WizSetIP.Location = New System.Drawing.Point(16, 76)
        Me.WizSetIP.Name = "WizSetIP"
        Me.WizSetIP.PageCaption = "Enter IP address of controller"
        Me.WizSetIP.PageDescription = "Enter the controller IP address."
        Me.WizSetIP.PageTitleBarText = "IpAddress"
        Me.WizSetIP.Size = New System.Drawing.Size(1372, 753)
        Me.WizSetIP.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(464, 48)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Enter the IP address of the controller that you wish to install the Guidance Web " & _
            "Application."
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(144, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "(i.e. 192.168.0.1)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Controller IP"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(144, 56)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(104, 20)
        Me.txtIP.TabIndex = 0
        Me.txtIP.Text = "192.168.0.1"
        Me.txtIP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WizInstall
        '
        Me.WizInstall.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizInstall.Controls.Add(Me.lblFree)
        Me.WizInstall.Controls.Add(Me.Label9)
        Me.WizInstall.Controls.Add(Me.Label8)
        Me.WizInstall.Controls.Add(Me.lblOperation)
        Me.WizInstall.Controls.Add(Me.ProgressCurrent)
        Me.WizInstall.Controls.Add(Me.ProgressTotal)
        Me.WizInstall.Controls.Add(Me.txtFileData)
        Me.WizInstall.Controls.Add(Me.btnInstall)
        Me.WizInstall.Controls.Add(Me.Label7)
        Me.WizInstall.HelpButtonVisible = False
        Me.WizInstall.Location = New System.Drawing.Point(16, 76)
        Me.WizInstall.Name = "WizInstall"
        Me.WizInstall.PageCaption = "Install Guidance Web Application"
        Me.WizInstall.PageDescription = "Installation Process"
        Me.WizInstall.PageTitleBarText = "InstallApplication"
        Me.WizInstall.Size = New System.Drawing.Size(1372, 753)
        Me.WizInstall.TabIndex = 3
        '
        'lblFree
        '
        Me.lblFree.Location = New System.Drawing.Point(40, 296)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(296, 16)
        Me.lblFree.TabIndex = 8
        Me.lblFree.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(1284, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "(Current)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(1284, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "(Total)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOperation
        '
        Me.lblOperation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOperation.Location = New System.Drawing.Point(40, 104)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(1292, 16)
        Me.lblOperation.TabIndex = 5
        Me.lblOperation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressCurrent
        '
        Me.ProgressCurrent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressCurrent.Location = New System.Drawing.Point(40, 128)
        Me.ProgressCurrent.Name = "ProgressCurrent"
        Me.ProgressCurrent.Size = New System.Drawing.Size(1236, 16)
        Me.ProgressCurrent.TabIndex = 4
        '
        'ProgressTotal
        '
        Me.ProgressTotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressTotal.Location = New System.Drawing.Point(40, 152)
        Me.ProgressTotal.Name = "ProgressTotal"
        Me.ProgressTotal.Size = New System.Drawing.Size(1236, 16)
        Me.ProgressTotal.TabIndex = 3
        '
        'txtFileData
        '
        Me.txtFileData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileData.Location = New System.Drawing.Point(40, 176)
        Me.txtFileData.Multiline = True
        Me.txtFileData.Name = "txtFileData"
        Me.txtFileData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFileData.Size = New System.Drawing.Size(1292, 550)
        Me.txtFileData.TabIndex = 2
        '
        'btnInstall
        '
        Me.btnInstall.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnInstall.Location = New System.Drawing.Point(614, 56)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Size = New System.Drawing.Size(144, 40)
        Me.btnInstall.TabIndex = 1
        Me.btnInstall.Text = "Install Application"
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(40, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(1292, 48)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Click 'Install Application' button to begin the installation of the Guidance Web" & _
            " Application.  The operation will transfer the needed files from the PC onto the" & _
            " 'Flash' disk of the controller."
        '
        'WizStartup
        '
        Me.WizStartup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizStartup.CancelButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
        Me.WizStartup.CancelButtonVisible = False
        Me.WizStartup.Controls.Add(Me.btnSetStartup)
        Me.WizStartup.Controls.Add(Me.GroupBox1)
        Me.WizStartup.Controls.Add(Me.Label10)
        Me.WizStartup.Controls.Add(Me.GroupBox2)
        Me.WizStartup.FinishButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
        Me.WizStartup.HelpButtonVisible = False
        Me.WizStartup.Location = New System.Drawing.Point(16, 76)
        Me.WizStartup.Name = "WizStartup"
        Me.WizStartup.PageCaption = "Startup Configuration"
        Me.WizStartup.PageDescription = "Controller start settings."
        Me.WizStartup.PageTitleBarText = "Startup"
        Me.WizStartup.Size = New System.Drawing.Size(1372, 753)
        Me.WizStartup.TabIndex = 4
        '
        'btnSetStartup
        '
        Me.btnSetStartup.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnSetStartup.Location = New System.Drawing.Point(614, 232)
        Me.btnSetStartup.Name = "btnSetStartup"
        Me.btnSetStartup.Size = New System.Drawing.Size(144, 40)
        Me.btnSetStartup.TabIndex = 4
        Me.btnSetStartup.Text = "Finish Setup"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbManualStart)
        Me.GroupBox1.Controls.Add(Me.rbAutoStart)
        Me.GroupBox1.Location = New System.Drawing.Point(40, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 48)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Automatically Launch Application "
        '
        'rbManualStart
        '
        Me.rbManualStart.Location = New System.Drawing.Point(232, 24)
        Me.rbManualStart.Name = "rbManualStart"
        Me.rbManualStart.Size = New System.Drawing.Size(224, 16)
        Me.rbManualStart.TabIndex = 1
        Me.rbManualStart.Text = "Manually start application on power up."
        '
        'rbAutoStart
        '
        Me.rbAutoStart.Location = New System.Drawing.Point(8, 24)
        Me.rbAutoStart.Name = "rbAutoStart"
        Me.rbAutoStart.Size = New System.Drawing.Size(176, 16)
        Me.rbAutoStart.TabIndex = 0
        Me.rbAutoStart.Text = "Start application on power up."
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(32, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(1300, 48)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = resources.GetString("Label10.Text")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbShowStandardPage)
        Me.GroupBox2.Controls.Add(Me.rbShowWebApplication)
        Me.GroupBox2.Location = New System.Drawing.Point(40, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(464, 48)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Show Web Application as start page."
        '
        'rbShowStandardPage
        '
        Me.rbShowStandardPage.Location = New System.Drawing.Point(232, 24)
        Me.rbShowStandardPage.Name = "rbShowStandardPage"
        Me.rbShowStandardPage.Size = New System.Drawing.Size(224, 16)
        Me.rbShowStandardPage.TabIndex = 2
        Me.rbShowStandardPage.Text = "Show standard Web interface on start."
        '
        'rbShowWebApplication
        '
        Me.rbShowWebApplication.Location = New System.Drawing.Point(8, 24)
        Me.rbShowWebApplication.Name = "rbShowWebApplication"
        Me.rbShowWebApplication.Size = New System.Drawing.Size(192, 16)
        Me.rbShowWebApplication.TabIndex = 1
        Me.rbShowWebApplication.Text = "Show Web Application on start"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 446)
        Me.Controls.Add(Me.Wizard1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Guidance Web Install Wizard"
        CType(Me.Wizard1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardWelcomePage1.ResumeLayout(False)
        Me.WizardWelcomePage1.PerformLayout()
        Me.WizSelectFile.ResumeLayout(False)
        Me.WizSelectFile.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.WizSetIP.ResumeLayout(False)
        Me.WizSetIP.PerformLayout()
        Me.WizInstall.ResumeLayout(False)
        Me.WizInstall.PerformLayout()
        Me.WizStartup.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
