<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TwangSetup
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TimerStepTest As System.Windows.Forms.Timer
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents gbIloop As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmPID As System.Windows.Forms.ContextMenu
    Friend WithEvents saveMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents loadMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ID10731 As PrivaDor.WizDataIDSingle
    Friend WithEvents ID10732 As PrivaDor.WizDataIDSingle
    Friend WithEvents ID10733 As PrivaDor.WizDataIDSingle
    Friend WithEvents ID10734 As PrivaDor.WizDataIDSingle

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TwangSetup))
        Me.gbIloop = New System.Windows.Forms.GroupBox()
        Me.cmPID = New System.Windows.Forms.ContextMenu()
        Me.saveMenuItem = New System.Windows.Forms.MenuItem()
        Me.loadMenuItem = New System.Windows.Forms.MenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.TimerStepTest = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ID10731 = New PrivaDor.WizDataIDSingle()
        Me.ID10732 = New PrivaDor.WizDataIDSingle()
        Me.ID10733 = New PrivaDor.WizDataIDSingle()
        Me.ID10734 = New PrivaDor.WizDataIDSingle()
        Me.gbIloop.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbIloop
        '
        Me.gbIloop.Controls.Add(Me.ID10734)
        Me.gbIloop.Controls.Add(Me.ID10733)
        Me.gbIloop.Controls.Add(Me.ID10732)
        Me.gbIloop.Controls.Add(Me.ID10731)
        Me.gbIloop.Controls.Add(Me.lblAmount)
        Me.gbIloop.Location = New System.Drawing.Point(0, 0)
        Me.gbIloop.Name = "gbIloop"
        Me.gbIloop.Size = New System.Drawing.Size(240, 128)
        Me.gbIloop.TabIndex = 0
        Me.gbIloop.TabStop = False
        Me.gbIloop.Text = "Twang Reference Search "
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
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblAmount
        '
        Me.lblAmount.Location = New System.Drawing.Point(160, 8)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(48, 16)
        Me.lblAmount.TabIndex = 3
        Me.lblAmount.Text = "Value"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TimerStepTest
        '
        Me.TimerStepTest.Interval = 200
        '
        'ID10731
        '
        Me.ID10731.GplDataID = 10731
        Me.ID10731.GPLSetDescription = "# of ramp steps"
        Me.ID10731.Location = New System.Drawing.Point(32, 24)
        Me.ID10731.Name = "ID10731"
        Me.ID10731.Size = New System.Drawing.Size(176, 21)
        Me.ID10731.TabIndex = 4
        '
        'ID10732
        '
        Me.ID10732.GplDataID = 10732
        Me.ID10732.GPLSetDescription = "# of twang-ref checks"
        Me.ID10732.Location = New System.Drawing.Point(32, 48)
        Me.ID10732.Name = "ID10732"
        Me.ID10732.Size = New System.Drawing.Size(176, 21)
        Me.ID10732.TabIndex = 5
        '
        'ID10733
        '
        Me.ID10733.GplDataID = 10733
        Me.ID10733.GPLSetDescription = "Check time, sec"
        Me.ID10733.Location = New System.Drawing.Point(32, 72)
        Me.ID10733.Name = "ID10733"
        Me.ID10733.Size = New System.Drawing.Size(176, 21)
        Me.ID10733.TabIndex = 6
        '
        'ID10734
        '
        Me.ID10734.GplDataID = 10734
        Me.ID10734.GPLSetDescription = "Tolerance limit, %"
        Me.ID10734.Location = New System.Drawing.Point(32, 96)
        Me.ID10734.Name = "ID10734"
        Me.ID10734.Size = New System.Drawing.Size(176, 21)
        Me.ID10734.TabIndex = 7
        '
        'TwangSetup
        '
        Me.Controls.Add(Me.gbIloop)
        Me.Name = "TwangSetup"
        Me.Size = New System.Drawing.Size(248, 136)
        Me.gbIloop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
