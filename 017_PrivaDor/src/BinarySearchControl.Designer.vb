Partial Class BinarySearchControl
    Inherits System.Windows.Forms.UserControl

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
    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents tbPercent As System.Windows.Forms.TrackBar
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblTrqPercent As System.Windows.Forms.Label
    Friend WithEvents gbBinarySearch As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.gbBinarySearch = New System.Windows.Forms.GroupBox()
        Me.lblTrqPercent = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.txtPercent = New System.Windows.Forms.TextBox()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.tbPercent = New System.Windows.Forms.TrackBar()
        Me.gbBinarySearch.SuspendLayout()
        CType(Me.tbPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbBinarySearch
        '
        Me.gbBinarySearch.Controls.Add(Me.lblTrqPercent)
        Me.gbBinarySearch.Controls.Add(Me.lblInfo)
        Me.gbBinarySearch.Controls.Add(Me.txtPercent)
        Me.gbBinarySearch.Controls.Add(Me.lblPercent)
        Me.gbBinarySearch.Controls.Add(Me.tbPercent)
        Me.gbBinarySearch.Location = New System.Drawing.Point(0, 0)
        Me.gbBinarySearch.Name = "gbBinarySearch"
        Me.gbBinarySearch.Size = New System.Drawing.Size(240, 112)
        Me.gbBinarySearch.TabIndex = 0
        Me.gbBinarySearch.TabStop = False
        Me.gbBinarySearch.Text = " Binary Reference Search "
        '
        'lblTrqPercent
        '
        Me.lblTrqPercent.Location = New System.Drawing.Point(173, 90)
        Me.lblTrqPercent.Name = "lblTrqPercent"
        Me.lblTrqPercent.Size = New System.Drawing.Size(24, 16)
        Me.lblTrqPercent.TabIndex = 9
        Me.lblTrqPercent.Text = "%"
        Me.lblTrqPercent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo.Location = New System.Drawing.Point(8, 16)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(224, 32)
        Me.lblInfo.TabIndex = 8
        Me.lblInfo.Text = "Set effort level between 0-100."
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPercent
        '
        Me.txtPercent.Location = New System.Drawing.Point(198, 88)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.ReadOnly = True
        Me.txtPercent.Size = New System.Drawing.Size(32, 20)
        Me.txtPercent.TabIndex = 5
        Me.txtPercent.Text = "0"
        Me.txtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPercent
        '
        Me.lblPercent.Location = New System.Drawing.Point(67, 90)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(100, 16)
        Me.lblPercent.TabIndex = 6
        Me.lblPercent.Text = "Percent Effort"
        Me.lblPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbPercent
        '
        Me.tbPercent.Location = New System.Drawing.Point(8, 64)
        Me.tbPercent.Maximum = 100
        Me.tbPercent.Name = "tbPercent"
        Me.tbPercent.Size = New System.Drawing.Size(224, 45)
        Me.tbPercent.TabIndex = 7
        Me.tbPercent.TickFrequency = 10
        Me.tbPercent.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'BinarySearchControl
        '
        Me.Controls.Add(Me.gbBinarySearch)
        Me.Name = "BinarySearchControl"
        Me.Size = New System.Drawing.Size(248, 120)
        Me.gbBinarySearch.ResumeLayout(False)
        CType(Me.tbPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
