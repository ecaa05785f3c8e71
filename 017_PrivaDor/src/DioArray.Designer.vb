Partial Class DioArray
    Inherits System.Windows.Forms.UserControl

    'DioArray overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblDescription As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.DioRead1 = New PrivaDor.DioRead()
        Me.DioRead2 = New PrivaDor.DioRead()
        Me.DioRead3 = New PrivaDor.DioRead()
        Me.DioRead4 = New PrivaDor.DioRead()
        Me.DioRead5 = New PrivaDor.DioRead()
        Me.DioRead6 = New PrivaDor.DioRead()
        Me.DioRead7 = New PrivaDor.DioRead()
        Me.DioRead8 = New PrivaDor.DioRead()
        Me.DioRead9 = New PrivaDor.DioRead()
        Me.DioRead10 = New PrivaDor.DioRead()
        Me.DioRead11 = New PrivaDor.DioRead()
        Me.DioRead12 = New PrivaDor.DioRead()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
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
        'DioRead1
        '
        Me.DioRead1.Location = New System.Drawing.Point(160, 16)
        Me.DioRead1.Name = "DioRead1"
        Me.DioRead1.Size = New System.Drawing.Size(64, 19)
        Me.DioRead1.TabIndex = 9
        '
        'DioRead2
        '
        Me.DioRead2.Location = New System.Drawing.Point(232, 16)
        Me.DioRead2.Name = "DioRead2"
        Me.DioRead2.Size = New System.Drawing.Size(64, 19)
        Me.DioRead2.TabIndex = 10
        '
        'DioRead3
        '
        Me.DioRead3.Location = New System.Drawing.Point(304, 16)
        Me.DioRead3.Name = "DioRead3"
        Me.DioRead3.Size = New System.Drawing.Size(64, 19)
        Me.DioRead3.TabIndex = 11
        '
        'DioRead4
        '
        Me.DioRead4.Location = New System.Drawing.Point(376, 16)
        Me.DioRead4.Name = "DioRead4"
        Me.DioRead4.Size = New System.Drawing.Size(64, 19)
        Me.DioRead4.TabIndex = 12
        '
        'DioRead5
        '
        Me.DioRead5.Location = New System.Drawing.Point(448, 16)
        Me.DioRead5.Name = "DioRead5"
        Me.DioRead5.Size = New System.Drawing.Size(64, 19)
        Me.DioRead5.TabIndex = 13
        '
        'DioRead6
        '
        Me.DioRead6.Location = New System.Drawing.Point(520, 16)
        Me.DioRead6.Name = "DioRead6"
        Me.DioRead6.Size = New System.Drawing.Size(64, 19)
        Me.DioRead6.TabIndex = 14
        '
        'DioRead7
        '
        Me.DioRead7.Location = New System.Drawing.Point(160, 40)
        Me.DioRead7.Name = "DioRead7"
        Me.DioRead7.Size = New System.Drawing.Size(64, 19)
        Me.DioRead7.TabIndex = 15
        '
        'DioRead8
        '
        Me.DioRead8.Location = New System.Drawing.Point(232, 40)
        Me.DioRead8.Name = "DioRead8"
        Me.DioRead8.Size = New System.Drawing.Size(64, 19)
        Me.DioRead8.TabIndex = 16
        '
        'DioRead9
        '
        Me.DioRead9.Location = New System.Drawing.Point(304, 40)
        Me.DioRead9.Name = "DioRead9"
        Me.DioRead9.Size = New System.Drawing.Size(64, 19)
        Me.DioRead9.TabIndex = 17
        '
        'DioRead10
        '
        Me.DioRead10.Location = New System.Drawing.Point(376, 40)
        Me.DioRead10.Name = "DioRead10"
        Me.DioRead10.Size = New System.Drawing.Size(64, 19)
        Me.DioRead10.TabIndex = 18
        '
        'DioRead11
        '
        Me.DioRead11.Location = New System.Drawing.Point(448, 40)
        Me.DioRead11.Name = "DioRead11"
        Me.DioRead11.Size = New System.Drawing.Size(64, 19)
        Me.DioRead11.TabIndex = 19
        '
        'DioRead12
        '
        Me.DioRead12.Location = New System.Drawing.Point(520, 40)
        Me.DioRead12.Name = "DioRead12"
        Me.DioRead12.Size = New System.Drawing.Size(64, 19)
        Me.DioRead12.TabIndex = 20
        '
        'lbl5
        '
        Me.lbl5.Location = New System.Drawing.Point(448, 0)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(64, 16)
        Me.lbl5.TabIndex = 21
        Me.lbl5.Text = "Axis 5/11"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl6
        '
        Me.lbl6.Location = New System.Drawing.Point(520, 0)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(64, 16)
        Me.lbl6.TabIndex = 22
        Me.lbl6.Text = "Axis 6/12"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DioArray
        '
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.DioRead12)
        Me.Controls.Add(Me.DioRead11)
        Me.Controls.Add(Me.DioRead10)
        Me.Controls.Add(Me.DioRead9)
        Me.Controls.Add(Me.DioRead8)
        Me.Controls.Add(Me.DioRead7)
        Me.Controls.Add(Me.DioRead6)
        Me.Controls.Add(Me.DioRead5)
        Me.Controls.Add(Me.DioRead4)
        Me.Controls.Add(Me.DioRead3)
        Me.Controls.Add(Me.DioRead2)
        Me.Controls.Add(Me.DioRead1)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "DioArray"
        Me.Size = New System.Drawing.Size(592, 64)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    Friend WithEvents DioRead1 As PrivaDor.DioRead
    Friend WithEvents DioRead2 As PrivaDor.DioRead
    Friend WithEvents DioRead3 As PrivaDor.DioRead
    Friend WithEvents DioRead4 As PrivaDor.DioRead
    Friend WithEvents DioRead5 As PrivaDor.DioRead
    Friend WithEvents DioRead6 As PrivaDor.DioRead
    Friend WithEvents DioRead7 As PrivaDor.DioRead
    Friend WithEvents DioRead8 As PrivaDor.DioRead
    Friend WithEvents DioRead9 As PrivaDor.DioRead
    Friend WithEvents DioRead10 As PrivaDor.DioRead
    Friend WithEvents DioRead11 As PrivaDor.DioRead
    Friend WithEvents DioRead12 As PrivaDor.DioRead
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label

End Class
