<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpenLoopControl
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

    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents tbPercent As System.Windows.Forms.TrackBar
    Friend WithEvents gbOpenLoop As System.Windows.Forms.GroupBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblTrqPercent As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbOpenLoop = New System.Windows.Forms.GroupBox
        Me.lblTrqPercent = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.txtPercent = New System.Windows.Forms.TextBox
        Me.lblPercent = New System.Windows.Forms.Label
        Me.tbPercent = New System.Windows.Forms.TrackBar
        Me.gbOpenLoop.SuspendLayout()
        CType(Me.tbPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbOpenLoop
        '
        Me.gbOpenLoop.Controls.Add(Me.lblTrqPercent)
        Me.gbOpenLoop.Controls.Add(Me.lblInfo)
        Me.gbOpenLoop.Controls.Add(Me.txtPercent)
        Me.gbOpenLoop.Controls.Add(Me.lblPercent)
        Me.gbOpenLoop.Controls.Add(Me.tbPercent)
        Me.gbOpenLoop.Location = New System.Drawing.Point(0, 0)
        Me.gbOpenLoop.Name = "gbOpenLoop"
        Me.gbOpenLoop.Size = New System.Drawing.Size(240, 112)
        Me.gbOpenLoop.TabIndex = 0
        Me.gbOpenLoop.TabStop = False
        Me.gbOpenLoop.Text = " Open Loop Torque Mode "
        '
        'lblTrqPercent
        '
        Me.lblTrqPercent.Location = New System.Drawing.Point(173, 90)
        Me.lblTrqPercent.Name = "lblTrqPercent"
        Me.lblTrqPercent.Size = New System.Drawing.Size(24, 16)
        Me.lblTrqPercent.TabIndex = 9
        Me.lblTrqPercent.Text = "%"
        Me.lblTrqPercent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo.Location = New System.Drawing.Point(8, 16)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(224, 32)
        Me.lblInfo.TabIndex = 8
        Me.lblInfo.Text = "Mouse down and hold on scroll to drive motor. Release to reset."
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPercent
        '
        Me.txtPercent.Location = New System.Drawing.Point(198, 88)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.ReadOnly = True
        Me.txtPercent.Size = New System.Drawing.Size(32, 20)
        Me.txtPercent.TabIndex = 5
        Me.txtPercent.Text = "0"
        Me.txtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPercent
        '
        Me.lblPercent.Location = New System.Drawing.Point(67, 90)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(100, 16)
        Me.lblPercent.TabIndex = 6
        Me.lblPercent.Text = "Percent Torque %"
        Me.lblPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbPercent
        '
        Me.tbPercent.Location = New System.Drawing.Point(8, 64)
        Me.tbPercent.Maximum = 100
        Me.tbPercent.Minimum = -100
        Me.tbPercent.Name = "tbPercent"
        Me.tbPercent.Size = New System.Drawing.Size(224, 45)
        Me.tbPercent.TabIndex = 7
        Me.tbPercent.TickFrequency = 10
        Me.tbPercent.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'OpenLoopControl
        '
        Me.Controls.Add(Me.gbOpenLoop)
        Me.Name = "OpenLoopControl"
        Me.Size = New System.Drawing.Size(248, 120)
        Me.gbOpenLoop.ResumeLayout(False)
        CType(Me.tbPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
