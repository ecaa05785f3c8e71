Public Enum ProcessType
    Folder
    Copy
    Remove
    Description
End Enum

Public Class ProcessItem
    ''' <summary>
    ''' Defaults to Folder, the zero value, when never assigned.
    ''' </summary>
    Public pCmd As ProcessType
    Public pData As String
End Class
Public Class GuidanceInstall
    ' this class holds the instructions for Installing any item(s) into the FloorMaps
    ' collected in a GuidanceInstall object
    Public Description As String = "none"       ' descriptive text of this install 
    ''' <summary>
    ''' Left as Nothing until set, unlike InstallFile and StartupProject, which start as empty
    ''' strings.
    ''' </summary>
    Public PcFolder As String                   ' Folder in FloorMaps Folder
    Public InstallFile As String = ""           ' item (file) to be Installed
    Public StartupProject As String = ""
    Public Commands As ArrayList = New ArrayList() ' list of Commands to execute for this install...
    Public isValid As Boolean = False           ' flag to indicate processing is complete and Install ques can now be built.
End Class
