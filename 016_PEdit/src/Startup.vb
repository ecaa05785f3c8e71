Imports System.Threading
Imports GDSCommon

Module Startup
    Public timer1 As System.Windows.Forms.Timer
    Public components As System.ComponentModel.IContainer
    Public m_bLayoutCalled As Boolean = False
    Public SplashScreen As New Global.SplashScreen.SplashScreen
    Public m_dt As DateTime
    ''' <summary>
    ''' Entry point, run on a single-threaded apartment thread: sets the culture, opens the log,
    ''' shows the splash screen, loads the assembly details, checks the loaded mscorlib version, and
    ''' only then runs the pEdit form, finally logging the exit.
    ''' </summary>
    <STAThread()> _
    Sub Main()
        Dim editor As pEdit = Nothing
        Dim ex As Exception
        Try
            ' The culture is set first so later string-to-number conversions, such as the
            ' controller version, use en-US formatting.
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
            Thread.CurrentThread.Name = "GPLMain"
        Catch ex
            ' A culture failure returns at once, before the log exists, so nothing is logged and
            ' the exit code at label 100 is not reached.
            MessageBox.Show(ex.Message, "Culture Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The log is opened before the splash screen and the checks, so later failures can be
        ' written to it.
        LogFile.Create("GDELog")
        LogFile.WriteLine("Starting " & Application.ProductName & ", Version " & Application.ProductVersion)
        ' The OS string gets " 64-bit" or " 32-bit" appended, so the log line shows the operating
        ' system and its bitness together.
        Dim osv As String = System.Environment.OSVersion.ToString()
        If System.Environment.Is64BitOperatingSystem Then
            osv &= " 64-bit"
        Else
            osv &= " 32-bit"
        End If
        LogFile.WriteLine("Operating System: " & osv)

        Global.SplashScreen.SplashScreen.ShowSplashScreen(SplashScreen)
        ' DoEvents lets the splash screen paint before the status is set and the thread pauses for
        ' half a second.
        Application.DoEvents()
        Global.SplashScreen.SplashScreen.SetStatus("Loading, Please Stand By ...")
        Thread.Sleep(500)
        Try
            GetAssemblyInfo()
        Catch ex
            ' The outer and inner exception messages are joined on separate lines, so a wrapped
            ' cause is shown too.
            Dim msg As String = ex.Message
            If ex.InnerException IsNot Nothing Then
                msg &= vbNewLine & ex.InnerException.Message
            End If
            MessageBox.Show(msg, "Assembly Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' GoTo 100 skips creating the editor but still logs the exit and disconnects.
            GoTo 100
        End Try

        Dim currentDomain As AppDomain = AppDomain.CurrentDomain
        Dim asm As System.Reflection.Assembly
        Dim asmName, asmVer() As String
        For Each asm In currentDomain.GetAssemblies()
            asmName = asm.FullName
            If InStr(asmName, "mscorlib") > 0 Then
                asmVer = asmName.Split(",")
                Dim mscorlib() As String = asmVer(1).Split("=")
                If InStr(asmVer(1), "Version=4.0.0") Then
                    Exit For
                Else
                    Dim msg As String = ""
                    msg = "The .NET Framework installed on this computer is not compatible" & vbNewLine
                    msg &= "with this version of GPL Editor" & vbNewLine
                    msg &= "Please visit the Windows Update site and install the .NET 4.0" & vbNewLine
                    msg &= "Framework."
                    MessageBox.Show(msg, ".NET Framework Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    LogFile.WriteLine(".NET Framework not compatible")
                    GoTo 100
                End If
            End If
        Next

        ' The editor is created only when the assembly details loaded and the mscorlib check did
        ' not fail; if no mscorlib assembly is found, the loop simply ends and this runs.
        editor = New pEdit
        Try
            ' An exception escaping the message loop is shown and logged, and the hover thread is
            ' stopped before exiting.
            Application.Run(editor)
        Catch ex
            MessageBox.Show(ex.Message, "GPL Unexpected Environment Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogFile.WriteLine("Unexpected error: " & ex.ToString)
            If editor IsNot Nothing Then
                editor.StopHoverThread()
            End If
        End Try
100:    LogFile.WriteLine("Exiting")
        ' Every path ends here. The controller is disconnected only when GPLCOMM exists.
        If GPLCOMM IsNot Nothing Then
            GPLCOMM.DisConnect()
        End If
    End Sub


    Public Sub GetAssemblyInfo()
        Dim assemblyInfo As New AssemblyInfo
        GplTitle = assemblyInfo.Title
        GplVersion = assemblyInfo.Version
        GplDate = assemblyInfo.BuildDate
        GplCopyright = assemblyInfo.Copyright
        GplDescription = assemblyInfo.Description
        GplCodeBase = assemblyInfo.CodeBase
    End Sub

End Module

''' <summary>
''' Handler signature for events that carry WebBrowserEventArgs.
''' </summary>
Public Delegate Sub WebBrowserEventHandler(ByVal sender As Object, ByVal e As WebBrowserEventArgs)
