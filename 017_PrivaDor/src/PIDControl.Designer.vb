Option Strict Off
Option Explicit On
Partial Class PIDControl
    Inherits System.Windows.Forms.UserControl

    'Control overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TimerStepTest As System.Windows.Forms.Timer
    Friend WithEvents gbPID As System.Windows.Forms.GroupBox
    Friend WithEvents ID10331 As WizDataIDAdjust
    Friend WithEvents ID10332 As WizDataIDAdjust
    Friend WithEvents ID10333 As WizDataIDAdjust
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents ID10336 As WizDataIDAdjust   'acceleration feed forward
    Friend WithEvents ID10334 As WizDataIDAdjust
    Friend WithEvents ID10335 As WizDataIDAdjust
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmPID As System.Windows.Forms.ContextMenu
    Friend WithEvents saveMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents loadMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnMore As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PIDControl))
        Me.gbPID = New System.Windows.Forms.GroupBox()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.cmPID = New System.Windows.Forms.ContextMenu()
        Me.saveMenuItem = New System.Windows.Forms.MenuItem()
        Me.loadMenuItem = New System.Windows.Forms.MenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ID10335 = New WizDataIDAdjust()
        Me.ID10334 = New WizDataIDAdjust()
        Me.ID10336 = New WizDataIDAdjust()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.ID10333 = New WizDataIDAdjust()
        Me.ID10332 = New WizDataIDAdjust()
        Me.ID10331 = New WizDataIDAdjust()
        Me.TimerStepTest = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnMore = New System.Windows.Forms.Button()
        Me.gbPID.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbPID
        '
        Me.gbPID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbPID.Controls.Add(Me.btnMore)
        Me.gbPID.Controls.Add(Me.btnCopy)
        Me.gbPID.Controls.Add(Me.ID10335)
        Me.gbPID.Controls.Add(Me.ID10334)
        Me.gbPID.Controls.Add(Me.ID10336)
        Me.gbPID.Controls.Add(Me.lblAmount)
        Me.gbPID.Controls.Add(Me.ID10333)
        Me.gbPID.Controls.Add(Me.ID10332)
        Me.gbPID.Controls.Add(Me.ID10331)
        Me.gbPID.Location = New System.Drawing.Point(0, 0)
        Me.gbPID.Name = "gbPID"
        Me.gbPID.Size = New System.Drawing.Size(240, 196)
        Me.gbPID.TabIndex = 0
        Me.gbPID.TabStop = False
        Me.gbPID.Text = "PID Loop Adjust "
        '
        'btnCopy
        '
        Me.btnCopy.ContextMenu = Me.cmPID
        Me.btnCopy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopy.ImageIndex = 0
        Me.btnCopy.ImageList = Me.ImageList1
        Me.btnCopy.Location = New System.Drawing.Point(8, 16)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(48, 23)
        Me.btnCopy.TabIndex = 7
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCopy, "Copy data to buffer")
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
        'ID10335
        '
        Me.ID10335.GPLAdjustAmount = 10.0!
        Me.ID10335.GplDataID = 10335
        Me.ID10335.GplMaxValue = 100000.0!
        Me.ID10335.GplMinValue = 0!
        Me.ID10335.GPLSetDescription = "Integ. Rate"
        Me.ID10335.Location = New System.Drawing.Point(8, 168)
        Me.ID10335.Name = "ID10335"
        Me.ID10335.Size = New System.Drawing.Size(224, 21)
        Me.ID10335.TabIndex = 6
        '
        'ID10334
        '
        Me.ID10334.GPLAdjustAmount = 10.0!
        Me.ID10334.GplDataID = 10334
        Me.ID10334.GplMaxValue = 100000.0!
        Me.ID10334.GplMinValue = 0!
        Me.ID10334.GPLSetDescription = "Integ. Limit"
        Me.ID10334.Location = New System.Drawing.Point(8, 144)
        Me.ID10334.Name = "ID10334"
        Me.ID10334.Size = New System.Drawing.Size(224, 21)
        Me.ID10334.TabIndex = 5
        '
        'ID10336
        '
        Me.ID10336.GPLAdjustAmount = 1.0!
        Me.ID10336.GplDataID = 10336
        Me.ID10336.GplMaxValue = 10000.0!
        Me.ID10336.GplMinValue = 0!
        Me.ID10336.GPLSetDescription = "Accel FF"
        Me.ID10336.Location = New System.Drawing.Point(8, 120)
        Me.ID10336.Name = "ID10336"
        Me.ID10336.Size = New System.Drawing.Size(224, 21)
        Me.ID10336.TabIndex = 4
        '
        'lblAmount
        '
        Me.lblAmount.Location = New System.Drawing.Point(178, 32)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(48, 16)
        Me.lblAmount.TabIndex = 3
        Me.lblAmount.Text = "Amount"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ID10333
        '
        Me.ID10333.GPLAdjustAmount = 1.0!
        Me.ID10333.GplDataID = 10333
        Me.ID10333.GplMaxValue = 10000.0!
        Me.ID10333.GplMinValue = 0!
        Me.ID10333.GPLSetDescription = "Derivative"
        Me.ID10333.Location = New System.Drawing.Point(8, 96)
        Me.ID10333.Name = "ID10333"
        Me.ID10333.Size = New System.Drawing.Size(224, 21)
        Me.ID10333.TabIndex = 2
        '
        'ID10332
        '
        Me.ID10332.GPLAdjustAmount = 0.1!
        Me.ID10332.GplDataID = 10332
        Me.ID10332.GplMaxValue = 100.0!
        Me.ID10332.GplMinValue = 0.0001!
        Me.ID10332.GPLSetDescription = "Integral"
        Me.ID10332.Location = New System.Drawing.Point(8, 72)
        Me.ID10332.Name = "ID10332"
        Me.ID10332.Size = New System.Drawing.Size(224, 21)
        Me.ID10332.TabIndex = 1
        '
        'ID10331
        '
        Me.ID10331.GPLAdjustAmount = 0.1!
        Me.ID10331.GplDataID = 10331
        Me.ID10331.GplMaxValue = 999.0!
        Me.ID10331.GplMinValue = 0.00001!
        Me.ID10331.GPLSetDescription = "Proportional"
        Me.ID10331.Location = New System.Drawing.Point(8, 48)
        Me.ID10331.Name = "ID10331"
        Me.ID10331.Size = New System.Drawing.Size(224, 21)
        Me.ID10331.TabIndex = 0
        '
        'TimerStepTest
        '
        Me.TimerStepTest.Interval = 200
        '
        'btnMore
        '
        Me.btnMore.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMore.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMore.Location = New System.Drawing.Point(64, 16)
        Me.btnMore.Name = "btnMore"
        Me.btnMore.Size = New System.Drawing.Size(64, 23)
        Me.btnMore.TabIndex = 8
        Me.btnMore.Text = "Advanced"
        '
        'PIDControl
        '
        Me.Controls.Add(Me.gbPID)
        Me.Name = "PIDControl"
        Me.Size = New System.Drawing.Size(248, 198)
        Me.gbPID.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
