Imports System.IO
Imports ActiproSoftware.DockableWindow
Imports Xunit

''' <summary>
''' The editor (PEdit) as it starts: the main window with the tool windows of its layout. The
''' program reads its startup files from the current folder, which is the whole process's, so
''' these tests run alone.
''' </summary>
<CollectionDefinition("PEdit", DisableParallelization:=True)>
Public Class PEditCollection
End Class

<Collection("PEdit")>
Public Class PEditTests

    ''' <summary>
    ''' With no layout saved yet, the main window loads the default layout from its folder and
    ''' opens the tool windows that host the project manager, the controller's files, the object
    ''' browser and the debugging panels.
    ''' </summary>
    <Fact>
    Public Sub MainWindowOpensTheToolWindowsOfTheDefaultLayout()
        Dim cwd As String = Directory.GetCurrentDirectory()
        ' The program's startup files: those of its source folder.
        Directory.SetCurrentDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "016_PEdit", "src"))
        Dim editor As PEdit.pEdit = Nothing
        Try
            Assert.False(File.Exists(Path.Combine("layouts", "last.lyt")))
            editor = New PEdit.pEdit
            GDSCommon.GDSCommon.WinLastWidth = 900   ' the size the window was closed at
            GDSCommon.GDSCommon.WinLastHeight = 600
            editor.Show()
            Assert.Equal(New Size(900, 600), editor.Size)
            Dim dwm As DWManager = editor.Controls.OfType(Of DWManager)().Single()
            Dim open As List(Of String) = dwm.ToolWindows.Where(Function(t) t.Active).Select(Function(t) t.Text).ToList()
            Assert.Equal(New String() {"Project Manager", "Controller Resource", "GPL Object Browser", "Robot Control",
                         "Virtual Pendant", "GPL Output", "Threads", "Stack", "Console"}, open)
        Finally
            Directory.SetCurrentDirectory(cwd)
            If editor IsNot Nothing Then
                editor.StopHoverThread()
                editor.Dispose()
            End If
        End Try
    End Sub

End Class
