<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPreferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgPreferences))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabConnect = New System.Windows.Forms.TabPage()
        Me.chkFtpPassive = New System.Windows.Forms.CheckBox()
        Me.chkAutoPrompt = New System.Windows.Forms.CheckBox()
        Me.lblExampleIP = New System.Windows.Forms.Label()
        Me.btnScan = New System.Windows.Forms.Button()
        Me.lblIpAddress = New System.Windows.Forms.Label()
        Me.txtIPAddress = New System.Windows.Forms.TextBox()
        Me.TabProject = New System.Windows.Forms.TabPage()
        Me.btnRemovePath = New System.Windows.Forms.Button()
        Me.btnAddPath = New System.Windows.Forms.Button()
        Me.tvProjectPaths = New System.Windows.Forms.TreeView()
        Me.lblFlashPart = New System.Windows.Forms.Label()
        Me.lblProjectFolder = New System.Windows.Forms.Label()
        Me.TabEnv = New System.Windows.Forms.TabPage()
        Me.chkFontIsBold = New System.Windows.Forms.CheckBox()
        Me.txtEditorfontSize = New System.Windows.Forms.TextBox()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.chkHoverEdit = New System.Windows.Forms.CheckBox()
        Me.chkWebPrompt = New System.Windows.Forms.CheckBox()
        Me.chkSoftEstop = New System.Windows.Forms.CheckBox()
        Me.chkAutoHelp = New System.Windows.Forms.CheckBox()
        Me.chkShowTool = New System.Windows.Forms.CheckBox()
        Me.chkShowStatus = New System.Windows.Forms.CheckBox()
        Me.TabComm = New System.Windows.Forms.TabPage()
        Me.lblFileLog = New System.Windows.Forms.Label()
        Me.txtLogFile = New System.Windows.Forms.TextBox()
        Me.chkLogCom = New System.Windows.Forms.CheckBox()
        Me.TabAuto = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAutoBackBrowse = New System.Windows.Forms.Button()
        Me.txtAutoBackFolder = New System.Windows.Forms.TextBox()
        Me.chkAutoBackup = New System.Windows.Forms.CheckBox()
        Me.TabFiles = New System.Windows.Forms.TabPage()
        Me.lblUTF8info = New System.Windows.Forms.Label()
        Me.checkUTF8 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmboFlashPart = New System.Windows.Forms.ComboBox()
        Me.TabControl1.SuspendLayout()
        Me.TabConnect.SuspendLayout()
        Me.TabProject.SuspendLayout()
        Me.TabEnv.SuspendLayout()
        Me.TabComm.SuspendLayout()
        Me.TabAuto.SuspendLayout()
        Me.TabFiles.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabConnect)
        Me.TabControl1.Controls.Add(Me.TabProject)
        Me.TabControl1.Controls.Add(Me.TabEnv)
        Me.TabControl1.Controls.Add(Me.TabComm)
        Me.TabControl1.Controls.Add(Me.TabAuto)
        Me.TabControl1.Controls.Add(Me.TabFiles)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(464, 244)
        Me.TabControl1.TabIndex = 0
        '
        'TabConnect
        '
        Me.TabConnect.Controls.Add(Me.chkFtpPassive)
        Me.TabConnect.Controls.Add(Me.chkAutoPrompt)
        Me.TabConnect.Controls.Add(Me.lblExampleIP)
        Me.TabConnect.Controls.Add(Me.btnScan)
        Me.TabConnect.Controls.Add(Me.lblIpAddress)
        Me.TabConnect.Controls.Add(Me.txtIPAddress)
        Me.TabConnect.Location = New System.Drawing.Point(4, 22)
        Me.TabConnect.Name = "TabConnect"
        Me.TabConnect.Size = New System.Drawing.Size(456, 218)
        Me.TabConnect.TabIndex = 0
        Me.TabConnect.Text = "Connection"
        '
        'chkFtpPassive
        '
        Me.chkFtpPassive.Location = New System.Drawing.Point(24, 120)
        Me.chkFtpPassive.Name = "chkFtpPassive"
        Me.chkFtpPassive.Size = New System.Drawing.Size(224, 24)
        Me.chkFtpPassive.TabIndex = 5
        Me.chkFtpPassive.Text = "Use Passive Mode for FTP Connections"
        '
        'chkAutoPrompt
        '
        Me.chkAutoPrompt.Location = New System.Drawing.Point(24, 80)
        Me.chkAutoPrompt.Name = "chkAutoPrompt"
        Me.chkAutoPrompt.Size = New System.Drawing.Size(224, 24)
        Me.chkAutoPrompt.TabIndex = 4
        Me.chkAutoPrompt.Text = "Automatically Prompt for Connection"
        '
        'lblExampleIP
        '
        Me.lblExampleIP.Location = New System.Drawing.Point(88, 56)
        Me.lblExampleIP.Name = "lblExampleIP"
        Me.lblExampleIP.Size = New System.Drawing.Size(112, 16)
        Me.lblExampleIP.TabIndex = 3
        Me.lblExampleIP.Text = "(192.168.0.200)"
        Me.lblExampleIP.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnScan
        '
        Me.btnScan.Location = New System.Drawing.Point(224, 32)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(56, 23)
        Me.btnScan.TabIndex = 2
        Me.btnScan.Text = "Scan"
        '
        'lblIpAddress
        '
        Me.lblIpAddress.Location = New System.Drawing.Point(16, 32)
        Me.lblIpAddress.Name = "lblIpAddress"
        Me.lblIpAddress.Size = New System.Drawing.Size(64, 23)
        Me.lblIpAddress.TabIndex = 1
        Me.lblIpAddress.Text = "IP Address"
        Me.lblIpAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Location = New System.Drawing.Point(88, 32)
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.Size = New System.Drawing.Size(120, 20)
        Me.txtIPAddress.TabIndex = 0
        '
        'TabProject
        '
        Me.TabProject.Controls.Add(Me.cmboFlashPart)
        Me.TabProject.Controls.Add(Me.btnRemovePath)
        Me.TabProject.Controls.Add(Me.btnAddPath)
        Me.TabProject.Controls.Add(Me.tvProjectPaths)
        Me.TabProject.Controls.Add(Me.lblFlashPart)
        Me.TabProject.Controls.Add(Me.lblProjectFolder)
        Me.TabProject.Location = New System.Drawing.Point(4, 22)
        Me.TabProject.Name = "TabProject"
        Me.TabProject.Size = New System.Drawing.Size(456, 218)
        Me.TabProject.TabIndex = 1
        Me.TabProject.Text = "Project"
        '
        'btnRemovePath
        '
        Me.btnRemovePath.Location = New System.Drawing.Point(360, 144)
        Me.btnRemovePath.Name = "btnRemovePath"
        Me.btnRemovePath.Size = New System.Drawing.Size(75, 23)
        Me.btnRemovePath.TabIndex = 13
        Me.btnRemovePath.Text = "Remove"
        '
        'btnAddPath
        '
        Me.btnAddPath.Location = New System.Drawing.Point(280, 144)
        Me.btnAddPath.Name = "btnAddPath"
        Me.btnAddPath.Size = New System.Drawing.Size(75, 23)
        Me.btnAddPath.TabIndex = 12
        Me.btnAddPath.Text = "Add"
        '
        'tvProjectPaths
        '
        Me.tvProjectPaths.HideSelection = False
        Me.tvProjectPaths.Location = New System.Drawing.Point(16, 24)
        Me.tvProjectPaths.Name = "tvProjectPaths"
        Me.tvProjectPaths.ShowPlusMinus = False
        Me.tvProjectPaths.ShowRootLines = False
        Me.tvProjectPaths.Size = New System.Drawing.Size(424, 112)
        Me.tvProjectPaths.TabIndex = 11
        '
        'lblFlashPart
        '
        Me.lblFlashPart.Location = New System.Drawing.Point(16, 152)
        Me.lblFlashPart.Name = "lblFlashPart"
        Me.lblFlashPart.Size = New System.Drawing.Size(176, 15)
        Me.lblFlashPart.TabIndex = 1
        Me.lblFlashPart.Text = "Controller Flash Partition"
        Me.lblFlashPart.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblProjectFolder
        '
        Me.lblProjectFolder.Location = New System.Drawing.Point(16, 5)
        Me.lblProjectFolder.Name = "lblProjectFolder"
        Me.lblProjectFolder.Size = New System.Drawing.Size(176, 15)
        Me.lblProjectFolder.TabIndex = 1
        Me.lblProjectFolder.Text = "PC Project Folder List"
        Me.lblProjectFolder.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TabEnv
        '
        Me.TabEnv.Controls.Add(Me.chkFontIsBold)
        Me.TabEnv.Controls.Add(Me.txtEditorfontSize)
        Me.TabEnv.Controls.Add(Me.lblFontSize)
        Me.TabEnv.Controls.Add(Me.chkHoverEdit)
        Me.TabEnv.Controls.Add(Me.chkWebPrompt)
        Me.TabEnv.Controls.Add(Me.chkSoftEstop)
        Me.TabEnv.Controls.Add(Me.chkAutoHelp)
        Me.TabEnv.Controls.Add(Me.chkShowTool)
        Me.TabEnv.Controls.Add(Me.chkShowStatus)
        Me.TabEnv.Location = New System.Drawing.Point(4, 22)
        Me.TabEnv.Name = "TabEnv"
        Me.TabEnv.Size = New System.Drawing.Size(456, 218)
        Me.TabEnv.TabIndex = 2
        Me.TabEnv.Text = "Environment"
        '
        'chkFontIsBold
        '
        Me.chkFontIsBold.Location = New System.Drawing.Point(176, 168)
        Me.chkFontIsBold.Name = "chkFontIsBold"
        Me.chkFontIsBold.Size = New System.Drawing.Size(104, 24)
        Me.chkFontIsBold.TabIndex = 8
        Me.chkFontIsBold.Text = "Bold Font"
        '
        'txtEditorfontSize
        '
        Me.txtEditorfontSize.Location = New System.Drawing.Point(128, 168)
        Me.txtEditorfontSize.Name = "txtEditorfontSize"
        Me.txtEditorfontSize.Size = New System.Drawing.Size(32, 20)
        Me.txtEditorfontSize.TabIndex = 7
        Me.txtEditorfontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFontSize
        '
        Me.lblFontSize.Location = New System.Drawing.Point(24, 168)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(88, 23)
        Me.lblFontSize.TabIndex = 6
        Me.lblFontSize.Text = "Editor Font Size"
        Me.lblFontSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkHoverEdit
        '
        Me.chkHoverEdit.Location = New System.Drawing.Point(24, 136)
        Me.chkHoverEdit.Name = "chkHoverEdit"
        Me.chkHoverEdit.Size = New System.Drawing.Size(368, 24)
        Me.chkHoverEdit.TabIndex = 5
        Me.chkHoverEdit.Text = "Enable mouse hover while editing."
        '
        'chkWebPrompt
        '
        Me.chkWebPrompt.Location = New System.Drawing.Point(24, 112)
        Me.chkWebPrompt.Name = "chkWebPrompt"
        Me.chkWebPrompt.Size = New System.Drawing.Size(368, 24)
        Me.chkWebPrompt.TabIndex = 4
        Me.chkWebPrompt.Text = "Automatically detect and open web dialog control."
        '
        'chkSoftEstop
        '
        Me.chkSoftEstop.Location = New System.Drawing.Point(24, 88)
        Me.chkSoftEstop.Name = "chkSoftEstop"
        Me.chkSoftEstop.Size = New System.Drawing.Size(368, 24)
        Me.chkSoftEstop.TabIndex = 3
        Me.chkSoftEstop.Text = "Automatically perform Soft E-Stop when stopping threads."
        '
        'chkAutoHelp
        '
        Me.chkAutoHelp.Location = New System.Drawing.Point(24, 64)
        Me.chkAutoHelp.Name = "chkAutoHelp"
        Me.chkAutoHelp.Size = New System.Drawing.Size(280, 24)
        Me.chkAutoHelp.TabIndex = 2
        Me.chkAutoHelp.Text = "Automatically index object browser while editing"
        '
        'chkShowTool
        '
        Me.chkShowTool.Location = New System.Drawing.Point(24, 16)
        Me.chkShowTool.Name = "chkShowTool"
        Me.chkShowTool.Size = New System.Drawing.Size(136, 24)
        Me.chkShowTool.TabIndex = 1
        Me.chkShowTool.Text = "Show Tool Bar"
        '
        'chkShowStatus
        '
        Me.chkShowStatus.Location = New System.Drawing.Point(24, 40)
        Me.chkShowStatus.Name = "chkShowStatus"
        Me.chkShowStatus.Size = New System.Drawing.Size(136, 24)
        Me.chkShowStatus.TabIndex = 0
        Me.chkShowStatus.Text = "Show Status Bar"
        '
        'TabComm
        '
        Me.TabComm.Controls.Add(Me.lblFileLog)
        Me.TabComm.Controls.Add(Me.txtLogFile)
        Me.TabComm.Controls.Add(Me.chkLogCom)
        Me.TabComm.Location = New System.Drawing.Point(4, 22)
        Me.TabComm.Name = "TabComm"
        Me.TabComm.Size = New System.Drawing.Size(456, 218)
        Me.TabComm.TabIndex = 3
        Me.TabComm.Text = "Communications"
        '
        'lblFileLog
        '
        Me.lblFileLog.Location = New System.Drawing.Point(16, 48)
        Me.lblFileLog.Name = "lblFileLog"
        Me.lblFileLog.Size = New System.Drawing.Size(64, 16)
        Me.lblFileLog.TabIndex = 4
        Me.lblFileLog.Text = "Log File:"
        Me.lblFileLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLogFile
        '
        Me.txtLogFile.Location = New System.Drawing.Point(88, 48)
        Me.txtLogFile.Name = "txtLogFile"
        Me.txtLogFile.Size = New System.Drawing.Size(296, 20)
        Me.txtLogFile.TabIndex = 3
        '
        'chkLogCom
        '
        Me.chkLogCom.Location = New System.Drawing.Point(16, 16)
        Me.chkLogCom.Name = "chkLogCom"
        Me.chkLogCom.Size = New System.Drawing.Size(208, 24)
        Me.chkLogCom.TabIndex = 2
        Me.chkLogCom.Text = "Log controller communications"
        '
        'TabAuto
        '
        Me.TabAuto.Controls.Add(Me.Label3)
        Me.TabAuto.Controls.Add(Me.Label2)
        Me.TabAuto.Controls.Add(Me.Label1)
        Me.TabAuto.Controls.Add(Me.btnAutoBackBrowse)
        Me.TabAuto.Controls.Add(Me.txtAutoBackFolder)
        Me.TabAuto.Controls.Add(Me.chkAutoBackup)
        Me.TabAuto.Location = New System.Drawing.Point(4, 22)
        Me.TabAuto.Name = "TabAuto"
        Me.TabAuto.Size = New System.Drawing.Size(456, 218)
        Me.TabAuto.TabIndex = 4
        Me.TabAuto.Text = "Auto Backup"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Info
        Me.Label3.Location = New System.Drawing.Point(24, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(400, 32)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Each time a memory based file is saved, a copy of this file is automatically stored/updated in the backup folder."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Info
        Me.Label2.Location = New System.Drawing.Point(24, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(400, 32)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "When a project is loaded into memory, a backup copy will automatically be stored locally on the PC hard drive specified by the above folder."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Folder"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAutoBackBrowse
        '
        Me.btnAutoBackBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoBackBrowse.Location = New System.Drawing.Point(368, 40)
        Me.btnAutoBackBrowse.Name = "btnAutoBackBrowse"
        Me.btnAutoBackBrowse.Size = New System.Drawing.Size(56, 23)
        Me.btnAutoBackBrowse.TabIndex = 7
        Me.btnAutoBackBrowse.Text = "Browse"
        '
        'txtAutoBackFolder
        '
        Me.txtAutoBackFolder.Location = New System.Drawing.Point(64, 40)
        Me.txtAutoBackFolder.Name = "txtAutoBackFolder"
        Me.txtAutoBackFolder.Size = New System.Drawing.Size(296, 20)
        Me.txtAutoBackFolder.TabIndex = 6
        '
        'chkAutoBackup
        '
        Me.chkAutoBackup.Location = New System.Drawing.Point(24, 16)
        Me.chkAutoBackup.Name = "chkAutoBackup"
        Me.chkAutoBackup.Size = New System.Drawing.Size(296, 24)
        Me.chkAutoBackup.TabIndex = 5
        Me.chkAutoBackup.Text = "Automatically backup of GPL memory based projects."
        '
        'TabFiles
        '
        Me.TabFiles.BackColor = System.Drawing.SystemColors.Control
        Me.TabFiles.Controls.Add(Me.lblUTF8info)
        Me.TabFiles.Controls.Add(Me.checkUTF8)
        Me.TabFiles.Location = New System.Drawing.Point(4, 22)
        Me.TabFiles.Name = "TabFiles"
        Me.TabFiles.Size = New System.Drawing.Size(456, 218)
        Me.TabFiles.TabIndex = 5
        Me.TabFiles.Text = "Files"
        '
        'lblUTF8info
        '
        Me.lblUTF8info.BackColor = System.Drawing.SystemColors.Info
        Me.lblUTF8info.Location = New System.Drawing.Point(38, 53)
        Me.lblUTF8info.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblUTF8info.Name = "lblUTF8info"
        Me.lblUTF8info.Size = New System.Drawing.Size(390, 59)
        Me.lblUTF8info.TabIndex = 10
        Me.lblUTF8info.Text = resources.GetString("lblUTF8info.Text")
        Me.lblUTF8info.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'checkUTF8
        '
        Me.checkUTF8.Location = New System.Drawing.Point(21, 13)
        Me.checkUTF8.Name = "checkUTF8"
        Me.checkUTF8.Size = New System.Drawing.Size(356, 44)
        Me.checkUTF8.TabIndex = 2
        Me.checkUTF8.Text = "Save .gpl files with international character (UTF-8 BOM) header"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnApply)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 244)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(464, 48)
        Me.Panel1.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(288, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnApply
        '
        Me.btnApply.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnApply.Location = New System.Drawing.Point(376, 16)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 0
        Me.btnApply.Text = "Update"
        '
        'cmboFlashPart
        '
        Me.cmboFlashPart.FormattingEnabled = True
        Me.cmboFlashPart.Items.AddRange(New Object() {"/flash", "/flash2", "/flash3", "/flash4", "/flash5", "/flash6", "/flash7"})
        Me.cmboFlashPart.Location = New System.Drawing.Point(16, 170)
        Me.cmboFlashPart.Name = "cmboFlashPart"
        Me.cmboFlashPart.Size = New System.Drawing.Size(108, 21)
        Me.cmboFlashPart.TabIndex = 14
        '
        'dlgPreferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(464, 292)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "dlgPreferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        Me.TabControl1.ResumeLayout(False)
        Me.TabConnect.ResumeLayout(False)
        Me.TabConnect.PerformLayout()
        Me.TabProject.ResumeLayout(False)
        Me.TabEnv.ResumeLayout(False)
        Me.TabEnv.PerformLayout()
        Me.TabComm.ResumeLayout(False)
        Me.TabComm.PerformLayout()
        Me.TabAuto.ResumeLayout(False)
        Me.TabAuto.PerformLayout()
        Me.TabFiles.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabConnect As System.Windows.Forms.TabPage
    Friend WithEvents TabProject As System.Windows.Forms.TabPage
    Friend WithEvents TabEnv As System.Windows.Forms.TabPage
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblIpAddress As System.Windows.Forms.Label
    Friend WithEvents btnScan As System.Windows.Forms.Button
    Friend WithEvents lblProjectFolder As System.Windows.Forms.Label
    Friend WithEvents chkShowStatus As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowTool As System.Windows.Forms.CheckBox
    Friend WithEvents lblExampleIP As System.Windows.Forms.Label
    Friend WithEvents chkAutoPrompt As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoHelp As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TabComm As System.Windows.Forms.TabPage
    Friend WithEvents chkLogCom As System.Windows.Forms.CheckBox
    Friend WithEvents txtLogFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFileLog As System.Windows.Forms.Label
    Friend WithEvents chkSoftEstop As System.Windows.Forms.CheckBox
    Friend WithEvents chkWebPrompt As System.Windows.Forms.CheckBox
    Friend WithEvents chkHoverEdit As System.Windows.Forms.CheckBox
    Friend WithEvents chkFtpPassive As System.Windows.Forms.CheckBox
    Friend WithEvents tvProjectPaths As System.Windows.Forms.TreeView
    Friend WithEvents btnAddPath As System.Windows.Forms.Button
    Friend WithEvents btnRemovePath As System.Windows.Forms.Button
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents txtEditorfontSize As System.Windows.Forms.TextBox
    Friend WithEvents chkFontIsBold As System.Windows.Forms.CheckBox
    Friend WithEvents TabAuto As System.Windows.Forms.TabPage
    Friend WithEvents chkAutoBackup As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoBackFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabFiles As System.Windows.Forms.TabPage
    Friend WithEvents checkUTF8 As System.Windows.Forms.CheckBox
    Friend WithEvents lblUTF8info As System.Windows.Forms.Label
    Friend WithEvents lblFlashPart As System.Windows.Forms.Label
    Friend WithEvents cmboFlashPart As System.Windows.Forms.ComboBox
    Friend WithEvents btnAutoBackBrowse As System.Windows.Forms.Button
End Class
