''' <summary>
''' What the object browser shows: every keyword, only the language's own, or only the user's.
''' </summary>
Public Enum displayMode
    ALL
    GPL
    USER
End Enum

''' <summary>
''' State that the object browser shares with the keyword browser.
''' </summary>
Public Module GPLModule
    ''' <summary>The program's folder, as handed to ObjectBrowser.GPLActivate.</summary>
    Public AppPath As String = ""
    ''' <summary>The keyword list (Keyword objects) that the browser shows.</summary>
    Public GPLClassObjects As New ArrayList
    ''' <summary>True when the keyword list holds user keywords; shows the display-mode toolbar.</summary>
    Public isUserObjects As Boolean = False
    Public tvDisplaymode As displayMode = displayMode.ALL
End Module
