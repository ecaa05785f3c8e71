Partial Class DioRead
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

    Friend WithEvents lblIO As System.Windows.Forms.Label
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblIO = New System.Windows.Forms.Label()
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblIO
        '
        Me.lblIO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIO.Location = New System.Drawing.Point(0, 0)
        Me.lblIO.Name = "lblIO"
        Me.lblIO.Size = New System.Drawing.Size(80, 20)
        Me.lblIO.TabIndex = 0
        Me.lblIO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 1000
        '
        'DioRead
        '
        Me.Controls.Add(Me.lblIO)
        Me.Name = "DioRead"
        Me.Size = New System.Drawing.Size(80, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
