Partial Class BreakRelease
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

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
    Friend WithEvents pnlBreak As System.Windows.Forms.Panel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents lblBrake As System.Windows.Forms.Label
    Friend WithEvents btnRelease As System.Windows.Forms.Button
    Friend WithEvents btnEnguage As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlBreak = New System.Windows.Forms.Panel
        Me.Label38 = New System.Windows.Forms.Label
        Me.lblBrake = New System.Windows.Forms.Label
        Me.btnRelease = New System.Windows.Forms.Button
        Me.btnEnguage = New System.Windows.Forms.Button
        Me.pnlBreak.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBreak
        '
        Me.pnlBreak.BackColor = System.Drawing.SystemColors.Info
        Me.pnlBreak.Controls.Add(Me.Label38)
        Me.pnlBreak.Controls.Add(Me.lblBrake)
        Me.pnlBreak.Controls.Add(Me.btnRelease)
        Me.pnlBreak.Controls.Add(Me.btnEnguage)
        Me.pnlBreak.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlBreak.Location = New System.Drawing.Point(0, 0)
        Me.pnlBreak.Name = "pnlBreak"
        Me.pnlBreak.Size = New System.Drawing.Size(192, 88)
        Me.pnlBreak.TabIndex = 49
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Yellow
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(8, 48)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(176, 32)
        Me.Label38.TabIndex = 48
        Me.Label38.Text = "Warning, make sure the axis is supported before releasing."
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBrake
        '
        Me.lblBrake.Location = New System.Drawing.Point(8, 2)
        Me.lblBrake.Name = "lblBrake"
        Me.lblBrake.Size = New System.Drawing.Size(176, 16)
        Me.lblBrake.TabIndex = 0
        Me.lblBrake.Text = "Motor Brake Control"
        Me.lblBrake.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnRelease
        '
        Me.btnRelease.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRelease.Location = New System.Drawing.Point(16, 20)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.TabIndex = 46
        Me.btnRelease.Text = "Release"
        '
        'btnEnguage
        '
        Me.btnEnguage.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnEnguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnguage.Location = New System.Drawing.Point(104, 20)
        Me.btnEnguage.Name = "btnEnguage"
        Me.btnEnguage.TabIndex = 47
        Me.btnEnguage.Text = "Engage"
        '
        'BreakRelease
        '
        Me.Controls.Add(Me.pnlBreak)
        Me.Name = "BreakRelease"
        Me.Size = New System.Drawing.Size(192, 88)
        Me.pnlBreak.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
