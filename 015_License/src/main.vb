''' <summary>
''' Shared settings: the application folder taken from the current working directory, the help file
''' name, registration help topic paths and a password value.
''' </summary>
Module main

    Public GPLAppPath As String = IO.Directory.GetCurrentDirectory & "\"

    Public GPLhelpFile As String = "Precise_Documentation_Library.chm"

    Public docActivatingGDS As String = "/GDS/Guidance_Development_Environment/gde_registration.htm"
    Public docActivatingPV As String = "/GDS/Guidance_Development_Environment/gde_registration.htm"

    Public ExtendPassWord As String = "<EXTEND_PASSWORD>"

End Module
