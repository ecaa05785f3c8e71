''' <summary>
''' Reads the quick module definitions' model list (a pattern file in ModelFilePath) and parses a
''' module's model number into its kind, scale, stroke and motor product. Each line of the file
''' that is not empty or a comment ("'" or "!") reads
''' <c>model pattern,kind,scale,stroke,product</c>, the pattern in the form of the Like operator
''' (e.g. "LM-100-*") and kind one of the ParseType names.
''' </summary>
Public Class ModelNumberParser

    Public Enum ParseType
        Unknown
        RotaryModule
        LinearModule
        RotaryMotor
        LinearMotor
    End Enum

    Public ModelFilePath As String = ""
    Private ReadOnly patterns As New List(Of String())

    ''' <summary>Loads the pattern file and lists its model patterns in Items.</summary>
    Public Sub LoadPatternFile(ByVal FileName As String, ByVal Items As IList)
        patterns.Clear()
        Try
            For Each line As String In System.IO.File.ReadAllLines(ModelFilePath & FileName)
                line = line.Trim
                If line.Length = 0 OrElse line.StartsWith("'") OrElse line.StartsWith("!") Then Continue For
                Dim fields() As String = line.Split(","c)
                If fields.Length < 5 Then Continue For
                For i As Integer = 0 To fields.Length - 1
                    fields(i) = fields(i).Trim
                Next
                patterns.Add(fields)
                If Items IsNot Nothing Then Items.Add(fields(0))
            Next
        Catch ex As System.IO.IOException
            ' No model list: every model number stays unparsed.
        Catch ex As UnauthorizedAccessException
        End Try
    End Sub

    ''' <summary>
    ''' Parses the first MaxChars characters of Model. A pitch or stroke that the user entered
    ''' (a number other than 0) replaces the file's value. Data.bSuccess tells whether a pattern
    ''' matched.
    ''' </summary>
    Public Sub Parse(ByVal MaxChars As Integer, ByVal Model As String, ByVal Pitch As String, ByVal Stroke As String, ByVal Data As ModelParserData)
        Data.bSuccess = False
        Data.Type = ParseType.Unknown
        Data.Scale = 0
        Data.Stroke = 0
        Data.Product = ""
        If Model Is Nothing Then Exit Sub
        Model = Model.Trim.ToUpperInvariant
        If MaxChars > 0 AndAlso Model.Length > MaxChars Then Model = Model.Substring(0, MaxChars)
        If Model.Length = 0 Then Exit Sub
        For Each fields As String() In patterns
            If Model Like fields(0).ToUpperInvariant Then
                Dim kind As ParseType
                If Not [Enum].TryParse(fields(1), True, kind) Then kind = ParseType.Unknown
                Data.Type = kind
                Data.Scale = ToSingle(fields(2))
                Data.Stroke = ToSingle(fields(3))
                Data.Product = fields(4)
                If ToSingle(Pitch) <> 0 AndAlso (kind = ParseType.LinearModule OrElse kind = ParseType.RotaryModule) Then Data.Scale = ToSingle(Pitch)
                If ToSingle(Stroke) <> 0 Then Data.Stroke = ToSingle(Stroke)
                Data.bSuccess = True
                Exit Sub
            End If
        Next
    End Sub

    Private Shared Function ToSingle(ByVal text As String) As Single
        Dim value As Single
        If text IsNot Nothing AndAlso Single.TryParse(text.Trim, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value) Then Return value
        Return 0
    End Function
End Class

''' <summary>What ModelNumberParser.Parse found for one model number.</summary>
Public Class ModelParserData
    Public bSuccess As Boolean
    Public Type As ModelNumberParser.ParseType = ModelNumberParser.ParseType.Unknown
    Public Scale As Single
    Public Stroke As Single
    Public Product As String = ""
End Class
