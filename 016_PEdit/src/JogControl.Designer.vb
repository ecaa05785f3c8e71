<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JogControl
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

    Friend WithEvents pnlSpeed As System.Windows.Forms.Panel
    Friend WithEvents tbSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents lblJogSpeed As System.Windows.Forms.Label
    Friend WithEvents pnlNameRobot As System.Windows.Forms.Panel
    Friend WithEvents cbRobotSelect As System.Windows.Forms.ComboBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents TimerAutoUpdate As System.Windows.Forms.Timer
    Friend WithEvents TimerJog As System.Windows.Forms.Timer
    Friend WithEvents pnlPower As System.Windows.Forms.Panel
    Friend WithEvents lblPowerStt As System.Windows.Forms.Label
    Friend WithEvents btnDisablePower As System.Windows.Forms.Button
    Friend WithEvents btnEnablePower As System.Windows.Forms.Button
    Friend WithEvents pnlJog As System.Windows.Forms.Panel
    Friend WithEvents lbSelectAxis As System.Windows.Forms.ListBox
    Friend WithEvents btnJogNegative As System.Windows.Forms.Button
    Friend WithEvents btnJogPlus As System.Windows.Forms.Button
    Friend WithEvents lblJogAxis As System.Windows.Forms.Label
    Friend WithEvents lblSelectAxis As System.Windows.Forms.Label
    Friend WithEvents pnlMode As System.Windows.Forms.Panel
    Friend WithEvents lblRollPos As System.Windows.Forms.Label
    Friend WithEvents lblZpos As System.Windows.Forms.Label
    Friend WithEvents lblYpos As System.Windows.Forms.Label
    Friend WithEvents lblXpos As System.Windows.Forms.Label
    Friend WithEvents btnFree As System.Windows.Forms.Button
    Friend WithEvents btnJoint As System.Windows.Forms.Button
    Friend WithEvents btnTool As System.Windows.Forms.Button
    Friend WithEvents btnWorld As System.Windows.Forms.Button
    Friend WithEvents btnComp As System.Windows.Forms.Button
    Friend WithEvents lblRobotPosition As System.Windows.Forms.Label
    Friend WithEvents lblJogControl As System.Windows.Forms.Label
    Friend WithEvents lblRobotStatus As System.Windows.Forms.Label
    Friend WithEvents pnlRobotSpeed As System.Windows.Forms.Panel
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents lblYawPos As System.Windows.Forms.Label
    Friend WithEvents lblPitchPos As System.Windows.Forms.Label
    Friend WithEvents lblJt3 As System.Windows.Forms.Label
    Friend WithEvents lblJt2 As System.Windows.Forms.Label
    Friend WithEvents lblJt1 As System.Windows.Forms.Label
    Friend WithEvents lblJt5 As System.Windows.Forms.Label
    Friend WithEvents lblJt4 As System.Windows.Forms.Label
    Friend WithEvents lblJt6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblTrq5 As System.Windows.Forms.Label
    Friend WithEvents lblTrq4 As System.Windows.Forms.Label
    Friend WithEvents lblTrq6 As System.Windows.Forms.Label
    Friend WithEvents lblTrq3 As System.Windows.Forms.Label
    Friend WithEvents lblTrq2 As System.Windows.Forms.Label
    Friend WithEvents lblTrq1 As System.Windows.Forms.Label
    Friend WithEvents lblDuty5 As System.Windows.Forms.Label
    Friend WithEvents lblDuty4 As System.Windows.Forms.Label
    Friend WithEvents lblDuty6 As System.Windows.Forms.Label
    Friend WithEvents lblDuty3 As System.Windows.Forms.Label
    Friend WithEvents lblDuty2 As System.Windows.Forms.Label
    Friend WithEvents lblDuty1 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblRobotTool As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblTpitch As System.Windows.Forms.Label
    Friend WithEvents lblTyaw As System.Windows.Forms.Label
    Friend WithEvents lblTroll As System.Windows.Forms.Label
    Friend WithEvents lblTz As System.Windows.Forms.Label
    Friend WithEvents lblTy As System.Windows.Forms.Label
    Friend WithEvents lblTx As System.Windows.Forms.Label
    Friend WithEvents lblJogNote As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSpeed = New System.Windows.Forms.Panel
        Me.lblJogNote = New System.Windows.Forms.Label
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.lblJogSpeed = New System.Windows.Forms.Label
        Me.tbSpeed = New System.Windows.Forms.TrackBar
        Me.pnlNameRobot = New System.Windows.Forms.Panel
        Me.cbRobotSelect = New System.Windows.Forms.ComboBox
        Me.lblName = New System.Windows.Forms.Label
        Me.TimerAutoUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.TimerJog = New System.Windows.Forms.Timer(Me.components)
        Me.pnlPower = New System.Windows.Forms.Panel
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblTrq5 = New System.Windows.Forms.Label
        Me.lblTrq4 = New System.Windows.Forms.Label
        Me.lblTrq6 = New System.Windows.Forms.Label
        Me.lblTrq3 = New System.Windows.Forms.Label
        Me.lblTrq2 = New System.Windows.Forms.Label
        Me.lblTrq1 = New System.Windows.Forms.Label
        Me.lblDuty5 = New System.Windows.Forms.Label
        Me.lblDuty4 = New System.Windows.Forms.Label
        Me.lblDuty6 = New System.Windows.Forms.Label
        Me.lblDuty3 = New System.Windows.Forms.Label
        Me.lblDuty2 = New System.Windows.Forms.Label
        Me.lblDuty1 = New System.Windows.Forms.Label
        Me.lblRobotStatus = New System.Windows.Forms.Label
        Me.lblPowerStt = New System.Windows.Forms.Label
        Me.btnDisablePower = New System.Windows.Forms.Button
        Me.btnEnablePower = New System.Windows.Forms.Button
        Me.pnlJog = New System.Windows.Forms.Panel
        Me.lblJogControl = New System.Windows.Forms.Label
        Me.lbSelectAxis = New System.Windows.Forms.ListBox
        Me.btnJogNegative = New System.Windows.Forms.Button
        Me.btnJogPlus = New System.Windows.Forms.Button
        Me.lblJogAxis = New System.Windows.Forms.Label
        Me.lblSelectAxis = New System.Windows.Forms.Label
        Me.btnWorld = New System.Windows.Forms.Button
        Me.btnTool = New System.Windows.Forms.Button
        Me.btnJoint = New System.Windows.Forms.Button
        Me.btnFree = New System.Windows.Forms.Button
        Me.btnComp = New System.Windows.Forms.Button
        Me.lblError = New System.Windows.Forms.Label
        Me.pnlMode = New System.Windows.Forms.Panel
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lblTpitch = New System.Windows.Forms.Label
        Me.lblTyaw = New System.Windows.Forms.Label
        Me.lblTroll = New System.Windows.Forms.Label
        Me.lblTz = New System.Windows.Forms.Label
        Me.lblTy = New System.Windows.Forms.Label
        Me.lblTx = New System.Windows.Forms.Label
        Me.lblRobotTool = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblJt5 = New System.Windows.Forms.Label
        Me.lblJt4 = New System.Windows.Forms.Label
        Me.lblJt6 = New System.Windows.Forms.Label
        Me.lblJt3 = New System.Windows.Forms.Label
        Me.lblJt2 = New System.Windows.Forms.Label
        Me.lblJt1 = New System.Windows.Forms.Label
        Me.lblPitchPos = New System.Windows.Forms.Label
        Me.lblYawPos = New System.Windows.Forms.Label
        Me.lblRobotPosition = New System.Windows.Forms.Label
        Me.lblRollPos = New System.Windows.Forms.Label
        Me.lblZpos = New System.Windows.Forms.Label
        Me.lblYpos = New System.Windows.Forms.Label
        Me.lblXpos = New System.Windows.Forms.Label
        Me.pnlRobotSpeed = New System.Windows.Forms.Panel
        Me.pnlSpeed.SuspendLayout()
        CType(Me.tbSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNameRobot.SuspendLayout()
        Me.pnlPower.SuspendLayout()
        Me.pnlJog.SuspendLayout()
        Me.pnlMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSpeed
        '
        Me.pnlSpeed.Controls.Add(Me.lblJogNote)
        Me.pnlSpeed.Controls.Add(Me.lblSpeed)
        Me.pnlSpeed.Controls.Add(Me.lblJogSpeed)
        Me.pnlSpeed.Controls.Add(Me.tbSpeed)
        Me.pnlSpeed.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSpeed.Location = New System.Drawing.Point(0, 508)
        Me.pnlSpeed.Name = "pnlSpeed"
        Me.pnlSpeed.Size = New System.Drawing.Size(400, 108)
        Me.pnlSpeed.TabIndex = 10
        '
        'lblJogNote
        '
        Me.lblJogNote.BackColor = System.Drawing.SystemColors.Info
        Me.lblJogNote.Location = New System.Drawing.Point(16, 88)
        Me.lblJogNote.Name = "lblJogNote"
        Me.lblJogNote.Size = New System.Drawing.Size(208, 14)
        Me.lblJogNote.TabIndex = 12
        Me.lblJogNote.Text = "note: 1% to 5% is incremental mode."
        '
        'lblSpeed
        '
        Me.lblSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSpeed.BackColor = System.Drawing.SystemColors.Info
        Me.lblSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeed.Location = New System.Drawing.Point(4, 0)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(388, 16)
        Me.lblSpeed.TabIndex = 11
        Me.lblSpeed.Text = "Jog Speed"
        Me.lblSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblJogSpeed
        '
        Me.lblJogSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJogSpeed.Location = New System.Drawing.Point(24, 24)
        Me.lblJogSpeed.Name = "lblJogSpeed"
        Me.lblJogSpeed.Size = New System.Drawing.Size(352, 18)
        Me.lblJogSpeed.TabIndex = 1
        Me.lblJogSpeed.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'tbSpeed
        '
        Me.tbSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSpeed.LargeChange = 2
        Me.tbSpeed.Location = New System.Drawing.Point(8, 40)
        Me.tbSpeed.Maximum = 100
        Me.tbSpeed.Minimum = 1
        Me.tbSpeed.Name = "tbSpeed"
        Me.tbSpeed.Size = New System.Drawing.Size(384, 45)
        Me.tbSpeed.TabIndex = 2
        Me.tbSpeed.TickFrequency = 6
        Me.tbSpeed.Value = 10
        '
        'pnlNameRobot
        '
        Me.pnlNameRobot.Controls.Add(Me.cbRobotSelect)
        Me.pnlNameRobot.Controls.Add(Me.lblName)
        Me.pnlNameRobot.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNameRobot.Location = New System.Drawing.Point(0, 0)
        Me.pnlNameRobot.Name = "pnlNameRobot"
        Me.pnlNameRobot.Size = New System.Drawing.Size(400, 32)
        Me.pnlNameRobot.TabIndex = 7
        '
        'cbRobotSelect
        '
        Me.cbRobotSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbRobotSelect.Location = New System.Drawing.Point(304, 8)
        Me.cbRobotSelect.Name = "cbRobotSelect"
        Me.cbRobotSelect.Size = New System.Drawing.Size(88, 21)
        Me.cbRobotSelect.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(8, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(272, 23)
        Me.lblName.TabIndex = 0
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerAutoUpdate
        '
        Me.TimerAutoUpdate.Interval = 500
        '
        'TimerJog
        '
        Me.TimerJog.Interval = 200
        '
        'pnlPower
        '
        Me.pnlPower.Controls.Add(Me.lblRobotStatus)
        Me.pnlPower.Controls.Add(Me.lblPowerStt)
        Me.pnlPower.Controls.Add(Me.btnDisablePower)
        Me.pnlPower.Controls.Add(Me.btnEnablePower)
        Me.pnlPower.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPower.Location = New System.Drawing.Point(0, 256)
        Me.pnlPower.Name = "pnlPower"
        Me.pnlPower.Size = New System.Drawing.Size(400, 88)
        Me.pnlPower.TabIndex = 11
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 200)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 12)
        Me.Label20.TabIndex = 55
        Me.Label20.Text = "% Torque"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 176)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 12)
        Me.Label19.TabIndex = 54
        Me.Label19.Text = "% Duty Cycle"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(352, 160)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 12)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "Jt6"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(304, 160)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 12)
        Me.Label14.TabIndex = 52
        Me.Label14.Text = "Jt5"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(256, 160)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 12)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "Jt4"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(208, 160)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 12)
        Me.Label16.TabIndex = 50
        Me.Label16.Text = "Jt3"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(160, 160)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 12)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "Jt2"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(112, 160)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 12)
        Me.Label18.TabIndex = 48
        Me.Label18.Text = "Jt1"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTrq5
        '
        Me.lblTrq5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrq5.Location = New System.Drawing.Point(304, 200)
        Me.lblTrq5.Name = "lblTrq5"
        Me.lblTrq5.Size = New System.Drawing.Size(40, 16)
        Me.lblTrq5.TabIndex = 41
        Me.lblTrq5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTrq4
        '
        Me.lblTrq4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrq4.Location = New System.Drawing.Point(256, 200)
        Me.lblTrq4.Name = "lblTrq4"
        Me.lblTrq4.Size = New System.Drawing.Size(40, 16)
        Me.lblTrq4.TabIndex = 40
        Me.lblTrq4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTrq6
        '
        Me.lblTrq6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrq6.Location = New System.Drawing.Point(352, 200)
        Me.lblTrq6.Name = "lblTrq6"
        Me.lblTrq6.Size = New System.Drawing.Size(40, 16)
        Me.lblTrq6.TabIndex = 39
        Me.lblTrq6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTrq3
        '
        Me.lblTrq3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrq3.Location = New System.Drawing.Point(208, 200)
        Me.lblTrq3.Name = "lblTrq3"
        Me.lblTrq3.Size = New System.Drawing.Size(40, 16)
        Me.lblTrq3.TabIndex = 38
        Me.lblTrq3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTrq2
        '
        Me.lblTrq2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrq2.Location = New System.Drawing.Point(160, 200)
        Me.lblTrq2.Name = "lblTrq2"
        Me.lblTrq2.Size = New System.Drawing.Size(40, 16)
        Me.lblTrq2.TabIndex = 37
        Me.lblTrq2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTrq1
        '
        Me.lblTrq1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrq1.Location = New System.Drawing.Point(112, 200)
        Me.lblTrq1.Name = "lblTrq1"
        Me.lblTrq1.Size = New System.Drawing.Size(40, 16)
        Me.lblTrq1.TabIndex = 36
        Me.lblTrq1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDuty5
        '
        Me.lblDuty5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuty5.Location = New System.Drawing.Point(304, 176)
        Me.lblDuty5.Name = "lblDuty5"
        Me.lblDuty5.Size = New System.Drawing.Size(40, 16)
        Me.lblDuty5.TabIndex = 35
        Me.lblDuty5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDuty4
        '
        Me.lblDuty4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuty4.Location = New System.Drawing.Point(256, 176)
        Me.lblDuty4.Name = "lblDuty4"
        Me.lblDuty4.Size = New System.Drawing.Size(40, 16)
        Me.lblDuty4.TabIndex = 34
        Me.lblDuty4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDuty6
        '
        Me.lblDuty6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuty6.Location = New System.Drawing.Point(352, 176)
        Me.lblDuty6.Name = "lblDuty6"
        Me.lblDuty6.Size = New System.Drawing.Size(40, 16)
        Me.lblDuty6.TabIndex = 33
        Me.lblDuty6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDuty3
        '
        Me.lblDuty3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuty3.Location = New System.Drawing.Point(208, 176)
        Me.lblDuty3.Name = "lblDuty3"
        Me.lblDuty3.Size = New System.Drawing.Size(40, 16)
        Me.lblDuty3.TabIndex = 32
        Me.lblDuty3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDuty2
        '
        Me.lblDuty2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuty2.Location = New System.Drawing.Point(160, 176)
        Me.lblDuty2.Name = "lblDuty2"
        Me.lblDuty2.Size = New System.Drawing.Size(40, 16)
        Me.lblDuty2.TabIndex = 31
        Me.lblDuty2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDuty1
        '
        Me.lblDuty1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuty1.Location = New System.Drawing.Point(112, 176)
        Me.lblDuty1.Name = "lblDuty1"
        Me.lblDuty1.Size = New System.Drawing.Size(40, 16)
        Me.lblDuty1.TabIndex = 30
        Me.lblDuty1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRobotStatus
        '
        Me.lblRobotStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRobotStatus.BackColor = System.Drawing.SystemColors.Info
        Me.lblRobotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRobotStatus.Location = New System.Drawing.Point(4, 4)
        Me.lblRobotStatus.Name = "lblRobotStatus"
        Me.lblRobotStatus.Size = New System.Drawing.Size(388, 16)
        Me.lblRobotStatus.TabIndex = 10
        Me.lblRobotStatus.Text = "Robot Status"
        Me.lblRobotStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPowerStt
        '
        Me.lblPowerStt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPowerStt.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblPowerStt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPowerStt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPowerStt.Location = New System.Drawing.Point(184, 24)
        Me.lblPowerStt.Name = "lblPowerStt"
        Me.lblPowerStt.Size = New System.Drawing.Size(208, 56)
        Me.lblPowerStt.TabIndex = 5
        Me.lblPowerStt.Text = "Off: switch on wait"
        Me.lblPowerStt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDisablePower
        '
        Me.btnDisablePower.BackColor = System.Drawing.SystemColors.Control
        Me.btnDisablePower.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisablePower.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDisablePower.Location = New System.Drawing.Point(8, 54)
        Me.btnDisablePower.Name = "btnDisablePower"
        Me.btnDisablePower.Size = New System.Drawing.Size(168, 26)
        Me.btnDisablePower.TabIndex = 4
        Me.btnDisablePower.Text = "Disable"
        '
        'btnEnablePower
        '
        Me.btnEnablePower.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnablePower.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnablePower.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEnablePower.Location = New System.Drawing.Point(8, 24)
        Me.btnEnablePower.Name = "btnEnablePower"
        Me.btnEnablePower.Size = New System.Drawing.Size(168, 26)
        Me.btnEnablePower.TabIndex = 3
        Me.btnEnablePower.Text = "Enable"
        '
        'pnlJog
        '
        Me.pnlJog.Controls.Add(Me.lblJogControl)
        Me.pnlJog.Controls.Add(Me.lbSelectAxis)
        Me.pnlJog.Controls.Add(Me.btnJogNegative)
        Me.pnlJog.Controls.Add(Me.btnJogPlus)
        Me.pnlJog.Controls.Add(Me.lblJogAxis)
        Me.pnlJog.Controls.Add(Me.lblSelectAxis)
        Me.pnlJog.Controls.Add(Me.btnWorld)
        Me.pnlJog.Controls.Add(Me.btnTool)
        Me.pnlJog.Controls.Add(Me.btnJoint)
        Me.pnlJog.Controls.Add(Me.btnFree)
        Me.pnlJog.Controls.Add(Me.btnComp)
        Me.pnlJog.Controls.Add(Me.lblError)
        Me.pnlJog.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlJog.Location = New System.Drawing.Point(0, 344)
        Me.pnlJog.Name = "pnlJog"
        Me.pnlJog.Size = New System.Drawing.Size(400, 164)
        Me.pnlJog.TabIndex = 9
        '
        'lblJogControl
        '
        Me.lblJogControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJogControl.BackColor = System.Drawing.SystemColors.Info
        Me.lblJogControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJogControl.Location = New System.Drawing.Point(4, 4)
        Me.lblJogControl.Name = "lblJogControl"
        Me.lblJogControl.Size = New System.Drawing.Size(388, 16)
        Me.lblJogControl.TabIndex = 10
        Me.lblJogControl.Text = "Jog Control"
        Me.lblJogControl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbSelectAxis
        '
        Me.lbSelectAxis.Items.AddRange(New Object() {"Select Jog Mode"})
        Me.lbSelectAxis.Location = New System.Drawing.Point(8, 68)
        Me.lbSelectAxis.Name = "lbSelectAxis"
        Me.lbSelectAxis.Size = New System.Drawing.Size(160, 69)
        Me.lbSelectAxis.TabIndex = 4
        '
        'btnJogNegative
        '
        Me.btnJogNegative.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnJogNegative.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnJogNegative.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJogNegative.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnJogNegative.Location = New System.Drawing.Point(176, 106)
        Me.btnJogNegative.Name = "btnJogNegative"
        Me.btnJogNegative.Size = New System.Drawing.Size(216, 34)
        Me.btnJogNegative.TabIndex = 3
        Me.btnJogNegative.Text = "-"
        '
        'btnJogPlus
        '
        Me.btnJogPlus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnJogPlus.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnJogPlus.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJogPlus.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnJogPlus.Location = New System.Drawing.Point(176, 68)
        Me.btnJogPlus.Name = "btnJogPlus"
        Me.btnJogPlus.Size = New System.Drawing.Size(216, 34)
        Me.btnJogPlus.TabIndex = 2
        Me.btnJogPlus.Text = "+"
        '
        'lblJogAxis
        '
        Me.lblJogAxis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJogAxis.Location = New System.Drawing.Point(168, 52)
        Me.lblJogAxis.Name = "lblJogAxis"
        Me.lblJogAxis.Size = New System.Drawing.Size(224, 16)
        Me.lblJogAxis.TabIndex = 1
        Me.lblJogAxis.Text = "Jog Axis"
        Me.lblJogAxis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSelectAxis
        '
        Me.lblSelectAxis.Location = New System.Drawing.Point(12, 52)
        Me.lblSelectAxis.Name = "lblSelectAxis"
        Me.lblSelectAxis.Size = New System.Drawing.Size(140, 16)
        Me.lblSelectAxis.TabIndex = 0
        Me.lblSelectAxis.Text = "Select Axis/Joint"
        Me.lblSelectAxis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnWorld
        '
        Me.btnWorld.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnWorld.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWorld.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnWorld.Location = New System.Drawing.Point(84, 24)
        Me.btnWorld.Name = "btnWorld"
        Me.btnWorld.Size = New System.Drawing.Size(72, 21)
        Me.btnWorld.TabIndex = 1
        Me.btnWorld.Text = "World"
        '
        'btnTool
        '
        Me.btnTool.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnTool.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTool.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnTool.Location = New System.Drawing.Point(160, 24)
        Me.btnTool.Name = "btnTool"
        Me.btnTool.Size = New System.Drawing.Size(72, 21)
        Me.btnTool.TabIndex = 2
        Me.btnTool.Text = "Tool"
        '
        'btnJoint
        '
        Me.btnJoint.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnJoint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJoint.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnJoint.Location = New System.Drawing.Point(236, 24)
        Me.btnJoint.Name = "btnJoint"
        Me.btnJoint.Size = New System.Drawing.Size(72, 21)
        Me.btnJoint.TabIndex = 3
        Me.btnJoint.Text = "Joint"
        '
        'btnFree
        '
        Me.btnFree.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnFree.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFree.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnFree.Location = New System.Drawing.Point(312, 24)
        Me.btnFree.Name = "btnFree"
        Me.btnFree.Size = New System.Drawing.Size(72, 21)
        Me.btnFree.TabIndex = 4
        Me.btnFree.Text = "Free"
        '
        'btnComp
        '
        Me.btnComp.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnComp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnComp.Location = New System.Drawing.Point(8, 24)
        Me.btnComp.Name = "btnComp"
        Me.btnComp.Size = New System.Drawing.Size(72, 21)
        Me.btnComp.TabIndex = 0
        Me.btnComp.Text = "Computer"
        '
        'lblError
        '
        Me.lblError.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblError.Location = New System.Drawing.Point(8, 144)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(384, 16)
        Me.lblError.TabIndex = 11
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMode
        '
        Me.pnlMode.Controls.Add(Me.Label22)
        Me.pnlMode.Controls.Add(Me.Label23)
        Me.pnlMode.Controls.Add(Me.Label24)
        Me.pnlMode.Controls.Add(Me.Label25)
        Me.pnlMode.Controls.Add(Me.Label26)
        Me.pnlMode.Controls.Add(Me.Label27)
        Me.pnlMode.Controls.Add(Me.lblTpitch)
        Me.pnlMode.Controls.Add(Me.lblTyaw)
        Me.pnlMode.Controls.Add(Me.lblTroll)
        Me.pnlMode.Controls.Add(Me.lblTz)
        Me.pnlMode.Controls.Add(Me.lblTy)
        Me.pnlMode.Controls.Add(Me.lblTx)
        Me.pnlMode.Controls.Add(Me.lblRobotTool)
        Me.pnlMode.Controls.Add(Me.Label12)
        Me.pnlMode.Controls.Add(Me.Label11)
        Me.pnlMode.Controls.Add(Me.Label10)
        Me.pnlMode.Controls.Add(Me.Label9)
        Me.pnlMode.Controls.Add(Me.Label8)
        Me.pnlMode.Controls.Add(Me.Label7)
        Me.pnlMode.Controls.Add(Me.Label6)
        Me.pnlMode.Controls.Add(Me.Label5)
        Me.pnlMode.Controls.Add(Me.Label4)
        Me.pnlMode.Controls.Add(Me.Label3)
        Me.pnlMode.Controls.Add(Me.Label2)
        Me.pnlMode.Controls.Add(Me.Label1)
        Me.pnlMode.Controls.Add(Me.lblJt5)
        Me.pnlMode.Controls.Add(Me.lblJt4)
        Me.pnlMode.Controls.Add(Me.lblJt6)
        Me.pnlMode.Controls.Add(Me.lblJt3)
        Me.pnlMode.Controls.Add(Me.lblJt2)
        Me.pnlMode.Controls.Add(Me.lblJt1)
        Me.pnlMode.Controls.Add(Me.lblPitchPos)
        Me.pnlMode.Controls.Add(Me.lblYawPos)
        Me.pnlMode.Controls.Add(Me.lblRobotPosition)
        Me.pnlMode.Controls.Add(Me.lblRollPos)
        Me.pnlMode.Controls.Add(Me.lblZpos)
        Me.pnlMode.Controls.Add(Me.lblYpos)
        Me.pnlMode.Controls.Add(Me.lblXpos)
        Me.pnlMode.Controls.Add(Me.lblDuty5)
        Me.pnlMode.Controls.Add(Me.lblDuty1)
        Me.pnlMode.Controls.Add(Me.Label20)
        Me.pnlMode.Controls.Add(Me.lblDuty4)
        Me.pnlMode.Controls.Add(Me.Label19)
        Me.pnlMode.Controls.Add(Me.lblDuty6)
        Me.pnlMode.Controls.Add(Me.Label13)
        Me.pnlMode.Controls.Add(Me.lblDuty2)
        Me.pnlMode.Controls.Add(Me.Label14)
        Me.pnlMode.Controls.Add(Me.Label15)
        Me.pnlMode.Controls.Add(Me.Label16)
        Me.pnlMode.Controls.Add(Me.Label17)
        Me.pnlMode.Controls.Add(Me.Label18)
        Me.pnlMode.Controls.Add(Me.lblTrq5)
        Me.pnlMode.Controls.Add(Me.lblTrq4)
        Me.pnlMode.Controls.Add(Me.lblTrq6)
        Me.pnlMode.Controls.Add(Me.lblTrq3)
        Me.pnlMode.Controls.Add(Me.lblTrq2)
        Me.pnlMode.Controls.Add(Me.lblTrq1)
        Me.pnlMode.Controls.Add(Me.lblDuty3)
        Me.pnlMode.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMode.Location = New System.Drawing.Point(0, 32)
        Me.pnlMode.Name = "pnlMode"
        Me.pnlMode.Size = New System.Drawing.Size(400, 224)
        Me.pnlMode.TabIndex = 8
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(328, 115)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 12)
        Me.Label22.TabIndex = 42
        Me.Label22.Text = "Roll"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(264, 115)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 12)
        Me.Label23.TabIndex = 41
        Me.Label23.Text = "Pitch"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(200, 115)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 12)
        Me.Label24.TabIndex = 40
        Me.Label24.Text = "Yaw"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(136, 115)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 12)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "Z"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(72, 115)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 12)
        Me.Label26.TabIndex = 38
        Me.Label26.Text = "Y"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 115)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 12)
        Me.Label27.TabIndex = 37
        Me.Label27.Text = "X"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTpitch
        '
        Me.lblTpitch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTpitch.Location = New System.Drawing.Point(264, 128)
        Me.lblTpitch.Name = "lblTpitch"
        Me.lblTpitch.Size = New System.Drawing.Size(64, 16)
        Me.lblTpitch.TabIndex = 36
        Me.lblTpitch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTyaw
        '
        Me.lblTyaw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTyaw.Location = New System.Drawing.Point(200, 128)
        Me.lblTyaw.Name = "lblTyaw"
        Me.lblTyaw.Size = New System.Drawing.Size(64, 16)
        Me.lblTyaw.TabIndex = 35
        Me.lblTyaw.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTroll
        '
        Me.lblTroll.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTroll.Location = New System.Drawing.Point(328, 128)
        Me.lblTroll.Name = "lblTroll"
        Me.lblTroll.Size = New System.Drawing.Size(64, 16)
        Me.lblTroll.TabIndex = 34
        Me.lblTroll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTz
        '
        Me.lblTz.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTz.Location = New System.Drawing.Point(136, 128)
        Me.lblTz.Name = "lblTz"
        Me.lblTz.Size = New System.Drawing.Size(64, 16)
        Me.lblTz.TabIndex = 33
        Me.lblTz.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTy
        '
        Me.lblTy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTy.Location = New System.Drawing.Point(72, 128)
        Me.lblTy.Name = "lblTy"
        Me.lblTy.Size = New System.Drawing.Size(64, 16)
        Me.lblTy.TabIndex = 32
        Me.lblTy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTx
        '
        Me.lblTx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTx.Location = New System.Drawing.Point(8, 128)
        Me.lblTx.Name = "lblTx"
        Me.lblTx.Size = New System.Drawing.Size(64, 16)
        Me.lblTx.TabIndex = 31
        Me.lblTx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRobotTool
        '
        Me.lblRobotTool.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRobotTool.BackColor = System.Drawing.SystemColors.Info
        Me.lblRobotTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRobotTool.Location = New System.Drawing.Point(6, 96)
        Me.lblRobotTool.Name = "lblRobotTool"
        Me.lblRobotTool.Size = New System.Drawing.Size(388, 16)
        Me.lblRobotTool.TabIndex = 30
        Me.lblRobotTool.Text = "Tool Trans"
        Me.lblRobotTool.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(328, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 12)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Jt6"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(264, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 12)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Jt5"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(200, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 12)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Jt4"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(136, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 12)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Jt3"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(72, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 12)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Jt2"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 12)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Jt1"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(328, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 12)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Roll"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(264, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 12)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Pitch"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(200, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 12)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Yaw"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(136, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 12)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Z"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(72, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Y"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 12)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "X"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblJt5
        '
        Me.lblJt5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt5.Location = New System.Drawing.Point(264, 68)
        Me.lblJt5.Name = "lblJt5"
        Me.lblJt5.Size = New System.Drawing.Size(64, 16)
        Me.lblJt5.TabIndex = 17
        Me.lblJt5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt4
        '
        Me.lblJt4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt4.Location = New System.Drawing.Point(200, 68)
        Me.lblJt4.Name = "lblJt4"
        Me.lblJt4.Size = New System.Drawing.Size(64, 16)
        Me.lblJt4.TabIndex = 16
        Me.lblJt4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt6
        '
        Me.lblJt6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt6.Location = New System.Drawing.Point(328, 68)
        Me.lblJt6.Name = "lblJt6"
        Me.lblJt6.Size = New System.Drawing.Size(64, 16)
        Me.lblJt6.TabIndex = 15
        Me.lblJt6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt3
        '
        Me.lblJt3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt3.Location = New System.Drawing.Point(136, 68)
        Me.lblJt3.Name = "lblJt3"
        Me.lblJt3.Size = New System.Drawing.Size(64, 16)
        Me.lblJt3.TabIndex = 14
        Me.lblJt3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt2
        '
        Me.lblJt2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt2.Location = New System.Drawing.Point(72, 68)
        Me.lblJt2.Name = "lblJt2"
        Me.lblJt2.Size = New System.Drawing.Size(64, 16)
        Me.lblJt2.TabIndex = 13
        Me.lblJt2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJt1
        '
        Me.lblJt1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJt1.Location = New System.Drawing.Point(8, 68)
        Me.lblJt1.Name = "lblJt1"
        Me.lblJt1.Size = New System.Drawing.Size(64, 16)
        Me.lblJt1.TabIndex = 12
        Me.lblJt1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPitchPos
        '
        Me.lblPitchPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPitchPos.Location = New System.Drawing.Point(264, 36)
        Me.lblPitchPos.Name = "lblPitchPos"
        Me.lblPitchPos.Size = New System.Drawing.Size(64, 16)
        Me.lblPitchPos.TabIndex = 11
        Me.lblPitchPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYawPos
        '
        Me.lblYawPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYawPos.Location = New System.Drawing.Point(200, 36)
        Me.lblYawPos.Name = "lblYawPos"
        Me.lblYawPos.Size = New System.Drawing.Size(64, 16)
        Me.lblYawPos.TabIndex = 10
        Me.lblYawPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRobotPosition
        '
        Me.lblRobotPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRobotPosition.BackColor = System.Drawing.SystemColors.Info
        Me.lblRobotPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRobotPosition.Location = New System.Drawing.Point(4, 4)
        Me.lblRobotPosition.Name = "lblRobotPosition"
        Me.lblRobotPosition.Size = New System.Drawing.Size(388, 16)
        Me.lblRobotPosition.TabIndex = 9
        Me.lblRobotPosition.Text = "Position"
        Me.lblRobotPosition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRollPos
        '
        Me.lblRollPos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRollPos.Location = New System.Drawing.Point(328, 36)
        Me.lblRollPos.Name = "lblRollPos"
        Me.lblRollPos.Size = New System.Drawing.Size(64, 16)
        Me.lblRollPos.TabIndex = 8
        Me.lblRollPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblZpos
        '
        Me.lblZpos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZpos.Location = New System.Drawing.Point(136, 36)
        Me.lblZpos.Name = "lblZpos"
        Me.lblZpos.Size = New System.Drawing.Size(64, 16)
        Me.lblZpos.TabIndex = 7
        Me.lblZpos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYpos
        '
        Me.lblYpos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYpos.Location = New System.Drawing.Point(72, 36)
        Me.lblYpos.Name = "lblYpos"
        Me.lblYpos.Size = New System.Drawing.Size(64, 16)
        Me.lblYpos.TabIndex = 6
        Me.lblYpos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblXpos
        '
        Me.lblXpos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblXpos.Location = New System.Drawing.Point(8, 36)
        Me.lblXpos.Name = "lblXpos"
        Me.lblXpos.Size = New System.Drawing.Size(64, 16)
        Me.lblXpos.TabIndex = 5
        Me.lblXpos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlRobotSpeed
        '
        Me.pnlRobotSpeed.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRobotSpeed.Location = New System.Drawing.Point(0, 616)
        Me.pnlRobotSpeed.Name = "pnlRobotSpeed"
        Me.pnlRobotSpeed.Size = New System.Drawing.Size(400, 64)
        Me.pnlRobotSpeed.TabIndex = 12
        '
        'JogControl
        '
        Me.Controls.Add(Me.pnlRobotSpeed)
        Me.Controls.Add(Me.pnlSpeed)
        Me.Controls.Add(Me.pnlJog)
        Me.Controls.Add(Me.pnlPower)
        Me.Controls.Add(Me.pnlMode)
        Me.Controls.Add(Me.pnlNameRobot)
        Me.Name = "JogControl"
        Me.Size = New System.Drawing.Size(400, 640)
        Me.pnlSpeed.ResumeLayout(False)
        CType(Me.tbSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNameRobot.ResumeLayout(False)
        Me.pnlPower.ResumeLayout(False)
        Me.pnlJog.ResumeLayout(False)
        Me.pnlMode.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
