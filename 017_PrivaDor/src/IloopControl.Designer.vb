Partial Class IloopControl
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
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
	Friend WithEvents TimerStepTest As System.Windows.Forms.Timer
	Friend WithEvents lblAmount As System.Windows.Forms.Label
	Friend WithEvents gbIloop As System.Windows.Forms.GroupBox
	Friend WithEvents ID10657 As WizDataIDAdjust
	Friend WithEvents ID10656 As WizDataIDAdjust
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents cmPID As System.Windows.Forms.ContextMenu
	Friend WithEvents saveMenuItem As System.Windows.Forms.MenuItem
	Friend WithEvents loadMenuItem As System.Windows.Forms.MenuItem
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents btnDisk As System.Windows.Forms.Button
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(IloopControl))
    Me.gbIloop = New System.Windows.Forms.GroupBox
    Me.btnDisk = New System.Windows.Forms.Button
    Me.cmPID = New System.Windows.Forms.ContextMenu
    Me.saveMenuItem = New System.Windows.Forms.MenuItem
    Me.loadMenuItem = New System.Windows.Forms.MenuItem
    Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
    Me.lblAmount = New System.Windows.Forms.Label
    Me.ID10657 = New PrivaDor.WizDataIDAdjust
    Me.ID10656 = New PrivaDor.WizDataIDAdjust
    Me.TimerStepTest = New System.Windows.Forms.Timer(Me.components)
    Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.gbIloop.SuspendLayout()
    Me.SuspendLayout()
    '
    'gbIloop
    '
    Me.gbIloop.Controls.Add(Me.btnDisk)
    Me.gbIloop.Controls.Add(Me.lblAmount)
    Me.gbIloop.Controls.Add(Me.ID10657)
    Me.gbIloop.Controls.Add(Me.ID10656)
    Me.gbIloop.Location = New System.Drawing.Point(0, 0)
    Me.gbIloop.Name = "gbIloop"
    Me.gbIloop.Size = New System.Drawing.Size(240, 128)
    Me.gbIloop.TabIndex = 0
    Me.gbIloop.TabStop = False
    Me.gbIloop.Text = "Current Loop Adjust "
    '
    'btnDisk
    '
    Me.btnDisk.ContextMenu = Me.cmPID
    Me.btnDisk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnDisk.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDisk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnDisk.ImageIndex = 0
    Me.btnDisk.ImageList = Me.ImageList1
    Me.btnDisk.Location = New System.Drawing.Point(8, 16)
    Me.btnDisk.Name = "btnDisk"
    Me.btnDisk.Size = New System.Drawing.Size(48, 23)
    Me.btnDisk.TabIndex = 8
    Me.btnDisk.Text = "Copy"
    Me.btnDisk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.ToolTip1.SetToolTip(Me.btnDisk, "Copy data to buffer")
    '
    'cmPID
    '
    Me.cmPID.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.saveMenuItem, Me.loadMenuItem})
    '
    'saveMenuItem
    '
    Me.saveMenuItem.Index = 0
    Me.saveMenuItem.Text = "S&ave Data Set"
    '
    'loadMenuItem
    '
    Me.loadMenuItem.Index = 1
    Me.loadMenuItem.Text = "&Load Data Set"
    '
    'ImageList1
    '
    Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
    Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
    Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
    '
    'lblAmount
    '
    Me.lblAmount.Location = New System.Drawing.Point(178, 40)
    Me.lblAmount.Name = "lblAmount"
    Me.lblAmount.Size = New System.Drawing.Size(48, 16)
    Me.lblAmount.TabIndex = 3
    Me.lblAmount.Text = "Amount"
    Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    '
    'ID10657
    '
    Me.ID10657.GPLAdjustAmount = 0.01!
    Me.ID10657.GplDataID = 10657
    Me.ID10657.GplMaxValue = 100.0!
    Me.ID10657.GplMinValue = 0.0001!
    Me.ID10657.GPLSetDescription = "Damping"
    Me.ID10657.Location = New System.Drawing.Point(8, 88)
    Me.ID10657.Name = "ID10657"
    Me.ID10657.Size = New System.Drawing.Size(224, 21)
    Me.ID10657.TabIndex = 1
    '
    'ID10656
    '
    Me.ID10656.GPLAdjustAmount = 0.01!
    Me.ID10656.GplDataID = 10656
    Me.ID10656.GplMaxValue = 100.0!
    Me.ID10656.GplMinValue = 0.0001!
    Me.ID10656.GPLSetDescription = "Proportional"
    Me.ID10656.Location = New System.Drawing.Point(8, 56)
    Me.ID10656.Name = "ID10656"
    Me.ID10656.Size = New System.Drawing.Size(224, 21)
    Me.ID10656.TabIndex = 0
    '
    'TimerStepTest
    '
    Me.TimerStepTest.Interval = 200
    '
    'IloopControl
    '
    Me.Controls.Add(Me.gbIloop)
    Me.Name = "IloopControl"
    Me.Size = New System.Drawing.Size(248, 136)
    Me.gbIloop.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
