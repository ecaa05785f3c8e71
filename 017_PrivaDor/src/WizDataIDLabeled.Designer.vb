Partial Class WizDataIDLabeled
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtCh1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtCh1 = New System.Windows.Forms.TextBox
        Me.txtCh2 = New System.Windows.Forms.TextBox
        Me.txtCh3 = New System.Windows.Forms.TextBox
        Me.txtCh4 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(0, 15)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(160, 19)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCh1
        '
        Me.txtCh1.Location = New System.Drawing.Point(160, 15)
        Me.txtCh1.Name = "txtCh1"
        Me.txtCh1.Size = New System.Drawing.Size(64, 20)
        Me.txtCh1.TabIndex = 1
        Me.txtCh1.Text = ""
        Me.txtCh1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh2
        '
        Me.txtCh2.Location = New System.Drawing.Point(232, 15)
        Me.txtCh2.Name = "txtCh2"
        Me.txtCh2.Size = New System.Drawing.Size(64, 20)
        Me.txtCh2.TabIndex = 2
        Me.txtCh2.Text = ""
        Me.txtCh2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh3
        '
        Me.txtCh3.Location = New System.Drawing.Point(304, 15)
        Me.txtCh3.Name = "txtCh3"
        Me.txtCh3.Size = New System.Drawing.Size(64, 20)
        Me.txtCh3.TabIndex = 3
        Me.txtCh3.Text = ""
        Me.txtCh3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh4
        '
        Me.txtCh4.Location = New System.Drawing.Point(376, 15)
        Me.txtCh4.Name = "txtCh4"
        Me.txtCh4.Size = New System.Drawing.Size(64, 20)
        Me.txtCh4.TabIndex = 4
        Me.txtCh4.Text = ""
        Me.txtCh4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(160, -1)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(64, 16)
        Me.lbl1.TabIndex = 5
        Me.lbl1.Text = "Axis 1"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(232, -1)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(64, 16)
        Me.lbl2.TabIndex = 6
        Me.lbl2.Text = "Axis 2"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl3
        '
        Me.lbl3.Location = New System.Drawing.Point(304, -1)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(64, 16)
        Me.lbl3.TabIndex = 7
        Me.lbl3.Text = "Axis 3"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl4
        '
        Me.lbl4.Location = New System.Drawing.Point(376, -1)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(64, 16)
        Me.lbl4.TabIndex = 8
        Me.lbl4.Text = "Axis 4"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 1000
        '
        'WizDataIDLabeled
        '
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txtCh4)
        Me.Controls.Add(Me.txtCh3)
        Me.Controls.Add(Me.txtCh2)
        Me.Controls.Add(Me.txtCh1)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "WizDataIDLabeled"
        Me.Size = New System.Drawing.Size(448, 36)
        Me.ResumeLayout(False)

    End Sub

End Class
