<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LimitMethodSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblHomeMethodMain As System.Windows.Forms.Label
    Friend WithEvents cbLimitInput As System.Windows.Forms.ComboBox
    Friend WithEvents cbHome As System.Windows.Forms.ComboBox
    Friend WithEvents cbLower As System.Windows.Forms.ComboBox
    Friend WithEvents cbUpper As System.Windows.Forms.ComboBox
    Friend WithEvents lblAxis As System.Windows.Forms.Label
    Friend WithEvents lblHome As System.Windows.Forms.Label
    Friend WithEvents lblNegative As System.Windows.Forms.Label
    Friend WithEvents lblPositive As System.Windows.Forms.Label
    Friend WithEvents txt10122 As System.Windows.Forms.TextBox
    Friend WithEvents txt10123 As System.Windows.Forms.TextBox
    Friend WithEvents txt10124 As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbLimitInput = New System.Windows.Forms.ComboBox
        Me.lblHomeMethodMain = New System.Windows.Forms.Label
        Me.cbHome = New System.Windows.Forms.ComboBox
        Me.cbLower = New System.Windows.Forms.ComboBox
        Me.cbUpper = New System.Windows.Forms.ComboBox
        Me.lblHome = New System.Windows.Forms.Label
        Me.lblNegative = New System.Windows.Forms.Label
        Me.lblPositive = New System.Windows.Forms.Label
        Me.lblAxis = New System.Windows.Forms.Label
        Me.txt10122 = New System.Windows.Forms.TextBox
        Me.txt10123 = New System.Windows.Forms.TextBox
        Me.txt10124 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cbLimitInput
        '
        Me.cbLimitInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLimitInput.Items.AddRange(New Object() {"Use dedicated limit and home switch input (single ended encodor)", "Use Digital I/O inputs for limits", "Use hard stop detection"})
        Me.cbLimitInput.Location = New System.Drawing.Point(64, 16)
        Me.cbLimitInput.Name = "cbLimitInput"
        Me.cbLimitInput.Size = New System.Drawing.Size(160, 21)
        Me.cbLimitInput.TabIndex = 0
        '
        'lblHomeMethodMain
        '
        Me.lblHomeMethodMain.Location = New System.Drawing.Point(72, 0)
        Me.lblHomeMethodMain.Name = "lblHomeMethodMain"
        Me.lblHomeMethodMain.Size = New System.Drawing.Size(144, 16)
        Me.lblHomeMethodMain.TabIndex = 16
        Me.lblHomeMethodMain.Text = "Limit Switch Method"
        Me.lblHomeMethodMain.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cbHome
        '
        Me.cbHome.Items.AddRange(New Object() {"Homing 3rd Party Absolute Encoder", "Homing PreciseFlex Pseudo Absolute Encoder", "Homing to the Hard Limits Stop", "Homing off the Negative Lmit Switch", "Homing off the Positive Limit Switch", "Homing off the Positive Hime Switch and Index Pulse", "Homing off the Negative Home Switch and Index Pulse", "Homing without an Index Pulse", "Homing on the Index Pulse", "Homing on the Currnet Position"})
        Me.cbHome.Location = New System.Drawing.Point(224, 16)
        Me.cbHome.Name = "cbHome"
        Me.cbHome.Size = New System.Drawing.Size(88, 21)
        Me.cbHome.TabIndex = 1
        Me.cbHome.Text = "Active High"
        '
        'cbLower
        '
        Me.cbLower.Items.AddRange(New Object() {"Homing 3rd Party Absolute Encoder", "Homing PreciseFlex Pseudo Absolute Encoder", "Homing to the Hard Limits Stop", "Homing off the Negative Lmit Switch", "Homing off the Positive Limit Switch", "Homing off the Positive Hime Switch and Index Pulse", "Homing off the Negative Home Switch and Index Pulse", "Homing without an Index Pulse", "Homing on the Index Pulse", "Homing on the Currnet Position"})
        Me.cbLower.Location = New System.Drawing.Point(400, 16)
        Me.cbLower.Name = "cbLower"
        Me.cbLower.Size = New System.Drawing.Size(88, 21)
        Me.cbLower.TabIndex = 3
        Me.cbLower.Text = "Active High"
        '
        'cbUpper
        '
        Me.cbUpper.Items.AddRange(New Object() {"Homing 3rd Party Absolute Encoder", "Homing PreciseFlex Pseudo Absolute Encoder", "Homing to the Hard Limits Stop", "Homing off the Negative Lmit Switch", "Homing off the Positive Limit Switch", "Homing off the Positive Hime Switch and Index Pulse", "Homing off the Negative Home Switch and Index Pulse", "Homing without an Index Pulse", "Homing on the Index Pulse", "Homing on the Currnet Position"})
        Me.cbUpper.Location = New System.Drawing.Point(312, 16)
        Me.cbUpper.Name = "cbUpper"
        Me.cbUpper.Size = New System.Drawing.Size(88, 21)
        Me.cbUpper.TabIndex = 2
        Me.cbUpper.Text = "Active High"
        '
        'lblHome
        '
        Me.lblHome.Location = New System.Drawing.Point(224, 0)
        Me.lblHome.Name = "lblHome"
        Me.lblHome.Size = New System.Drawing.Size(80, 16)
        Me.lblHome.TabIndex = 20
        Me.lblHome.Text = "Home"
        Me.lblHome.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNegative
        '
        Me.lblNegative.Location = New System.Drawing.Point(400, 0)
        Me.lblNegative.Name = "lblNegative"
        Me.lblNegative.Size = New System.Drawing.Size(80, 16)
        Me.lblNegative.TabIndex = 21
        Me.lblNegative.Text = "Negative"
        Me.lblNegative.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblPositive
        '
        Me.lblPositive.Location = New System.Drawing.Point(312, 0)
        Me.lblPositive.Name = "lblPositive"
        Me.lblPositive.Size = New System.Drawing.Size(80, 16)
        Me.lblPositive.TabIndex = 22
        Me.lblPositive.Text = "Positive"
        Me.lblPositive.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAxis
        '
        Me.lblAxis.Location = New System.Drawing.Point(0, 18)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.Size = New System.Drawing.Size(56, 16)
        Me.lblAxis.TabIndex = 23
        Me.lblAxis.Text = "Axis 1"
        Me.lblAxis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt10122
        '
        Me.txt10122.Location = New System.Drawing.Point(224, 16)
        Me.txt10122.Name = "txt10122"
        Me.txt10122.Size = New System.Drawing.Size(88, 20)
        Me.txt10122.TabIndex = 24
        Me.txt10122.Text = ""
        Me.txt10122.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt10123
        '
        Me.txt10123.Location = New System.Drawing.Point(312, 16)
        Me.txt10123.Name = "txt10123"
        Me.txt10123.Size = New System.Drawing.Size(88, 20)
        Me.txt10123.TabIndex = 25
        Me.txt10123.Text = ""
        Me.txt10123.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt10124
        '
        Me.txt10124.Location = New System.Drawing.Point(400, 16)
        Me.txt10124.Name = "txt10124"
        Me.txt10124.Size = New System.Drawing.Size(88, 20)
        Me.txt10124.TabIndex = 26
        Me.txt10124.Text = ""
        Me.txt10124.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LimitMethodSelect
        '
        Me.Controls.Add(Me.cbLimitInput)
        Me.Controls.Add(Me.txt10124)
        Me.Controls.Add(Me.txt10123)
        Me.Controls.Add(Me.txt10122)
        Me.Controls.Add(Me.lblAxis)
        Me.Controls.Add(Me.lblPositive)
        Me.Controls.Add(Me.lblNegative)
        Me.Controls.Add(Me.lblHome)
        Me.Controls.Add(Me.cbUpper)
        Me.Controls.Add(Me.cbLower)
        Me.Controls.Add(Me.cbHome)
        Me.Controls.Add(Me.lblHomeMethodMain)
        Me.Name = "LimitMethodSelect"
        Me.Size = New System.Drawing.Size(496, 40)
        Me.ResumeLayout(False)

    End Sub

End Class
