<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAddCopy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtCopyFlash As System.Windows.Forms.TextBox
    Friend WithEvents txtCopyPc As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnBrowsePc As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtCopyFlash = New System.Windows.Forms.TextBox
        Me.btnBrowsePc = New System.Windows.Forms.Button
        Me.txtCopyPc = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'txtCopyFlash
        '
        Me.txtCopyFlash.Location = New System.Drawing.Point(24, 40)
        Me.txtCopyFlash.Name = "txtCopyFlash"
        Me.txtCopyFlash.Size = New System.Drawing.Size(392, 20)
        Me.txtCopyFlash.TabIndex = 2
        Me.txtCopyFlash.Text = "/flash"
        '
        'btnBrowsePc
        '
        Me.btnBrowsePc.Location = New System.Drawing.Point(424, 96)
        Me.btnBrowsePc.Name = "btnBrowsePc"
        Me.btnBrowsePc.TabIndex = 5
        Me.btnBrowsePc.Text = "Browse ..."
        '
        'txtCopyPc
        '
        Me.txtCopyPc.Location = New System.Drawing.Point(24, 96)
        Me.txtCopyPc.Name = "txtCopyPc"
        Me.txtCopyPc.Size = New System.Drawing.Size(392, 20)
        Me.txtCopyPc.TabIndex = 4
        Me.txtCopyPc.Text = ""
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Info
        Me.Label6.Location = New System.Drawing.Point(24, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(440, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Enter the flash path folder where the files are to be copied to.  (i.e. /flash/ap" & _
            "pweb)."
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.Location = New System.Drawing.Point(24, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(440, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Enter or browse to select the PC folder the files will be copied from."
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(424, 136)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(344, 136)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "Cancel"
        '
        'dlgAddCopy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 176)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnBrowsePc)
        Me.Controls.Add(Me.txtCopyPc)
        Me.Controls.Add(Me.txtCopyFlash)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "dlgAddCopy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Copy Operation"
        Me.ResumeLayout(False)

    End Sub

End Class
