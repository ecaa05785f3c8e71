Partial Class dlgEvaluate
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

    Friend WithEvents txtResults As System.Windows.Forms.TextBox
    Friend WithEvents txtEval As System.Windows.Forms.TextBox
    Friend WithEvents btnEval As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbActual As System.Windows.Forms.RadioButton
    Friend WithEvents rbReadable As System.Windows.Forms.RadioButton
    Friend WithEvents rbDecimal As System.Windows.Forms.RadioButton
    Friend WithEvents rbHex As System.Windows.Forms.RadioButton
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtResults = New System.Windows.Forms.TextBox
        Me.txtEval = New System.Windows.Forms.TextBox
        Me.btnEval = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbHex = New System.Windows.Forms.RadioButton
        Me.rbDecimal = New System.Windows.Forms.RadioButton
        Me.rbReadable = New System.Windows.Forms.RadioButton
        Me.rbActual = New System.Windows.Forms.RadioButton
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.btnChange = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtResults
        '
        Me.txtResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResults.Location = New System.Drawing.Point(8, 8)
        Me.txtResults.Multiline = True
        Me.txtResults.Name = "txtResults"
        Me.txtResults.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResults.Size = New System.Drawing.Size(344, 112)
        Me.txtResults.TabIndex = 0
        Me.txtResults.Text = ""
        '
        'txtEval
        '
        Me.txtEval.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEval.Location = New System.Drawing.Point(8, 128)
        Me.txtEval.Name = "txtEval"
        Me.txtEval.Size = New System.Drawing.Size(344, 20)
        Me.txtEval.TabIndex = 1
        Me.txtEval.Text = ""
        '
        'btnEval
        '
        Me.btnEval.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEval.Location = New System.Drawing.Point(360, 128)
        Me.btnEval.Name = "btnEval"
        Me.btnEval.Size = New System.Drawing.Size(112, 23)
        Me.btnEval.TabIndex = 2
        Me.btnEval.Text = "Evaluate Variable"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.rbHex)
        Me.GroupBox1.Controls.Add(Me.rbDecimal)
        Me.GroupBox1.Controls.Add(Me.rbReadable)
        Me.GroupBox1.Controls.Add(Me.rbActual)
        Me.GroupBox1.Location = New System.Drawing.Point(360, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(112, 112)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Display Mode "
        '
        'rbHex
        '
        Me.rbHex.Location = New System.Drawing.Point(16, 88)
        Me.rbHex.Name = "rbHex"
        Me.rbHex.Size = New System.Drawing.Size(64, 16)
        Me.rbHex.TabIndex = 3
        Me.rbHex.Text = "Hex"
        '
        'rbDecimal
        '
        Me.rbDecimal.Location = New System.Drawing.Point(16, 64)
        Me.rbDecimal.Name = "rbDecimal"
        Me.rbDecimal.Size = New System.Drawing.Size(64, 16)
        Me.rbDecimal.TabIndex = 2
        Me.rbDecimal.Text = "Decimal"
        '
        'rbReadable
        '
        Me.rbReadable.Checked = True
        Me.rbReadable.Location = New System.Drawing.Point(16, 40)
        Me.rbReadable.Name = "rbReadable"
        Me.rbReadable.Size = New System.Drawing.Size(88, 16)
        Me.rbReadable.TabIndex = 1
        Me.rbReadable.TabStop = True
        Me.rbReadable.Text = "Readable"
        '
        'rbActual
        '
        Me.rbActual.Location = New System.Drawing.Point(16, 16)
        Me.rbActual.Name = "rbActual"
        Me.rbActual.Size = New System.Drawing.Size(64, 16)
        Me.rbActual.TabIndex = 0
        Me.rbActual.Text = "Actual"
        '
        'txtValue
        '
        Me.txtValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtValue.Location = New System.Drawing.Point(200, 152)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(152, 20)
        Me.txtValue.TabIndex = 4
        Me.txtValue.Text = ""
        '
        'btnChange
        '
        Me.btnChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChange.Location = New System.Drawing.Point(360, 152)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(112, 23)
        Me.btnChange.TabIndex = 5
        Me.btnChange.Text = "Change To"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.Location = New System.Drawing.Point(8, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 19)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Only GLOBALs can be change"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dlgEvaluate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(480, 182)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnEval)
        Me.Controls.Add(Me.txtEval)
        Me.Controls.Add(Me.txtResults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "dlgEvaluate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Debug Show Variable"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
