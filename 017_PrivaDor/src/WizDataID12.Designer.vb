Partial Class WizDataID12
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtCh1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh5 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh6 As System.Windows.Forms.TextBox
    Friend WithEvents txtch12 As System.Windows.Forms.TextBox
    Friend WithEvents txtch11 As System.Windows.Forms.TextBox
    Friend WithEvents txtch10 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh9 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh8 As System.Windows.Forms.TextBox
    Friend WithEvents txtCh7 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtCh1 = New System.Windows.Forms.TextBox()
        Me.txtCh2 = New System.Windows.Forms.TextBox()
        Me.txtCh3 = New System.Windows.Forms.TextBox()
        Me.txtCh4 = New System.Windows.Forms.TextBox()
        Me.txtCh5 = New System.Windows.Forms.TextBox()
        Me.txtCh6 = New System.Windows.Forms.TextBox()
        Me.txtch12 = New System.Windows.Forms.TextBox()
        Me.txtch11 = New System.Windows.Forms.TextBox()
        Me.txtch10 = New System.Windows.Forms.TextBox()
        Me.txtCh9 = New System.Windows.Forms.TextBox()
        Me.txtCh8 = New System.Windows.Forms.TextBox()
        Me.txtCh7 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(0, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(160, 20)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCh1
        '
        Me.txtCh1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh1.Location = New System.Drawing.Point(160, 0)
        Me.txtCh1.Name = "txtCh1"
        Me.txtCh1.Size = New System.Drawing.Size(64, 22)
        Me.txtCh1.TabIndex = 1
        Me.txtCh1.Text = ""
        Me.txtCh1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCh1, "aaa")
        '
        'txtCh2
        '
        Me.txtCh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh2.Location = New System.Drawing.Point(232, 0)
        Me.txtCh2.Name = "txtCh2"
        Me.txtCh2.Size = New System.Drawing.Size(64, 22)
        Me.txtCh2.TabIndex = 2
        Me.txtCh2.Text = ""
        Me.txtCh2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh3
        '
        Me.txtCh3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh3.Location = New System.Drawing.Point(304, 0)
        Me.txtCh3.Name = "txtCh3"
        Me.txtCh3.Size = New System.Drawing.Size(64, 22)
        Me.txtCh3.TabIndex = 3
        Me.txtCh3.Text = ""
        Me.txtCh3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh4
        '
        Me.txtCh4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh4.Location = New System.Drawing.Point(376, 0)
        Me.txtCh4.Name = "txtCh4"
        Me.txtCh4.Size = New System.Drawing.Size(64, 22)
        Me.txtCh4.TabIndex = 4
        Me.txtCh4.Text = ""
        Me.txtCh4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh5
        '
        Me.txtCh5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh5.Location = New System.Drawing.Point(448, 0)
        Me.txtCh5.Name = "txtCh5"
        Me.txtCh5.Size = New System.Drawing.Size(64, 22)
        Me.txtCh5.TabIndex = 5
        Me.txtCh5.Text = ""
        Me.txtCh5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh6
        '
        Me.txtCh6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh6.Location = New System.Drawing.Point(520, 0)
        Me.txtCh6.Name = "txtCh6"
        Me.txtCh6.Size = New System.Drawing.Size(64, 22)
        Me.txtCh6.TabIndex = 6
        Me.txtCh6.Text = ""
        Me.txtCh6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtch12
        '
        Me.txtch12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtch12.Location = New System.Drawing.Point(520, 24)
        Me.txtch12.Name = "txtch12"
        Me.txtch12.Size = New System.Drawing.Size(64, 22)
        Me.txtch12.TabIndex = 12
        Me.txtch12.Text = ""
        Me.txtch12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtch11
        '
        Me.txtch11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtch11.Location = New System.Drawing.Point(448, 24)
        Me.txtch11.Name = "txtch11"
        Me.txtch11.Size = New System.Drawing.Size(64, 22)
        Me.txtch11.TabIndex = 11
        Me.txtch11.Text = ""
        Me.txtch11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtch10
        '
        Me.txtch10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtch10.Location = New System.Drawing.Point(376, 24)
        Me.txtch10.Name = "txtch10"
        Me.txtch10.Size = New System.Drawing.Size(64, 22)
        Me.txtch10.TabIndex = 10
        Me.txtch10.Text = ""
        Me.txtch10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh9
        '
        Me.txtCh9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh9.Location = New System.Drawing.Point(304, 24)
        Me.txtCh9.Name = "txtCh9"
        Me.txtCh9.Size = New System.Drawing.Size(64, 22)
        Me.txtCh9.TabIndex = 9
        Me.txtCh9.Text = ""
        Me.txtCh9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh8
        '
        Me.txtCh8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh8.Location = New System.Drawing.Point(232, 24)
        Me.txtCh8.Name = "txtCh8"
        Me.txtCh8.Size = New System.Drawing.Size(64, 22)
        Me.txtCh8.TabIndex = 8
        Me.txtCh8.Text = ""
        Me.txtCh8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCh7
        '
        Me.txtCh7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCh7.Location = New System.Drawing.Point(160, 24)
        Me.txtCh7.Name = "txtCh7"
        Me.txtCh7.Size = New System.Drawing.Size(64, 22)
        Me.txtCh7.TabIndex = 7
        Me.txtCh7.Text = ""
        Me.txtCh7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WizDataID12
        '
        Me.Controls.Add(Me.txtch12)
        Me.Controls.Add(Me.txtch11)
        Me.Controls.Add(Me.txtch10)
        Me.Controls.Add(Me.txtCh9)
        Me.Controls.Add(Me.txtCh8)
        Me.Controls.Add(Me.txtCh7)
        Me.Controls.Add(Me.txtCh6)
        Me.Controls.Add(Me.txtCh5)
        Me.Controls.Add(Me.txtCh4)
        Me.Controls.Add(Me.txtCh3)
        Me.Controls.Add(Me.txtCh2)
        Me.Controls.Add(Me.txtCh1)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "WizDataID12"
        Me.Size = New System.Drawing.Size(592, 48)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
