<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RobotDefinition
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblRob1NumAxis As System.Windows.Forms.Label
    Friend WithEvents lblRob1Kmod As System.Windows.Forms.Label
    Friend WithEvents gbSel As System.Windows.Forms.GroupBox
    Friend WithEvents cbRobKmod As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbSel = New System.Windows.Forms.GroupBox
        Me.lblRobName = New System.Windows.Forms.Label
        Me.txtRobName = New System.Windows.Forms.TextBox
        Me.lblRob1NumAxis = New System.Windows.Forms.Label
        Me.lblRob1Kmod = New System.Windows.Forms.Label
        Me.cbRobNumAxes = New System.Windows.Forms.ComboBox
        Me.cbRobKmod = New System.Windows.Forms.ComboBox
        Me.gbSel.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSel
        '
        Me.gbSel.Controls.Add(Me.lblRobName)
        Me.gbSel.Controls.Add(Me.txtRobName)
        Me.gbSel.Controls.Add(Me.lblRob1NumAxis)
        Me.gbSel.Controls.Add(Me.lblRob1Kmod)
        Me.gbSel.Controls.Add(Me.cbRobNumAxes)
        Me.gbSel.Controls.Add(Me.cbRobKmod)
        Me.gbSel.Location = New System.Drawing.Point(4, 0)
        Me.gbSel.Name = "gbSel"
        Me.gbSel.Size = New System.Drawing.Size(232, 82)
        Me.gbSel.TabIndex = 3
        Me.gbSel.TabStop = False
        Me.gbSel.Text = " Robot 1 "
        '
        'lblRobName
        '
        Me.lblRobName.Location = New System.Drawing.Point(16, 19)
        Me.lblRobName.Name = "lblRobName"
        Me.lblRobName.Size = New System.Drawing.Size(56, 16)
        Me.lblRobName.TabIndex = 5
        Me.lblRobName.Text = "Name:"
        Me.lblRobName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRobName
        '
        Me.txtRobName.Location = New System.Drawing.Point(86, 16)
        Me.txtRobName.Name = "txtRobName"
        Me.txtRobName.Size = New System.Drawing.Size(128, 20)
        Me.txtRobName.TabIndex = 0
        Me.txtRobName.Text = ""
        '
        'lblRob1NumAxis
        '
        Me.lblRob1NumAxis.Location = New System.Drawing.Point(160, 36)
        Me.lblRob1NumAxis.Name = "lblRob1NumAxis"
        Me.lblRob1NumAxis.Size = New System.Drawing.Size(56, 16)
        Me.lblRob1NumAxis.TabIndex = 3
        Me.lblRob1NumAxis.Text = "Num Axes"
        Me.lblRob1NumAxis.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblRob1Kmod
        '
        Me.lblRob1Kmod.Location = New System.Drawing.Point(16, 36)
        Me.lblRob1Kmod.Name = "lblRob1Kmod"
        Me.lblRob1Kmod.Size = New System.Drawing.Size(100, 16)
        Me.lblRob1Kmod.TabIndex = 2
        Me.lblRob1Kmod.Text = "Kinematic"
        Me.lblRob1Kmod.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbRobNumAxes
        '
        Me.cbRobNumAxes.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cbRobNumAxes.Location = New System.Drawing.Point(160, 52)
        Me.cbRobNumAxes.Name = "cbRobNumAxes"
        Me.cbRobNumAxes.Size = New System.Drawing.Size(56, 21)
        Me.cbRobNumAxes.TabIndex = 2
        Me.cbRobNumAxes.Text = "4"
        '
        'cbRobKmod
        '
        Me.cbRobKmod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRobKmod.Items.AddRange(New Object() {"Joint Only", "XYZTheta Robot", "XYZ Robot Plus Extra Axis", "4-Axis Yaw (RPRR)", "4-Axis Delta", "Encoder Only", "Enhanced XYZTheta", "SCARA", "5/6 Axis Articulated", "*Unknown*"})
        Me.cbRobKmod.Location = New System.Drawing.Point(16, 52)
        Me.cbRobKmod.Name = "cbRobKmod"
        Me.cbRobKmod.Size = New System.Drawing.Size(136, 21)
        Me.cbRobKmod.TabIndex = 1
        '
        'RobotDefinition
        '
        Me.Controls.Add(Me.gbSel)
        Me.Name = "RobotDefinition"
        Me.Size = New System.Drawing.Size(240, 88)
        Me.gbSel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtRobName As System.Windows.Forms.TextBox
    Friend WithEvents lblRobName As System.Windows.Forms.Label
    Friend WithEvents cbRobNumAxes As System.Windows.Forms.ComboBox


End Class
