Partial Public Class FFT
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Graph As AxOscilloChartProject.AxOscilloChartPro
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents txtFrequency As System.Windows.Forms.TextBox
    Public WithEvents lblXAxis_2 As System.Windows.Forms.Label
    Public WithEvents lblXAxis_1 As System.Windows.Forms.Label
    Public WithEvents lblXAxis_0 As System.Windows.Forms.Label
    Friend WithEvents lblSampleRate As System.Windows.Forms.Label
    Friend WithEvents lblStartRange As System.Windows.Forms.Label
    Friend WithEvents lblEndRange As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkIgnoreLow As System.Windows.Forms.CheckBox

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FFT))
        Me.Graph = New AxOscilloChartProject.AxOscilloChartPro()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.txtFrequency = New System.Windows.Forms.TextBox()
        Me.lblXAxis_2 = New System.Windows.Forms.Label()
        Me.lblXAxis_1 = New System.Windows.Forms.Label()
        Me.lblXAxis_0 = New System.Windows.Forms.Label()
        Me.lblSampleRate = New System.Windows.Forms.Label()
        Me.lblStartRange = New System.Windows.Forms.Label()
        Me.lblEndRange = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkIgnoreLow = New System.Windows.Forms.CheckBox()
        CType(Me.Graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Graph.SuspendLayout()
        Me.SuspendLayout()
        '
        'Graph
        '
        Me.Graph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.Graph.Controls.Add(Me.Label11)
        Me.Graph.Enabled = True
        Me.Graph.Location = New System.Drawing.Point(8, 64)
        Me.Graph.Name = "Graph"
        Me.Graph.OcxState = CType(resources.GetObject("Graph.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Graph.Size = New System.Drawing.Size(696, 344)
        Me.Graph.TabIndex = 71
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(163, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(295, 18)
        Me.Label11.TabIndex = 73
        Me.Label11.Text = "Left click to display values, right click and drag to zoom in"
        '
        'lblItem
        '
        Me.lblItem.Location = New System.Drawing.Point(8, 3)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(280, 24)
        Me.lblItem.TabIndex = 72
        Me.lblItem.Text = "Item"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrequency
        '
        Me.lblFrequency.Location = New System.Drawing.Point(8, 32)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(64, 16)
        Me.lblFrequency.TabIndex = 73
        Me.lblFrequency.Text = "Frequency"
        Me.lblFrequency.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFrequency
        '
        Me.txtFrequency.Location = New System.Drawing.Point(72, 32)
        Me.txtFrequency.Name = "txtFrequency"
        Me.txtFrequency.ReadOnly = True
        Me.txtFrequency.TabIndex = 74
        Me.txtFrequency.Text = ""
        Me.txtFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblXAxis_2
        '
        Me.lblXAxis_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblXAxis_2.BackColor = System.Drawing.SystemColors.Control
        Me.lblXAxis_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXAxis_2.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXAxis_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblXAxis_2.Location = New System.Drawing.Point(632, 392)
        Me.lblXAxis_2.Name = "lblXAxis_2"
        Me.lblXAxis_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXAxis_2.Size = New System.Drawing.Size(67, 12)
        Me.lblXAxis_2.TabIndex = 79
        Me.lblXAxis_2.Text = "0.000"
        Me.lblXAxis_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblXAxis_1
        '
        Me.lblXAxis_1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblXAxis_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblXAxis_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXAxis_1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXAxis_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblXAxis_1.Location = New System.Drawing.Point(328, 392)
        Me.lblXAxis_1.Name = "lblXAxis_1"
        Me.lblXAxis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXAxis_1.Size = New System.Drawing.Size(61, 12)
        Me.lblXAxis_1.TabIndex = 78
        Me.lblXAxis_1.Text = "0.000"
        Me.lblXAxis_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblXAxis_0
        '
        Me.lblXAxis_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblXAxis_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblXAxis_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXAxis_0.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXAxis_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblXAxis_0.Location = New System.Drawing.Point(16, 392)
        Me.lblXAxis_0.Name = "lblXAxis_0"
        Me.lblXAxis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXAxis_0.Size = New System.Drawing.Size(67, 12)
        Me.lblXAxis_0.TabIndex = 77
        Me.lblXAxis_0.Text = "0.000"
        Me.lblXAxis_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSampleRate
        '
        Me.lblSampleRate.Location = New System.Drawing.Point(632, 8)
        Me.lblSampleRate.Name = "lblSampleRate"
        Me.lblSampleRate.Size = New System.Drawing.Size(72, 16)
        Me.lblSampleRate.TabIndex = 80
        Me.lblSampleRate.Text = "0.000"
        Me.lblSampleRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStartRange
        '
        Me.lblStartRange.Location = New System.Drawing.Point(632, 24)
        Me.lblStartRange.Name = "lblStartRange"
        Me.lblStartRange.Size = New System.Drawing.Size(72, 16)
        Me.lblStartRange.TabIndex = 81
        Me.lblStartRange.Text = "0.000"
        Me.lblStartRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEndRange
        '
        Me.lblEndRange.Location = New System.Drawing.Point(632, 40)
        Me.lblEndRange.Name = "lblEndRange"
        Me.lblEndRange.Size = New System.Drawing.Size(72, 16)
        Me.lblEndRange.TabIndex = 82
        Me.lblEndRange.Text = "0.000"
        Me.lblEndRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(528, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Sample Rate:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(528, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 84
        Me.Label2.Text = "Start Range:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(528, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 85
        Me.Label3.Text = "End Range:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkIgnoreLow
        '
        Me.chkIgnoreLow.Location = New System.Drawing.Point(184, 35)
        Me.chkIgnoreLow.Name = "chkIgnoreLow"
        Me.chkIgnoreLow.Size = New System.Drawing.Size(160, 16)
        Me.chkIgnoreLow.TabIndex = 86
        Me.chkIgnoreLow.Text = "Ignore low frequencies"
        '
        'FFT
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(714, 416)
        Me.Controls.Add(Me.chkIgnoreLow)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblEndRange)
        Me.Controls.Add(Me.lblStartRange)
        Me.Controls.Add(Me.lblSampleRate)
        Me.Controls.Add(Me.lblXAxis_2)
        Me.Controls.Add(Me.lblXAxis_1)
        Me.Controls.Add(Me.lblXAxis_0)
        Me.Controls.Add(Me.txtFrequency)
        Me.Controls.Add(Me.lblFrequency)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.Graph)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FFT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Frequency Components Of Selected Region (Hz)"
        CType(Me.Graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Graph.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
