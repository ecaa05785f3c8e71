''' <summary>
''' The GuidanceInstall class contains info to update/install guidance files via text script dialect
''' </summary>
Public Class GuidanceInstall

    Public Description As String = "none"

    ''' <summary>
    ''' Unlike InstallFile and StartupProject, this starts as Nothing, not an empty string.
    ''' </summary>
    Public PcFolder As String
    Public InstallFile As String = ""
    Public StartupProject As String = ""
    Public Commands As New ArrayList
    Public isValid As Boolean = False

End Class
