Partial Class JogToControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlCurrentPosition As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlDestination As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnHoldToJog As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lbldRoll As System.Windows.Forms.Label
    Friend WithEvents lbldPitch As System.Windows.Forms.Label
    Friend WithEvents lbldYaw As System.Windows.Forms.Label
    Friend WithEvents lbldZ As System.Windows.Forms.Label
    Friend WithEvents lbldY As System.Windows.Forms.Label
    Friend WithEvents lbldX As System.Windows.Forms.Label
    Friend WithEvents txtDestRoll As System.Windows.Forms.TextBox
    Friend WithEvents txtDestPitch As System.Windows.Forms.TextBox
    Friend WithEvents txtDestYaw As System.Windows.Forms.TextBox
    Friend WithEvents txtDestZ As System.Windows.Forms.TextBox
    Friend WithEvents txtDestY As System.Windows.Forms.TextBox
    Friend WithEvents txtDestX As System.Windows.Forms.TextBox
    Friend WithEvents HsJogSpeed As System.Windows.Forms.HScrollBar
    Friend WithEvents rbStraight As System.Windows.Forms.RadioButton
    Friend WithEvents rbJoint As System.Windows.Forms.RadioButton
    Friend WithEvents txtDestZClearance As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents timerUpdate As System.Windows.Forms.Timer
    Friend WithEvents pnlJog As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblJt5 As System.Windows.Forms.Label
    Friend WithEvents lblJt4 As System.Windows.Forms.Label
    Friend WithEvents lblJt6 As System.Windows.Forms.Label
    Friend WithEvents lblJt3 As System.Windows.Forms.Label
    Friend WithEvents lblJt2 As System.Windows.Forms.Label
    Friend WithEvents lblJt1 As System.Windows.Forms.Label
    Friend WithEvents lblPitchPos As System.Windows.Forms.Label
    Friend WithEvents lblYawPos As System.Windows.Forms.Label
    Friend WithEvents lblRollPos As System.Windows.Forms.Label
    Friend WithEvents lblZpos As System.Windows.Forms.Label
    Friend WithEvents lblYpos As System.Windows.Forms.Label
    Friend WithEvents lblXpos As System.Windows.Forms.Label
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents btnJogAbove As System.Windows.Forms.Button
    Friend WithEvents timerHeartbeat As System.Windows.Forms.Timer
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtRobot As System.Windows.Forms.TextBox
    Friend WithEvents lblRobot As System.Windows.Forms.Label
    Friend WithEvents timerIsActive As System.Windows.Forms.Timer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnJogBack As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlGoBack As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents gbJt4 As System.Windows.Forms.Label
    Friend WithEvents gbJt3 As System.Windows.Forms.Label
    Friend WithEvents gbJt2 As System.Windows.Forms.Label
    Friend WithEvents gbJt1 As System.Windows.Forms.Label
    Friend WithEvents gbJt5 As System.Windows.Forms.Label
    Friend WithEvents gbJt6 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlCurrentPosition = New System.Windows.Forms.Panel()
        Me.lblRobot = New System.Windows.Forms.Label()
        Me.txtRobot = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblJt5 = New System.Windows.Forms.Label()
        Me.lblJt4 = New System.Windows.Forms.Label()
        Me.lblJt6 = New System.Windows.Forms.Label()
        Me.lblJt3 = New System.Windows.Forms.Label()
        Me.lblJt2 = New System.Windows.Forms.Label()
        Me.lblJt1 = New System.Windows.Forms.Label()
        Me.lblPitchPos = New System.Windows.Forms.Label()
        Me.lblYawPos = New System.Windows.Forms.Label()
        Me.lblRollPos = New System.Windows.Forms.Label()
        Me.lblZpos = New System.Windows.Forms.Label()
        Me.lblYpos = New System.Windows.Forms.Label()
        Me.lblXpos = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlDestination = New System.Windows.Forms.Panel()
        Me.pnlGoBack = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.gbJt5 = New System.Windows.Forms.Label()
        Me.gbJt4 = New System.Windows.Forms.Label()
        Me.gbJt6 = New System.Windows.Forms.Label()
        Me.gbJt3 = New System.Windows.Forms.Label()
        Me.gbJt2 = New System.Windows.Forms.Label()
        Me.gbJt1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblName = New System.Windows.Forms.Label()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDestZClearance = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbldRoll = New System.Windows.Forms.Label()
        Me.lbldPitch = New System.Windows.Forms.Label()
        Me.lbldYaw = New System.Windows.Forms.Label()
        Me.lbldZ = New System.Windows.Forms.Label()
        Me.lbldY = New System.Windows.Forms.Label()
        Me.lbldX = New System.Windows.Forms.Label()
        Me.txtDestRoll = New System.Windows.Forms.TextBox()
        Me.txtDestPitch = New System.Windows.Forms.TextBox()
        Me.txtDestYaw = New System.Windows.Forms.TextBox()
        Me.txtDestZ = New System.Windows.Forms.TextBox()
        Me.txtDestY = New System.Windows.Forms.TextBox()
        Me.txtDestX = New System.Windows.Forms.TextBox()
        Me.pnlJog = New System.Windows.Forms.Panel()
        Me.btnJogBack = New System.Windows.Forms.Button()
        Me.btnJogAbove = New System.Windows.Forms.Button()
        Me.lblError = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.HsJogSpeed = New System.Windows.Forms.HScrollBar()
        Me.btnHoldToJog = New System.Windows.Forms.Button()
        Me.rbStraight = New System.Windows.Forms.RadioButton()
        Me.rbJoint = New System.Windows.Forms.RadioButton()
        Me.timerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.timerHeartbeat = New System.Windows.Forms.Timer(Me.components)
        Me.timerIsActive = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label23 = New System.Windows.Forms.Label()
        Me.pnlCurrentPosition.SuspendLayout()
        Me.pnlDestination.SuspendLayout()
        Me.pnlGoBack.SuspendLayout()
        Me.pnlJog.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCurrentPosition
        '
        Me.pnlCurrentPosition.Controls.Add(Me.lblRobot)
        Me.pnlCurrentPosition.Controls.Add(Me.txtRobot)
        Me.pnlCurrentPosition.Controls.Add(Me.Label12)
        Me.pnlCurrentPosition.Controls.Add(Me.Label11)
        Me.pnlCurrentPosition.Controls.Add(Me.Label10)
        Me.pnlCurrentPosition.Controls.Add(Me.Label9)
        Me.pnlCurrentPosition.Controls.Add(Me.Label8)
        Me.pnlCurrentPosition.Controls.Add(Me.Label1)
        Me.pnlCurrentPosition.Controls.Add(Me.Label2)
        Me.pnlCurrentPosition.Controls.Add(Me.Label5)
        Me.pnlCurrentPosition.Controls.Add(Me.Label4)
        Me.pnlCurrentPosition.Controls.Add(Me.Label3)
        Me.pnlCurrentPosition.Controls.Add(Me.Label13)
        Me.pnlCurrentPosition.Controls.Add(Me.Label16)
        Me.pnlCurrentPosition.Controls.Add(Me.lblJt5)
        Me.pnlCurrentPosition.Controls.Add(Me.lblJt4)
        Me.pnlCurrentPosition.Controls.Add(Me.lblJt6)
        Me.pnlCurrentPosition.Controls.Add(Me.lblJt3)
        Me.pnlCurrentPosition.Controls.Add(Me.lblJt2)
        Me.pnlCurrentPosition.Controls.Add(Me.lblJt1)
        Me.pnlCurrentPosition.Controls.Add(Me.lblPitchPos)
        Me.pnlCurrentPosition.Controls.Add(Me.lblYawPos)
        Me.pnlCurrentPosition.Controls.Add(Me.lblRollPos)
        Me.pnlCurrentPosition.Controls.Add(Me.lblZpos)
        Me.pnlCurrentPosition.Controls.Add(Me.lblYpos)
        Me.pnlCurrentPosition.Controls.Add(Me.lblXpos)
        Me.pnlCurrentPosition.Controls.Add(Me.Label6)
        Me.pnlCurrentPosition.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCurrentPosition.Location = New System.Drawing.Point(0, 0)
        Me.pnlCurrentPosition.Name = "pnlCurrentPosition"
        Me.pnlCurrentPosition.Size = New System.Drawing.Size(408, 112)
        Me.pnlCurrentPosition.TabIndex = 0
        '
        'lblRobot
        '
        Me.lblRobot.Enabled = False
        Me.lblRobot.Location = New System.Drawing.Point(314, 11)
        Me.lblRobot.Name = "lblRobot"
        Me.lblRobot.Size = New System.Drawing.Size(56, 16)
        Me.lblRobot.TabIndex = 55
        Me.lblRobot.Text = "Robot"
        Me.lblRobot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRobot
        '
        Me.txtRobot.Enabled = False
        Me.txtRobot.Location = New System.Drawing.Point(376, 8)
        Me.txtRobot.Name = "txtRobot"
        Me.txtRobot.Size = New System.Drawing.Size(24, 20)
        Me.txtRobot.TabIndex = 54
        Me.txtRobot.Text = "1"
        Me.txtRobot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(336, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 12)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "Jt6"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(272, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 12)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "Jt5"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(208, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 12)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Jt4"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(144, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 12)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "Jt3"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(80, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 12)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "Jt2"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 12)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Jt1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(336, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 12)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Roll"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(272, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 12)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Pitch"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(208, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 12)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Yaw"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(144, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 12)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Z"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(80, 35)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 12)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "Y"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 35)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 12)
        Me.Label16.TabIndex = 42
        Me.Label16.Text = "X"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblJt5
        '
        Me.lblJt5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt5.Location = New System.Drawing.Point(272, 84)
        Me.lblJt5.Name = "lblJt5"
        Me.lblJt5.Size = New System.Drawing.Size(64, 16)
        Me.lblJt5.TabIndex = 41
        Me.lblJt5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt4
        '
        Me.lblJt4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt4.Location = New System.Drawing.Point(208, 84)
        Me.lblJt4.Name = "lblJt4"
        Me.lblJt4.Size = New System.Drawing.Size(64, 16)
        Me.lblJt4.TabIndex = 40
        Me.lblJt4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt6
        '
        Me.lblJt6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt6.Location = New System.Drawing.Point(336, 84)
        Me.lblJt6.Name = "lblJt6"
        Me.lblJt6.Size = New System.Drawing.Size(64, 16)
        Me.lblJt6.TabIndex = 39
        Me.lblJt6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt3
        '
        Me.lblJt3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt3.Location = New System.Drawing.Point(144, 84)
        Me.lblJt3.Name = "lblJt3"
        Me.lblJt3.Size = New System.Drawing.Size(64, 16)
        Me.lblJt3.TabIndex = 38
        Me.lblJt3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt2
        '
        Me.lblJt2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt2.Location = New System.Drawing.Point(80, 84)
        Me.lblJt2.Name = "lblJt2"
        Me.lblJt2.Size = New System.Drawing.Size(64, 16)
        Me.lblJt2.TabIndex = 37
        Me.lblJt2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt1
        '
        Me.lblJt1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt1.Location = New System.Drawing.Point(16, 84)
        Me.lblJt1.Name = "lblJt1"
        Me.lblJt1.Size = New System.Drawing.Size(64, 16)
        Me.lblJt1.TabIndex = 36
        Me.lblJt1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPitchPos
        '
        Me.lblPitchPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPitchPos.Location = New System.Drawing.Point(272, 48)
        Me.lblPitchPos.Name = "lblPitchPos"
        Me.lblPitchPos.Size = New System.Drawing.Size(64, 16)
        Me.lblPitchPos.TabIndex = 35
        Me.lblPitchPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYawPos
        '
        Me.lblYawPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYawPos.Location = New System.Drawing.Point(208, 48)
        Me.lblYawPos.Name = "lblYawPos"
        Me.lblYawPos.Size = New System.Drawing.Size(64, 16)
        Me.lblYawPos.TabIndex = 34
        Me.lblYawPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRollPos
        '
        Me.lblRollPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRollPos.Location = New System.Drawing.Point(336, 48)
        Me.lblRollPos.Name = "lblRollPos"
        Me.lblRollPos.Size = New System.Drawing.Size(64, 16)
        Me.lblRollPos.TabIndex = 33
        Me.lblRollPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblZpos
        '
        Me.lblZpos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZpos.Location = New System.Drawing.Point(144, 48)
        Me.lblZpos.Name = "lblZpos"
        Me.lblZpos.Size = New System.Drawing.Size(64, 16)
        Me.lblZpos.TabIndex = 32
        Me.lblZpos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYpos
        '
        Me.lblYpos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYpos.Location = New System.Drawing.Point(80, 48)
        Me.lblYpos.Name = "lblYpos"
        Me.lblYpos.Size = New System.Drawing.Size(64, 16)
        Me.lblYpos.TabIndex = 31
        Me.lblYpos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblXpos
        '
        Me.lblXpos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblXpos.Location = New System.Drawing.Point(16, 48)
        Me.lblXpos.Name = "lblXpos"
        Me.lblXpos.Size = New System.Drawing.Size(64, 16)
        Me.lblXpos.TabIndex = 30
        Me.lblXpos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Current Position"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlDestination
        '
        Me.pnlDestination.Controls.Add(Me.pnlGoBack)
        Me.pnlDestination.Controls.Add(Me.btnCancel)
        Me.pnlDestination.Controls.Add(Me.lblName)
        Me.pnlDestination.Controls.Add(Me.btnSet)
        Me.pnlDestination.Controls.Add(Me.Label15)
        Me.pnlDestination.Controls.Add(Me.txtDestZClearance)
        Me.pnlDestination.Controls.Add(Me.Label7)
        Me.pnlDestination.Controls.Add(Me.lbldRoll)
        Me.pnlDestination.Controls.Add(Me.lbldPitch)
        Me.pnlDestination.Controls.Add(Me.lbldYaw)
        Me.pnlDestination.Controls.Add(Me.lbldZ)
        Me.pnlDestination.Controls.Add(Me.lbldY)
        Me.pnlDestination.Controls.Add(Me.lbldX)
        Me.pnlDestination.Controls.Add(Me.txtDestRoll)
        Me.pnlDestination.Controls.Add(Me.txtDestPitch)
        Me.pnlDestination.Controls.Add(Me.txtDestYaw)
        Me.pnlDestination.Controls.Add(Me.txtDestZ)
        Me.pnlDestination.Controls.Add(Me.txtDestY)
        Me.pnlDestination.Controls.Add(Me.txtDestX)
        Me.pnlDestination.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDestination.Location = New System.Drawing.Point(0, 112)
        Me.pnlDestination.Name = "pnlDestination"
        Me.pnlDestination.Size = New System.Drawing.Size(408, 104)
        Me.pnlDestination.TabIndex = 1
        '
        'pnlGoBack
        '
        Me.pnlGoBack.Controls.Add(Me.Label17)
        Me.pnlGoBack.Controls.Add(Me.Label18)
        Me.pnlGoBack.Controls.Add(Me.Label19)
        Me.pnlGoBack.Controls.Add(Me.Label20)
        Me.pnlGoBack.Controls.Add(Me.Label21)
        Me.pnlGoBack.Controls.Add(Me.Label22)
        Me.pnlGoBack.Controls.Add(Me.gbJt5)
        Me.pnlGoBack.Controls.Add(Me.gbJt4)
        Me.pnlGoBack.Controls.Add(Me.gbJt6)
        Me.pnlGoBack.Controls.Add(Me.gbJt3)
        Me.pnlGoBack.Controls.Add(Me.gbJt2)
        Me.pnlGoBack.Controls.Add(Me.gbJt1)
        Me.pnlGoBack.Location = New System.Drawing.Point(6, 32)
        Me.pnlGoBack.Name = "pnlGoBack"
        Me.pnlGoBack.Size = New System.Drawing.Size(397, 67)
        Me.pnlGoBack.TabIndex = 18
        Me.pnlGoBack.Visible = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(330, 4)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 12)
        Me.Label17.TabIndex = 65
        Me.Label17.Text = "Jt6"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(266, 4)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 12)
        Me.Label18.TabIndex = 64
        Me.Label18.Text = "Jt5"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(202, 4)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 12)
        Me.Label19.TabIndex = 63
        Me.Label19.Text = "Jt4"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(138, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 12)
        Me.Label20.TabIndex = 62
        Me.Label20.Text = "Jt3"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(74, 4)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 12)
        Me.Label21.TabIndex = 61
        Me.Label21.Text = "Jt2"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(10, 4)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 12)
        Me.Label22.TabIndex = 60
        Me.Label22.Text = "Jt1"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'gbJt5
        '
        Me.gbJt5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gbJt5.Location = New System.Drawing.Point(266, 20)
        Me.gbJt5.Name = "gbJt5"
        Me.gbJt5.Size = New System.Drawing.Size(64, 16)
        Me.gbJt5.TabIndex = 59
        Me.gbJt5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbJt4
        '
        Me.gbJt4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gbJt4.Location = New System.Drawing.Point(202, 20)
        Me.gbJt4.Name = "gbJt4"
        Me.gbJt4.Size = New System.Drawing.Size(64, 16)
        Me.gbJt4.TabIndex = 58
        Me.gbJt4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbJt6
        '
        Me.gbJt6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gbJt6.Location = New System.Drawing.Point(330, 20)
        Me.gbJt6.Name = "gbJt6"
        Me.gbJt6.Size = New System.Drawing.Size(64, 16)
        Me.gbJt6.TabIndex = 57
        Me.gbJt6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbJt3
        '
        Me.gbJt3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gbJt3.Location = New System.Drawing.Point(138, 20)
        Me.gbJt3.Name = "gbJt3"
        Me.gbJt3.Size = New System.Drawing.Size(64, 16)
        Me.gbJt3.TabIndex = 56
        Me.gbJt3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbJt2
        '
        Me.gbJt2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gbJt2.Location = New System.Drawing.Point(74, 20)
        Me.gbJt2.Name = "gbJt2"
        Me.gbJt2.Size = New System.Drawing.Size(64, 16)
        Me.gbJt2.TabIndex = 55
        Me.gbJt2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbJt1
        '
        Me.gbJt1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gbJt1.Location = New System.Drawing.Point(10, 20)
        Me.gbJt1.Name = "gbJt1"
        Me.gbJt1.Size = New System.Drawing.Size(64, 16)
        Me.gbJt1.TabIndex = 54
        Me.gbJt1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(96, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.SystemColors.Info
        Me.lblName.Location = New System.Drawing.Point(136, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(264, 24)
        Me.lblName.TabIndex = 16
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSet
        '
        Me.btnSet.BackColor = System.Drawing.SystemColors.Control
        Me.btnSet.Location = New System.Drawing.Point(16, 72)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.TabIndex = 15
        Me.btnSet.Text = "Set"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(224, 74)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 16)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "ZClearance"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDestZClearance
        '
        Me.txtDestZClearance.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDestZClearance.Location = New System.Drawing.Point(336, 72)
        Me.txtDestZClearance.Name = "txtDestZClearance"
        Me.txtDestZClearance.Size = New System.Drawing.Size(64, 20)
        Me.txtDestZClearance.TabIndex = 6
        Me.txtDestZClearance.Text = ""
        Me.txtDestZClearance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 23)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Destination Position"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbldRoll
        '
        Me.lbldRoll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbldRoll.Location = New System.Drawing.Point(336, 32)
        Me.lbldRoll.Name = "lbldRoll"
        Me.lbldRoll.Size = New System.Drawing.Size(64, 16)
        Me.lbldRoll.TabIndex = 11
        Me.lbldRoll.Text = "Roll"
        Me.lbldRoll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbldPitch
        '
        Me.lbldPitch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbldPitch.Location = New System.Drawing.Point(272, 32)
        Me.lbldPitch.Name = "lbldPitch"
        Me.lbldPitch.Size = New System.Drawing.Size(64, 16)
        Me.lbldPitch.TabIndex = 10
        Me.lbldPitch.Text = "Pitch"
        Me.lbldPitch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbldYaw
        '
        Me.lbldYaw.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbldYaw.Location = New System.Drawing.Point(208, 32)
        Me.lbldYaw.Name = "lbldYaw"
        Me.lbldYaw.Size = New System.Drawing.Size(64, 16)
        Me.lbldYaw.TabIndex = 9
        Me.lbldYaw.Text = "Yaw"
        Me.lbldYaw.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbldZ
        '
        Me.lbldZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbldZ.Location = New System.Drawing.Point(144, 32)
        Me.lbldZ.Name = "lbldZ"
        Me.lbldZ.Size = New System.Drawing.Size(64, 16)
        Me.lbldZ.TabIndex = 8
        Me.lbldZ.Text = "Z"
        Me.lbldZ.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbldY
        '
        Me.lbldY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbldY.Location = New System.Drawing.Point(80, 32)
        Me.lbldY.Name = "lbldY"
        Me.lbldY.Size = New System.Drawing.Size(64, 16)
        Me.lbldY.TabIndex = 7
        Me.lbldY.Text = "Y"
        Me.lbldY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbldX
        '
        Me.lbldX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbldX.Location = New System.Drawing.Point(16, 32)
        Me.lbldX.Name = "lbldX"
        Me.lbldX.Size = New System.Drawing.Size(64, 16)
        Me.lbldX.TabIndex = 6
        Me.lbldX.Text = "X"
        Me.lbldX.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtDestRoll
        '
        Me.txtDestRoll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDestRoll.Location = New System.Drawing.Point(336, 48)
        Me.txtDestRoll.Name = "txtDestRoll"
        Me.txtDestRoll.Size = New System.Drawing.Size(64, 20)
        Me.txtDestRoll.TabIndex = 5
        Me.txtDestRoll.Text = ""
        Me.txtDestRoll.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDestPitch
        '
        Me.txtDestPitch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDestPitch.Location = New System.Drawing.Point(272, 48)
        Me.txtDestPitch.Name = "txtDestPitch"
        Me.txtDestPitch.Size = New System.Drawing.Size(64, 20)
        Me.txtDestPitch.TabIndex = 4
        Me.txtDestPitch.Text = ""
        Me.txtDestPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDestYaw
        '
        Me.txtDestYaw.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDestYaw.Location = New System.Drawing.Point(208, 48)
        Me.txtDestYaw.Name = "txtDestYaw"
        Me.txtDestYaw.Size = New System.Drawing.Size(64, 20)
        Me.txtDestYaw.TabIndex = 3
        Me.txtDestYaw.Text = ""
        Me.txtDestYaw.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDestZ
        '
        Me.txtDestZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDestZ.Location = New System.Drawing.Point(144, 48)
        Me.txtDestZ.Name = "txtDestZ"
        Me.txtDestZ.Size = New System.Drawing.Size(64, 20)
        Me.txtDestZ.TabIndex = 2
        Me.txtDestZ.Text = ""
        Me.txtDestZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDestY
        '
        Me.txtDestY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDestY.Location = New System.Drawing.Point(80, 48)
        Me.txtDestY.Name = "txtDestY"
        Me.txtDestY.Size = New System.Drawing.Size(64, 20)
        Me.txtDestY.TabIndex = 1
        Me.txtDestY.Text = ""
        Me.txtDestY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDestX
        '
        Me.txtDestX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDestX.Location = New System.Drawing.Point(16, 48)
        Me.txtDestX.Name = "txtDestX"
        Me.txtDestX.Size = New System.Drawing.Size(64, 20)
        Me.txtDestX.TabIndex = 0
        Me.txtDestX.Text = ""
        Me.txtDestX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlJog
        '
        Me.pnlJog.Controls.Add(Me.btnJogBack)
        Me.pnlJog.Controls.Add(Me.btnJogAbove)
        Me.pnlJog.Controls.Add(Me.lblError)
        Me.pnlJog.Controls.Add(Me.Label14)
        Me.pnlJog.Controls.Add(Me.HsJogSpeed)
        Me.pnlJog.Controls.Add(Me.btnHoldToJog)
        Me.pnlJog.Controls.Add(Me.rbStraight)
        Me.pnlJog.Controls.Add(Me.rbJoint)
        Me.pnlJog.Controls.Add(Me.Label23)
        Me.pnlJog.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlJog.Location = New System.Drawing.Point(0, 216)
        Me.pnlJog.Name = "pnlJog"
        Me.pnlJog.Size = New System.Drawing.Size(408, 120)
        Me.pnlJog.TabIndex = 2
        '
        'btnJogBack
        '
        Me.btnJogBack.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnJogBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJogBack.Location = New System.Drawing.Point(16, 64)
        Me.btnJogBack.Name = "btnJogBack"
        Me.btnJogBack.Size = New System.Drawing.Size(120, 32)
        Me.btnJogBack.TabIndex = 38
        Me.btnJogBack.Text = "Jog Back"
        Me.ToolTip1.SetToolTip(Me.btnJogBack, "Jog back to original position when Jog To was opened.")
        '
        'btnJogAbove
        '
        Me.btnJogAbove.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnJogAbove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJogAbove.Location = New System.Drawing.Point(144, 64)
        Me.btnJogAbove.Name = "btnJogAbove"
        Me.btnJogAbove.Size = New System.Drawing.Size(120, 32)
        Me.btnJogAbove.TabIndex = 3
        Me.btnJogAbove.Text = "Jog Above"
        Me.ToolTip1.SetToolTip(Me.btnJogAbove, "Jog above point using the ZClearance value.")
        '
        'lblError
        '
        Me.lblError.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblError.BackColor = System.Drawing.SystemColors.Control
        Me.lblError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.Location = New System.Drawing.Point(16, 32)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(376, 24)
        Me.lblError.TabIndex = 37
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(144, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Jog Speed"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HsJogSpeed
        '
        Me.HsJogSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HsJogSpeed.LargeChange = 1
        Me.HsJogSpeed.Location = New System.Drawing.Point(224, 8)
        Me.HsJogSpeed.Minimum = 1
        Me.HsJogSpeed.Name = "HsJogSpeed"
        Me.HsJogSpeed.Size = New System.Drawing.Size(176, 17)
        Me.HsJogSpeed.TabIndex = 2
        Me.HsJogSpeed.Value = 50
        '
        'btnHoldToJog
        '
        Me.btnHoldToJog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHoldToJog.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHoldToJog.Location = New System.Drawing.Point(272, 64)
        Me.btnHoldToJog.Name = "btnHoldToJog"
        Me.btnHoldToJog.Size = New System.Drawing.Size(120, 32)
        Me.btnHoldToJog.TabIndex = 4
        Me.btnHoldToJog.Text = "Jog To"
        Me.ToolTip1.SetToolTip(Me.btnHoldToJog, "Jog directly to the point.")
        '
        'rbStraight
        '
        Me.rbStraight.Location = New System.Drawing.Point(16, 8)
        Me.rbStraight.Name = "rbStraight"
        Me.rbStraight.Size = New System.Drawing.Size(80, 16)
        Me.rbStraight.TabIndex = 0
        Me.rbStraight.Text = "Straight"
        '
        'rbJoint
        '
        Me.rbJoint.Checked = True
        Me.rbJoint.Location = New System.Drawing.Point(96, 8)
        Me.rbJoint.Name = "rbJoint"
        Me.rbJoint.Size = New System.Drawing.Size(64, 16)
        Me.rbJoint.TabIndex = 1
        Me.rbJoint.TabStop = True
        Me.rbJoint.Text = "Joint"
        '
        'timerUpdate
        '
        Me.timerUpdate.Interval = 500
        '
        'timerHeartbeat
        '
        Me.timerHeartbeat.Interval = 350
        '
        'timerIsActive
        '
        Me.timerIsActive.Enabled = True
        Me.timerIsActive.Interval = 2000
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Info
        Me.Label23.Location = New System.Drawing.Point(16, 101)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(376, 16)
        Me.Label23.TabIndex = 17
        Me.Label23.Text = "Hold Button To Jog"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JogToControl
        '
        Me.Controls.Add(Me.pnlJog)
        Me.Controls.Add(Me.pnlDestination)
        Me.Controls.Add(Me.pnlCurrentPosition)
        Me.Name = "JogToControl"
        Me.Size = New System.Drawing.Size(408, 344)
        Me.pnlCurrentPosition.ResumeLayout(False)
        Me.pnlDestination.ResumeLayout(False)
        Me.pnlGoBack.ResumeLayout(False)
        Me.pnlJog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
