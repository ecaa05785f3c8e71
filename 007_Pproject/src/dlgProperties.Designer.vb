<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProjectName As System.Windows.Forms.TextBox
    Friend WithEvents txtStartMethod As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tvComponentList As System.Windows.Forms.TreeView
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tvProjectList As System.Windows.Forms.TreeView
    Friend WithEvents btnDwnProject As System.Windows.Forms.Button
    Friend WithEvents btnUpProject As System.Windows.Forms.Button
    Friend WithEvents btnProjectAdd As System.Windows.Forms.Button
    Friend WithEvents btnProjectRemove As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtProjectName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtStartMethod = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnOkay = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tvComponentList = New System.Windows.Forms.TreeView
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.tvProjectList = New System.Windows.Forms.TreeView
        Me.btnDwnProject = New System.Windows.Forms.Button
        Me.btnUpProject = New System.Windows.Forms.Button
        Me.btnProjectAdd = New System.Windows.Forms.Button
        Me.btnProjectRemove = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.txtProjectName.Location = New System.Drawing.Point(120, 56)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.ReadOnly = True
        Me.txtProjectName.Size = New System.Drawing.Size(152, 20)
        Me.txtProjectName.TabIndex = 0
        Me.txtProjectName.Text = ""
        Me.Label1.Location = New System.Drawing.Point(16, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Project Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtStartMethod.Location = New System.Drawing.Point(120, 80)
        Me.txtStartMethod.Name = "txtStartMethod"
        Me.txtStartMethod.Size = New System.Drawing.Size(152, 20)
        Me.txtStartMethod.TabIndex = 2
        Me.txtStartMethod.Text = ""
        Me.Label2.Location = New System.Drawing.Point(16, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Starting Method"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtDate.Location = New System.Drawing.Point(120, 32)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(152, 20)
        Me.txtDate.TabIndex = 4
        Me.txtDate.Text = ""
        Me.Label3.Location = New System.Drawing.Point(16, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Creation Date"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(280, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Project File List"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOkay.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOkay.Enabled = False
        Me.btnOkay.Location = New System.Drawing.Point(336, 368)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.TabIndex = 8
        Me.btnOkay.Text = "Update"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(416, 368)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.tvComponentList.HideSelection = False
        Me.tvComponentList.ImageIndex = -1
        Me.tvComponentList.Location = New System.Drawing.Point(280, 32)
        Me.tvComponentList.Name = "tvComponentList"
        Me.tvComponentList.SelectedImageIndex = -1
        Me.tvComponentList.ShowPlusMinus = False
        Me.tvComponentList.ShowRootLines = False
        Me.tvComponentList.Size = New System.Drawing.Size(160, 144)
        Me.tvComponentList.TabIndex = 10
        Me.btnUp.Location = New System.Drawing.Point(448, 64)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(48, 23)
        Me.btnUp.TabIndex = 11
        Me.btnUp.Text = "Up"
        Me.btnDown.Location = New System.Drawing.Point(448, 96)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(48, 23)
        Me.btnDown.TabIndex = 12
        Me.btnDown.Text = "Down"
        Me.Label5.BackColor = System.Drawing.SystemColors.Info
        Me.Label5.Location = New System.Drawing.Point(16, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(256, 64)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "*Note: For GPL 2.2 or lower, the ordering of a project components may be important.  User defined Class objects must be placed at the top of the component list to properly compile."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tvProjectList.HideSelection = False
        Me.tvProjectList.ImageIndex = -1
        Me.tvProjectList.Location = New System.Drawing.Point(280, 208)
        Me.tvProjectList.Name = "tvProjectList"
        Me.tvProjectList.SelectedImageIndex = -1
        Me.tvProjectList.ShowPlusMinus = False
        Me.tvProjectList.ShowRootLines = False
        Me.tvProjectList.Size = New System.Drawing.Size(160, 144)
        Me.tvProjectList.TabIndex = 14
        Me.btnDwnProject.Location = New System.Drawing.Point(448, 248)
        Me.btnDwnProject.Name = "btnDwnProject"
        Me.btnDwnProject.Size = New System.Drawing.Size(48, 23)
        Me.btnDwnProject.TabIndex = 16
        Me.btnDwnProject.Text = "Down"
        Me.btnUpProject.Location = New System.Drawing.Point(448, 216)
        Me.btnUpProject.Name = "btnUpProject"
        Me.btnUpProject.Size = New System.Drawing.Size(48, 23)
        Me.btnUpProject.TabIndex = 15
        Me.btnUpProject.Text = "Up"
        Me.btnProjectAdd.Location = New System.Drawing.Point(448, 288)
        Me.btnProjectAdd.Name = "btnProjectAdd"
        Me.btnProjectAdd.Size = New System.Drawing.Size(48, 23)
        Me.btnProjectAdd.TabIndex = 17
        Me.btnProjectAdd.Text = "Add"
        Me.btnProjectRemove.Location = New System.Drawing.Point(448, 320)
        Me.btnProjectRemove.Name = "btnProjectRemove"
        Me.btnProjectRemove.Size = New System.Drawing.Size(48, 23)
        Me.btnProjectRemove.TabIndex = 18
        Me.btnProjectRemove.Text = "Del"
        Me.Label6.Location = New System.Drawing.Point(288, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Project Library List"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label7.BackColor = System.Drawing.SystemColors.Info
        Me.Label7.Location = New System.Drawing.Point(16, 272)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(256, 48)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "*Note: The ordering of a project may be important.   Projects that reference other projects may require special ordering."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.BackColor = System.Drawing.SystemColors.Info
        Me.Label8.Location = New System.Drawing.Point(16, 328)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(256, 24)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "This feature requires GPL 3.0c2 or higher."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(506, 400)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnProjectRemove)
        Me.Controls.Add(Me.btnProjectAdd)
        Me.Controls.Add(Me.btnDwnProject)
        Me.Controls.Add(Me.btnUpProject)
        Me.Controls.Add(Me.tvProjectList)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.tvComponentList)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtStartMethod)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProjectName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Project Properties"
        Me.ResumeLayout(False)

    End Sub
End Class
