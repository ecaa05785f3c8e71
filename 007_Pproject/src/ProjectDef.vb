''' <summary>
''' A project's definition, as its project file (Project.gpr) holds it: a date comment line, the
''' ProjectBegin line, ProjectName, ProjectStart, one ProjectLibrary line per referenced project,
''' one ProjectSource line per component, and the ProjectEnd line. EncodeProjectStream and
''' DecodeProjectStream write and read it.
''' </summary>
Public Class ProjectDef
    Public ProjectDate As String = "'" & Now
    Public ProjectBegin As String = "ProjectBegin"
    Public ProjectEnd As String = "ProjectEnd"
    Public ProjectName As String = ""
    Public ProjectStart As String = "Main"
    Public ProjectReference() As String
    Public ProjectSource() As String
End Class

''' <summary>
''' A project component (a file) and the template it is made from.
''' </summary>
Public Class Component
    Public Enum Type
        CodeFile
        MotionFile
    End Enum

    Public FileName As String = ""
    Public FileExtension As String = ""
    Public FileHeader As String = ""
    Public FileData As String = ""
    Public FileIconIndex As Integer = 0
    Public ItemDescription As String = ""
    Public ItemInformation As String = ""
    Public ItemType As Type = Type.CodeFile
End Class
