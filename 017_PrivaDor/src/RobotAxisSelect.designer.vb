<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RobotAxisSelect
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

    Friend WithEvents gbRobotAxis As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbRobotSel As System.Windows.Forms.ComboBox
    Friend WithEvents lblSelAxis As System.Windows.Forms.Label
    Friend WithEvents cbAxisSel As System.Windows.Forms.ComboBox
    Friend WithEvents lblAxisState As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbRobotAxis = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cbRobotSel = New System.Windows.Forms.ComboBox
        Me.lblSelAxis = New System.Windows.Forms.Label
        Me.cbAxisSel = New System.Windows.Forms.ComboBox
        Me.lblAxisState = New System.Windows.Forms.Label
        Me.gbRobotAxis.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbRobotAxis
        '
        Me.gbRobotAxis.Controls.Add(Me.lblAxisState)
        Me.gbRobotAxis.Controls.Add(Me.Label16)
        Me.gbRobotAxis.Controls.Add(Me.cbRobotSel)
        Me.gbRobotAxis.Controls.Add(Me.lblSelAxis)
        Me.gbRobotAxis.Controls.Add(Me.cbAxisSel)
        Me.gbRobotAxis.Location = New System.Drawing.Point(0, 0)
        Me.gbRobotAxis.Name = "gbRobotAxis"
        Me.gbRobotAxis.Size = New System.Drawing.Size(240, 112)
        Me.gbRobotAxis.TabIndex = 23
        Me.gbRobotAxis.TabStop = False
        Me.gbRobotAxis.Text = " Robot and Axis Select "
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(20, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(168, 16)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Select Robot"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbRobotSel
        '
        Me.cbRobotSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRobotSel.Items.AddRange(New Object() {"Robot 1"})
        Me.cbRobotSel.Location = New System.Drawing.Point(20, 32)
        Me.cbRobotSel.Name = "cbRobotSel"
        Me.cbRobotSel.Size = New System.Drawing.Size(204, 21)
        Me.cbRobotSel.TabIndex = 15
        '
        'lblSelAxis
        '
        Me.lblSelAxis.Location = New System.Drawing.Point(20, 56)
        Me.lblSelAxis.Name = "lblSelAxis"
        Me.lblSelAxis.Size = New System.Drawing.Size(168, 16)
        Me.lblSelAxis.TabIndex = 19
        Me.lblSelAxis.Text = "Select Axis"
        Me.lblSelAxis.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbAxisSel
        '
        Me.cbAxisSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAxisSel.Items.AddRange(New Object() {"Robot 1"})
        Me.cbAxisSel.Location = New System.Drawing.Point(20, 72)
        Me.cbAxisSel.Name = "cbAxisSel"
        Me.cbAxisSel.Size = New System.Drawing.Size(204, 21)
        Me.cbAxisSel.TabIndex = 18
        '
        'lblAxisState
        '
        Me.lblAxisState.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxisState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxisState.Location = New System.Drawing.Point(8, 96)
        Me.lblAxisState.Name = "lblAxisState"
        Me.lblAxisState.Size = New System.Drawing.Size(224, 11)
        Me.lblAxisState.TabIndex = 20
        Me.lblAxisState.Text = "*Note this axis cannot be modified"
        '
        'RobotAxisSelect
        '
        Me.Controls.Add(Me.gbRobotAxis)
        Me.Name = "RobotAxisSelect"
        Me.Size = New System.Drawing.Size(240, 112)
        Me.gbRobotAxis.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
