<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WizDataIDLabeled12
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
    Friend WithEvents txtCh5 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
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
        Me.txtCh5 = New System.Windows.Forms.TextBox
        Me.txtCh6 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.txtCh12 = New System.Windows.Forms.TextBox
        Me.txtCh11 = New System.Windows.Forms.TextBox
        Me.txtCh10 = New System.Windows.Forms.TextBox
        Me.txtCh9 = New System.Windows.Forms.TextBox
        Me.txtCh8 = New System.Windows.Forms.TextBox
        Me.txtCh7 = New System.Windows.Forms.TextBox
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
        Me.lbl1.Text = "Axis 1/7"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(232, -1)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(64, 16)
        Me.lbl2.TabIndex = 6
        Me.lbl2.Text = "Axis 2/8"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl3
        '
        Me.lbl3.Location = New System.Drawing.Point(304, -1)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(64, 16)
        Me.lbl3.TabIndex = 7
        Me.lbl3.Text = "Axis 3/9"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl4
        '
        Me.lbl4.Location = New System.Drawing.Point(376, -1)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(64, 16)
        Me.lbl4.TabIndex = 8
        Me.lbl4.Text = "Axis 4/10"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 1000
        '
        'txtCh5
        '
        Me.txtCh5.Location = New System.Drawing.Point(448, 15)
        Me.txtCh5.Name = "txtCh5"
        Me.txtCh5.Size = New System.Drawing.Size(64, 20)
        Me.txtCh5.TabIndex = 9
        Me.txtCh5.Text = ""
        Me.txtCh5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh6
        '
        Me.txtCh6.Location = New System.Drawing.Point(520, 15)
        Me.txtCh6.Name = "txtCh6"
        Me.txtCh6.Size = New System.Drawing.Size(64, 20)
        Me.txtCh6.TabIndex = 10
        Me.txtCh6.Text = ""
        Me.txtCh6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl5
        '
        Me.lbl5.Location = New System.Drawing.Point(448, 0)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(64, 16)
        Me.lbl5.TabIndex = 11
        Me.lbl5.Text = "Axis 5/11"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl6
        '
        Me.lbl6.Location = New System.Drawing.Point(520, 0)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(64, 16)
        Me.lbl6.TabIndex = 12
        Me.lbl6.Text = "Axis 6/12"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtCh12
        '
        Me.txtCh12.Location = New System.Drawing.Point(520, 38)
        Me.txtCh12.Name = "txtCh12"
        Me.txtCh12.Size = New System.Drawing.Size(64, 20)
        Me.txtCh12.TabIndex = 18
        Me.txtCh12.Text = ""
        Me.txtCh12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh11
        '
        Me.txtCh11.Location = New System.Drawing.Point(448, 38)
        Me.txtCh11.Name = "txtCh11"
        Me.txtCh11.Size = New System.Drawing.Size(64, 20)
        Me.txtCh11.TabIndex = 17
        Me.txtCh11.Text = ""
        Me.txtCh11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh10
        '
        Me.txtCh10.Location = New System.Drawing.Point(376, 38)
        Me.txtCh10.Name = "txtCh10"
        Me.txtCh10.Size = New System.Drawing.Size(64, 20)
        Me.txtCh10.TabIndex = 16
        Me.txtCh10.Text = ""
        Me.txtCh10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh9
        '
        Me.txtCh9.Location = New System.Drawing.Point(304, 38)
        Me.txtCh9.Name = "txtCh9"
        Me.txtCh9.Size = New System.Drawing.Size(64, 20)
        Me.txtCh9.TabIndex = 15
        Me.txtCh9.Text = ""
        Me.txtCh9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh8
        '
        Me.txtCh8.Location = New System.Drawing.Point(232, 38)
        Me.txtCh8.Name = "txtCh8"
        Me.txtCh8.Size = New System.Drawing.Size(64, 20)
        Me.txtCh8.TabIndex = 14
        Me.txtCh8.Text = ""
        Me.txtCh8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh7
        '
        Me.txtCh7.Location = New System.Drawing.Point(160, 38)
        Me.txtCh7.Name = "txtCh7"
        Me.txtCh7.Size = New System.Drawing.Size(64, 20)
        Me.txtCh7.TabIndex = 13
        Me.txtCh7.Text = ""
        Me.txtCh7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WizDataIDLabeled12
        '
        Me.Controls.Add(Me.txtCh12)
        Me.Controls.Add(Me.txtCh11)
        Me.Controls.Add(Me.txtCh10)
        Me.Controls.Add(Me.txtCh9)
        Me.Controls.Add(Me.txtCh8)
        Me.Controls.Add(Me.txtCh7)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.txtCh6)
        Me.Controls.Add(Me.txtCh5)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txtCh4)
        Me.Controls.Add(Me.txtCh3)
        Me.Controls.Add(Me.txtCh2)
        Me.Controls.Add(Me.txtCh1)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "WizDataIDLabeled12"
        Me.Size = New System.Drawing.Size(592, 64)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCh12 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh11 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh10 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh9 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh8 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh7 As System.Windows.Forms.TextBox

End Class
