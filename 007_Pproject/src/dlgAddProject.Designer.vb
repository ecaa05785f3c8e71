<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dlgAddProject
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents txtProjectName As System.Windows.Forms.TextBox
    Friend WithEvents lblExample As System.Windows.Forms.Label
    Friend WithEvents rbMemory As System.Windows.Forms.RadioButton
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents rbFlash As System.Windows.Forms.RadioButton
    Friend WithEvents rbPC As System.Windows.Forms.RadioButton
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCodeModule As System.Windows.Forms.CheckBox
    Friend WithEvents chkObjectModule As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lblInfo = New System.Windows.Forms.Label
        Me.txtProjectName = New System.Windows.Forms.TextBox
        Me.lblExample = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.rbMemory = New System.Windows.Forms.RadioButton
        Me.rbFlash = New System.Windows.Forms.RadioButton
        Me.rbPC = New System.Windows.Forms.RadioButton
        Me.gb1 = New System.Windows.Forms.GroupBox
        Me.gb2 = New System.Windows.Forms.GroupBox
        Me.chkObjectModule = New System.Windows.Forms.CheckBox
        Me.chkCodeModule = New System.Windows.Forms.CheckBox
        Me.gb1.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(216, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Enabled = False
        Me.btnAdd.Location = New System.Drawing.Point(136, 152)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "OK"
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(16, 24)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(56, 16)
        Me.lblInfo.TabIndex = 2
        Me.lblInfo.Text = "Name:"
        '
        'txtProjectName
        '
        Me.txtProjectName.Location = New System.Drawing.Point(72, 24)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(136, 20)
        Me.txtProjectName.TabIndex = 0
        Me.txtProjectName.Text = ""
        '
        'lblExample
        '
        Me.lblExample.Location = New System.Drawing.Point(72, 48)
        Me.lblExample.Name = "lblExample"
        Me.lblExample.Size = New System.Drawing.Size(136, 16)
        Me.lblExample.TabIndex = 4
        Me.lblExample.Text = "(example: 'Project1')"
        Me.lblExample.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(16, 72)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(56, 16)
        Me.lblLocation.TabIndex = 5
        Me.lblLocation.Text = "Location:"
        '
        'rbMemory
        '
        Me.rbMemory.Location = New System.Drawing.Point(80, 72)
        Me.rbMemory.Name = "rbMemory"
        Me.rbMemory.Size = New System.Drawing.Size(128, 16)
        Me.rbMemory.TabIndex = 6
        Me.rbMemory.Text = "Controller memory"
        '
        'rbFlash
        '
        Me.rbFlash.Location = New System.Drawing.Point(80, 88)
        Me.rbFlash.Name = "rbFlash"
        Me.rbFlash.Size = New System.Drawing.Size(128, 16)
        Me.rbFlash.TabIndex = 7
        Me.rbFlash.Text = "Controller flash"
        '
        'rbPC
        '
        Me.rbPC.Location = New System.Drawing.Point(80, 104)
        Me.rbPC.Name = "rbPC"
        Me.rbPC.Size = New System.Drawing.Size(128, 16)
        Me.rbPC.TabIndex = 8
        Me.rbPC.Text = "PC hard drive"
        '
        'gb1
        '
        Me.gb1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb1.Controls.Add(Me.lblInfo)
        Me.gb1.Controls.Add(Me.rbMemory)
        Me.gb1.Controls.Add(Me.lblExample)
        Me.gb1.Controls.Add(Me.lblLocation)
        Me.gb1.Controls.Add(Me.txtProjectName)
        Me.gb1.Controls.Add(Me.rbPC)
        Me.gb1.Controls.Add(Me.rbFlash)
        Me.gb1.Location = New System.Drawing.Point(8, 8)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(290, 136)
        Me.gb1.TabIndex = 0
        Me.gb1.TabStop = False
        Me.gb1.Text = " Enter project name and select destination"
        '
        'gb2
        '
        Me.gb2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb2.Controls.Add(Me.chkObjectModule)
        Me.gb2.Controls.Add(Me.chkCodeModule)
        Me.gb2.Location = New System.Drawing.Point(8, 8)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(290, 136)
        Me.gb2.TabIndex = 0
        Me.gb2.TabStop = False
        Me.gb2.Text = "  Select items to add to project "
        Me.gb2.Visible = False
        '
        'chkObjectModule
        '
        Me.chkObjectModule.Checked = True
        Me.chkObjectModule.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkObjectModule.Location = New System.Drawing.Point(32, 80)
        Me.chkObjectModule.Name = "chkObjectModule"
        Me.chkObjectModule.Size = New System.Drawing.Size(136, 24)
        Me.chkObjectModule.TabIndex = 1
        Me.chkObjectModule.Text = "GPL Object Module"
        '
        'chkCodeModule
        '
        Me.chkCodeModule.Checked = True
        Me.chkCodeModule.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCodeModule.Location = New System.Drawing.Point(32, 32)
        Me.chkCodeModule.Name = "chkCodeModule"
        Me.chkCodeModule.Size = New System.Drawing.Size(136, 24)
        Me.chkCodeModule.TabIndex = 0
        Me.chkCodeModule.Text = "GPL Code Module"
        '
        'dlgAddProject
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(306, 184)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.gb2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAddProject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add New Project"
        Me.gb1.ResumeLayout(False)
        Me.gb2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
