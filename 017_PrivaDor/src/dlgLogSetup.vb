''' <summary>
''' The position-loop data log setup of wzdPosLoop: the log flags and their data IDs (13 slots,
''' indexed together), the custom data IDs (comma separated) and the sample rate in seconds.
''' Each slot logs an axis value that the program reads elsewhere under that data ID.
''' </summary>
Public Class dlgLogSetup
    Inherits Form

    Public Const NumLogItems As Integer = 13
    Private ReadOnly idMap() As Integer = {12202, 12607, 12608, 12684, 12600, 12200, 12251, 12261, 12220, 12225, 12253, 12254, 12267}
    Private ReadOnly idNames() As String = {"Current position", "Actual current", "Percentage voltage", "Voltage",
        "Axis status", "Drive and axis alarms", "Axis alarms", "Encoder busy state", "Latched encoder position",
        "Raw index encoder position", "Single turn data", "Multi turn data", "Encoder read errors"}
    ''' <summary>Logged unless the user changes it: the position and the current.</summary>
    Private ReadOnly defaultFlags() As Boolean = {True, True, False, False, False, False, False, False, False, False, False, False, False}
    Private ReadOnly clbItems As New CheckedListBox
    Private ReadOnly lblDescription As New Label
    Private ReadOnly txtCustom As New TextBox
    Private ReadOnly cbSample As New ComboBox
    Private ReadOnly btnOK As New Button

    Public Sub New()
        Text = "Data Log Setup"
        ClientSize = New Size(360, 390)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False
        lblDescription.Bounds = New Rectangle(8, 8, 344, 20)
        clbItems.Bounds = New Rectangle(8, 30, 344, 234)
        clbItems.CheckOnClick = True
        For i As Integer = 0 To NumLogItems - 1
            clbItems.Items.Add(idNames(i) & " (" & idMap(i) & ")")
        Next
        Dim lblCustom As New Label With {.Text = "Custom data IDs (comma separated):", .Bounds = New Rectangle(8, 276, 344, 16)}
        txtCustom.Bounds = New Rectangle(8, 294, 344, 20)
        Dim lblSample As New Label With {.Text = "Sample rate (s):", .Bounds = New Rectangle(8, 326, 100, 20)}
        cbSample.Bounds = New Rectangle(112, 324, 100, 20)
        cbSample.Items.AddRange(New Object() {".016", ".008", ".004", ".002", ".001", ".0005", ".00025", ".000125"})
        btnOK.Text = "OK"
        btnOK.DialogResult = DialogResult.OK
        btnOK.Bounds = New Rectangle(277, 358, 75, 25)
        Controls.AddRange(New Control() {lblDescription, clbItems, lblCustom, txtCustom, lblSample, cbSample, btnOK})
        AcceptButton = btnOK
    End Sub

    ''' <summary>Sets the flags to their defaults and returns them.</summary>
    Public Function SetDefaultLog() As Boolean()
        SetFlags(defaultFlags)
        Return CType(defaultFlags.Clone(), Boolean())
    End Function

    ''' <summary>The data ID of each flag slot; 0 marks a slot that logs nothing.</summary>
    Public Function GetIdMap() As Integer()
        Return CType(idMap.Clone(), Integer())
    End Function

    Public Sub SetLog(ByVal Flags() As Boolean, ByVal Custom As String)
        SetFlags(Flags)
        txtCustom.Text = Custom
    End Sub

    Public Function GetLog(ByRef Custom As String) As Boolean()
        Custom = txtCustom.Text.Trim
        Dim flags(NumLogItems - 1) As Boolean
        For i As Integer = 0 To NumLogItems - 1
            flags(i) = clbItems.GetItemChecked(i)
        Next
        Return flags
    End Function

    Private Sub SetFlags(ByVal Flags() As Boolean)
        For i As Integer = 0 To NumLogItems - 1
            clbItems.SetItemChecked(i, Flags IsNot Nothing AndAlso i < Flags.Length AndAlso Flags(i))
        Next
    End Sub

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
