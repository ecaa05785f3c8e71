<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TwangRefControl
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

    Friend WithEvents btnPerform As System.Windows.Forms.Button
    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents tbPercent As System.Windows.Forms.TrackBar
    Friend WithEvents TimerStepTest As System.Windows.Forms.Timer
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents gbTwangref As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.gbTwangref = New System.Windows.Forms.GroupBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtPercent = New System.Windows.Forms.TextBox
        Me.lblPercent = New System.Windows.Forms.Label
        Me.btnPerform = New System.Windows.Forms.Button
        Me.tbPercent = New System.Windows.Forms.TrackBar
        Me.TimerStepTest = New System.Windows.Forms.Timer(Me.components)
        Me.gbTwangref.SuspendLayout()
        CType(Me.tbPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbTwangref
        '
        Me.gbTwangref.Controls.Add(Me.lblStatus)
        Me.gbTwangref.Controls.Add(Me.txtPercent)
        Me.gbTwangref.Controls.Add(Me.lblPercent)
        Me.gbTwangref.Controls.Add(Me.btnPerform)
        Me.gbTwangref.Controls.Add(Me.tbPercent)
        Me.gbTwangref.Location = New System.Drawing.Point(0, 0)
        Me.gbTwangref.Name = "gbTwangref"
        Me.gbTwangref.Size = New System.Drawing.Size(240, 112)
        Me.gbTwangref.TabIndex = 0
        Me.gbTwangref.TabStop = False
        Me.gbTwangref.Text = " Standard Twang Reference "
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.White
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Location = New System.Drawing.Point(104, 24)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(128, 40)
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
        Me.btnPerform.Size = New System.Drawing.Size(84, 23)
        Me.btnPerform.TabIndex = 0
        Me.btnPerform.Text = "Twang Ref"
        '
        'tbPercent
        '
        Me.tbPercent.Location = New System.Drawing.Point(8, 64)
        Me.tbPercent.Maximum = 150
        Me.tbPercent.Name = "tbPercent"
        Me.tbPercent.Size = New System.Drawing.Size(192, 45)
        Me.tbPercent.TabIndex = 7
        Me.tbPercent.TickFrequency = 10
        Me.tbPercent.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TimerStepTest
        '
        Me.TimerStepTest.Interval = 400
        '
        'TwangRefControl
        '
        Me.Controls.Add(Me.gbTwangref)
        Me.Name = "TwangRefControl"
        Me.Size = New System.Drawing.Size(248, 120)
        Me.gbTwangref.ResumeLayout(False)
        CType(Me.tbPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
