<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EncoderStatus
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblBit1 As System.Windows.Forms.Label
    Friend WithEvents lblBit2 As System.Windows.Forms.Label
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblBit3 As System.Windows.Forms.Label
    Friend WithEvents lblBit4 As System.Windows.Forms.Label
    Friend WithEvents lblBit5 As System.Windows.Forms.Label
    Friend WithEvents lblBit6 As System.Windows.Forms.Label
    Friend WithEvents lblComm As System.Windows.Forms.Label
    Friend WithEvents lblBit8 As System.Windows.Forms.Label
    Friend WithEvents lblBit7 As System.Windows.Forms.Label
    Friend WithEvents btnResetInit As System.Windows.Forms.Button
    Friend WithEvents btnResetMultiturn As System.Windows.Forms.Button
    Friend WithEvents lblAxis1 As System.Windows.Forms.Label
    Friend WithEvents lblAxis2 As System.Windows.Forms.Label
    Friend WithEvents lblAxis3 As System.Windows.Forms.Label
    Friend WithEvents lblAxis4 As System.Windows.Forms.Label
    Friend WithEvents lblAxis5 As System.Windows.Forms.Label
    Friend WithEvents lblAxis6 As System.Windows.Forms.Label
    Friend WithEvents lblAxis7 As System.Windows.Forms.Label
    Friend WithEvents lblAxis8 As System.Windows.Forms.Label
    Friend WithEvents lblAxis9 As System.Windows.Forms.Label
    Friend WithEvents lblAxis10 As System.Windows.Forms.Label
    Friend WithEvents lblAxis11 As System.Windows.Forms.Label
    Friend WithEvents lblAxis12 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNotCompatible As System.Windows.Forms.Label
    Friend WithEvents lblBusy As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblBit1 = New System.Windows.Forms.Label
        Me.lblBit2 = New System.Windows.Forms.Label
        Me.lblBit3 = New System.Windows.Forms.Label
        Me.lblBit4 = New System.Windows.Forms.Label
        Me.lblBit5 = New System.Windows.Forms.Label
        Me.lblBit6 = New System.Windows.Forms.Label
        Me.lblBit8 = New System.Windows.Forms.Label
        Me.lblComm = New System.Windows.Forms.Label
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.lblBit7 = New System.Windows.Forms.Label
        Me.btnResetInit = New System.Windows.Forms.Button
        Me.btnResetMultiturn = New System.Windows.Forms.Button
        Me.lblAxis1 = New System.Windows.Forms.Label
        Me.lblAxis2 = New System.Windows.Forms.Label
        Me.lblAxis3 = New System.Windows.Forms.Label
        Me.lblAxis4 = New System.Windows.Forms.Label
        Me.lblAxis5 = New System.Windows.Forms.Label
        Me.lblAxis6 = New System.Windows.Forms.Label
        Me.lblAxis7 = New System.Windows.Forms.Label
        Me.lblAxis8 = New System.Windows.Forms.Label
        Me.lblAxis9 = New System.Windows.Forms.Label
        Me.lblAxis10 = New System.Windows.Forms.Label
        Me.lblAxis11 = New System.Windows.Forms.Label
        Me.lblAxis12 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNotCompatible = New System.Windows.Forms.Label
        Me.lblBusy = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblBit1
        '
        Me.lblBit1.BackColor = System.Drawing.SystemColors.Control
        Me.lblBit1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBit1.Location = New System.Drawing.Point(96, 8)
        Me.lblBit1.Name = "lblBit1"
        Me.lblBit1.Size = New System.Drawing.Size(144, 16)
        Me.lblBit1.TabIndex = 0
        Me.lblBit1.Text = "n/a"
        Me.lblBit1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBit2
        '
        Me.lblBit2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBit2.Location = New System.Drawing.Point(96, 24)
        Me.lblBit2.Name = "lblBit2"
        Me.lblBit2.Size = New System.Drawing.Size(144, 16)
        Me.lblBit2.TabIndex = 1
        Me.lblBit2.Text = "n/a"
        Me.lblBit2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBit3
        '
        Me.lblBit3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBit3.Location = New System.Drawing.Point(96, 40)
        Me.lblBit3.Name = "lblBit3"
        Me.lblBit3.Size = New System.Drawing.Size(144, 16)
        Me.lblBit3.TabIndex = 2
        Me.lblBit3.Text = "n/a"
        Me.lblBit3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBit4
        '
        Me.lblBit4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBit4.Location = New System.Drawing.Point(96, 56)
        Me.lblBit4.Name = "lblBit4"
        Me.lblBit4.Size = New System.Drawing.Size(144, 16)
        Me.lblBit4.TabIndex = 3
        Me.lblBit4.Text = "n/a"
        Me.lblBit4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBit5
        '
        Me.lblBit5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBit5.Location = New System.Drawing.Point(96, 72)
        Me.lblBit5.Name = "lblBit5"
        Me.lblBit5.Size = New System.Drawing.Size(144, 16)
        Me.lblBit5.TabIndex = 4
        Me.lblBit5.Text = "n/a"
        Me.lblBit5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBit6
        '
        Me.lblBit6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBit6.Location = New System.Drawing.Point(96, 88)
        Me.lblBit6.Name = "lblBit6"
        Me.lblBit6.Size = New System.Drawing.Size(144, 16)
        Me.lblBit6.TabIndex = 5
        Me.lblBit6.Text = "n/a"
        Me.lblBit6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBit8
        '
        Me.lblBit8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBit8.Location = New System.Drawing.Point(96, 120)
        Me.lblBit8.Name = "lblBit8"
        Me.lblBit8.Size = New System.Drawing.Size(144, 16)
        Me.lblBit8.TabIndex = 6
        Me.lblBit8.Text = "n/a"
        Me.lblBit8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComm
        '
        Me.lblComm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblComm.Location = New System.Drawing.Point(96, 136)
        Me.lblComm.Name = "lblComm"
        Me.lblComm.Size = New System.Drawing.Size(144, 16)
        Me.lblComm.TabIndex = 7
        Me.lblComm.Text = "Communication Fault"
        Me.lblComm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 500
        '
        'lblBit7
        '
        Me.lblBit7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBit7.Location = New System.Drawing.Point(96, 104)
        Me.lblBit7.Name = "lblBit7"
        Me.lblBit7.Size = New System.Drawing.Size(144, 16)
        Me.lblBit7.TabIndex = 8
        Me.lblBit7.Text = "n/a"
        Me.lblBit7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnResetInit
        '
        Me.btnResetInit.Location = New System.Drawing.Point(8, 112)
        Me.btnResetInit.Name = "btnResetInit"
        Me.btnResetInit.Size = New System.Drawing.Size(75, 40)
        Me.btnResetInit.TabIndex = 12
        Me.btnResetInit.Text = "Initialize"
        '
        'btnResetMultiturn
        '
        Me.btnResetMultiturn.Location = New System.Drawing.Point(8, 8)
        Me.btnResetMultiturn.Name = "btnResetMultiturn"
        Me.btnResetMultiturn.Size = New System.Drawing.Size(75, 40)
        Me.btnResetMultiturn.TabIndex = 9
        Me.btnResetMultiturn.Text = "Reset    Multi-turn"
        '
        'lblAxis1
        '
        Me.lblAxis1.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis1.Location = New System.Drawing.Point(248, 56)
        Me.lblAxis1.Name = "lblAxis1"
        Me.lblAxis1.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis1.TabIndex = 13
        Me.lblAxis1.Text = "1"
        Me.lblAxis1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis2
        '
        Me.lblAxis2.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis2.Location = New System.Drawing.Point(248, 72)
        Me.lblAxis2.Name = "lblAxis2"
        Me.lblAxis2.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis2.TabIndex = 14
        Me.lblAxis2.Text = "2"
        Me.lblAxis2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis3
        '
        Me.lblAxis3.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis3.Location = New System.Drawing.Point(248, 88)
        Me.lblAxis3.Name = "lblAxis3"
        Me.lblAxis3.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis3.TabIndex = 15
        Me.lblAxis3.Text = "3"
        Me.lblAxis3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis4
        '
        Me.lblAxis4.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis4.Location = New System.Drawing.Point(248, 104)
        Me.lblAxis4.Name = "lblAxis4"
        Me.lblAxis4.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis4.TabIndex = 16
        Me.lblAxis4.Text = "4"
        Me.lblAxis4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis5
        '
        Me.lblAxis5.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis5.Location = New System.Drawing.Point(248, 120)
        Me.lblAxis5.Name = "lblAxis5"
        Me.lblAxis5.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis5.TabIndex = 17
        Me.lblAxis5.Text = "5"
        Me.lblAxis5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis6
        '
        Me.lblAxis6.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis6.Location = New System.Drawing.Point(248, 136)
        Me.lblAxis6.Name = "lblAxis6"
        Me.lblAxis6.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis6.TabIndex = 18
        Me.lblAxis6.Text = "6"
        Me.lblAxis6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis7
        '
        Me.lblAxis7.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis7.Location = New System.Drawing.Point(280, 56)
        Me.lblAxis7.Name = "lblAxis7"
        Me.lblAxis7.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis7.TabIndex = 19
        Me.lblAxis7.Text = "7"
        Me.lblAxis7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis8
        '
        Me.lblAxis8.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis8.Location = New System.Drawing.Point(280, 72)
        Me.lblAxis8.Name = "lblAxis8"
        Me.lblAxis8.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis8.TabIndex = 20
        Me.lblAxis8.Text = "8"
        Me.lblAxis8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis9
        '
        Me.lblAxis9.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis9.Location = New System.Drawing.Point(280, 88)
        Me.lblAxis9.Name = "lblAxis9"
        Me.lblAxis9.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis9.TabIndex = 21
        Me.lblAxis9.Text = "9"
        Me.lblAxis9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis10
        '
        Me.lblAxis10.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis10.Location = New System.Drawing.Point(280, 104)
        Me.lblAxis10.Name = "lblAxis10"
        Me.lblAxis10.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis10.TabIndex = 22
        Me.lblAxis10.Text = "10"
        Me.lblAxis10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis11
        '
        Me.lblAxis11.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis11.Location = New System.Drawing.Point(280, 120)
        Me.lblAxis11.Name = "lblAxis11"
        Me.lblAxis11.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis11.TabIndex = 23
        Me.lblAxis11.Text = "11"
        Me.lblAxis11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxis12
        '
        Me.lblAxis12.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxis12.Location = New System.Drawing.Point(280, 136)
        Me.lblAxis12.Name = "lblAxis12"
        Me.lblAxis12.Size = New System.Drawing.Size(24, 16)
        Me.lblAxis12.TabIndex = 24
        Me.lblAxis12.Text = "12"
        Me.lblAxis12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(248, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 32)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Axes Alarms"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNotCompatible
        '
        Me.lblNotCompatible.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.lblNotCompatible.Location = New System.Drawing.Point(8, 53)
        Me.lblNotCompatible.Name = "lblNotCompatible"
        Me.lblNotCompatible.Size = New System.Drawing.Size(80, 52)
        Me.lblNotCompatible.TabIndex = 26
        Me.lblNotCompatible.Text = "Requires GPL 2.1H or above"
        Me.lblNotCompatible.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNotCompatible.Visible = False
        '
        'lblBusy
        '
        Me.lblBusy.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.lblBusy.Location = New System.Drawing.Point(8, 56)
        Me.lblBusy.Name = "lblBusy"
        Me.lblBusy.Size = New System.Drawing.Size(80, 48)
        Me.lblBusy.TabIndex = 27
        Me.lblBusy.Text = "Please Stand By ..."
        Me.lblBusy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBusy.Visible = False
        '
        'EncoderStatus
        '
        Me.Controls.Add(Me.lblBusy)
        Me.Controls.Add(Me.lblNotCompatible)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblAxis12)
        Me.Controls.Add(Me.lblAxis11)
        Me.Controls.Add(Me.lblAxis10)
        Me.Controls.Add(Me.lblAxis9)
        Me.Controls.Add(Me.lblAxis8)
        Me.Controls.Add(Me.lblAxis7)
        Me.Controls.Add(Me.lblAxis6)
        Me.Controls.Add(Me.lblAxis5)
        Me.Controls.Add(Me.lblAxis4)
        Me.Controls.Add(Me.lblAxis3)
        Me.Controls.Add(Me.lblAxis2)
        Me.Controls.Add(Me.lblAxis1)
        Me.Controls.Add(Me.btnResetInit)
        Me.Controls.Add(Me.btnResetMultiturn)
        Me.Controls.Add(Me.lblBit7)
        Me.Controls.Add(Me.lblComm)
        Me.Controls.Add(Me.lblBit8)
        Me.Controls.Add(Me.lblBit6)
        Me.Controls.Add(Me.lblBit5)
        Me.Controls.Add(Me.lblBit4)
        Me.Controls.Add(Me.lblBit3)
        Me.Controls.Add(Me.lblBit2)
        Me.Controls.Add(Me.lblBit1)
        Me.Name = "EncoderStatus"
        Me.Size = New System.Drawing.Size(312, 160)
        Me.ResumeLayout(False)

    End Sub
End Class
