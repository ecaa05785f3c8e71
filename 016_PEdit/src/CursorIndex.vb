''' <summary>
''' Bundles a name with an integer stream index and offset as one record.
''' </summary>
Public Class CursorIndex
    Public Name As String
    Public StreamIndex As Integer
    Public Offset As Integer
End Class
