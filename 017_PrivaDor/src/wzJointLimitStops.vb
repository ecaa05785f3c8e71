''' <summary>
''' The joint zero and limit stops wizard that Wizard Select opens; PcMain handles the events it declares.
''' </summary>
Public Class wzJointLimitStops
    Inherits Form

    Public Event GplBackupConfiguration()
    Public Event GpDisconnect()
    Public Event GPLCreateWebDocument(ByVal URL As String)
    Public Event GPLOpenHelpLink(ByVal Topic As String)
    Public Sub New()
        Text = "Joint Zero and Limits Wizard"
        ClientSize = New Size(480, 120)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        Dim lblTitle As New Label With {.Text = "Joint Zero and Limits Wizard", .Font = New Font(Font.FontFamily, 12, FontStyle.Bold), .Bounds = New Rectangle(12, 12, 456, 30)}
        Dim btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(393, 86, 75, 25)}
        AddHandler btnClose.Click, Sub() Close()
        Controls.AddRange(New Control() {lblTitle, btnClose})
        CancelButton = btnClose
    End Sub
End Class
