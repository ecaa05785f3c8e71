<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BooleanArray
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.BooleanDisplay1 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay2 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay3 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay4 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay5 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay6 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay7 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay8 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay9 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay10 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay11 = New PrivaDor.BooleanDisplay
        Me.BooleanDisplay12 = New PrivaDor.BooleanDisplay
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
        'BooleanDisplay1
        '
        Me.BooleanDisplay1.GplSetState = -1
        Me.BooleanDisplay1.Location = New System.Drawing.Point(160, 16)
        Me.BooleanDisplay1.Name = "BooleanDisplay1"
        Me.BooleanDisplay1.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay1.TabIndex = 23
        '
        'BooleanDisplay2
        '
        Me.BooleanDisplay2.GplSetState = -1
        Me.BooleanDisplay2.Location = New System.Drawing.Point(232, 16)
        Me.BooleanDisplay2.Name = "BooleanDisplay2"
        Me.BooleanDisplay2.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay2.TabIndex = 24
        '
        'BooleanDisplay3
        '
        Me.BooleanDisplay3.GplSetState = -1
        Me.BooleanDisplay3.Location = New System.Drawing.Point(304, 16)
        Me.BooleanDisplay3.Name = "BooleanDisplay3"
        Me.BooleanDisplay3.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay3.TabIndex = 25
        '
        'BooleanDisplay4
        '
        Me.BooleanDisplay4.GplSetState = -1
        Me.BooleanDisplay4.Location = New System.Drawing.Point(376, 16)
        Me.BooleanDisplay4.Name = "BooleanDisplay4"
        Me.BooleanDisplay4.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay4.TabIndex = 26
        '
        'BooleanDisplay5
        '
        Me.BooleanDisplay5.GplSetState = -1
        Me.BooleanDisplay5.Location = New System.Drawing.Point(448, 16)
        Me.BooleanDisplay5.Name = "BooleanDisplay5"
        Me.BooleanDisplay5.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay5.TabIndex = 27
        '
        'BooleanDisplay6
        '
        Me.BooleanDisplay6.GplSetState = -1
        Me.BooleanDisplay6.Location = New System.Drawing.Point(520, 16)
        Me.BooleanDisplay6.Name = "BooleanDisplay6"
        Me.BooleanDisplay6.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay6.TabIndex = 28
        '
        'BooleanDisplay7
        '
        Me.BooleanDisplay7.GplSetState = -1
        Me.BooleanDisplay7.Location = New System.Drawing.Point(160, 40)
        Me.BooleanDisplay7.Name = "BooleanDisplay7"
        Me.BooleanDisplay7.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay7.TabIndex = 29
        '
        'BooleanDisplay8
        '
        Me.BooleanDisplay8.GplSetState = -1
        Me.BooleanDisplay8.Location = New System.Drawing.Point(232, 40)
        Me.BooleanDisplay8.Name = "BooleanDisplay8"
        Me.BooleanDisplay8.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay8.TabIndex = 30
        '
        'BooleanDisplay9
        '
        Me.BooleanDisplay9.GplSetState = -1
        Me.BooleanDisplay9.Location = New System.Drawing.Point(304, 40)
        Me.BooleanDisplay9.Name = "BooleanDisplay9"
        Me.BooleanDisplay9.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay9.TabIndex = 31
        '
        'BooleanDisplay10
        '
        Me.BooleanDisplay10.GplSetState = -1
        Me.BooleanDisplay10.Location = New System.Drawing.Point(376, 40)
        Me.BooleanDisplay10.Name = "BooleanDisplay10"
        Me.BooleanDisplay10.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay10.TabIndex = 32
        '
        'BooleanDisplay11
        '
        Me.BooleanDisplay11.GplSetState = -1
        Me.BooleanDisplay11.Location = New System.Drawing.Point(448, 40)
        Me.BooleanDisplay11.Name = "BooleanDisplay11"
        Me.BooleanDisplay11.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay11.TabIndex = 33
        '
        'BooleanDisplay12
        '
        Me.BooleanDisplay12.GplSetState = -1
        Me.BooleanDisplay12.Location = New System.Drawing.Point(520, 40)
        Me.BooleanDisplay12.Name = "BooleanDisplay12"
        Me.BooleanDisplay12.Size = New System.Drawing.Size(69, 19)
        Me.BooleanDisplay12.TabIndex = 34
        '
        'BooleanArray
        '
        Me.Controls.Add(Me.BooleanDisplay12)
        Me.Controls.Add(Me.BooleanDisplay11)
        Me.Controls.Add(Me.BooleanDisplay10)
        Me.Controls.Add(Me.BooleanDisplay9)
        Me.Controls.Add(Me.BooleanDisplay8)
        Me.Controls.Add(Me.BooleanDisplay7)
        Me.Controls.Add(Me.BooleanDisplay6)
        Me.Controls.Add(Me.BooleanDisplay5)
        Me.Controls.Add(Me.BooleanDisplay4)
        Me.Controls.Add(Me.BooleanDisplay3)
        Me.Controls.Add(Me.BooleanDisplay2)
        Me.Controls.Add(Me.BooleanDisplay1)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "BooleanArray"
        Me.Size = New System.Drawing.Size(592, 64)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BooleanDisplay1 As BooleanDisplay
    Friend WithEvents BooleanDisplay2 As BooleanDisplay
    Friend WithEvents BooleanDisplay3 As BooleanDisplay
    Friend WithEvents BooleanDisplay4 As BooleanDisplay
    Friend WithEvents BooleanDisplay5 As BooleanDisplay
    Friend WithEvents BooleanDisplay6 As BooleanDisplay
    Friend WithEvents BooleanDisplay7 As BooleanDisplay
    Friend WithEvents BooleanDisplay8 As BooleanDisplay
    Friend WithEvents BooleanDisplay9 As BooleanDisplay
    Friend WithEvents BooleanDisplay10 As BooleanDisplay
    Friend WithEvents BooleanDisplay11 As BooleanDisplay
    Friend WithEvents BooleanDisplay12 As BooleanDisplay


End Class
