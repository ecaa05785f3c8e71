<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuickView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents txtView As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtView = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtView
        '
        Me.txtView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtView.Location = New System.Drawing.Point(0, 0)
        Me.txtView.Multiline = True
        Me.txtView.Name = "txtView"
        Me.txtView.ReadOnly = True
        Me.txtView.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtView.Size = New System.Drawing.Size(632, 382)
        Me.txtView.TabIndex = 0
        Me.txtView.Text = ""
        '
        'QuickView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 382)
        Me.Controls.Add(Me.txtView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "QuickView"
        Me.Text = "Quick File View"
        Me.ResumeLayout(False)

    End Sub

End Class
