Partial Class WizDataID
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents txtCh2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh4 As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtCh1 = New System.Windows.Forms.TextBox
        Me.txtCh2 = New System.Windows.Forms.TextBox
        Me.txtCh3 = New System.Windows.Forms.TextBox
        Me.txtCh4 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(0, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(168, 20)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCh1
        '
        Me.txtCh1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh1.Location = New System.Drawing.Point(176, 0)
        Me.txtCh1.Name = "txtCh1"
        Me.txtCh1.Size = New System.Drawing.Size(64, 22)
        Me.txtCh1.TabIndex = 1
        Me.txtCh1.Text = ""
        Me.txtCh1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh2
        '
        Me.txtCh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh2.Location = New System.Drawing.Point(248, 0)
        Me.txtCh2.Name = "txtCh2"
        Me.txtCh2.Size = New System.Drawing.Size(64, 22)
        Me.txtCh2.TabIndex = 2
        Me.txtCh2.Text = ""
        Me.txtCh2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh3
        '
        Me.txtCh3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh3.Location = New System.Drawing.Point(320, 0)
        Me.txtCh3.Name = "txtCh3"
        Me.txtCh3.Size = New System.Drawing.Size(64, 22)
        Me.txtCh3.TabIndex = 3
        Me.txtCh3.Text = ""
        Me.txtCh3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh4
        '
        Me.txtCh4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh4.Location = New System.Drawing.Point(392, 0)
        Me.txtCh4.Name = "txtCh4"
        Me.txtCh4.Size = New System.Drawing.Size(64, 22)
        Me.txtCh4.TabIndex = 4
        Me.txtCh4.Text = ""
        Me.txtCh4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WizDataID
        '
        Me.Controls.Add(Me.txtCh4)
        Me.Controls.Add(Me.txtCh3)
        Me.Controls.Add(Me.txtCh2)
        Me.Controls.Add(Me.txtCh1)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "WizDataID"
        Me.Size = New System.Drawing.Size(456, 23)
        Me.ResumeLayout(False)

    End Sub

End Class
