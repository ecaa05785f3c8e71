<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStepResult
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lvResults As System.Windows.Forms.ListView
    Friend WithEvents lvDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvEntered As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvActual As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvResult As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents Precise2dGraph1 As PreciseGraph.Precise2dGraph
    Friend WithEvents lblStepResponse As System.Windows.Forms.Label
    Friend WithEvents lblAngle As System.Windows.Forms.Label
    Friend WithEvents VerticleLabel1 As PreciseGraph.VerticleLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Commutation Sign")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Number Pole Pairs per revolution")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Counts per electrical cycle")
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(dlgStepResult))
        Me.lvResults = New System.Windows.Forms.ListView
        Me.lvDescription = New System.Windows.Forms.ColumnHeader
        Me.lvEntered = New System.Windows.Forms.ColumnHeader
        Me.lvActual = New System.Windows.Forms.ColumnHeader
        Me.lvResult = New System.Windows.Forms.ColumnHeader
        Me.lblResults = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.Precise2dGraph1 = New PreciseGraph.Precise2dGraph
        Me.lblStepResponse = New System.Windows.Forms.Label
        Me.lblAngle = New System.Windows.Forms.Label
        Me.VerticleLabel1 = New PreciseGraph.VerticleLabel
        Me.SuspendLayout()
        '
        'lvResults
        '
        Me.lvResults.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvDescription, Me.lvEntered, Me.lvActual, Me.lvResult})
        Me.lvResults.GridLines = True
        ListViewItem1.Tag = "Description"
        ListViewItem2.Tag = "NumPoles"
        ListViewItem3.Tag = "CountsPerCycle"
        Me.lvResults.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3})
        Me.lvResults.Location = New System.Drawing.Point(16, 24)
        Me.lvResults.MultiSelect = False
        Me.lvResults.Name = "lvResults"
        Me.lvResults.Scrollable = False
        Me.lvResults.Size = New System.Drawing.Size(456, 64)
        Me.lvResults.TabIndex = 0
        Me.lvResults.View = System.Windows.Forms.View.Details
        '
        'lvDescription
        '
        Me.lvDescription.Text = "Description"
        Me.lvDescription.Width = 200
        '
        'lvEntered
        '
        Me.lvEntered.Text = "Entered"
        Me.lvEntered.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lvEntered.Width = 80
        '
        'lvActual
        '
        Me.lvActual.Text = "Tested"
        Me.lvActual.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lvActual.Width = 84
        '
        'lvResult
        '
        Me.lvResult.Text = "Result"
        Me.lvResult.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lvResult.Width = 88
        '
        'lblResults
        '
        Me.lblResults.Location = New System.Drawing.Point(16, 0)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(176, 23)
        Me.lblResults.TabIndex = 1
        Me.lblResults.Text = "Current Step Response Results"
        Me.lblResults.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(392, 248)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "OK"
        '
        'Precise2dGraph1
        '
        Me.Precise2dGraph1.BackColor = System.Drawing.SystemColors.Control
        Me.Precise2dGraph1.Location = New System.Drawing.Point(16, 112)
        Me.Precise2dGraph1.Name = "Precise2dGraph1"
        Me.Precise2dGraph1.Size = New System.Drawing.Size(456, 128)
        Me.Precise2dGraph1.TabIndex = 3
        '
        'lblStepResponse
        '
        Me.lblStepResponse.Location = New System.Drawing.Point(112, 96)
        Me.lblStepResponse.Name = "lblStepResponse"
        Me.lblStepResponse.Size = New System.Drawing.Size(256, 16)
        Me.lblStepResponse.TabIndex = 4
        Me.lblStepResponse.Text = "Step Response Results in Encoder Counts"
        Me.lblStepResponse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAngle
        '
        Me.lblAngle.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAngle.ForeColor = System.Drawing.Color.Blue
        Me.lblAngle.Location = New System.Drawing.Point(120, 240)
        Me.lblAngle.Name = "lblAngle"
        Me.lblAngle.Size = New System.Drawing.Size(256, 16)
        Me.lblAngle.TabIndex = 5
        Me.lblAngle.Text = "Step Angle (electrical angle)"
        Me.lblAngle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'VerticleLabel1
        '
        Me.VerticleLabel1.GplSetLabel = "Delta (enc cnts)"
        Me.VerticleLabel1.Location = New System.Drawing.Point(-2, 112)
        Me.VerticleLabel1.Name = "VerticleLabel1"
        Me.VerticleLabel1.Size = New System.Drawing.Size(16, 112)
        Me.VerticleLabel1.TabIndex = 6
        '
        'dlgStepResult
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(488, 280)
        Me.Controls.Add(Me.VerticleLabel1)
        Me.Controls.Add(Me.lblAngle)
        Me.Controls.Add(Me.lblStepResponse)
        Me.Controls.Add(Me.Precise2dGraph1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblResults)
        Me.Controls.Add(Me.lvResults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgStepResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Current Step Test Results"
        Me.ResumeLayout(False)

    End Sub

End Class
