''' <summary>
''' View > Controller Error Log (and the high-power control's error button): the controller's
''' error log, newest first, read with the ErrorLog command; Clear empties the log on the
''' controller.
''' </summary>
Public Class dlgShowError
    Inherits Form

    ''' <summary>How many log entries are requested.</summary>
    Public Const MaxEntries As Integer = 100
    Friend WithEvents lvErrors As New ListView
    Friend WithEvents btnRefresh As New Button
    Friend WithEvents btnClear As New Button
    Friend WithEvents btnClose As New Button

    Public Sub New()
        Text = "Controller Error Log"
        ClientSize = New Size(640, 360)
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        ShowInTaskbar = False
        lvErrors.View = View.Details
        lvErrors.FullRowSelect = True
        lvErrors.Bounds = New Rectangle(8, 8, 624, 308)
        lvErrors.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lvErrors.Columns.Add("Time", 140)
        lvErrors.Columns.Add("Thread", 100)
        lvErrors.Columns.Add("Code", 60)
        lvErrors.Columns.Add("Description", 300)
        btnRefresh.Text = "Refresh"
        btnClear.Text = "Clear Log"
        btnClose.Text = "Close"
        btnClose.DialogResult = DialogResult.Cancel
        Dim x As Integer = 392
        For Each b As Button In New Button() {btnRefresh, btnClear, btnClose}
            b.Bounds = New Rectangle(x, 326, 75, 25)
            b.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            x += 82
        Next
        Controls.AddRange(New Control() {lvErrors, btnRefresh, btnClear, btnClose})
        CancelButton = btnClose
    End Sub

    ''' <summary>The controller's version as GetControllerVersion stored it; 2.0 when unknown.</summary>
    Private Function ControllerVersion() As Double
        Dim v As Double
        If Double.TryParse(GPLControllerVersion, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then Return v
        Return 2.0
    End Function

    Public Sub GplUpdateLog()
        lvErrors.Items.Clear()
        If Not GPLCOMM.IsActive Then Exit Sub
        Dim version As Double = ControllerVersion()
        Dim errObj As TcpGplEdit.Communications.ErrorObj
        Try
            ' From 2.169 on the log is asked for in the "-web" format, whose fields are split at "|".
            errObj = GPLCOMM.GetErrorMessages(If(version >= 2.169, "-web ", ""), MaxEntries, version)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Error Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        If errObj.objErrorDate Is Nothing OrElse errObj.objStatusCode < 0 Then Exit Sub
        For i As Integer = 0 To errObj.objErrorDate.Length - 1
            Dim item As New ListViewItem(errObj.objErrorDate(i))
            item.SubItems.Add(errObj.objErrorThread(i))
            ' Code 0 marks a message line or the rest of a long one, which has no code of its own.
            item.SubItems.Add(If(errObj.objErrorNumber(i) = 0, "", CStr(errObj.objErrorNumber(i))))
            item.SubItems.Add(errObj.objErrorDescription(i))
            lvErrors.Items.Add(item)
        Next
    End Sub

    Private Sub dlgShowError_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        GplUpdateLog()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        GplUpdateLog()
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        If Not GPLCOMM.IsActive Then Exit Sub
        Try
            GPLCOMM.GetErrorMessages("-clear", -1, ControllerVersion())
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Clear Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GplUpdateLog()
    End Sub
End Class
