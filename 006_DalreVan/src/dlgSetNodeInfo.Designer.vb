Partial Public Class dlgSetNodeInfo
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents lblSerial As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents txtSubnet As System.Windows.Forms.TextBox
    Friend WithEvents txtGateway As System.Windows.Forms.TextBox
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents lblSubnet As System.Windows.Forms.Label
    Friend WithEvents lblGateway As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(dlgSetNodeInfo))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.lblSerial = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.txtSubnet = New System.Windows.Forms.TextBox()
        Me.txtGateway = New System.Windows.Forms.TextBox()
        Me.lblIP = New System.Windows.Forms.Label()
        Me.lblSubnet = New System.Windows.Forms.Label()
        Me.lblGateway = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Set the selected controllers IP and Subnet."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(208, 176)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Done"
        '
        'btnChange
        '
        Me.btnChange.Location = New System.Drawing.Point(128, 176)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.TabIndex = 3
        Me.btnChange.Text = "Change"
        '
        'lblSerial
        '
        Me.lblSerial.BackColor = System.Drawing.SystemColors.Info
        Me.lblSerial.Location = New System.Drawing.Point(16, 40)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(264, 23)
        Me.lblSerial.TabIndex = 4
        Me.lblSerial.Text = "Serial Number:"
        Me.lblSerial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(152, 80)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(112, 20)
        Me.txtIP.TabIndex = 5
        Me.txtIP.Text = ""
        Me.txtIP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSubnet
        '
        Me.txtSubnet.Location = New System.Drawing.Point(152, 112)
        Me.txtSubnet.Name = "txtSubnet"
        Me.txtSubnet.Size = New System.Drawing.Size(112, 20)
        Me.txtSubnet.TabIndex = 6
        Me.txtSubnet.Text = ""
        Me.txtSubnet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtGateway
        '
        Me.txtGateway.Location = New System.Drawing.Point(152, 144)
        Me.txtGateway.Name = "txtGateway"
        Me.txtGateway.Size = New System.Drawing.Size(112, 20)
        Me.txtGateway.TabIndex = 7
        Me.txtGateway.Text = ""
        Me.txtGateway.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblIP
        '
        Me.lblIP.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblIP.Location = New System.Drawing.Point(32, 80)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(100, 16)
        Me.lblIP.TabIndex = 8
        Me.lblIP.Text = "IP Address"
        Me.lblIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSubnet
        '
        Me.lblSubnet.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblSubnet.Location = New System.Drawing.Point(32, 112)
        Me.lblSubnet.Name = "lblSubnet"
        Me.lblSubnet.Size = New System.Drawing.Size(100, 16)
        Me.lblSubnet.TabIndex = 9
        Me.lblSubnet.Text = "Subnet"
        Me.lblSubnet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGateway
        '
        Me.lblGateway.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblGateway.Location = New System.Drawing.Point(32, 144)
        Me.lblGateway.Name = "lblGateway"
        Me.lblGateway.Size = New System.Drawing.Size(100, 16)
        Me.lblGateway.TabIndex = 10
        Me.lblGateway.Text = "Gateway"
        Me.lblGateway.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dlgSetNodeInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(298, 208)
        Me.Controls.Add(Me.lblGateway)
        Me.Controls.Add(Me.lblSubnet)
        Me.Controls.Add(Me.lblIP)
        Me.Controls.Add(Me.txtGateway)
        Me.Controls.Add(Me.txtSubnet)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSetNodeInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set IP Address"
        Me.ResumeLayout(False)

    End Sub

End Class
