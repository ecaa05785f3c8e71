''' <summary>
''' The FPGA's encoder options as data ID 132 reports them: a list of the encoder type codes
''' (the codes that data ID 10027 takes) that the loaded FPGA supports, separated by commas or
''' spaces, e.g. "0,20,21,41". View > FPGA Encoder Table shows them through dlgFPGAInfo.
''' </summary>
Public Class FPGAobj
    Public FullOptionString As String = ""
    Private ReadOnly codes As New List(Of Integer)

    Public Sub DecodeOptions(ByVal options As String)
        FullOptionString = If(options, "").Trim
        codes.Clear()
        For Each item As String In FullOptionString.Split(New Char() {","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim code As Integer
            If Integer.TryParse(item, code) AndAlso Not codes.Contains(code) Then codes.Add(code)
        Next
    End Sub

    ''' <summary>Fills one row per supported code: the code and what kind of encoder it is.</summary>
    Public Sub GetEncoderList(ByRef ColumnCodes() As Integer, ByRef ColumnDescriptions() As String)
        ColumnCodes = codes.ToArray()
        ReDim ColumnDescriptions(codes.Count - 1)
        For i As Integer = 0 To codes.Count - 1
            ColumnDescriptions(i) = EncoderDescription(codes(i))
        Next
    End Sub

    ''' <summary>The encoder families that EncoderStatus tells apart by their alarm bits.</summary>
    Public Shared Function EncoderDescription(ByVal code As Integer) As String
        Select Case code
            Case 20, 21, 22
                Return "Serial absolute encoder (battery backup alarms)"
            Case 40, 42, 45, 46
                Return "Serial absolute multi-turn encoder"
            Case 41
                Return "Serial incremental encoder with Hall signals"
            Case Else
                Return "Encoder type " & code
        End Select
    End Function
End Class
