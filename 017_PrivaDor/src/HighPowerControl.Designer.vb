<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HighPowerControl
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

    Friend WithEvents gbAmpStatus As System.Windows.Forms.GroupBox
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    Friend WithEvents lblAmp As System.Windows.Forms.Label
    Friend WithEvents lblAmpVolts As System.Windows.Forms.Label
    Friend WithEvents btnPowerToggle As System.Windows.Forms.Button
    Friend WithEvents btnPowerStatus As System.Windows.Forms.Button
    Friend WithEvents btnShowError As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnPowerToggle = New System.Windows.Forms.Button
        Me.btnPowerStatus = New System.Windows.Forms.Button
        Me.lblAmpVolts = New System.Windows.Forms.Label
        Me.lblAmp = New System.Windows.Forms.Label
        Me.gbAmpStatus = New System.Windows.Forms.GroupBox
        Me.btnShowError = New System.Windows.Forms.Button
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.gbAmpStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPowerToggle
        '
        Me.btnPowerToggle.Location = New System.Drawing.Point(8, 20)
        Me.btnPowerToggle.Name = "btnPowerToggle"
        Me.btnPowerToggle.Size = New System.Drawing.Size(104, 26)
        Me.btnPowerToggle.TabIndex = 0
        Me.btnPowerToggle.Text = "Enable"
        '
        'btnPowerStatus
        '
        Me.btnPowerStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPowerStatus.Location = New System.Drawing.Point(128, 20)
        Me.btnPowerStatus.Name = "btnPowerStatus"
        Me.btnPowerStatus.Size = New System.Drawing.Size(104, 48)
        Me.btnPowerStatus.TabIndex = 1
        Me.btnPowerStatus.Text = "Power Status"
        '
        'lblAmpVolts
        '
        Me.lblAmpVolts.BackColor = System.Drawing.SystemColors.Control
        Me.lblAmpVolts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmpVolts.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmpVolts.Location = New System.Drawing.Point(8, 88)
        Me.lblAmpVolts.Name = "lblAmpVolts"
        Me.lblAmpVolts.Size = New System.Drawing.Size(224, 16)
        Me.lblAmpVolts.TabIndex = 4
        Me.lblAmpVolts.Text = "132 volts"
        Me.lblAmpVolts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmp
        '
        Me.lblAmp.Location = New System.Drawing.Point(8, 72)
        Me.lblAmp.Name = "lblAmp"
        Me.lblAmp.Size = New System.Drawing.Size(88, 16)
        Me.lblAmp.TabIndex = 6
        Me.lblAmp.Text = "Bus Voltage"
        Me.lblAmp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbAmpStatus
        '
        Me.gbAmpStatus.Controls.Add(Me.btnShowError)
        Me.gbAmpStatus.Controls.Add(Me.lblAmp)
        Me.gbAmpStatus.Controls.Add(Me.lblAmpVolts)
        Me.gbAmpStatus.Controls.Add(Me.btnPowerToggle)
        Me.gbAmpStatus.Controls.Add(Me.btnPowerStatus)
        Me.gbAmpStatus.Location = New System.Drawing.Point(0, 0)
        Me.gbAmpStatus.Name = "gbAmpStatus"
        Me.gbAmpStatus.Size = New System.Drawing.Size(240, 112)
        Me.gbAmpStatus.TabIndex = 8
        Me.gbAmpStatus.TabStop = False
        Me.gbAmpStatus.Text = " High Power "
        '
        'btnShowError
        '
        Me.btnShowError.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowError.Location = New System.Drawing.Point(8, 48)
        Me.btnShowError.Name = "btnShowError"
        Me.btnShowError.Size = New System.Drawing.Size(104, 20)
        Me.btnShowError.TabIndex = 7
        Me.btnShowError.Text = "Error Log"
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 400
        '
        'HighPowerControl
        '
        Me.Controls.Add(Me.gbAmpStatus)
        Me.Name = "HighPowerControl"
        Me.Size = New System.Drawing.Size(240, 120)
        Me.gbAmpStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
