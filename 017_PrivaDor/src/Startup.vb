Imports System.Threading

''' <summary>
''' The program's start: shows the splash, then runs PcMain, whose splash timer closes it.
''' </summary>
Module Startup
    Public SplashScreen As New SplashScreenPcu.SplashScreenPcu

    <STAThread()> _
    Sub Main()
        ' Controller versions are read as en-US numbers ("3.21").
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        SplashScreenPcu.SplashScreenPcu.ShowSplashScreen(SplashScreen)
        SplashScreenPcu.SplashScreenPcu.SetStatus("Loading, Please Stand By ...")
        Application.DoEvents()
        Application.Run(New PcMain)
    End Sub

    ''' <summary>Fills the program's title, version and build globals from its assembly.</summary>
    Public Sub InitGlobals()
        Dim asm As New AssemblyInfo
        PcuTitle = asm.Title
        PcuVersion = asm.Version
        PcuDate = asm.BuildDate
        PcuCopyright = asm.Copyright
        PcuDescription = asm.Description
        PcuCodeBase = asm.CodeBase
    End Sub
End Module
