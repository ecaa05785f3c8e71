<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NodeGraphic
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblSerialNum As System.Windows.Forms.Label
    Friend WithEvents lblCh1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblCh2 As System.Windows.Forms.Label
    Friend WithEvents lblCh3 As System.Windows.Forms.Label
    Friend WithEvents lblCh4 As System.Windows.Forms.Label
    Friend WithEvents lblNode As System.Windows.Forms.Label
    Friend WithEvents lblEnc1 As System.Windows.Forms.Label
    Friend WithEvents lblEnc4 As System.Windows.Forms.Label
    Friend WithEvents lblEnc2 As System.Windows.Forms.Label
    Friend WithEvents lblEnc3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblEnc7 As System.Windows.Forms.Label
    Friend WithEvents lblEnc10 As System.Windows.Forms.Label
    Friend WithEvents lblEnc9 As System.Windows.Forms.Label
    Friend WithEvents lblEnc8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents lblEncoder7 As System.Windows.Forms.Label
    Friend WithEvents lblEncoder8 As System.Windows.Forms.Label
    Friend WithEvents lblAmp5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCh5 As System.Windows.Forms.Label
    Friend WithEvents lblCh6 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(NodeGraphic))
        Me.lblSerialNum = New System.Windows.Forms.Label()
        Me.lblNode = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCh1 = New System.Windows.Forms.Label()
        Me.lblCh2 = New System.Windows.Forms.Label()
        Me.lblCh3 = New System.Windows.Forms.Label()
        Me.lblCh4 = New System.Windows.Forms.Label()
        Me.lblEnc1 = New System.Windows.Forms.Label()
        Me.lblEnc4 = New System.Windows.Forms.Label()
        Me.lblEnc2 = New System.Windows.Forms.Label()
        Me.lblEnc3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblEnc7 = New System.Windows.Forms.Label()
        Me.lblEnc10 = New System.Windows.Forms.Label()
        Me.lblEnc9 = New System.Windows.Forms.Label()
        Me.lblEnc8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblEncoder7 = New System.Windows.Forms.Label()
        Me.lblEncoder8 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.lblAmp5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCh5 = New System.Windows.Forms.Label()
        Me.lblCh6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblSerialNum
        '
        Me.lblSerialNum.BackColor = System.Drawing.SystemColors.Info
        Me.lblSerialNum.Location = New System.Drawing.Point(160, 64)
        Me.lblSerialNum.Name = "lblSerialNum"
        Me.lblSerialNum.Size = New System.Drawing.Size(136, 13)
        Me.lblSerialNum.TabIndex = 0
        Me.lblSerialNum.Text = "Serial:0014FF-00600075"
        Me.lblSerialNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNode
        '
        Me.lblNode.BackColor = System.Drawing.SystemColors.Info
        Me.lblNode.Location = New System.Drawing.Point(184, 36)
        Me.lblNode.Name = "lblNode"
        Me.lblNode.Size = New System.Drawing.Size(88, 16)
        Me.lblNode.TabIndex = 7
        Me.lblNode.Text = "NODE 1"
        Me.lblNode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Cyan
        Me.Label6.Location = New System.Drawing.Point(100, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Amp4"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Cyan
        Me.Label5.Location = New System.Drawing.Point(318, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Amp3"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Cyan
        Me.Label4.Location = New System.Drawing.Point(318, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Amp2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Cyan
        Me.Label3.Location = New System.Drawing.Point(100, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Amp1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCh1
        '
        Me.lblCh1.BackColor = System.Drawing.SystemColors.Info
        Me.lblCh1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCh1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCh1.Location = New System.Drawing.Point(0, 8)
        Me.lblCh1.Name = "lblCh1"
        Me.lblCh1.Size = New System.Drawing.Size(88, 19)
        Me.lblCh1.TabIndex = 2
        Me.lblCh1.Text = "Robot1 Axis 1"
        Me.lblCh1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCh2
        '
        Me.lblCh2.BackColor = System.Drawing.SystemColors.Info
        Me.lblCh2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCh2.Location = New System.Drawing.Point(368, 8)
        Me.lblCh2.Name = "lblCh2"
        Me.lblCh2.Size = New System.Drawing.Size(88, 19)
        Me.lblCh2.TabIndex = 3
        Me.lblCh2.Text = "Robot 1 Axis 2"
        Me.lblCh2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCh3
        '
        Me.lblCh3.BackColor = System.Drawing.SystemColors.Info
        Me.lblCh3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCh3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCh3.Location = New System.Drawing.Point(368, 76)
        Me.lblCh3.Name = "lblCh3"
        Me.lblCh3.Size = New System.Drawing.Size(88, 19)
        Me.lblCh3.TabIndex = 4
        Me.lblCh3.Text = "Robot 1 Axis 3"
        Me.lblCh3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCh4
        '
        Me.lblCh4.BackColor = System.Drawing.SystemColors.Info
        Me.lblCh4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCh4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCh4.Location = New System.Drawing.Point(0, 76)
        Me.lblCh4.Name = "lblCh4"
        Me.lblCh4.Size = New System.Drawing.Size(88, 19)
        Me.lblCh4.TabIndex = 5
        Me.lblCh4.Text = "Robot 1 Axis 4"
        Me.lblCh4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnc1
        '
        Me.lblEnc1.BackColor = System.Drawing.SystemColors.Info
        Me.lblEnc1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnc1.Location = New System.Drawing.Point(0, 26)
        Me.lblEnc1.Name = "lblEnc1"
        Me.lblEnc1.Size = New System.Drawing.Size(88, 19)
        Me.lblEnc1.TabIndex = 6
        Me.lblEnc1.Text = "Encoder 1"
        Me.lblEnc1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnc4
        '
        Me.lblEnc4.BackColor = System.Drawing.SystemColors.Info
        Me.lblEnc4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnc4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnc4.Location = New System.Drawing.Point(0, 94)
        Me.lblEnc4.Name = "lblEnc4"
        Me.lblEnc4.Size = New System.Drawing.Size(88, 19)
        Me.lblEnc4.TabIndex = 7
        Me.lblEnc4.Text = "Encoder 4"
        Me.lblEnc4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnc2
        '
        Me.lblEnc2.BackColor = System.Drawing.SystemColors.Info
        Me.lblEnc2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnc2.Location = New System.Drawing.Point(368, 26)
        Me.lblEnc2.Name = "lblEnc2"
        Me.lblEnc2.Size = New System.Drawing.Size(88, 19)
        Me.lblEnc2.TabIndex = 8
        Me.lblEnc2.Text = "Encoder 2"
        Me.lblEnc2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnc3
        '
        Me.lblEnc3.BackColor = System.Drawing.SystemColors.Info
        Me.lblEnc3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnc3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnc3.Location = New System.Drawing.Point(368, 94)
        Me.lblEnc3.Name = "lblEnc3"
        Me.lblEnc3.Size = New System.Drawing.Size(88, 19)
        Me.lblEnc3.TabIndex = 9
        Me.lblEnc3.Text = "Encoder 3"
        Me.lblEnc3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(94, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(266, 124)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'lblEnc7
        '
        Me.lblEnc7.BackColor = System.Drawing.SystemColors.Info
        Me.lblEnc7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnc7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnc7.Location = New System.Drawing.Point(0, 44)
        Me.lblEnc7.Name = "lblEnc7"
        Me.lblEnc7.Size = New System.Drawing.Size(88, 19)
        Me.lblEnc7.TabIndex = 11
        Me.lblEnc7.Text = "Encoder 7"
        Me.lblEnc7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnc10
        '
        Me.lblEnc10.BackColor = System.Drawing.SystemColors.Info
        Me.lblEnc10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnc10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnc10.Location = New System.Drawing.Point(0, 112)
        Me.lblEnc10.Name = "lblEnc10"
        Me.lblEnc10.Size = New System.Drawing.Size(88, 19)
        Me.lblEnc10.TabIndex = 12
        Me.lblEnc10.Text = "Encoder 10"
        Me.lblEnc10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnc9
        '
        Me.lblEnc9.BackColor = System.Drawing.SystemColors.Info
        Me.lblEnc9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnc9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnc9.Location = New System.Drawing.Point(368, 112)
        Me.lblEnc9.Name = "lblEnc9"
        Me.lblEnc9.Size = New System.Drawing.Size(88, 19)
        Me.lblEnc9.TabIndex = 13
        Me.lblEnc9.Text = "Encoder 9"
        Me.lblEnc9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnc8
        '
        Me.lblEnc8.BackColor = System.Drawing.SystemColors.Info
        Me.lblEnc8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnc8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnc8.Location = New System.Drawing.Point(368, 44)
        Me.lblEnc8.Name = "lblEnc8"
        Me.lblEnc8.Size = New System.Drawing.Size(88, 19)
        Me.lblEnc8.TabIndex = 14
        Me.lblEnc8.Text = "Encoder 8"
        Me.lblEnc8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Cyan
        Me.Label1.Location = New System.Drawing.Point(100, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 15)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "E1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEncoder7
        '
        Me.lblEncoder7.BackColor = System.Drawing.Color.Cyan
        Me.lblEncoder7.Location = New System.Drawing.Point(100, 48)
        Me.lblEncoder7.Name = "lblEncoder7"
        Me.lblEncoder7.Size = New System.Drawing.Size(20, 15)
        Me.lblEncoder7.TabIndex = 16
        Me.lblEncoder7.Text = "E7"
        Me.lblEncoder7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEncoder8
        '
        Me.lblEncoder8.BackColor = System.Drawing.Color.Cyan
        Me.lblEncoder8.Location = New System.Drawing.Point(334, 48)
        Me.lblEncoder8.Name = "lblEncoder8"
        Me.lblEncoder8.Size = New System.Drawing.Size(20, 15)
        Me.lblEncoder8.TabIndex = 18
        Me.lblEncoder8.Text = "E8"
        Me.lblEncoder8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Cyan
        Me.Label8.Location = New System.Drawing.Point(334, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 15)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "E2"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Cyan
        Me.Label9.Location = New System.Drawing.Point(334, 115)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 15)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "E9"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Cyan
        Me.Label10.Location = New System.Drawing.Point(334, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 15)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "E3"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Cyan
        Me.Label11.Location = New System.Drawing.Point(100, 115)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 15)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "E10"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Cyan
        Me.Label12.Location = New System.Drawing.Point(100, 97)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 15)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "E4"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblModel
        '
        Me.lblModel.BackColor = System.Drawing.SystemColors.Info
        Me.lblModel.Location = New System.Drawing.Point(160, 96)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(136, 13)
        Me.lblModel.TabIndex = 23
        Me.lblModel.Text = "Model: G2400"
        Me.lblModel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmp5
        '
        Me.lblAmp5.BackColor = System.Drawing.Color.Cyan
        Me.lblAmp5.Location = New System.Drawing.Point(96, 133)
        Me.lblAmp5.Name = "lblAmp5"
        Me.lblAmp5.Size = New System.Drawing.Size(35, 15)
        Me.lblAmp5.TabIndex = 24
        Me.lblAmp5.Text = "Amp5"
        Me.lblAmp5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Cyan
        Me.Label2.Location = New System.Drawing.Point(320, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 15)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Amp6"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCh5
        '
        Me.lblCh5.BackColor = System.Drawing.SystemColors.Info
        Me.lblCh5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCh5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCh5.Location = New System.Drawing.Point(0, 132)
        Me.lblCh5.Name = "lblCh5"
        Me.lblCh5.Size = New System.Drawing.Size(88, 19)
        Me.lblCh5.TabIndex = 26
        Me.lblCh5.Text = "Robot 1 Axis 5"
        Me.lblCh5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCh6
        '
        Me.lblCh6.BackColor = System.Drawing.SystemColors.Info
        Me.lblCh6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCh6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCh6.Location = New System.Drawing.Point(368, 132)
        Me.lblCh6.Name = "lblCh6"
        Me.lblCh6.Size = New System.Drawing.Size(88, 19)
        Me.lblCh6.TabIndex = 27
        Me.lblCh6.Text = "Robot 1 Axis 6"
        Me.lblCh6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NodeGraphic
        '
        Me.Controls.Add(Me.lblCh6)
        Me.Controls.Add(Me.lblCh5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblAmp5)
        Me.Controls.Add(Me.lblModel)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblEncoder8)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblEncoder7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblEnc8)
        Me.Controls.Add(Me.lblEnc9)
        Me.Controls.Add(Me.lblEnc10)
        Me.Controls.Add(Me.lblEnc7)
        Me.Controls.Add(Me.lblEnc3)
        Me.Controls.Add(Me.lblEnc2)
        Me.Controls.Add(Me.lblEnc4)
        Me.Controls.Add(Me.lblEnc1)
        Me.Controls.Add(Me.lblCh4)
        Me.Controls.Add(Me.lblCh3)
        Me.Controls.Add(Me.lblCh2)
        Me.Controls.Add(Me.lblCh1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblNode)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblSerialNum)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "NodeGraphic"
        Me.Size = New System.Drawing.Size(456, 152)
        Me.ResumeLayout(False)

    End Sub

End Class
