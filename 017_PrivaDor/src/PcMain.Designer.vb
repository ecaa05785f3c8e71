Partial Class PcMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            For Each doc As ActiproSoftware.DockableWindow.DWDocumentWindow In DWM.Documents
                Try
                    For Each ctrl As Control In doc.Child.Controls
                        If Not ctrl Is Nothing Then
                            If TypeOf ctrl Is System.Windows.Forms.WebBrowser Then
                                ctrl.Dispose()
                                Application.DoEvents()
                            End If
                        End If
                    Next
                Catch ex As Exception
                    MessageBox.Show("An error occured while trying to close the Web Interface. " & ex.Message, _
                        "Error Closing Web Interface", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cuMainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents FileMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents tbMain As System.Windows.Forms.ToolBar
    Friend WithEvents IlControls As System.Windows.Forms.ImageList
    Friend WithEvents imageList As System.Windows.Forms.ImageList
    Friend WithEvents tbNewConfig As System.Windows.Forms.ToolBarButton
    Friend WithEvents statusBar As System.Windows.Forms.StatusBar
    Friend WithEvents heartbeat As System.Windows.Forms.StatusBarPanel
    Friend WithEvents fileInfoPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents fileModified As System.Windows.Forms.StatusBarPanel
    Friend WithEvents messagePanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents DWM As ActiproSoftware.DockableWindow.DWManager
    Friend WithEvents EditMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ViewMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ViewWindowLayoutMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ViewLoadDefaultMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ViewConfigMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents FileExitMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents TimerSplash As System.Windows.Forms.Timer
    Friend WithEvents FileConnectMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents FileDisconnectMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents ViewPropertyEditMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WizardMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents wizRobAndAxisMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents fileUpdateDefMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents BackupMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents RestoreMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents BackupRestoreMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebInterfaceMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents wizCurrentLoopEncoderMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents FilePreferencesMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents tbFileConnect As System.Windows.Forms.ToolBarButton
    Friend WithEvents WindowWebMainLoginMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebConfigPanelsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebDiagPanelsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebControlPanelsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebOperatorMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebPendantMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebDIOMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebSoftIOMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebMotorDiagMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebControllerDiagMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebCurrentLoopMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebPositionLoopMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents WindowWebStartupMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents HelpContentsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents helpProductActivationMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents helpMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents FileChangeIP As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents TimerStt As System.Windows.Forms.Timer
    Friend WithEvents flashbusy As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblFlashStt As System.Windows.Forms.Label
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents ViewStartupLogMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ViewErrorLogMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents HelpAboutMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents GplVersion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ControllerModel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents ViewFPGAEncoderList As System.Windows.Forms.MenuItem
    Friend WithEvents FirmwareUpdaterMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents UpdateGPLorFPGAMenuItem As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PcMain))
        Me.cuMainMenu = New System.Windows.Forms.MainMenu
        Me.FileMenuItem = New System.Windows.Forms.MenuItem
        Me.FileConnectMenuItem = New System.Windows.Forms.MenuItem
        Me.FileDisconnectMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.FilePreferencesMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.FileChangeIP = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.fileUpdateDefMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.FileExitMenuItem = New System.Windows.Forms.MenuItem
        Me.EditMenuItem = New System.Windows.Forms.MenuItem
        Me.ViewMenuItem = New System.Windows.Forms.MenuItem
        Me.ViewWindowLayoutMenuItem = New System.Windows.Forms.MenuItem
        Me.ViewLoadDefaultMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.ViewConfigMenuItem = New System.Windows.Forms.MenuItem
        Me.ViewPropertyEditMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.ViewStartupLogMenuItem = New System.Windows.Forms.MenuItem
        Me.ViewErrorLogMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.ViewFPGAEncoderList = New System.Windows.Forms.MenuItem
        Me.WizardMenuItem = New System.Windows.Forms.MenuItem
        Me.wizRobAndAxisMenuItem = New System.Windows.Forms.MenuItem
        Me.wizCurrentLoopEncoderMenuItem = New System.Windows.Forms.MenuItem
        Me.BackupRestoreMenuItem = New System.Windows.Forms.MenuItem
        Me.BackupMenuItem = New System.Windows.Forms.MenuItem
        Me.RestoreMenuItem = New System.Windows.Forms.MenuItem
        Me.FirmwareUpdaterMenuItem = New System.Windows.Forms.MenuItem
        Me.UpdateGPLorFPGAMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebInterfaceMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebMainLoginMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.WindowWebOperatorMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebPendantMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.WindowWebConfigPanelsMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebStartupMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.WindowWebCurrentLoopMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebPositionLoopMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebDiagPanelsMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebMotorDiagMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebControllerDiagMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebControlPanelsMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebDIOMenuItem = New System.Windows.Forms.MenuItem
        Me.WindowWebSoftIOMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.helpMenuItem = New System.Windows.Forms.MenuItem
        Me.HelpContentsMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.helpProductActivationMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.HelpAboutMenuItem = New System.Windows.Forms.MenuItem
        Me.tbMain = New System.Windows.Forms.ToolBar
        Me.tbFileConnect = New System.Windows.Forms.ToolBarButton
        Me.tbNewConfig = New System.Windows.Forms.ToolBarButton
        Me.imageList = New System.Windows.Forms.ImageList(Me.components)
        Me.IlControls = New System.Windows.Forms.ImageList(Me.components)
        Me.statusBar = New System.Windows.Forms.StatusBar
        Me.heartbeat = New System.Windows.Forms.StatusBarPanel
        Me.flashbusy = New System.Windows.Forms.StatusBarPanel
        Me.fileInfoPanel = New System.Windows.Forms.StatusBarPanel
        Me.GplVersion = New System.Windows.Forms.StatusBarPanel
        Me.ControllerModel = New System.Windows.Forms.StatusBarPanel
        Me.fileModified = New System.Windows.Forms.StatusBarPanel
        Me.messagePanel = New System.Windows.Forms.StatusBarPanel
        Me.DWM = New ActiproSoftware.DockableWindow.DWManager
        Me.TimerSplash = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.TimerStt = New System.Windows.Forms.Timer(Me.components)
        Me.lblFlashStt = New System.Windows.Forms.Label
        CType(Me.heartbeat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flashbusy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fileInfoPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GplVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ControllerModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fileModified, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.messagePanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cuMainMenu
        '
        Me.cuMainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenuItem, Me.EditMenuItem, Me.ViewMenuItem, Me.WizardMenuItem, Me.BackupRestoreMenuItem, Me.FirmwareUpdaterMenuItem, Me.WindowWebInterfaceMenuItem, Me.MenuItem3, Me.helpMenuItem})
        '
        'FileMenuItem
        '
        Me.FileMenuItem.Index = 0
        Me.FileMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileConnectMenuItem, Me.FileDisconnectMenuItem, Me.MenuItem4, Me.FilePreferencesMenuItem, Me.MenuItem2, Me.FileChangeIP, Me.MenuItem9, Me.fileUpdateDefMenuItem, Me.MenuItem6, Me.FileExitMenuItem})
        Me.FileMenuItem.Text = "&File"
        '
        'FileConnectMenuItem
        '
        Me.FileConnectMenuItem.Index = 0
        Me.FileConnectMenuItem.Text = "C&onnect"
        '
        'FileDisconnectMenuItem
        '
        Me.FileDisconnectMenuItem.Index = 1
        Me.FileDisconnectMenuItem.Text = "D&isconnect"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'FilePreferencesMenuItem
        '
        Me.FilePreferencesMenuItem.Index = 3
        Me.FilePreferencesMenuItem.Text = "Preferences"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'FileChangeIP
        '
        Me.FileChangeIP.Index = 5
        Me.FileChangeIP.Text = "Change Controller IP"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 6
        Me.MenuItem9.Text = "-"
        '
        'fileUpdateDefMenuItem
        '
        Me.fileUpdateDefMenuItem.Index = 7
        Me.fileUpdateDefMenuItem.Text = "Update Definitions"
        Me.fileUpdateDefMenuItem.Visible = False
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 8
        Me.MenuItem6.Text = "-"
        Me.MenuItem6.Visible = False
        '
        'FileExitMenuItem
        '
        Me.FileExitMenuItem.Index = 9
        Me.FileExitMenuItem.Text = "E&xit"
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Index = 1
        Me.EditMenuItem.Text = "&Edit"
        Me.EditMenuItem.Visible = False
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Index = 2
        Me.ViewMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ViewWindowLayoutMenuItem, Me.MenuItem1, Me.ViewConfigMenuItem, Me.ViewPropertyEditMenuItem, Me.MenuItem10, Me.ViewStartupLogMenuItem, Me.ViewErrorLogMenuItem, Me.MenuItem11, Me.ViewFPGAEncoderList})
        Me.ViewMenuItem.Text = "V&iew"
        '
        'ViewWindowLayoutMenuItem
        '
        Me.ViewWindowLayoutMenuItem.Index = 0
        Me.ViewWindowLayoutMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ViewLoadDefaultMenuItem})
        Me.ViewWindowLayoutMenuItem.Text = "Window Layout"
        '
        'ViewLoadDefaultMenuItem
        '
        Me.ViewLoadDefaultMenuItem.Index = 0
        Me.ViewLoadDefaultMenuItem.Text = "Load Default Layout"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'ViewConfigMenuItem
        '
        Me.ViewConfigMenuItem.Index = 2
        Me.ViewConfigMenuItem.Text = "Configuration Manager"
        '
        'ViewPropertyEditMenuItem
        '
        Me.ViewPropertyEditMenuItem.Index = 3
        Me.ViewPropertyEditMenuItem.Text = "Property Editor"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 4
        Me.MenuItem10.Text = "-"
        '
        'ViewStartupLogMenuItem
        '
        Me.ViewStartupLogMenuItem.Index = 5
        Me.ViewStartupLogMenuItem.Text = "Controller Startup Log"
        '
        'ViewErrorLogMenuItem
        '
        Me.ViewErrorLogMenuItem.Index = 6
        Me.ViewErrorLogMenuItem.Text = "Controller Error Log"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 7
        Me.MenuItem11.Text = "-"
        '
        'ViewFPGAEncoderList
        '
        Me.ViewFPGAEncoderList.Index = 8
        Me.ViewFPGAEncoderList.Text = "FPGA Encoder Table"
        '
        'WizardMenuItem
        '
        Me.WizardMenuItem.Index = 3
        Me.WizardMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.wizRobAndAxisMenuItem, Me.wizCurrentLoopEncoderMenuItem})
        Me.WizardMenuItem.Text = "Wizards"
        Me.WizardMenuItem.Visible = False
        '
        'wizRobAndAxisMenuItem
        '
        Me.wizRobAndAxisMenuItem.Index = 0
        Me.wizRobAndAxisMenuItem.Text = "New Controller Configuration Wizard"
        '
        'wizCurrentLoopEncoderMenuItem
        '
        Me.wizCurrentLoopEncoderMenuItem.Index = 1
        Me.wizCurrentLoopEncoderMenuItem.Text = "Current Loop and Encoder Configuration Wizard"
        '
        'BackupRestoreMenuItem
        '
        Me.BackupRestoreMenuItem.Index = 4
        Me.BackupRestoreMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.BackupMenuItem, Me.RestoreMenuItem})
        Me.BackupRestoreMenuItem.Text = "Backup/Restore"
        '
        'BackupMenuItem
        '
        Me.BackupMenuItem.Index = 0
        Me.BackupMenuItem.Text = "Backup Configuration"
        '
        'RestoreMenuItem
        '
        Me.RestoreMenuItem.Index = 1
        Me.RestoreMenuItem.Text = "Restore Configuration"
        '
        'FirmwareUpdaterMenuItem
        '
        Me.FirmwareUpdaterMenuItem.Index = 5
        Me.FirmwareUpdaterMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.UpdateGPLorFPGAMenuItem})
        Me.FirmwareUpdaterMenuItem.Text = "Fi&rmware Wizard"
        '
        'UpdateGPLorFPGAMenuItem
        '
        Me.UpdateGPLorFPGAMenuItem.Index = 0
        Me.UpdateGPLorFPGAMenuItem.Text = "Update GPL or FPGA"
        '
        'WindowWebInterfaceMenuItem
        '
        Me.WindowWebInterfaceMenuItem.Index = 6
        Me.WindowWebInterfaceMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.WindowWebMainLoginMenuItem, Me.MenuItem8, Me.WindowWebOperatorMenuItem, Me.WindowWebPendantMenuItem, Me.MenuItem7, Me.WindowWebConfigPanelsMenuItem, Me.WindowWebDiagPanelsMenuItem, Me.WindowWebControlPanelsMenuItem})
        Me.WindowWebInterfaceMenuItem.Text = "Web Interface"
        '
        'WindowWebMainLoginMenuItem
        '
        Me.WindowWebMainLoginMenuItem.Index = 0
        Me.WindowWebMainLoginMenuItem.Text = "Main Login"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 1
        Me.MenuItem8.Text = "-"
        '
        'WindowWebOperatorMenuItem
        '
        Me.WindowWebOperatorMenuItem.Index = 2
        Me.WindowWebOperatorMenuItem.Text = "Operator"
        '
        'WindowWebPendantMenuItem
        '
        Me.WindowWebPendantMenuItem.Index = 3
        Me.WindowWebPendantMenuItem.Text = "Virtual Pendant"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'WindowWebConfigPanelsMenuItem
        '
        Me.WindowWebConfigPanelsMenuItem.Index = 5
        Me.WindowWebConfigPanelsMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.WindowWebStartupMenuItem, Me.MenuItem19, Me.WindowWebCurrentLoopMenuItem, Me.WindowWebPositionLoopMenuItem})
        Me.WindowWebConfigPanelsMenuItem.Text = "Configuration Panels"
        '
        'WindowWebStartupMenuItem
        '
        Me.WindowWebStartupMenuItem.Index = 0
        Me.WindowWebStartupMenuItem.Text = "Startup Configuration"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 1
        Me.MenuItem19.Text = "-"
        '
        'WindowWebCurrentLoopMenuItem
        '
        Me.WindowWebCurrentLoopMenuItem.Index = 2
        Me.WindowWebCurrentLoopMenuItem.Text = "Current Loop Tuning"
        '
        'WindowWebPositionLoopMenuItem
        '
        Me.WindowWebPositionLoopMenuItem.Index = 3
        Me.WindowWebPositionLoopMenuItem.Text = "Position Loop Tuning"
        '
        'WindowWebDiagPanelsMenuItem
        '
        Me.WindowWebDiagPanelsMenuItem.Index = 6
        Me.WindowWebDiagPanelsMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.WindowWebMotorDiagMenuItem, Me.WindowWebControllerDiagMenuItem})
        Me.WindowWebDiagPanelsMenuItem.Text = "Diagnostics Panels"
        '
        'WindowWebMotorDiagMenuItem
        '
        Me.WindowWebMotorDiagMenuItem.Index = 0
        Me.WindowWebMotorDiagMenuItem.Text = "Motor Diagnostics"
        '
        'WindowWebControllerDiagMenuItem
        '
        Me.WindowWebControllerDiagMenuItem.Index = 1
        Me.WindowWebControllerDiagMenuItem.Text = "Controller Diagnostics"
        '
        'WindowWebControlPanelsMenuItem
        '
        Me.WindowWebControlPanelsMenuItem.Index = 7
        Me.WindowWebControlPanelsMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.WindowWebDIOMenuItem, Me.WindowWebSoftIOMenuItem})
        Me.WindowWebControlPanelsMenuItem.Text = "Control Panels"
        Me.WindowWebControlPanelsMenuItem.Visible = False
        '
        'WindowWebDIOMenuItem
        '
        Me.WindowWebDIOMenuItem.Index = 0
        Me.WindowWebDIOMenuItem.Text = "Digital I/O"
        Me.WindowWebDIOMenuItem.Visible = False
        '
        'WindowWebSoftIOMenuItem
        '
        Me.WindowWebSoftIOMenuItem.Index = 1
        Me.WindowWebSoftIOMenuItem.Text = "Soft I/O"
        Me.WindowWebSoftIOMenuItem.Visible = False
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "Window"
        Me.MenuItem3.Visible = False
        '
        'helpMenuItem
        '
        Me.helpMenuItem.Index = 8
        Me.helpMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.HelpContentsMenuItem, Me.MenuItem5, Me.helpProductActivationMenuItem, Me.MenuItem12, Me.HelpAboutMenuItem})
        Me.helpMenuItem.Text = "Help"
        '
        'HelpContentsMenuItem
        '
        Me.HelpContentsMenuItem.Index = 0
        Me.HelpContentsMenuItem.Text = "Contents"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'helpProductActivationMenuItem
        '
        Me.helpProductActivationMenuItem.Index = 2
        Me.helpProductActivationMenuItem.Text = "Product Activation"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 3
        Me.MenuItem12.Text = "-"
        '
        'HelpAboutMenuItem
        '
        Me.HelpAboutMenuItem.Index = 4
        Me.HelpAboutMenuItem.Text = "About"
        '
        'tbMain
        '
        Me.tbMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbFileConnect, Me.tbNewConfig})
        Me.tbMain.DropDownArrows = True
        Me.tbMain.ImageList = Me.imageList
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.ShowToolTips = True
        Me.tbMain.Size = New System.Drawing.Size(992, 28)
        Me.tbMain.TabIndex = 0
        '
        'tbFileConnect
        '
        Me.tbFileConnect.ImageIndex = 23
        Me.tbFileConnect.Tag = "FileFirstTimeConnect"
        Me.tbFileConnect.ToolTipText = "Connect to Controller"
        '
        'tbNewConfig
        '
        Me.tbNewConfig.ImageIndex = 0
        Me.tbNewConfig.Tag = "FileNew"
        Me.tbNewConfig.ToolTipText = "New Configuration"
        Me.tbNewConfig.Visible = False
        '
        'imageList
        '
        Me.imageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.imageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.imageList.ImageStream = CType(resources.GetObject("imageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'IlControls
        '
        Me.IlControls.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.IlControls.ImageSize = New System.Drawing.Size(16, 16)
        Me.IlControls.ImageStream = CType(resources.GetObject("IlControls.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IlControls.TransparentColor = System.Drawing.Color.Transparent
        '
        'statusBar
        '
        Me.statusBar.Location = New System.Drawing.Point(0, 624)
        Me.statusBar.Name = "statusBar"
        Me.statusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.heartbeat, Me.flashbusy, Me.fileInfoPanel, Me.GplVersion, Me.ControllerModel, Me.fileModified, Me.messagePanel})
        Me.statusBar.ShowPanels = True
        Me.statusBar.Size = New System.Drawing.Size(992, 21)
        Me.statusBar.TabIndex = 5
        '
        'heartbeat
        '
        Me.heartbeat.ToolTipText = "Communications Indicator"
        Me.heartbeat.Width = 30
        '
        'flashbusy
        '
        Me.flashbusy.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fileInfoPanel
        '
        Me.fileInfoPanel.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.fileInfoPanel.Width = 263
        '
        'GplVersion
        '
        Me.GplVersion.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.GplVersion.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.GplVersion.Width = 263
        '
        'ControllerModel
        '
        Me.ControllerModel.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ControllerModel.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.ControllerModel.Width = 263
        '
        'fileModified
        '
        Me.fileModified.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.fileModified.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.fileModified.ToolTipText = "If selected document is modified"
        Me.fileModified.Width = 10
        '
        'messagePanel
        '
        Me.messagePanel.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.messagePanel.Text = "Ready"
        Me.messagePanel.Width = 47
        '
        'DWM
        '
        Me.DWM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DWM.ImageList = Me.IlControls
        Me.DWM.Location = New System.Drawing.Point(0, 28)
        Me.DWM.Name = "DWM"
        Me.DWM.Size = New System.Drawing.Size(992, 596)
        Me.DWM.TabIndex = 6
        Me.DWM.Text = "DwManager1"
        '
        'TimerSplash
        '
        Me.TimerSplash.Interval = 200
        '
        'TimerStt
        '
        Me.TimerStt.Interval = 1000
        '
        'lblFlashStt
        '
        Me.lblFlashStt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlashStt.Location = New System.Drawing.Point(512, 8)
        Me.lblFlashStt.Name = "lblFlashStt"
        Me.lblFlashStt.Size = New System.Drawing.Size(100, 20)
        Me.lblFlashStt.TabIndex = 7
        Me.lblFlashStt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PcMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(992, 645)
        Me.Controls.Add(Me.lblFlashStt)
        Me.Controls.Add(Me.DWM)
        Me.Controls.Add(Me.statusBar)
        Me.Controls.Add(Me.tbMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.cuMainMenu
        Me.Name = "PcMain"
        Me.Text = "Guidance Configuration Utility"
        CType(Me.heartbeat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flashbusy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fileInfoPanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GplVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ControllerModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fileModified, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.messagePanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
