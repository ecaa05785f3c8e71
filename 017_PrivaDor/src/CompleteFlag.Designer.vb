Partial Class CompleteFlag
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
    Friend WithEvents lblCompleteIcon As System.Windows.Forms.Label
    Friend WithEvents lblCompleteTxt As System.Windows.Forms.Label
    Friend WithEvents lblNotCompleteIcon As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CompleteFlag))
        Me.lblCompleteIcon = New System.Windows.Forms.Label
        Me.lblCompleteTxt = New System.Windows.Forms.Label
        Me.lblNotCompleteIcon = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblCompleteIcon
        '
        Me.lblCompleteIcon.Image = CType(resources.GetObject("lblCompleteIcon.Image"), System.Drawing.Image)
        Me.lblCompleteIcon.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCompleteIcon.Location = New System.Drawing.Point(0, 0)
        Me.lblCompleteIcon.Name = "lblCompleteIcon"
        Me.lblCompleteIcon.Size = New System.Drawing.Size(64, 40)
        Me.lblCompleteIcon.TabIndex = 0
        Me.lblCompleteIcon.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblCompleteTxt
        '
        Me.lblCompleteTxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCompleteTxt.Location = New System.Drawing.Point(0, 36)
        Me.lblCompleteTxt.Name = "lblCompleteTxt"
        Me.lblCompleteTxt.Size = New System.Drawing.Size(64, 32)
        Me.lblCompleteTxt.TabIndex = 1
        Me.lblCompleteTxt.Text = "Not Complete"
        Me.lblCompleteTxt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNotCompleteIcon
        '
        Me.lblNotCompleteIcon.Image = CType(resources.GetObject("lblNotCompleteIcon.Image"), System.Drawing.Image)
        Me.lblNotCompleteIcon.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblNotCompleteIcon.Location = New System.Drawing.Point(0, 0)
        Me.lblNotCompleteIcon.Name = "lblNotCompleteIcon"
        Me.lblNotCompleteIcon.Size = New System.Drawing.Size(64, 40)
        Me.lblNotCompleteIcon.TabIndex = 2
        Me.lblNotCompleteIcon.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'CompleteFlag
        '
        Me.Controls.Add(Me.lblCompleteTxt)
        Me.Controls.Add(Me.lblNotCompleteIcon)
        Me.Controls.Add(Me.lblCompleteIcon)
        Me.Name = "CompleteFlag"
        Me.Size = New System.Drawing.Size(64, 64)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
