''' <summary>
''' The point-to-point move setup of the position-loop wizard for the selected robot and axis.
''' </summary>
Public Class dlgPointToPointSetup
    Inherits Form

    Private robot As Integer
    Private axis As Integer
    Private ReadOnly lblDescription As New Label
    Private ReadOnly lblAxis As New Label
    Private ReadOnly btnClose As New Button

    Public Sub New()
        Text = "Point To Point Setup"
        ClientSize = New Size(320, 100)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        lblDescription.Bounds = New Rectangle(8, 8, 304, 20)
        lblAxis.Bounds = New Rectangle(8, 32, 304, 20)
        btnClose.Text = "Close"
        btnClose.DialogResult = DialogResult.OK
        btnClose.Bounds = New Rectangle(237, 68, 75, 25)
        Controls.AddRange(New Control() {lblDescription, lblAxis, btnClose})
        AcceptButton = btnClose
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
End Class
