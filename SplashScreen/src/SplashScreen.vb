Imports System.Reflection

Namespace SplashScreen

    ''' <summary>The start-up splash: the program's title and version and a status line, shown
    ''' while the main window loads and closed by the main window once it is up.</summary>
    Public Class SplashScreen
        Inherits Form

        ''' <summary>
        ''' This is the splash that the shared methods act on. ShowSplashScreen sets it and
        ''' CloseForm clears it, so SetStatus and CloseForm do nothing before a splash is shown or
        ''' after it is closed.
        ''' </summary>
        Private Shared current As SplashScreen
        Private ReadOnly statusLabel As New Label

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedSingle
            ControlBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(420, 200)
            BackColor = Color.White
            ' GetEntryAssembly can return Nothing, for example under an unmanaged host, so the
            ' executing assembly supplies the title and version instead.
            Dim asm As Assembly = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
            Dim titleAttr As AssemblyTitleAttribute = CType(Attribute.GetCustomAttribute(asm, GetType(AssemblyTitleAttribute)), AssemblyTitleAttribute)
            ' Without an AssemblyTitleAttribute, the assembly's simple name is shown.
            Dim title As New Label With {
                .Text = If(titleAttr Is Nothing, asm.GetName().Name, titleAttr.Title),
                .Font = New Font(Font.FontFamily, 16, FontStyle.Bold),
                .TextAlign = ContentAlignment.MiddleCenter,
                .Bounds = New Rectangle(10, 40, 400, 40)}
            Dim version As New Label With {
                .Text = "Version " & asm.GetName().Version.ToString(),
                .TextAlign = ContentAlignment.MiddleCenter,
                .Bounds = New Rectangle(10, 85, 400, 20)}
            statusLabel.TextAlign = ContentAlignment.MiddleLeft
            statusLabel.Bounds = New Rectangle(10, 165, 400, 20)
            Controls.AddRange(New Control() {title, version, statusLabel})
        End Sub

        Public Shared Sub ShowSplashScreen(splash As SplashScreen)
            current = splash
            splash.Show()
            ' Refresh paints the form at once, because the loading work on the same thread would
            ' otherwise hold off its first paint.
            splash.Refresh()
        End Sub

        Public Shared Sub SetStatus(text As String)
            If current Is Nothing OrElse current.IsDisposed Then Exit Sub
            current.statusLabel.Text = text
            ' The label is repainted immediately for the same reason; setting Text alone would
            ' wait for the next paint message.
            current.statusLabel.Refresh()
        End Sub

        Public Shared Sub CloseForm()
            If current Is Nothing Then Exit Sub
            If Not current.IsDisposed Then current.Close()
            current = Nothing
        End Sub
    End Class

End Namespace
