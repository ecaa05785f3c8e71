<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgRegister
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblSystemID As System.Windows.Forms.Label
    Friend WithEvents txtSystemID As System.Windows.Forms.TextBox
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnUninstall As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    ' Shared: a dialog left undisposed is laid out again by its finalizer, which must not meet a
    ' font finalized with it.
    Private Shared ReadOnly keyFont As New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold)

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSystemID = New System.Windows.Forms.Label()
        Me.txtSystemID = New System.Windows.Forms.TextBox()
        Me.lblKey = New System.Windows.Forms.Label()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.btnUninstall = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblSystemID.Location = New System.Drawing.Point(16, 16)
        Me.lblSystemID.Size = New System.Drawing.Size(100, 20)
        Me.lblSystemID.Text = "Computer ID:"
        Me.txtSystemID.Font = keyFont
        Me.txtSystemID.Location = New System.Drawing.Point(120, 14)
        Me.txtSystemID.Size = New System.Drawing.Size(300, 22)
        Me.txtSystemID.ReadOnly = True
        Me.lblKey.Location = New System.Drawing.Point(16, 52)
        Me.lblKey.Size = New System.Drawing.Size(100, 20)
        Me.lblKey.Text = "License Key:"
        Me.txtKey.Font = keyFont
        Me.txtKey.Location = New System.Drawing.Point(120, 50)
        Me.txtKey.Size = New System.Drawing.Size(300, 22)
        Me.btnActivate.Location = New System.Drawing.Point(120, 90)
        Me.btnActivate.Size = New System.Drawing.Size(90, 26)
        Me.btnActivate.Text = "Activate"
        Me.btnUninstall.Location = New System.Drawing.Point(225, 90)
        Me.btnUninstall.Size = New System.Drawing.Size(90, 26)
        Me.btnUninstall.Text = "Uninstall..."
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(330, 90)
        Me.btnCancel.Size = New System.Drawing.Size(90, 26)
        Me.btnCancel.Text = "Close"
        Me.AcceptButton = Me.btnActivate
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(440, 132)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSystemID, Me.txtSystemID, Me.lblKey, Me.txtKey, Me.btnActivate, Me.btnUninstall, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product Activation"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
