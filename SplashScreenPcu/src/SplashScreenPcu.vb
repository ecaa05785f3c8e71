Namespace SplashScreenPcu

    ''' <summary>The configuration utility's start-up splash: the program's title, version and a
    ''' status line, shown while PcMain loads and closed by PcMain's splash timer.</summary>
    Public Class SplashScreenPcu
        Inherits Global.SplashScreen.SplashScreen
    End Class

End Namespace
