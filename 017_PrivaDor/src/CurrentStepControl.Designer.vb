<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurrentStepControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gbStepTest As System.Windows.Forms.GroupBox
    Friend WithEvents btnPerform As System.Windows.Forms.Button
    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents tbPercent As System.Windows.Forms.TrackBar
    Friend WithEvents TimerStepTest As System.Windows.Forms.Timer
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents TimerEncSignTest As System.Windows.Forms.Timer
    Friend WithEvents TimerHallTest As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbStepTest = New System.Windows.Forms.GroupBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtPercent = New System.Windows.Forms.TextBox()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.btnPerform = New System.Windows.Forms.Button()
        Me.tbPercent = New System.Windows.Forms.TrackBar()
        Me.TimerStepTest = New System.Windows.Forms.Timer(Me.components)
        Me.TimerEncSignTest = New System.Windows.Forms.Timer(Me.components)
        Me.TimerHallTest = New System.Windows.Forms.Timer(Me.components)
        Me.gbStepTest.SuspendLayout()
        CType(Me.tbPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbStepTest
        '
        Me.gbStepTest.Controls.Add(Me.lblStatus)
        Me.gbStepTest.Controls.Add(Me.txtPercent)
        Me.gbStepTest.Controls.Add(Me.lblPercent)
        Me.gbStepTest.Controls.Add(Me.btnPerform)
        Me.gbStepTest.Controls.Add(Me.tbPercent)
        Me.gbStepTest.Location = New System.Drawing.Point(0, 0)
        Me.gbStepTest.Name = "gbStepTest"
        Me.gbStepTest.Size = New System.Drawing.Size(240, 112)
        Me.gbStepTest.TabIndex = 0
        Me.gbStepTest.TabStop = False
        Me.gbStepTest.Text = " Current Step Test "
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.White
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Location = New System.Drawing.Point(104, 24)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(128, 23)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.Text = "Idle"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPercent
        '
        Me.txtPercent.Location = New System.Drawing.Point(200, 66)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.Size = New System.Drawing.Size(32, 20)
        Me.txtPercent.TabIndex = 5
        Me.txtPercent.Text = "100"
        Me.txtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPercent
        '
        Me.lblPercent.Location = New System.Drawing.Point(56, 88)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(100, 16)
        Me.lblPercent.TabIndex = 6
        Me.lblPercent.Text = "Percent Torque"
        Me.lblPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPerform
        '
        Me.btnPerform.Location = New System.Drawing.Point(16, 24)
        Me.btnPerform.Name = "btnPerform"
        Me.btnPerform.TabIndex = 0
        Me.btnPerform.Text = "Check"
        '
        'tbPercent
        '
        Me.tbPercent.Location = New System.Drawing.Point(8, 64)
        Me.tbPercent.Maximum = 200
        Me.tbPercent.Name = "tbPercent"
        Me.tbPercent.Size = New System.Drawing.Size(192, 45)
        Me.tbPercent.TabIndex = 7
        Me.tbPercent.TickFrequency = 10
        Me.tbPercent.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'CurrentStepControl
        '
        Me.Controls.Add(Me.gbStepTest)
        Me.Name = "CurrentStepControl"
        Me.Size = New System.Drawing.Size(248, 120)
        Me.gbStepTest.ResumeLayout(False)
        CType(Me.tbPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
