''' <summary>
''' The firmware update wizard of File > Update GPL or FPGA; PcMain handles the events it declares.
''' </summary>
Public Class wzdFirmwareUpdate
    Inherits Form

    Public Event GplCopyFileToBin(ByVal SrcFile As String, ByVal DestFile As String)
    Public Event GplDisconnect()
    Public Sub New()
        Text = "Update GPL or FPGA"
        ClientSize = New Size(480, 120)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        Dim lblTitle As New Label With {.Text = "Update GPL or FPGA", .Font = New Font(Font.FontFamily, 12, FontStyle.Bold), .Bounds = New Rectangle(12, 12, 456, 30)}
        Dim btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(393, 86, 75, 25)}
        AddHandler btnClose.Click, Sub() Close()
        Controls.AddRange(New Control() {lblTitle, btnClose})
        CancelButton = btnClose
    End Sub
End Class
