<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataType
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlColor As System.Windows.Forms.Panel
    Friend WithEvents lblDataType As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents chkState As System.Windows.Forms.CheckBox
    Friend WithEvents btnFFT As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlColor = New System.Windows.Forms.Panel
        Me.chkState = New System.Windows.Forms.CheckBox
        Me.lblDataType = New System.Windows.Forms.Label
        Me.lblValue = New System.Windows.Forms.Label
        Me.btnFFT = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlColor.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlColor
        '
        Me.pnlColor.BackColor = System.Drawing.Color.Red
        Me.pnlColor.Controls.Add(Me.chkState)
        Me.pnlColor.Location = New System.Drawing.Point(5, 2)
        Me.pnlColor.Name = "pnlColor"
        Me.pnlColor.Size = New System.Drawing.Size(20, 20)
        Me.pnlColor.TabIndex = 0
        '
        'chkState
        '
        Me.chkState.Location = New System.Drawing.Point(3, -1)
        Me.chkState.Name = "chkState"
        Me.chkState.Size = New System.Drawing.Size(24, 24)
        Me.chkState.TabIndex = 3
        '
        'lblDataType
        '
        Me.lblDataType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDataType.Location = New System.Drawing.Point(24, 0)
        Me.lblDataType.Name = "lblDataType"
        Me.lblDataType.Size = New System.Drawing.Size(160, 32)
        Me.lblDataType.TabIndex = 1
        Me.lblDataType.Text = "Data Type"
        '
        'lblValue
        '
        Me.lblValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblValue.Location = New System.Drawing.Point(89, 13)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(120, 16)
        Me.lblValue.TabIndex = 2
        Me.lblValue.Text = "(0)"
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btnFFT
        '
        Me.btnFFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFFT.Location = New System.Drawing.Point(180, 0)
        Me.btnFFT.Name = "btnFFT"
        Me.btnFFT.Size = New System.Drawing.Size(36, 16)
        Me.btnFFT.TabIndex = 3
        Me.btnFFT.Text = "Freq"
        Me.btnFFT.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnFFT, "Generate Fast Fourier Tranform Graph")
        '
        'DataType
        '
        Me.Controls.Add(Me.btnFFT)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.lblDataType)
        Me.Controls.Add(Me.pnlColor)
        Me.Name = "DataType"
        Me.Size = New System.Drawing.Size(216, 30)
        Me.pnlColor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
