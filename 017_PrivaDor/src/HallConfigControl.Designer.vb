<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HallConfigControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gbHallConfig As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    Friend WithEvents txt10755 As System.Windows.Forms.TextBox
    Friend WithEvents txt10754 As System.Windows.Forms.TextBox
    Friend WithEvents txt10753 As System.Windows.Forms.TextBox
    Friend WithEvents txt10752 As System.Windows.Forms.TextBox
    Friend WithEvents txt10751 As System.Windows.Forms.TextBox
    Friend WithEvents txt10750 As System.Windows.Forms.TextBox
    Friend WithEvents lblIn3 As System.Windows.Forms.Label
    Friend WithEvents lblIn2 As System.Windows.Forms.Label
    Friend WithEvents lblIn1 As System.Windows.Forms.Label
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbHallConfig = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblStep = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblIn3 = New System.Windows.Forms.Label()
        Me.lblIn2 = New System.Windows.Forms.Label()
        Me.lblIn1 = New System.Windows.Forms.Label()
        Me.txt10755 = New System.Windows.Forms.TextBox()
        Me.txt10754 = New System.Windows.Forms.TextBox()
        Me.txt10753 = New System.Windows.Forms.TextBox()
        Me.txt10752 = New System.Windows.Forms.TextBox()
        Me.txt10751 = New System.Windows.Forms.TextBox()
        Me.txt10750 = New System.Windows.Forms.TextBox()
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.gbHallConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbHallConfig
        '
        Me.gbHallConfig.Controls.Add(Me.Label3)
        Me.gbHallConfig.Controls.Add(Me.Label2)
        Me.gbHallConfig.Controls.Add(Me.Label1)
        Me.gbHallConfig.Controls.Add(Me.lblStep)
        Me.gbHallConfig.Controls.Add(Me.Label15)
        Me.gbHallConfig.Controls.Add(Me.Label14)
        Me.gbHallConfig.Controls.Add(Me.Label13)
        Me.gbHallConfig.Controls.Add(Me.Label12)
        Me.gbHallConfig.Controls.Add(Me.Label11)
        Me.gbHallConfig.Controls.Add(Me.Label10)
        Me.gbHallConfig.Controls.Add(Me.Label9)
        Me.gbHallConfig.Controls.Add(Me.Label8)
        Me.gbHallConfig.Controls.Add(Me.lblIn3)
        Me.gbHallConfig.Controls.Add(Me.lblIn2)
        Me.gbHallConfig.Controls.Add(Me.lblIn1)
        Me.gbHallConfig.Controls.Add(Me.txt10755)
        Me.gbHallConfig.Controls.Add(Me.txt10754)
        Me.gbHallConfig.Controls.Add(Me.txt10753)
        Me.gbHallConfig.Controls.Add(Me.txt10752)
        Me.gbHallConfig.Controls.Add(Me.txt10751)
        Me.gbHallConfig.Controls.Add(Me.txt10750)
        Me.gbHallConfig.Location = New System.Drawing.Point(0, 0)
        Me.gbHallConfig.Name = "gbHallConfig"
        Me.gbHallConfig.Size = New System.Drawing.Size(240, 112)
        Me.gbHallConfig.TabIndex = 0
        Me.gbHallConfig.TabStop = False
        Me.gbHallConfig.Text = " Phase Angle Config "
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(144, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 15)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(144, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 15)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(144, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(12, 15)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStep
        '
        Me.lblStep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStep.Location = New System.Drawing.Point(210, 37)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(15, 66)
        Me.lblStep.TabIndex = 34
        Me.lblStep.Text = "0"
        Me.lblStep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(136, 16)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Angle for each input"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(80, 84)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 16)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "6"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(80, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 16)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "5"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(80, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 16)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "4"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 16)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "3"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "2"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 16)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "1"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(152, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Hall Inputs"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblIn3
        '
        Me.lblIn3.BackColor = System.Drawing.Color.LightGreen
        Me.lblIn3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIn3.Location = New System.Drawing.Point(160, 84)
        Me.lblIn3.Name = "lblIn3"
        Me.lblIn3.Size = New System.Drawing.Size(48, 20)
        Me.lblIn3.TabIndex = 25
        Me.lblIn3.Text = "ON"
        Me.lblIn3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIn2
        '
        Me.lblIn2.BackColor = System.Drawing.Color.LightGreen
        Me.lblIn2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIn2.Location = New System.Drawing.Point(160, 60)
        Me.lblIn2.Name = "lblIn2"
        Me.lblIn2.Size = New System.Drawing.Size(48, 20)
        Me.lblIn2.TabIndex = 24
        Me.lblIn2.Text = "ON"
        Me.lblIn2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIn1
        '
        Me.lblIn1.BackColor = System.Drawing.Color.LightGreen
        Me.lblIn1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIn1.Location = New System.Drawing.Point(160, 36)
        Me.lblIn1.Name = "lblIn1"
        Me.lblIn1.Size = New System.Drawing.Size(48, 20)
        Me.lblIn1.TabIndex = 23
        Me.lblIn1.Text = "ON"
        Me.lblIn1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt10755
        '
        Me.txt10755.Location = New System.Drawing.Point(96, 84)
        Me.txt10755.Name = "txt10755"
        Me.txt10755.Size = New System.Drawing.Size(32, 20)
        Me.txt10755.TabIndex = 22
        Me.txt10755.Text = "180"
        Me.txt10755.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt10754
        '
        Me.txt10754.Location = New System.Drawing.Point(96, 60)
        Me.txt10754.Name = "txt10754"
        Me.txt10754.Size = New System.Drawing.Size(32, 20)
        Me.txt10754.TabIndex = 21
        Me.txt10754.Text = "180"
        Me.txt10754.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt10753
        '
        Me.txt10753.Location = New System.Drawing.Point(96, 36)
        Me.txt10753.Name = "txt10753"
        Me.txt10753.Size = New System.Drawing.Size(32, 20)
        Me.txt10753.TabIndex = 20
        Me.txt10753.Text = "180"
        Me.txt10753.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt10752
        '
        Me.txt10752.Location = New System.Drawing.Point(32, 84)
        Me.txt10752.Name = "txt10752"
        Me.txt10752.Size = New System.Drawing.Size(32, 20)
        Me.txt10752.TabIndex = 19
        Me.txt10752.Text = "180"
        Me.txt10752.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt10751
        '
        Me.txt10751.Location = New System.Drawing.Point(32, 60)
        Me.txt10751.Name = "txt10751"
        Me.txt10751.Size = New System.Drawing.Size(32, 20)
        Me.txt10751.TabIndex = 18
        Me.txt10751.Text = "180"
        Me.txt10751.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt10750
        '
        Me.txt10750.Location = New System.Drawing.Point(32, 36)
        Me.txt10750.Name = "txt10750"
        Me.txt10750.Size = New System.Drawing.Size(32, 20)
        Me.txt10750.TabIndex = 17
        Me.txt10750.Text = "180"
        Me.txt10750.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TimerUpdate
        '
        '
        'HallConfigControl
        '
        Me.Controls.Add(Me.gbHallConfig)
        Me.Name = "HallConfigControl"
        Me.Size = New System.Drawing.Size(248, 120)
        Me.gbHallConfig.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
