Partial Class AxesOnlySelect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents gbRobotAxis As System.Windows.Forms.GroupBox
    Friend WithEvents cbAxisSel As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.gbRobotAxis = New System.Windows.Forms.GroupBox()
        Me.cbAxisSel = New System.Windows.Forms.ComboBox()
        Me.gbRobotAxis.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbRobotAxis
        '
        Me.gbRobotAxis.Controls.Add(Me.cbAxisSel)
        Me.gbRobotAxis.Location = New System.Drawing.Point(0, 0)
        Me.gbRobotAxis.Name = "gbRobotAxis"
        Me.gbRobotAxis.Size = New System.Drawing.Size(240, 48)
        Me.gbRobotAxis.TabIndex = 23
        Me.gbRobotAxis.TabStop = False
        Me.gbRobotAxis.Text = " Axis Select "
        '
        'cbAxisSel
        '
        Me.cbAxisSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAxisSel.Items.AddRange(New Object() {"Robot 1"})
        Me.cbAxisSel.Location = New System.Drawing.Point(16, 16)
        Me.cbAxisSel.Name = "cbAxisSel"
        Me.cbAxisSel.Size = New System.Drawing.Size(208, 21)
        Me.cbAxisSel.TabIndex = 15
        '
        'AxesOnlySelect
        '
        Me.Controls.Add(Me.gbRobotAxis)
        Me.Name = "AxesOnlySelect"
        Me.Size = New System.Drawing.Size(240, 48)
        Me.gbRobotAxis.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
