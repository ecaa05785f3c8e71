Imports System.Globalization
Imports System.Text

''' <summary>
''' The named data IDs of a robot file (numbers as in RobotDef's Description attributes).
''' </summary>
Public Enum pdb
    NumberOfAxes = 2000
    RobotName = 2002
    AxisMask = 2003
    NumberExtraAxes = 2004
    AxisMapNodes = 2010
    AxisName = 2012
    AxisBitmask = 10020
    PositionLoopRate = 10021
    MinorAxisNumber = 10025
    EncoderChannelNumber = 10026
    EncoderType = 10027
    AmplifierChannel = 10028
    AmplifierType = 10029
    MotorCommutationMethod = 10030
    AxisNumberEncoderCommutation = 10031
End Enum

''' <summary>
''' One data ID of a configuration file. IdData holds its values joined by commas, strings in
''' double quotes, one value per axis, node or robot where DataDepth says so.
''' </summary>
Public Class DataID
    Public DataID As Integer
    Public DataType As DataIDDef.PType = DataIDDef.PType.Pint
    Public DataDepthKey As String = "single"
    Public DataDepth As Integer = 1
    Public IdLabel As String = ""
    Public IdData As String = ""

    Public Function Copy() As DataID
        Return CType(MemberwiseClone(), DataID)
    End Function
End Class

''' <summary>
''' A configuration file (.pac, or a motor's .mdef), plain text, one entry a line:
''' <code>
''' ! Header field: value
''' 2000 int single "Number of axes" = 2
''' 2012 string motor "Axis name" = "X","Y"
''' </code>
''' Each entry is the data ID, its type (int, float, string), its depth key (single, motor,
''' motorin, motorex, node, robot, or a fixed count), its label in quotes, and after "=" its
''' values. Lines that start with "!" are header fields.
''' </summary>
Public Class PacFileObject
    Public DataIDs As New ArrayList   ' of DataID, in file order
    Private Header As New ArrayList   ' of String(1): name, value (Nothing for a plain comment)

    ''' <summary>The values of an ID with their quotes removed, or "" when the ID is absent.</summary>
    Default Public ReadOnly Property Item(ByVal id As Integer) As String
        Get
            Dim vals() As String = pdbNumS(id).Split(","c)
            For i As Integer = 0 To vals.Length - 1
                vals(i) = vals(i).Trim().Trim(""""c)
            Next
            Return String.Join(",", vals)
        End Get
    End Property

    ''' <summary>The values of an ID as stored, or "" when the ID is absent.</summary>
    Public ReadOnly Property pdbNumS(ByVal id As Integer) As String
        Get
            Dim did As DataID = Find(id, 0)
            If did Is Nothing Then Return ""
            Return did.IdData
        End Get
    End Property

    ''' <summary>
    ''' Replaces the content with the text of a file. False when a line is no header and no entry,
    ''' or when the text holds no entry.
    ''' </summary>
    Public Function DecodeData(ByVal data As String) As Boolean
        DataIDs.Clear()
        Header.Clear()
        If data Is Nothing Then Return False
        For Each line As String In data.Split(ControlChars.Lf)
            line = line.Trim(ControlChars.Cr, " "c, ControlChars.Tab)
            If line.Length = 0 Then Continue For
            If line.StartsWith("!") Then
                Dim text As String = line.Substring(1).Trim()
                Dim c As Integer = text.IndexOf(":"c)
                If c < 0 Then
                    Header.Add(New String() {text, Nothing})
                Else
                    Header.Add(New String() {text.Substring(0, c).Trim(), text.Substring(c + 1).Trim()})
                End If
                Continue For
            End If
            Dim did As DataID = PacText.ParseEntry(line, True)
            If did Is Nothing Then Return False
            DataIDs.Add(did)
        Next
        Return DataIDs.Count > 0
    End Function

    ''' <summary>
    ''' The file text: header fields, then the entries in order. Robot and calibration files pass
    ''' their RobotDef, the others Nothing; the text is written the same way for both.
    ''' </summary>
    Public Function EncodeData(ByVal robot As RobotDef) As String
        Dim sb As New StringBuilder
        For Each h As String() In Header
            If h(1) Is Nothing Then
                sb.Append("! " & h(0) & vbCrLf)
            Else
                sb.Append("! " & h(0) & ": " & h(1) & vbCrLf)
            End If
        Next
        For Each did As DataID In DataIDs
            sb.Append(PacText.FormatEntry(did) & " = " & did.IdData & vbCrLf)
        Next
        Return sb.ToString()
    End Function

    Public Sub SetHeaderField(ByVal name As String, ByVal value As String)
        For Each h As String() In Header
            If String.Compare(h(0), name, True) = 0 Then
                h(1) = value
                Exit Sub
            End If
        Next
        Header.Add(New String() {name, value})
    End Sub

    ''' <summary>Adds an empty entry unless the ID is there; returns its position.</summary>
    Public Function AddDataID(ByVal id As Integer, ByVal typeName As String, ByVal depthKey As String, ByVal label As String) As Integer
        Dim pos As Integer
        If Find(id, pos) IsNot Nothing Then Return pos
        Dim did As New DataID
        did.DataID = id
        PacText.ParseType(typeName, did.DataType)
        did.DataDepthKey = depthKey
        PacText.ParseDepth(depthKey, did.DataDepth)
        did.IdLabel = label
        DataIDs.Add(did)
        Return DataIDs.Count - 1
    End Function

    ''' <summary>Replaces all values of an ID. Returns the entry's position, -1 when absent.</summary>
    Public Function SetPdb(ByVal id As Integer, ByVal data As String) As Integer
        Dim pos As Integer
        Dim did As DataID = Find(id, pos)
        If did Is Nothing Then Return -1
        did.IdData = data
        Return pos
    End Function

    ''' <summary>
    ''' Value idx (0-based) of an ID as stored, quotes kept. code is the entry's position, -1 when
    ''' the ID is absent, -2 when it has no value idx.
    ''' </summary>
    Public Function GetPdbNumS(ByVal id As Integer, ByVal idx As Integer, ByRef code As Integer) As String
        Dim did As DataID = Find(id, code)
        If did Is Nothing Then Return ""
        Dim vals() As String = did.IdData.Split(","c)
        If idx < 0 OrElse idx >= vals.Length Then
            code = -2
            Return ""
        End If
        Return vals(idx).Trim()
    End Function

    ''' <summary>As GetPdbNumS, without the quotes of a string value.</summary>
    Public Function GetPdbNumSArray(ByVal id As Integer, ByVal idx As Integer, ByRef code As Integer) As String
        Return GetPdbNumS(id, idx, code).Trim(""""c)
    End Function

    ''' <summary>As GetPdbNumS, read as a number; code is -3 when the value is no number.</summary>
    Public Function GetPdbNum(ByVal id As Integer, ByVal idx As Integer, ByRef code As Integer) As Double
        Dim s As String = GetPdbNumS(id, idx, code)
        If code < 0 Then Return 0
        Dim v As Double
        If Not Double.TryParse(s.Trim(""""c), NumberStyles.Float, CultureInfo.InvariantCulture, v) Then
            code = -3
            Return 0
        End If
        Return v
    End Function

    ''' <summary>
    ''' Sets value idx of an ID, adding values up to idx when it has fewer. Returns the entry's
    ''' position, -1 when the ID is absent.
    ''' </summary>
    Public Function SetPdbNum(ByVal id As Integer, ByVal idx As Integer, ByVal value As Double) As Integer
        ' A fraction that a Single holds exactly (e.g. CSng("0.01") passed in) is written as that
        ' Single reads, 0.01 rather than 0.009999999776482582.
        If value <> Math.Floor(value) AndAlso CDbl(CSng(value)) = value Then
            Return SetValue(id, idx, CSng(value).ToString("R", CultureInfo.InvariantCulture), "0")
        End If
        Return SetValue(id, idx, value.ToString("R", CultureInfo.InvariantCulture), "0")
    End Function

    ''' <summary>As SetPdbNum for a string value, stored in double quotes when the ID is a string.</summary>
    Public Function SetPdbNumS(ByVal id As Integer, ByVal idx As Integer, ByVal value As String) As Integer
        If value Is Nothing Then value = ""
        ' A number ID (e.g. 10012 set to 1) keeps its value unquoted.
        Dim pos As Integer
        Dim did As DataID = Find(id, pos)
        If did IsNot Nothing AndAlso did.DataType <> DataIDDef.PType.Pstring Then Return SetValue(id, idx, value.Trim(""""c), "0")
        If Not (value.Length >= 2 AndAlso value.StartsWith("""") AndAlso value.EndsWith("""")) Then
            value = """" & value & """"
        End If
        Return SetValue(id, idx, value, """""")
    End Function

    Private Function SetValue(ByVal id As Integer, ByVal idx As Integer, ByVal text As String, ByVal pad As String) As Integer
        Dim pos As Integer
        Dim did As DataID = Find(id, pos)
        If did Is Nothing OrElse idx < 0 Then Return -1
        Dim vals As New List(Of String)(did.IdData.Split(","c))
        While vals.Count <= idx
            vals.Add(pad)
        End While
        vals(idx) = text
        did.IdData = String.Join(",", vals)
        Return pos
    End Function

    Private Function Find(ByVal id As Integer, ByRef pos As Integer) As DataID
        For pos = 0 To DataIDs.Count - 1
            If CType(DataIDs(pos), DataID).DataID = id Then Return CType(DataIDs(pos), DataID)
        Next
        pos = -1
        Return Nothing
    End Function
End Class

''' <summary>The definition of one data ID, read from a .pad file.</summary>
Public Class DataIDDef
    Public Enum PType
        Pint
        Pfloat
        Pstring
        [String] = Pstring
    End Enum

    Public DataID As Integer
    Public DataType As PType
    Public DataDepthKey As String = "single"
    Public IdLabel As String = ""
End Class

''' <summary>
''' A definition file (.pad): the data IDs that configuration files may hold, one a line as in a
''' .pac but without "=" and values. Lines that start with "!" are comments.
''' </summary>
Public Class PacFileDefObject
    Public FileName As String = ""
    Public DataIDs As New ArrayList   ' of DataIDDef

    Public Function DecodeData(ByVal data As String) As Boolean
        DataIDs.Clear()
        If data Is Nothing Then Return False
        For Each line As String In data.Split(ControlChars.Lf)
            line = line.Trim(ControlChars.Cr, " "c, ControlChars.Tab)
            If line.Length = 0 OrElse line.StartsWith("!") Then Continue For
            Dim did As DataID = PacText.ParseEntry(line, False)
            If did Is Nothing Then Return False
            Dim def As New DataIDDef
            def.DataID = did.DataID
            def.DataType = did.DataType
            def.DataDepthKey = did.DataDepthKey
            def.IdLabel = did.IdLabel
            DataIDs.Add(def)
        Next
        Return DataIDs.Count > 0
    End Function
End Class

''' <summary>The entry line shared by .pac and .pad files.</summary>
Friend Module PacText

    Function ParseType(ByVal name As String, ByRef type As DataIDDef.PType) As Boolean
        Select Case name.ToLower()
            Case "int" : type = DataIDDef.PType.Pint
            Case "float" : type = DataIDDef.PType.Pfloat
            Case "string" : type = DataIDDef.PType.Pstring
            Case Else : Return False
        End Select
        Return True
    End Function

    Function TypeName(ByVal type As DataIDDef.PType) As String
        Select Case type
            Case DataIDDef.PType.Pfloat : Return "float"
            Case DataIDDef.PType.Pstring : Return "string"
            Case Else : Return "int"
        End Select
    End Function

    ''' <summary>
    ''' The depth of a key: -1 one value per axis, -4 per axis with the minor axes, -5 per axis
    ''' with the extra axes, -2 per node, -3 per robot, 1 single; a number is a fixed count.
    ''' </summary>
    Function ParseDepth(ByVal key As String, ByRef depth As Integer) As Boolean
        Select Case key.ToLower()
            Case "single" : depth = 1
            Case "motor" : depth = -1
            Case "node" : depth = -2
            Case "robot" : depth = -3
            Case "motorin" : depth = -4
            Case "motorex" : depth = -5
            Case Else : Return Integer.TryParse(key, depth) AndAlso depth > 0
        End Select
        Return True
    End Function

    ''' <summary>Reads "id type depth "label"" and, when withData, " = values"; Nothing if malformed.</summary>
    Function ParseEntry(ByVal line As String, ByVal withData As Boolean) As DataID
        Dim q1 As Integer = line.IndexOf(""""c)
        If q1 < 0 Then Return Nothing
        Dim q2 As Integer = line.IndexOf(""""c, q1 + 1)
        If q2 < 0 Then Return Nothing
        Dim words() As String = line.Substring(0, q1).Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        If words.Length <> 3 Then Return Nothing
        Dim did As New DataID
        If Not Integer.TryParse(words(0), did.DataID) Then Return Nothing
        If Not ParseType(words(1), did.DataType) Then Return Nothing
        did.DataDepthKey = words(2)
        If Not ParseDepth(words(2), did.DataDepth) Then Return Nothing
        did.IdLabel = line.Substring(q1 + 1, q2 - q1 - 1)
        Dim rest As String = line.Substring(q2 + 1).Trim()
        If withData Then
            If Not rest.StartsWith("=") Then Return Nothing
            did.IdData = rest.Substring(1).Trim()
        ElseIf rest.Length > 0 Then
            Return Nothing
        End If
        Return did
    End Function

    Function FormatEntry(ByVal did As DataID) As String
        Return did.DataID & " " & TypeName(did.DataType) & " " & did.DataDepthKey & " """ & did.IdLabel & """"
    End Function
End Module
