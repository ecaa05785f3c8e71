<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgHallResult
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Step 1")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Step 2")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Step 3")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Step 4")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Step 5")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Step 6")
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(dlgHallResult))
        Me.lvResults = New System.Windows.Forms.ListView
        Me.lvDescription = New System.Windows.Forms.ColumnHeader
        Me.lvEntered = New System.Windows.Forms.ColumnHeader
        Me.lvActual = New System.Windows.Forms.ColumnHeader
        Me.lvResult = New System.Windows.Forms.ColumnHeader
        Me.lblResults = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lvResults
        '
        Me.lvResults.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvDescription, Me.lvEntered, Me.lvActual, Me.lvResult})
        Me.lvResults.GridLines = True
        ListViewItem1.Tag = "step1"
        ListViewItem2.Tag = "step2"
        ListViewItem3.Tag = "step3"
        ListViewItem4.Tag = "step4"
        ListViewItem5.Tag = "step5"
        ListViewItem6.Tag = "step6"
        Me.lvResults.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6})
        Me.lvResults.Location = New System.Drawing.Point(16, 24)
        Me.lvResults.MultiSelect = False
        Me.lvResults.Name = "lvResults"
        Me.lvResults.Scrollable = False
        Me.lvResults.Size = New System.Drawing.Size(320, 106)
        Me.lvResults.TabIndex = 0
        Me.lvResults.View = System.Windows.Forms.View.Details
        '
        'lvDescription
        '
        Me.lvDescription.Text = "Hall sensor"
        Me.lvDescription.Width = 71
        '
        'lvEntered
        '
        Me.lvEntered.Text = "Entered angle"
        Me.lvEntered.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lvEntered.Width = 80
        '
        'lvActual
        '
        Me.lvActual.Text = "Tested angle"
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
        Me.lblResults.Text = "Hall-effect sensor test results"
        Me.lblResults.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnOk.Location = New System.Drawing.Point(176, 136)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "Update"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(256, 136)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'dlgHallResult
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(354, 168)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblResults)
        Me.Controls.Add(Me.lvResults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgHallResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Hall Sensor Discovery"
        Me.ResumeLayout(False)

    End Sub

End Class
