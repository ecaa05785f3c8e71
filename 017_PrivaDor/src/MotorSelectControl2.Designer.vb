<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MotorSelectControl2
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnBrowse1 As System.Windows.Forms.Button
    Friend WithEvents btnSelect1 As System.Windows.Forms.Button
    Friend WithEvents txtMotor1 As System.Windows.Forms.TextBox
    Friend WithEvents lblMotor As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMotor = New System.Windows.Forms.Label
        Me.btnBrowse1 = New System.Windows.Forms.Button
        Me.btnSelect1 = New System.Windows.Forms.Button
        Me.txtMotor1 = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'lblMotor
        '
        Me.lblMotor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lblMotor.Location = New System.Drawing.Point(0, 8)
        Me.lblMotor.Name = "lblMotor"
        Me.lblMotor.Size = New System.Drawing.Size(88, 20)
        Me.lblMotor.TabIndex = 17
        Me.lblMotor.Text = "Motor Name"
        Me.lblMotor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBrowse1
        '
        Me.btnBrowse1.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse1.Location = New System.Drawing.Point(448, 8)
        Me.btnBrowse1.Name = "btnBrowse1"
        Me.btnBrowse1.Size = New System.Drawing.Size(24, 23)
        Me.btnBrowse1.TabIndex = 16
        Me.btnBrowse1.Text = "..."
        '
        'btnSelect1
        '
        Me.btnSelect1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelect1.Location = New System.Drawing.Point(368, 8)
        Me.btnSelect1.Name = "btnSelect1"
        Me.btnSelect1.TabIndex = 15
        Me.btnSelect1.Text = "Select"
        '
        'txtMotor1
        '
        Me.txtMotor1.BackColor = System.Drawing.SystemColors.Window
        Me.txtMotor1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotor1.Location = New System.Drawing.Point(96, 8)
        Me.txtMotor1.Name = "txtMotor1"
        Me.txtMotor1.ReadOnly = True
        Me.txtMotor1.Size = New System.Drawing.Size(264, 22)
        Me.txtMotor1.TabIndex = 14
        Me.txtMotor1.Text = "Motor name"
        '
        'MotorSelectControl2
        '
        Me.Controls.Add(Me.lblMotor)
        Me.Controls.Add(Me.btnBrowse1)
        Me.Controls.Add(Me.btnSelect1)
        Me.Controls.Add(Me.txtMotor1)
        Me.Name = "MotorSelectControl2"
        Me.Size = New System.Drawing.Size(488, 40)
        Me.ResumeLayout(False)

    End Sub

End Class
