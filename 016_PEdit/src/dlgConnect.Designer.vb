Partial Class dlgConnect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnConfigure As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents lblIpDescription As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(dlgConnect))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnConnect = New System.Windows.Forms.Button
        Me.btnConfigure = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblIP = New System.Windows.Forms.Label
        Me.lblIpDescription = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(144, 144)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'btnConnect
        '
        Me.btnConnect.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnConnect.Location = New System.Drawing.Point(168, 16)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(160, 32)
        Me.btnConnect.TabIndex = 1
        Me.btnConnect.Text = "Connect"
        '
        'btnConfigure
        '
        Me.btnConfigure.Location = New System.Drawing.Point(168, 136)
        Me.btnConfigure.Name = "btnConfigure"
        Me.btnConfigure.TabIndex = 2
        Me.btnConfigure.Text = "Configure"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(248, 136)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'lblIP
        '
        Me.lblIP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIP.Location = New System.Drawing.Point(168, 72)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(160, 24)
        Me.lblIP.TabIndex = 4
        Me.lblIP.Text = "192.168.0.200"
        Me.lblIP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIpDescription
        '
        Me.lblIpDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIpDescription.Location = New System.Drawing.Point(168, 56)
        Me.lblIpDescription.Name = "lblIpDescription"
        Me.lblIpDescription.Size = New System.Drawing.Size(160, 16)
        Me.lblIpDescription.TabIndex = 5
        Me.lblIpDescription.Text = "IP or Host Name"
        Me.lblIpDescription.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'dlgConnect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(336, 174)
        Me.Controls.Add(Me.lblIpDescription)
        Me.Controls.Add(Me.lblIP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnConfigure)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgConnect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connect to GPL"
        Me.ResumeLayout(False)

    End Sub

End Class
