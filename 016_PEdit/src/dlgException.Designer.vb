Partial Class dlgException
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbExcepType = New System.Windows.Forms.GroupBox()
        Me.lblExcep = New System.Windows.Forms.Label()
        Me.rbBreakSpecific = New System.Windows.Forms.RadioButton()
        Me.rbBreakAny = New System.Windows.Forms.RadioButton()
        Me.rbStandard = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblExceptions = New System.Windows.Forms.Label()
        Me.gbExceptions = New System.Windows.Forms.GroupBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.txtEc8 = New System.Windows.Forms.TextBox()
        Me.txtEc4 = New System.Windows.Forms.TextBox()
        Me.txtEc7 = New System.Windows.Forms.TextBox()
        Me.txtEc3 = New System.Windows.Forms.TextBox()
        Me.txtEc6 = New System.Windows.Forms.TextBox()
        Me.txtEc2 = New System.Windows.Forms.TextBox()
        Me.txtEc5 = New System.Windows.Forms.TextBox()
        Me.txtEc1 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtExcInfo = New System.Windows.Forms.TextBox()
        Me.gbExcepType.SuspendLayout()
        Me.gbExceptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbExcepType
        '
        Me.gbExcepType.Controls.Add(Me.lblExcep)
        Me.gbExcepType.Controls.Add(Me.rbBreakSpecific)
        Me.gbExcepType.Controls.Add(Me.rbBreakAny)
        Me.gbExcepType.Controls.Add(Me.rbStandard)
        Me.gbExcepType.Location = New System.Drawing.Point(10, 12)
        Me.gbExcepType.Name = "gbExcepType"
        Me.gbExcepType.Size = New System.Drawing.Size(129, 125)
        Me.gbExcepType.TabIndex = 0
        Me.gbExcepType.TabStop = False
        '
        'lblExcep
        '
        Me.lblExcep.AutoSize = True
        Me.lblExcep.Location = New System.Drawing.Point(16, 1)
        Me.lblExcep.Name = "lblExcep"
        Me.lblExcep.Size = New System.Drawing.Size(99, 13)
        Me.lblExcep.TabIndex = 0
        Me.lblExcep.Text = "Exception Handling"
        '
        'rbBreakSpecific
        '
        Me.rbBreakSpecific.Location = New System.Drawing.Point(16, 59)
        Me.rbBreakSpecific.Name = "rbBreakSpecific"
        Me.rbBreakSpecific.Size = New System.Drawing.Size(109, 20)
        Me.rbBreakSpecific.TabIndex = 4
        Me.rbBreakSpecific.Text = "Break if specific"
        Me.ToolTip1.SetToolTip(Me.rbBreakSpecific, "Break only if specific exceptions occur.  Try/Catch blocks handle others normally" & _
        ".")
        '
        'rbBreakAny
        '
        Me.rbBreakAny.Location = New System.Drawing.Point(16, 42)
        Me.rbBreakAny.Name = "rbBreakAny"
        Me.rbBreakAny.Size = New System.Drawing.Size(88, 16)
        Me.rbBreakAny.TabIndex = 3
        Me.rbBreakAny.TabStop = True
        Me.rbBreakAny.Text = "Break if any"
        Me.ToolTip1.SetToolTip(Me.rbBreakAny, "Break if any exception occurs, regardless of Try/Catch blocks.")
        '
        'rbStandard
        '
        Me.rbStandard.Location = New System.Drawing.Point(16, 22)
        Me.rbStandard.Name = "rbStandard"
        Me.rbStandard.Size = New System.Drawing.Size(88, 18)
        Me.rbStandard.TabIndex = 1
        Me.rbStandard.TabStop = True
        Me.rbStandard.Text = "Normal"
        Me.ToolTip1.SetToolTip(Me.rbStandard, "Try/Catch blocks handle exceptions normally.")
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(272, 143)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(353, 143)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'lblExceptions
        '
        Me.lblExceptions.AutoSize = True
        Me.lblExceptions.Location = New System.Drawing.Point(85, 0)
        Me.lblExceptions.Name = "lblExceptions"
        Me.lblExceptions.Size = New System.Drawing.Size(100, 13)
        Me.lblExceptions.TabIndex = 0
        Me.lblExceptions.Text = "Specific Exceptions"
        '
        'gbExceptions
        '
        Me.gbExceptions.Controls.Add(Me.lblInfo)
        Me.gbExceptions.Controls.Add(Me.txtEc8)
        Me.gbExceptions.Controls.Add(Me.txtEc4)
        Me.gbExceptions.Controls.Add(Me.txtEc7)
        Me.gbExceptions.Controls.Add(Me.txtEc3)
        Me.gbExceptions.Controls.Add(Me.txtEc6)
        Me.gbExceptions.Controls.Add(Me.txtEc2)
        Me.gbExceptions.Controls.Add(Me.txtEc5)
        Me.gbExceptions.Controls.Add(Me.txtEc1)
        Me.gbExceptions.Controls.Add(Me.lblExceptions)
        Me.gbExceptions.Location = New System.Drawing.Point(149, 13)
        Me.gbExceptions.Name = "gbExceptions"
        Me.gbExceptions.Size = New System.Drawing.Size(274, 124)
        Me.gbExceptions.TabIndex = 1
        Me.gbExceptions.TabStop = False
        Me.gbExceptions.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.Location = New System.Drawing.Point(6, 79)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblInfo.Size = New System.Drawing.Size(257, 31)
        Me.lblInfo.TabIndex = 9
        Me.lblInfo.Text = "Enter from 1 to 8  GPL error numbers to break when that error occurs.  Overrides T" & _
            "ry/Catch."
        '
        'txtEc8
        '
        Me.txtEc8.Location = New System.Drawing.Point(204, 45)
        Me.txtEc8.Name = "txtEc8"
        Me.txtEc8.Size = New System.Drawing.Size(60, 20)
        Me.txtEc8.TabIndex = 8
        Me.txtEc8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEc4
        '
        Me.txtEc4.Location = New System.Drawing.Point(204, 19)
        Me.txtEc4.Name = "txtEc4"
        Me.txtEc4.Size = New System.Drawing.Size(60, 20)
        Me.txtEc4.TabIndex = 4
        Me.txtEc4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEc7
        '
        Me.txtEc7.Location = New System.Drawing.Point(138, 45)
        Me.txtEc7.Name = "txtEc7"
        Me.txtEc7.Size = New System.Drawing.Size(60, 20)
        Me.txtEc7.TabIndex = 7
        Me.txtEc7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEc3
        '
        Me.txtEc3.Location = New System.Drawing.Point(138, 19)
        Me.txtEc3.Name = "txtEc3"
        Me.txtEc3.Size = New System.Drawing.Size(60, 20)
        Me.txtEc3.TabIndex = 3
        Me.txtEc3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEc6
        '
        Me.txtEc6.Location = New System.Drawing.Point(72, 45)
        Me.txtEc6.Name = "txtEc6"
        Me.txtEc6.Size = New System.Drawing.Size(60, 20)
        Me.txtEc6.TabIndex = 6
        Me.txtEc6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEc2
        '
        Me.txtEc2.Location = New System.Drawing.Point(72, 19)
        Me.txtEc2.Name = "txtEc2"
        Me.txtEc2.Size = New System.Drawing.Size(60, 20)
        Me.txtEc2.TabIndex = 2
        Me.txtEc2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEc5
        '
        Me.txtEc5.Location = New System.Drawing.Point(6, 45)
        Me.txtEc5.Name = "txtEc5"
        Me.txtEc5.Size = New System.Drawing.Size(60, 20)
        Me.txtEc5.TabIndex = 5
        Me.txtEc5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEc1
        '
        Me.txtEc1.Location = New System.Drawing.Point(6, 19)
        Me.txtEc1.Name = "txtEc1"
        Me.txtEc1.Size = New System.Drawing.Size(60, 20)
        Me.txtEc1.TabIndex = 1
        Me.txtEc1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExcInfo
        '
        Me.txtExcInfo.BackColor = System.Drawing.SystemColors.Info
        Me.txtExcInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExcInfo.Location = New System.Drawing.Point(157, 19)
        Me.txtExcInfo.Multiline = True
        Me.txtExcInfo.Name = "txtExcInfo"
        Me.txtExcInfo.ReadOnly = True
        Me.txtExcInfo.Size = New System.Drawing.Size(263, 31)
        Me.txtExcInfo.TabIndex = 5
        Me.txtExcInfo.Visible = False
        '
        'dlgException
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(438, 176)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbExcepType)
        Me.Controls.Add(Me.txtExcInfo)
        Me.Controls.Add(Me.gbExceptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "dlgException"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Debug Exceptions"
        Me.gbExcepType.ResumeLayout(False)
        Me.gbExcepType.PerformLayout()
        Me.gbExceptions.ResumeLayout(False)
        Me.gbExceptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbExcepType As System.Windows.Forms.GroupBox
    Friend WithEvents rbStandard As System.Windows.Forms.RadioButton
    Friend WithEvents rbBreakAny As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblExcep As System.Windows.Forms.Label
    Friend WithEvents lblExceptions As System.Windows.Forms.Label
    Friend WithEvents gbExceptions As System.Windows.Forms.GroupBox
    Friend WithEvents txtEc8 As System.Windows.Forms.TextBox
    Friend WithEvents txtEc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtEc7 As System.Windows.Forms.TextBox
    Friend WithEvents txtEc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtEc6 As System.Windows.Forms.TextBox
    Friend WithEvents txtEc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtEc5 As System.Windows.Forms.TextBox
    Friend WithEvents txtEc1 As System.Windows.Forms.TextBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtExcInfo As System.Windows.Forms.TextBox
    Friend WithEvents rbBreakSpecific As System.Windows.Forms.RadioButton
End Class
