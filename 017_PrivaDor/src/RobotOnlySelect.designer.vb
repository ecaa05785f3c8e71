<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RobotOnlySelect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents gbRobotAxis As System.Windows.Forms.GroupBox
    Friend WithEvents cbRobotSel As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbRobotAxis = New System.Windows.Forms.GroupBox()
        Me.cbRobotSel = New System.Windows.Forms.ComboBox()
        Me.gbRobotAxis.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbRobotAxis
        '
        Me.gbRobotAxis.Controls.Add(Me.cbRobotSel)
        Me.gbRobotAxis.Location = New System.Drawing.Point(0, 0)
        Me.gbRobotAxis.Name = "gbRobotAxis"
        Me.gbRobotAxis.Size = New System.Drawing.Size(240, 48)
        Me.gbRobotAxis.TabIndex = 23
        Me.gbRobotAxis.TabStop = False
        Me.gbRobotAxis.Text = " Robot Select "
        '
        'cbRobotSel
        '
        Me.cbRobotSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRobotSel.Items.AddRange(New Object() {"Robot 1"})
        Me.cbRobotSel.Location = New System.Drawing.Point(16, 16)
        Me.cbRobotSel.Name = "cbRobotSel"
        Me.cbRobotSel.Size = New System.Drawing.Size(216, 21)
        Me.cbRobotSel.TabIndex = 15
        '
        'RobotOnlySelect
        '
        Me.Controls.Add(Me.gbRobotAxis)
        Me.Name = "RobotOnlySelect"
        Me.Size = New System.Drawing.Size(240, 48)
        Me.gbRobotAxis.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
