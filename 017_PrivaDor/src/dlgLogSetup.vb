''' <summary>
''' The position-loop data log setup of wzdPosLoop: the log flags and their data IDs (13 slots,
''' indexed together), the custom data IDs (comma separated) and the sample rate in seconds.
''' </summary>
Public Class dlgLogSetup
    Inherits Form

    Public Const NumLogItems As Integer = 13
    Private logFlags(NumLogItems - 1) As Boolean
    Private ReadOnly idMap(NumLogItems - 1) As Integer
    Private ReadOnly lblDescription As New Label
    Private ReadOnly txtCustom As New TextBox
    Private ReadOnly cbSample As New ComboBox
    Private ReadOnly btnOK As New Button

    Public Sub New()
        Text = "Data Log Setup"
        ClientSize = New Size(360, 150)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        lblDescription.Bounds = New Rectangle(8, 8, 344, 20)
        Dim lblCustom As New Label With {.Text = "Custom data IDs (comma separated):", .Bounds = New Rectangle(8, 36, 344, 16)}
        txtCustom.Bounds = New Rectangle(8, 54, 344, 20)
        Dim lblSample As New Label With {.Text = "Sample rate (s):", .Bounds = New Rectangle(8, 86, 100, 20)}
        cbSample.Bounds = New Rectangle(112, 84, 100, 20)
        cbSample.Items.AddRange(New Object() {".016", ".008", ".004", ".002", ".001", ".0005", ".00025", ".000125"})
        btnOK.Text = "OK"
        btnOK.DialogResult = DialogResult.OK
        btnOK.Bounds = New Rectangle(277, 118, 75, 25)
        Controls.AddRange(New Control() {lblDescription, lblCustom, txtCustom, lblSample, cbSample, btnOK})
        AcceptButton = btnOK
    End Sub

    ''' <summary>Sets the flags to their defaults and returns them.</summary>
    Public Function SetDefaultLog() As Boolean()
        logFlags = New Boolean(NumLogItems - 1) {}
        Return CType(logFlags.Clone(), Boolean())
    End Function

    ''' <summary>The data ID of each flag slot; 0 marks a slot that logs nothing.</summary>
    Public Function GetIdMap() As Integer()
        Return CType(idMap.Clone(), Integer())
    End Function

    Public Sub SetLog(ByVal Flags() As Boolean, ByVal Custom As String)
        logFlags = CType(Flags.Clone(), Boolean())
        txtCustom.Text = Custom
    End Sub

    Public Function GetLog(ByRef Custom As String) As Boolean()
        Custom = txtCustom.Text.Trim
        Return CType(logFlags.Clone(), Boolean())
    End Function

    Public Sub GplSetDescription(ByVal Description As String)
        lblDescription.Text = Description
    End Sub

    Public Sub GplSetSampleRate(ByVal Rate As String)
        cbSample.Text = Rate
    End Sub

    Public Function GplGetSampleRate() As String
        Return cbSample.Text
    End Function
End Class
