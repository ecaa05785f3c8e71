<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WizDataIDAdjust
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

    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtCh1 As System.Windows.Forms.TextBox
    Friend WithEvents btnPlus As System.Windows.Forms.Button
    Friend WithEvents btnMinus As System.Windows.Forms.Button
    Friend WithEvents cbAmount As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtCh1 = New System.Windows.Forms.TextBox
        Me.btnPlus = New System.Windows.Forms.Button
        Me.btnMinus = New System.Windows.Forms.Button
        Me.cbAmount = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.Location = New System.Drawing.Point(0, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(115, 20)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCh1
        '
        Me.txtCh1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtCh1.Location = New System.Drawing.Point(118, 0)
        Me.txtCh1.Name = "txtCh1"
        Me.txtCh1.Size = New System.Drawing.Size(48, 20)
        Me.txtCh1.TabIndex = 1
        Me.txtCh1.Text = ""
        Me.txtCh1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPlus
        '
        Me.btnPlus.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlus.Location = New System.Drawing.Point(170, 0)
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.Size = New System.Drawing.Size(20, 20)
        Me.btnPlus.TabIndex = 2
        Me.btnPlus.Text = "+"
        '
        'btnMinus
        '
        Me.btnMinus.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinus.Location = New System.Drawing.Point(194, 0)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(20, 20)
        Me.btnMinus.TabIndex = 3
        Me.btnMinus.Text = "-"
        '
        'cbAmount
        '
        Me.cbAmount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cbAmount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAmount.Items.AddRange(New Object() {"0.001", "0.01", "0.1", "1", "2", "5", "10"})
        Me.cbAmount.Location = New System.Drawing.Point(216, 0)
        Me.cbAmount.Name = "cbAmount"
        Me.cbAmount.Size = New System.Drawing.Size(56, 21)
        Me.cbAmount.TabIndex = 4
        '
        'WizDataIDAdjust
        '
        Me.Controls.Add(Me.cbAmount)
        Me.Controls.Add(Me.btnMinus)
        Me.Controls.Add(Me.btnPlus)
        Me.Controls.Add(Me.txtCh1)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "WizDataIDAdjust"
        Me.Size = New System.Drawing.Size(272, 21)
        Me.ResumeLayout(False)

    End Sub

End Class
