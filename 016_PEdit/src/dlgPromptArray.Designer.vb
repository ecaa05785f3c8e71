<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPromptArray
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtPrompt As System.Windows.Forms.TextBox
    Friend WithEvents chkIsArray As System.Windows.Forms.CheckBox
    Friend WithEvents txtArrayDepth As System.Windows.Forms.TextBox
    Friend WithEvents lblDepth As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtPrompt = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkIsArray = New System.Windows.Forms.CheckBox()
        Me.txtArrayDepth = New System.Windows.Forms.TextBox()
        Me.lblDepth = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtPrompt
        '
        Me.txtPrompt.Location = New System.Drawing.Point(16, 16)
        Me.txtPrompt.Name = "txtPrompt"
        Me.txtPrompt.Size = New System.Drawing.Size(168, 20)
        Me.txtPrompt.TabIndex = 0
        Me.txtPrompt.Text = ""
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(16, 80)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(112, 80)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Cancel"
        '
        'chkIsArray
        '
        Me.chkIsArray.Location = New System.Drawing.Point(16, 40)
        Me.chkIsArray.Name = "chkIsArray"
        Me.chkIsArray.Size = New System.Drawing.Size(64, 24)
        Me.chkIsArray.TabIndex = 1
        Me.chkIsArray.Text = "is Array"
        '
        'txtArrayDepth
        '
        Me.txtArrayDepth.Location = New System.Drawing.Point(152, 40)
        Me.txtArrayDepth.Name = "txtArrayDepth"
        Me.txtArrayDepth.Size = New System.Drawing.Size(32, 20)
        Me.txtArrayDepth.TabIndex = 2
        Me.txtArrayDepth.Text = "1"
        Me.txtArrayDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDepth
        '
        Me.lblDepth.Location = New System.Drawing.Point(104, 42)
        Me.lblDepth.Name = "lblDepth"
        Me.lblDepth.Size = New System.Drawing.Size(40, 16)
        Me.lblDepth.TabIndex = 5
        Me.lblDepth.Text = "depth"
        Me.lblDepth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dlgPromptArray
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(200, 112)
        Me.Controls.Add(Me.lblDepth)
        Me.Controls.Add(Me.txtArrayDepth)
        Me.Controls.Add(Me.txtPrompt)
        Me.Controls.Add(Me.chkIsArray)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgPromptArray"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Prompt?"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
