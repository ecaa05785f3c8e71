''' <summary>
''' The point-to-point move setup of the position-loop wizard for the selected robot and axis: the
''' move distance, the speed (percent) and the dwell (seconds) of the test that the Pcu_cmd_server
''' GPL project runs. OK checks the numbers and sets them as the server's globals.
''' </summary>
Public Class dlgPointToPointSetup
    Inherits Form

    ''' <summary>
    ''' The GPL project whose globals ptpdistance, ptpspeed and ptpdwell hold the test values.
    ''' </summary>
    Private Const Server As String = "pcu_cmd_server"
    ''' <summary>
    ''' Robot and axis only label the dialog. Both setters rewrite the label, so they may be set in
    ''' either order.
    ''' </summary>
    Private robot As Integer
    Private axis As Integer
    Private ReadOnly lblDescription As New Label
    Private ReadOnly lblAxis As New Label
    Private ReadOnly txtDistance As New TextBox
    Private ReadOnly txtSpeed As New TextBox
    Private ReadOnly txtDwell As New TextBox
    Private WithEvents btnOK As New Button
    Private ReadOnly btnCancel As New Button

    Public Sub New()
        Text = "Point To Point Setup"
        ClientSize = New Size(320, 170)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        lblDescription.Bounds = New Rectangle(8, 8, 304, 20)
        lblAxis.Bounds = New Rectangle(8, 30, 304, 20)
        Dim y As Integer = 56
        ' Each row holds a caption, its text box and the default value. y starts at 56 and steps
        ' 26, so the rows sit at 56, 82 and 108.
        For Each row As Object() In New Object() {New Object() {"Distance (mm or deg):", txtDistance, "10"},
                                                  New Object() {"Speed (%):", txtSpeed, "20"},
                                                  New Object() {"Dwell (s):", txtDwell, "0.25"}}
            Controls.Add(New Label With {.Text = CStr(row(0)), .Bounds = New Rectangle(8, y + 2, 150, 20)})
            CType(row(1), TextBox).Bounds = New Rectangle(160, y, 80, 20)
            CType(row(1), TextBox).Text = CStr(row(2))
            Controls.Add(CType(row(1), TextBox))
            y += 26
        Next
        btnOK.Text = "OK"
        btnOK.Bounds = New Rectangle(156, 138, 75, 25)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.Bounds = New Rectangle(237, 138, 75, 25)
        Controls.AddRange(New Control() {lblDescription, lblAxis, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Public Sub GplSetDescription(ByVal Description As String)
        lblDescription.Text = Description
    End Sub

    Public WriteOnly Property gplSetRobot() As Integer
        Set(ByVal value As Integer)
            robot = value
            lblAxis.Text = "Robot " & robot & ", Axis " & axis
        End Set
    End Property

    Public WriteOnly Property gplSetAxis() As Integer
        Set(ByVal value As Integer)
            axis = value
            lblAxis.Text = "Robot " & robot & ", Axis " & axis
        End Set
    End Property

    ''' <summary>Shows the server's current values where it has them.</summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ' Without a connection, the defaults 10, 20 and 0.25 stay.
        If Not GPLCOMM.IsActive Then Exit Sub
        For Each pair As Object() In New Object() {New Object() {"ptpdistance", txtDistance}, New Object() {"ptpspeed", txtSpeed}, New Object() {"ptpdwell", txtDwell}}
            Dim v As TcpGplEdit.Communications.VariableObj = GPLCOMM.GetGlobal(CStr(pair(0)), Server)
            ' A negative status or a missing value keeps the text box's current text. Only the
            ' first element, trimmed, is used.
            If v.objStatusCode >= 0 AndAlso v.objVariableValue IsNot Nothing Then CType(pair(1), TextBox).Text = v.objVariableValue(0).Trim()
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim distance, speed, dwell As Double
        ' TryParse reads the thread's culture, which Startup sets to en-US, so "0.25" parses as a
        ' decimal.
        If Not Double.TryParse(txtDistance.Text, distance) OrElse distance = 0 Then
            MessageBox.Show("Enter a distance other than 0.", "Point To Point", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The accepted range is above 0 up to 100, so 0.5 passes even though the message says 1.
        If Not Double.TryParse(txtSpeed.Text, speed) OrElse speed <= 0 OrElse speed > 100 Then
            MessageBox.Show("Enter a speed from 1 to 100 percent.", "Point To Point", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not Double.TryParse(txtDwell.Text, dwell) OrElse dwell < 0 Then
            MessageBox.Show("Enter a dwell of 0 seconds or more.", "Point To Point", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If GPLCOMM.IsActive Then
            GPLCOMM.SetGlobal("ptpdistance", CStr(distance), Server)
            ' CInt rounds to even on .5, so a speed of 20.5 is sent as 20 and 20.6 as 21.
            GPLCOMM.SetGlobal("ptpspeed", CStr(CInt(speed)), Server)
            GPLCOMM.SetGlobal("ptpdwell", CStr(dwell), Server)
        End If
        ' Reached only when all three checks pass; each failed check exits and keeps the dialog
        ' open. Without a connection, OK still closes without writing.
        DialogResult = DialogResult.OK
    End Sub
End Class
