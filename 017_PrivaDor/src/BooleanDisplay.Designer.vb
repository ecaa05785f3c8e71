Partial Class BooleanDisplay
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
    Friend WithEvents lblIO As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblIO = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblIO
        '
        Me.lblIO.BackColor = System.Drawing.SystemColors.Control
        Me.lblIO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIO.Location = New System.Drawing.Point(0, 0)
        Me.lblIO.Name = "lblIO"
        Me.lblIO.Size = New System.Drawing.Size(80, 20)
        Me.lblIO.TabIndex = 0
        Me.lblIO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BooleanDisplay
        '
        Me.Controls.Add(Me.lblIO)
        Me.Name = "BooleanDisplay"
        Me.Size = New System.Drawing.Size(80, 20)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
