<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EncoderSetup
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblPos As System.Windows.Forms.Label
    Friend WithEvents lblcntsind As System.Windows.Forms.Label
    Friend WithEvents lblRevPindex As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDelta As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCntRev As System.Windows.Forms.TextBox
    Friend WithEvents txtPos As System.Windows.Forms.TextBox
    Friend WithEvents txtRevIdx As System.Windows.Forms.TextBox
    Friend WithEvents txtLastIdx As System.Windows.Forms.TextBox
    Friend WithEvents txtDelta As System.Windows.Forms.TextBox
    Friend WithEvents cbConfig As System.Windows.Forms.ComboBox
    Friend WithEvents lblchannel As System.Windows.Forms.Label
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents cbFilter As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblchannel = New System.Windows.Forms.Label
        Me.txtCntRev = New System.Windows.Forms.TextBox
        Me.txtPos = New System.Windows.Forms.TextBox
        Me.lblPos = New System.Windows.Forms.Label
        Me.lblcntsind = New System.Windows.Forms.Label
        Me.txtRevIdx = New System.Windows.Forms.TextBox
        Me.lblRevPindex = New System.Windows.Forms.Label
        Me.txtLastIdx = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDelta = New System.Windows.Forms.TextBox
        Me.lblDelta = New System.Windows.Forms.Label
        Me.cbConfig = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFilter = New System.Windows.Forms.Label
        Me.cbFilter = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblchannel
        '
        Me.lblchannel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblchannel.Location = New System.Drawing.Point(4, 19)
        Me.lblchannel.Name = "lblchannel"
        Me.lblchannel.Size = New System.Drawing.Size(32, 16)
        Me.lblchannel.TabIndex = 14
        Me.lblchannel.Text = "CH1:"
        Me.lblchannel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCntRev
        '
        Me.txtCntRev.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCntRev.Location = New System.Drawing.Point(36, 16)
        Me.txtCntRev.Name = "txtCntRev"
        Me.txtCntRev.Size = New System.Drawing.Size(64, 22)
        Me.txtCntRev.TabIndex = 10
        Me.txtCntRev.Text = "0"
        Me.txtCntRev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPos
        '
        Me.txtPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPos.Location = New System.Drawing.Point(352, 16)
        Me.txtPos.Name = "txtPos"
        Me.txtPos.ReadOnly = True
        Me.txtPos.Size = New System.Drawing.Size(64, 22)
        Me.txtPos.TabIndex = 9
        Me.txtPos.Text = "0"
        Me.txtPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPos
        '
        Me.lblPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPos.Location = New System.Drawing.Point(352, 0)
        Me.lblPos.Name = "lblPos"
        Me.lblPos.Size = New System.Drawing.Size(64, 16)
        Me.lblPos.TabIndex = 15
        Me.lblPos.Text = "Position"
        Me.lblPos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblcntsind
        '
        Me.lblcntsind.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcntsind.Location = New System.Drawing.Point(36, 0)
        Me.lblcntsind.Name = "lblcntsind"
        Me.lblcntsind.Size = New System.Drawing.Size(64, 16)
        Me.lblcntsind.TabIndex = 16
        Me.lblcntsind.Text = "Cnts/Rev"
        Me.lblcntsind.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtRevIdx
        '
        Me.txtRevIdx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRevIdx.Location = New System.Drawing.Point(108, 16)
        Me.txtRevIdx.Name = "txtRevIdx"
        Me.txtRevIdx.Size = New System.Drawing.Size(64, 22)
        Me.txtRevIdx.TabIndex = 17
        Me.txtRevIdx.Text = "1"
        Me.txtRevIdx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRevPindex
        '
        Me.lblRevPindex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRevPindex.Location = New System.Drawing.Point(108, 0)
        Me.lblRevPindex.Name = "lblRevPindex"
        Me.lblRevPindex.Size = New System.Drawing.Size(64, 16)
        Me.lblRevPindex.TabIndex = 18
        Me.lblRevPindex.Text = "Rev/Idx"
        Me.lblRevPindex.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtLastIdx
        '
        Me.txtLastIdx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastIdx.Location = New System.Drawing.Point(424, 16)
        Me.txtLastIdx.Name = "txtLastIdx"
        Me.txtLastIdx.ReadOnly = True
        Me.txtLastIdx.Size = New System.Drawing.Size(64, 22)
        Me.txtLastIdx.TabIndex = 19
        Me.txtLastIdx.Text = "0"
        Me.txtLastIdx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(424, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Last Idx"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtDelta
        '
        Me.txtDelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelta.Location = New System.Drawing.Point(496, 16)
        Me.txtDelta.Name = "txtDelta"
        Me.txtDelta.ReadOnly = True
        Me.txtDelta.Size = New System.Drawing.Size(64, 22)
        Me.txtDelta.TabIndex = 21
        Me.txtDelta.Text = "0"
        Me.txtDelta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDelta
        '
        Me.lblDelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelta.Location = New System.Drawing.Point(496, 0)
        Me.lblDelta.Name = "lblDelta"
        Me.lblDelta.Size = New System.Drawing.Size(64, 16)
        Me.lblDelta.TabIndex = 22
        Me.lblDelta.Text = "Delta"
        Me.lblDelta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cbConfig
        '
        Me.cbConfig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbConfig.Items.AddRange(New Object() {"0=L,L,L", "1=H,L,L", "2=L,H,L", "3=H,H,L", "4=L,L,H", "5=H,L,H", "6=L,H,H", "7=H,H,H", "Absolute"})
        Me.cbConfig.Location = New System.Drawing.Point(177, 16)
        Me.cbConfig.Name = "cbConfig"
        Me.cbConfig.Size = New System.Drawing.Size(88, 24)
        Me.cbConfig.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(180, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Config"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFilter
        '
        Me.lblFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.Location = New System.Drawing.Point(272, 0)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(72, 16)
        Me.lblFilter.TabIndex = 26
        Me.lblFilter.Text = "Filter"
        Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cbFilter
        '
        Me.cbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFilter.Items.AddRange(New Object() {"none", "20 MHz", "10 Mhz", "5 Mhz", "2.5 Mhz", "1.25 Mhz", "0.625 Mhz", "0.3125 Mhz"})
        Me.cbFilter.Location = New System.Drawing.Point(264, 16)
        Me.cbFilter.Name = "cbFilter"
        Me.cbFilter.Size = New System.Drawing.Size(88, 24)
        Me.cbFilter.TabIndex = 25
        '
        'EncoderSetup
        '
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.cbFilter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbConfig)
        Me.Controls.Add(Me.lblDelta)
        Me.Controls.Add(Me.txtDelta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtLastIdx)
        Me.Controls.Add(Me.lblRevPindex)
        Me.Controls.Add(Me.txtRevIdx)
        Me.Controls.Add(Me.lblcntsind)
        Me.Controls.Add(Me.lblPos)
        Me.Controls.Add(Me.lblchannel)
        Me.Controls.Add(Me.txtCntRev)
        Me.Controls.Add(Me.txtPos)
        Me.Name = "EncoderSetup"
        Me.Size = New System.Drawing.Size(568, 38)
        Me.ResumeLayout(False)

    End Sub

End Class
