<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RobotKineSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblRob1Kmod As System.Windows.Forms.Label
    Friend WithEvents gbSel As System.Windows.Forms.GroupBox
    Friend WithEvents txtRobName As System.Windows.Forms.TextBox
    Friend WithEvents lblRobName As System.Windows.Forms.Label
    Friend WithEvents cbKineSelect As System.Windows.Forms.ComboBox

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
        Me.lblRob1Kmod = New System.Windows.Forms.Label
        Me.cbKineSelect = New System.Windows.Forms.ComboBox
        Me.gbSel.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSel
        '
        Me.gbSel.Controls.Add(Me.lblRobName)
        Me.gbSel.Controls.Add(Me.txtRobName)
        Me.gbSel.Controls.Add(Me.lblRob1Kmod)
        Me.gbSel.Controls.Add(Me.cbKineSelect)
        Me.gbSel.Location = New System.Drawing.Point(4, 0)
        Me.gbSel.Name = "gbSel"
        Me.gbSel.Size = New System.Drawing.Size(228, 88)
        Me.gbSel.TabIndex = 3
        Me.gbSel.TabStop = False
        Me.gbSel.Text = " Robot 1 "
        '
        'lblRobName
        '
        Me.lblRobName.Location = New System.Drawing.Point(16, 19)
        Me.lblRobName.Name = "lblRobName"
        Me.lblRobName.Size = New System.Drawing.Size(48, 16)
        Me.lblRobName.TabIndex = 5
        Me.lblRobName.Text = "Name:"
        Me.lblRobName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRobName
        '
        Me.txtRobName.Location = New System.Drawing.Point(64, 16)
        Me.txtRobName.Name = "txtRobName"
        Me.txtRobName.Size = New System.Drawing.Size(152, 22)
        Me.txtRobName.TabIndex = 0
        Me.txtRobName.Text = ""
        '
        'lblRob1Kmod
        '
        Me.lblRob1Kmod.Location = New System.Drawing.Point(16, 40)
        Me.lblRob1Kmod.Name = "lblRob1Kmod"
        Me.lblRob1Kmod.Size = New System.Drawing.Size(100, 16)
        Me.lblRob1Kmod.TabIndex = 2
        Me.lblRob1Kmod.Text = "Kinematic type"
        Me.lblRob1Kmod.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbKineSelect
        '
        Me.cbKineSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKineSelect.Items.AddRange(New Object() {"*Unknown*", "Joints-only", "Cartesian XYZ etc."})
        Me.cbKineSelect.Location = New System.Drawing.Point(16, 56)
        Me.cbKineSelect.Name = "cbKineSelect"
        Me.cbKineSelect.Size = New System.Drawing.Size(200, 24)
        Me.cbKineSelect.TabIndex = 1
        '
        'RobotKineSelect
        '
        Me.Controls.Add(Me.gbSel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Name = "RobotKineSelect"
        Me.Size = New System.Drawing.Size(240, 96)
        Me.gbSel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
