Imports System.IO
Imports System.Reflection
Imports ActiproSoftware.SyntaxEditor
Imports TcpGplEdit
Imports Xunit

''' <summary>
''' The editor's jobs on files and debugging: opening a file where the project manager hands it
''' on, saving it back to its origin, compiler errors in the output, breakpoints from the margin.
''' </summary>
<Collection("PEdit")>
Public Class PEditJobsTests

    ''' <summary>
    ''' Origin codes passed to plFileEditEvent. A CFileLocal file is named by its PC path and saved
    ''' back there; a CFileMemory file is named by a controller path.
    ''' </summary>
    Private Const CFileLocal As Integer = 6
    Private Const CFileMemory As Integer = 8

    ''' <summary>Runs the job on a new main window, started from the program's own folder.</summary>
    Private Shared Sub WithEditor(ByVal job As Action(Of PEdit.pEdit))
        ' The working folder is saved here and restored in Finally, because it is process-wide.
        Dim cwd As String = Directory.GetCurrentDirectory()
        ' Goes four folders up from the test output into the editor project's src folder, so
        ' relative paths resolve as they do when the program runs.
        Directory.SetCurrentDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "016_PEdit", "src"))
        Dim editor As PEdit.pEdit = Nothing
        ' Each editor starts, as the program does, with no document current.
        GetType(PEdit.pEdit).Assembly.GetType("PEdit.Globals").GetField("GPLTrackCurrent").SetValue(Nothing, Nothing)
        Try
            ' Assigned inside Try, so that Finally disposes only an editor that was actually
            ' built.
            editor = New PEdit.pEdit
            editor.Show()
            job(editor)
        Finally
            Directory.SetCurrentDirectory(cwd)
            If editor IsNot Nothing Then
                ' Disconnects only an active connection, then stops the hover thread before the
                ' window is disposed.
                If editor.gComm.IsActive Then editor.gComm.DisConnect()
                editor.StopHoverThread()
                editor.Dispose()
            End If
        End Try
    End Sub

    Private Shared Function Run(ByVal editor As PEdit.pEdit, ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(PEdit.pEdit).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(editor, args)
    End Function

    Private Shared Function TextEditor(ByVal editor As PEdit.pEdit) As SyntaxEditor
        ' The text control is a non-public property of the main window.
        Return CType(GetType(PEdit.pEdit).GetProperty("editor", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(editor), SyntaxEditor)
    End Function

    <Fact>
    Public Sub AFileOpenedFromThePcIsSavedBackThereWithTheBom()
        Dim file As String = Path.GetTempFileName()
        ' The global BOM setting is saved and restored in Finally, because other tests share it.
        Dim bom As Boolean = GDSCommon.GDSCommon.SaveWithUTF8BOM
        Try
            WithEditor(Sub(editor)
                           GDSCommon.GDSCommon.SaveWithUTF8BOM = True
                           ' Opens the temp file as a local PC file with the given text, without
                           ' reading it from disk.
                           Run(editor, "plFileEditEvent", file, "Module A" & vbCrLf & "End Module", CFileLocal, False, Nothing, False)
                           Dim text As SyntaxEditor = TextEditor(editor)
                           Assert.Equal("Module A" & vbCrLf & "End Module", text.Document.Text)
                           text.Document.Text = "Module B" & vbCrLf & "End Module"
                           ' Saves the current document back to where it was opened from.
                           Run(editor, "GplSaveDocument", False)
                       End Sub)
            Dim bytes() As Byte = IO.File.ReadAllBytes(file)
            ' EF BB BF is the UTF-8 byte order mark.
            Assert.Equal(New Byte() {&HEF, &HBB, &HBF}, bytes.Take(3).ToArray())
            ' ReadAllText drops the BOM. The saved text gains a trailing CRLF.
            Assert.Equal("Module B" & vbCrLf & "End Module" & vbCrLf, IO.File.ReadAllText(file))
        Finally
            GDSCommon.GDSCommon.SaveWithUTF8BOM = bom
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub AFileOpenedForDebuggingIsLockedAndAMarginClickSetsAndClearsItsBreakpoint()
        ' Every command gets an empty reply; the test checks only what is sent.
        Using fake As New FakeController(Function(line) FakeController.Reply(""))
            WithEditor(Sub(editor)
                           Assert.True(editor.gComm.Connect("127.0.0.1", fake.Port))
                           Run(editor, "plFileEditEvent", "/GPL/Demo/Module1.gpl", "Module M" & vbCrLf & "  i = 1" & vbCrLf & "End Module", CFileMemory, True, Nothing, True)
                           Dim text As SyntaxEditor = TextEditor(editor)
                           ' A file opened for debugging is read-only in the editor.
                           Assert.True(text.Document.ReadOnly)
                           ' Index 1 is the zero-based line "  i = 1". The command sent for it
                           ' carries line number 2.
                           Run(editor, "BreakPointToggle", 1)
                           ' The first toggle adds a breakpoint indicator and the second removes
                           ' it.
                           Assert.Equal(1, text.Document.Indicators.Count)
                           Run(editor, "BreakPointToggle", 1)
                           Assert.Equal(0, text.Document.Indicators.Count)
                       End Sub)
            ' Only lines starting "Set " are compared, which drops other traffic the editor sends
            ' on connecting and opening.
            SyncLock fake.Received
                Assert.Equal(New String() {"Set Break Demo ""Module1.gpl""2", "Set Nobreak Demo ""Module1.gpl""2"},
                             fake.Received.Where(Function(l) l.StartsWith("Set ")).ToArray())
            End SyncLock
        End Using
    End Sub

    <Fact>
    Public Sub ACompileErrorReplyIsListedInTheOutputWindow()
        ' One error line followed by a compile status reply.
        Dim reply As String = FakeController.Reply("Demo/Module1.gpl:6:(-1110):*Unterminated string*" & vbLf, "-1111,""*Compilation errors*""")
        Using fake As New FakeController(Function(line) reply)
            Dim comm As New Communications
            Assert.True(comm.Connect("127.0.0.1", fake.Port))
            Dim output As New PEdit.GplOutput
            Try
                ' CompileProject sends "COMPILE Demo", and its result is handed straight to the
                ' output window.
                output.GPLCompilerError(comm.CompileProject("Demo"))
                Dim list As ListView = CType(GetType(PEdit.GplOutput).GetProperty("lvCompileResults", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(output), ListView)
                ' "Demo/Module1.gpl:6:(-1110):*Unterminated string*" is split at its colons into
                ' file, line "6" and the remaining fields, which are joined with a comma.
                Assert.Equal("Demo/Module1.gpl", list.Items(0).Text)
                Assert.Equal("6", list.Items(0).SubItems(1).Text)
                Assert.Equal("(-1110),*Unterminated string*", list.Items(0).SubItems(2).Text)
                Assert.Equal("COMPILE Demo", fake.Received.Single())
            Finally
                comm.DisConnect()
                output.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsHtmlWritesTheExportAndTheEditorGoesOnWhereNothingOpensIt()
        ' The export is written next to the executable, and Finally deletes it.
        Dim export As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "export.html")
        Try
            WithEditor(Sub(editor)
                           Run(editor, "plFileEditEvent", "/GPL/Demo/Module1.gpl", "Module A" & vbCrLf & "End Module", CFileMemory, False, Nothing, False)
                           ' AppAction is a non-public nested enum, so its value is parsed by
                           ' name.
                           Run(editor, "ExecuteAppAction", [Enum].Parse(GetType(PEdit.pEdit).GetNestedType("AppAction", BindingFlags.NonPublic), "FileSaveAsHtml"))
                       End Sub)
            ' The editor returns from the action normally even where nothing opens the exported
            ' page.
            Assert.Contains("Module", IO.File.ReadAllText(export))
        Finally
            IO.File.Delete(export)
        End Try
    End Sub

    <Fact>
    Public Sub TheThreadsWindowColoursEachThreadByTheStateTheControllerReports()
        ' Two thread records, split by CR, with fields split by "|". The second field is the
        ' state.
        Dim reply As String = FakeController.Reply("Run|Running|0|""No error""|Demo|Main|2|Module1.gpl|2" & vbCr & "Halt|Paused|0|""No error""|Demo|Main|2|Module1.gpl|2")
        Using fake As New FakeController(Function(line) reply)
            Dim comm As New Communications
            Assert.True(comm.Connect("127.0.0.1", fake.Port))
            ' ThreadInfo is the shared list the threads window reads. It is cleared before and
            ' after use, so no other test's threads mix in.
            Dim info As ArrayList = CType(GetType(PEdit.pEdit).Assembly.GetType("PEdit.Globals").GetField("ThreadInfo").GetValue(Nothing), ArrayList)
            Dim threads As New PEdit.GplThreading
            Try
                info.Clear()
                info.AddRange(comm.ThreadShowAll())
                threads.GPLRefreshThreads()
                Dim list As ListView = CType(GetType(PEdit.GplThreading).GetProperty("lvThreads", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(threads), ListView)
                ' The Running thread shows LightGreen and the Paused one Yellow, in reply order.
                Assert.Equal({Color.LightGreen, Color.Yellow}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.BackColor).ToArray())
            Finally
                info.Clear()
                comm.DisConnect()
                threads.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ConsoleCommandsTypedOneAfterAnotherAreSentEachOnItsOwn()
        Using fake As New FakeController(Function(line) FakeController.Reply("1" & vbCrLf))
            ' The console uses the shared GPLCOMM connection, so that is the one connected to the
            ' fake.
            Dim comm As Communications = CType(GetType(PEdit.pEdit).Assembly.GetType("PEdit.Globals").GetProperty("GPLCOMM").GetValue(Nothing), Communications)
            Assert.True(comm.Connect("127.0.0.1", fake.Port))
            Dim console As New PEdit.GplConsole
            Try
                Dim box As RichTextBox = CType(GetType(PEdit.GplConsole).GetProperty("reConsole", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(console), RichTextBox)
                For Each cmd As String In {"PD 101", "PD 102", "PD 103"}
                    ' Appends the command, puts the caret at the end, then delivers an Enter key
                    ' press (char 13) as typing would.
                    box.AppendText(cmd)
                    box.SelectionStart = box.TextLength
                    GetType(PEdit.GplConsole).GetMethod("reConsole_KeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(console, {box, New KeyPressEventArgs(ChrW(13))})
                Next
                ' Exactly three lines arrive: each command once, with no earlier text sent again.
                Assert.Equal({"PD 101", "PD 102", "PD 103"}, fake.Received)
            Finally
                comm.DisConnect()
                console.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheExceptionDialogKeepsTheFirstNumberOfAStoredSpecificList()
        ' The reply's value list starts with 5 and then 7.
        Using fake As New FakeController(Function(line) FakeController.Reply("307,1,0,0,""Exceptions""=5,7,0,0,0,0,0,0"))
            Dim comm As Communications = CType(GetType(PEdit.pEdit).Assembly.GetType("PEdit.Globals").GetProperty("GPLCOMM").GetValue(Nothing), Communications)
            Assert.True(comm.Connect("127.0.0.1", fake.Port))
            ' Building the dialog already sends its query. No other call is made before the sent
            ' line is checked.
            Dim dlg As New PEdit.dlgException
            Try
                Dim first As TextBox = CType(GetType(PEdit.dlgException).GetProperty("txtEc1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg), TextBox)
                Assert.Equal("PD 307,1,0,0", fake.Received.Single())
                ' The first box shows the first number of the stored list.
                Assert.Equal("5", first.Text)
            Finally
                comm.DisConnect()
                dlg.Dispose()
            End Try
        End Using
    End Sub

    ''' <summary>A controller at 2.1.7 is older than 2.169, so its threads are asked for one by one
    ''' and not with the single query of later versions.</summary>
    <Fact>
    Public Sub AControllerWithAOneDigitBugFixIsAskedForItsThreadsAsItsVersionNeeds()
        Dim globals As Type = GetType(PEdit.pEdit).Assembly.GetType("PEdit.Globals")
        ' Maps each queried parameter to one digit of the version.
        Dim version As New Dictionary(Of String, String) From {{"104", "2"}, {"105", "1"}, {"106", "7"}}
        ' Each "PD " query is answered by echoing its parameters followed by the version digit for
        ' that parameter.
        Using fake As New FakeController(Function(l) FakeController.Reply(If(l.StartsWith("PD "), l.Substring(3) & ",""Version""=" & version(l.Substring(3, 3)), "")))
            Try
                WithEditor(Sub(editor)
                               Assert.True(editor.gComm.Connect("127.0.0.1", fake.Port))
                               Run(editor, "GetControllerVersion")
                               Run(editor, "GetThreadInfo", True)
                           End Sub)
            Finally
                ' The detected version is a shared field, so it is cleared for later tests.
                globals.GetField("GPLControllerVersion").SetValue(Nothing, "")
            End Try
            SyncLock fake.Received
                ' Exactly one thread query is sent, in the bare "Show Thread " form.
                Assert.Equal(New String() {"Show Thread "}, fake.Received.Where(Function(l) l.StartsWith("Show Thread")).ToArray())
            End SyncLock
        End Using
    End Sub

    ''' <summary>Where the layout cannot be saved as the editor closes, the editor still asks about
    ''' the changed file, and the user's Yes saves it.</summary>
    <Fact>
    Public Sub ClosingWhereTheLayoutCannotBeSavedStillSavesTheChangedFile()
        Dim file As String = Path.GetTempFileName()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim globals As Type = GetType(PEdit.pEdit).Assembly.GetType("PEdit.Globals")
        ' The two globals and AppDir are saved here and restored in Finally.
        Dim appPath As Object = globals.GetField("GPLAppPath").GetValue(Nothing)
        Dim activated As Object = globals.GetField("GDE_Activated").GetValue(Nothing)
        Dim appDir As String = GDSCommon.GDSCommon.AppDir
        Try
            Directory.CreateDirectory(dir)
            IO.File.WriteAllText(Path.Combine(dir, "app"), "")   ' a file where the layouts' folder would go
            WithEditor(Sub(editor)
                           Run(editor, "plFileEditEvent", file, "Module A" & vbCrLf & "End Module", CFileLocal, False, Nothing, False)
                           TextEditor(editor).Document.Text = "Module B" & vbCrLf & "End Module"
                           ' The app path now runs through a plain file, so the layout cannot be
                           ' written under it.
                           globals.GetField("GPLAppPath").SetValue(Nothing, Path.Combine(dir, "app") & "/")
                           ' Marks the program as activated for the close.
                           globals.GetField("GDE_Activated").SetValue(Nothing, 1)
                           GDSCommon.GDSCommon.AppDir = dir
                           ' Yes answers the prompt about the changed file.
                           Dim yes As Timer = AnswerDialogs(DialogResult.Yes)
                           editor.Close()
                           yes.Stop()
                       End Sub)
            ' The changed text reached the file, even though saving the layout failed.
            Assert.StartsWith("Module B", IO.File.ReadAllText(file))
        Finally
            globals.GetField("GPLAppPath").SetValue(Nothing, appPath)
            globals.GetField("GDE_Activated").SetValue(Nothing, activated)
            GDSCommon.GDSCommon.AppDir = appDir
            IO.File.Delete(file)
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
