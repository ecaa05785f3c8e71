' Routes each application command (an AppAction value) to its handler and saves the active
' document to wherever it came from. ExecuteAppAction is one Select Case: debug actions go to
' StartProject and the breakpoint helpers, connection actions update GPLCOMM and GDSCommon state
' and then refresh the lists, and most edit, outlining and split actions work on the shared
' `editor` control. GplSaveDocument first takes the text of the document described by
' GPLTrackCurrent, from either `editor` or `objectEditor`. It then writes that text according to
' the document's origin: FTP, flash, memory or a local PC file. Last, it rebuilds the cache entry
' and the status bar. GPLTrackCurrent, `editor`, DWM and the history list are shared by these
' paths, and most editor actions return at once when no editor is open.
Imports System
Imports System.Reflection
Imports System.Web
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Text
Imports System.IO
Imports System.IO.Path
Imports System.ComponentModel
Imports TcpGplEdit

Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.DockableWindow

Imports PEdit.Globals

Partial Public Class pEdit
    Inherits Form

#Region "General Globals"
#End Region

    ''' <summary>
    ''' Each AppAction value has one branch. An Exit Sub inside a branch leaves the whole
    ''' dispatcher, so nothing after the Select runs for that action.
    ''' </summary>
    Private Sub ExecuteAppAction(ByVal action As AppAction)
        ' Performs a specified application action

        Select Case action
            Case AppAction.DebugStart
                ' The two flags pick the mode: (False, False) starts the project, (False, True)
                ' starts it with break, and (True, False) compiles it.
                StartProject(False, False)
            Case AppAction.debugStartBreak
                StartProject(False, True)
            Case AppAction.debugCompile
                StartProject(True, False)
            Case AppAction.debugClearAll
                Try
                    ' After all breakpoints are cleared, the display is refreshed for the current
                    ' document's file, path and origin. Any failure is swallowed, for example when
                    ' no document is tracked.
                    BreakPointClearAll()
                    BreakPointsUpdate(GPLTrackCurrent.FileName, GPLTrackCurrent.Path, GPLTrackCurrent.OriginIs)
                Catch ex As Exception
                End Try
            Case AppAction.debugClearModule
                Try
                    ' Clears this module's breakpoints by file name and then refreshes the current
                    ' document's breakpoint display the same way as the clear-all branch.
                    BreakPointClear(GPLTrackCurrent.FileName, CStr(-1))
                    BreakPointsUpdate(GPLTrackCurrent.FileName, GPLTrackCurrent.Path, GPLTrackCurrent.OriginIs)
                Catch
                End Try
            Case AppAction.debugToggleBreakpoint
                Dim lineNum As Integer
                Try
                    lineNum = editor.Caret.Position.Line + 1
                    BreakPointToggle(lineNum - 1)
                Catch
                End Try
            Case AppAction.HelpContents
                ' The object browser window is activated first so the help it opens shows in a
                ' visible panel.
                If Not twObjectBrowser.Active Then twObjectBrowser.Activate()
                plObjectBrowser.GPLOpenHelp()
            Case AppAction.FilePanic
                ' Brings the robot control window forward before telling it to disable power.
                If Not twRobot.Active Then twRobot.Activate()
                plRobotControl.GPLDisablePower()
            Case AppAction.FileConnectToggle
                ' The menu handlers are called directly with no sender or event args, as if their
                ' menu items had been clicked.
                Dim sender As Object = Nothing
                Dim e As EventArgs = Nothing
                ' When a link is already active, the user is asked before disconnecting. When none
                ' is active, this connects with no prompt.
                If Not GPLCOMM.IsActive Then
                    fileConnectMenuItem_Click(sender, e)
                Else
                    If MessageBox.Show("Already Connected.  Want to disconnect?", "Disconnect?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        fileDisconnectMenuItem_Click(sender, e)
                    End If
                End If
            Case AppAction.FileConnect
                ' The shared connected flag is set before the connections are re-initialised and
                ' the project, thread and title displays are refreshed. Only connect goes on to
                ' check the configuration.
                GDSCommon.GDSCommon.IsConnected = True
                InitConnections()
                UpdateProjectList()
                UpdateThreadList(False)
                UpdateTitleDisplay()
                CheckConfiguration()
            Case AppAction.FileDisconnect
                ' Disconnect mirrors connect: it clears the flag and runs the same refresh
                ' sequence, but skips the configuration check.
                GDSCommon.GDSCommon.IsConnected = False
                InitConnections()
                UpdateProjectList()
                UpdateThreadList(False)
                UpdateTitleDisplay()
            Case AppAction.FileChangeIP
                Dim frmNodeSelect As New DalreVan.dlgSelectNode()

                ' Opens the node selection dialog in network-configuration mode, owned by this
                ' form. It is modal, and its result is not examined here.
                frmNodeSelect.GplSetDlgMode = DalreVan.dlgSelectNode.GplDlgMode.ConfigureNodeNet

                frmNodeSelect.Owner = Me
                frmNodeSelect.ShowDialog()

            Case AppAction.FilePreferences
                Dim dlg As New dlgPreferences

                ' Preferences are applied only when the dialog closes with OK. They are saved to
                ' the preferences file, the project manager and FTP windows are refreshed, and the
                ' logging flag is copied to GPLCOMM.
                If dlg.ShowDialog() = DialogResult.OK Then

                    SavePreferences(GDSCommon.GDSCommon.FilePreferences)
                    RefreshControl(twType.ProjectManager)
                    RefreshControl(twType.FTP)

                    GPLCOMM.EnableMessageLogging = GDSCommon.GDSCommon.LogComEnabled

                    Dim boldStyle As FontStyle

                    ' The editor font is rebuilt from the size and bold preferences. For example,
                    ' size 10 with bold on gives 10 pt bold Courier new.
                    If (GDSCommon.GDSCommon.EditorFontIsBold) Then
                        boldStyle = FontStyle.Bold
                    Else
                        boldStyle = FontStyle.Regular
                    End If

                    ' The editor is touched only when a document editor exists, so preferences can
                    ' be changed with nothing open.
                    If Not (editor Is Nothing) Then
                        editor.Font = New Font("Courier new", GDSCommon.GDSCommon.EditorFontSize, boldStyle)
                    End If
                End If

            Case AppAction.FileCloseOpenEditors
                ClearAllEditors(False)
            Case AppAction.FileExportProject
                ExportProject()
            Case AppAction.FileImportProject
                ' Imports into the first project folder entry, index 0.
                ImportProject(0)
            Case AppAction.EditClearBookmarks
                If editor Is Nothing Then Exit Sub

                ' Removes every bookmark indicator in the document, not only those on the current
                ' line.
                editor.Document.Indicators.Clear([BookmarkIndicator].DefaultName)
            Case AppAction.EditCommentSelection
                If editor Is Nothing Then Exit Sub

                ' A single quote is the line comment marker, and the uncomment action below uses
                ' the same marker.
                editor.SelectedView.CommentLines("'")
            Case AppAction.EditCopy
                Try
                    ' A tab whose text contains ".gpo" gets an object-editor copy, and errors from
                    ' that step, such as no active document, are ignored. The text copy below
                    ' still runs when an editor exists, so both can happen.
                    If InStr(DWM.ActiveDocument.Text, ".gpo") > 0 Then
                        objectEditor.GplCopy()
                    End If
                Catch ex As Exception
                End Try

                If editor Is Nothing Then Exit Sub

                editor.SelectedView.CopyToClipboard()
            Case AppAction.EditSelectAll
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.Selection.SelectAll()
            Case AppAction.EditCut
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.CutToClipboard()
            Case AppAction.EditDelete
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.Delete()
            Case AppAction.EditDeleteHorizontalWhitespace
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.DeleteHorizontalWhitespace()
            Case AppAction.EditIndent
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.Indent()
            Case AppAction.EditMakeLowercase
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.ChangeCharacterCasing(CharacterCasing.Lower)
            Case AppAction.EditMakeUppercase
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.ChangeCharacterCasing(CharacterCasing.Upper)
            Case AppAction.EditNextBookmark
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.GotoNextLineIndicator([BookmarkIndicator].DefaultName)
            Case AppAction.EditOutdent
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.Outdent()
            Case AppAction.EditPaste
                Try
                    ' Paste follows the same two-step pattern as copy: an object-editor paste for
                    ' ".gpo" tabs, then a text paste when an editor exists.
                    If InStr(DWM.ActiveDocument.Text, ".gpo") > 0 Then
                        objectEditor.GplPaste()
                    End If
                Catch ex As Exception
                End Try

                If editor Is Nothing Then Exit Sub

                editor.SelectedView.PasteFromClipboard()
            Case AppAction.EditGoForward
                ' The index moves forward only while it is below the last position, then the entry
                ' at the resulting index is reopened. For example, with 3 entries and index 2, the
                ' index stays 2 and entry 2 is shown again.
                If (GPLHistoryCurrent < (GPLTrackHistory.Count() - 1)) Then
                    GPLHistoryCurrent = GPLHistoryCurrent + 1
                End If

                Try
                    ' With an empty history, Item throws, and the Catch turns the action into a
                    ' no-op.
                    If Not GPLTrackHistory.Item(GPLHistoryCurrent) Is Nothing Then
                        Dim historyItem As GPLHistoryItem = CType(GPLTrackHistory.Item(GPLHistoryCurrent), GPLHistoryItem)

                        gplHistory(historyItem)
                    End If
                Catch ex As Exception
                End Try
            Case AppAction.EditGoBack

                ' The back step stops at index 0 and then reopens that entry. The item lookup and
                ' the empty-history case behave as they do for going forward.
                If (GPLHistoryCurrent > 0) Then
                    GPLHistoryCurrent = GPLHistoryCurrent - 1
                End If

                Try
                    If Not GPLTrackHistory.Item(GPLHistoryCurrent) Is Nothing Then
                        Dim historyItem As GPLHistoryItem = CType(GPLTrackHistory.Item(GPLHistoryCurrent), GPLHistoryItem)

                        gplHistory(historyItem)
                    End If
                Catch ex As Exception
                End Try

            Case AppAction.EditPreviousBookmark
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.GotoPreviousLineIndicator([BookmarkIndicator].DefaultName)

            Case AppAction.EditRedo
                If editor Is Nothing Then Exit Sub

                editor.Document.UndoRedo.Redo()
            Case AppAction.EditToggleBookmark
                If editor Is Nothing Then Exit Sub

                ' The bookmark check, clear and add all use the selection's end line.
                If editor.Document.Lines(editor.SelectedView.Selection.EndPosition.Line).Indicators.Contains([BookmarkIndicator].DefaultName) Then
                    editor.Document.Lines(editor.SelectedView.Selection.EndPosition.Line).Indicators.Clear([BookmarkIndicator].DefaultName)
                Else
                    ' A new bookmark indicator is added to the document at the selection's end
                    ' line, which is the same line the check above used.
                    editor.Document.Indicators.Add(New [BookmarkIndicator], editor.SelectedView.Selection.EndPosition.Line)
                End If

            Case AppAction.EditUncommentSelection
                If editor Is Nothing Then Exit Sub

                editor.SelectedView.UncommentLines("'")
            Case AppAction.EditUndo
                If editor Is Nothing Then Exit Sub
                editor.Document.UndoRedo.Undo()
            Case AppAction.FileNew

                ' A new project is created only when the project tool window is active. Otherwise
                ' the action does nothing.
                If twProject.Active Then
                    plProject.GPLCreateNewProject()
                End If

            Case AppAction.FileOpen
                openFileDialog.Filter = "All Documents (*.*)|*.*|GPL Documents (*.gpl)|*.gpl"
                If Not GPLTrackCurrent Is Nothing Then

                    ' The dialog starts at the current document's path, so it opens beside the
                    ' file being edited.
                    openFileDialog.FileName = GPLTrackCurrent.Path

                End If

                If openFileDialog.ShowDialog() <> DialogResult.Cancel Then

                    Dim fileTitle As String = GetFileNameFromPath(openFileDialog.FileName)
                    Dim newEditor As Boolean = False

                    ' newEditor is False when it is tested, so this block runs each time the
                    ' dialog is not cancelled.
                    If Not newEditor Then
                        ' A local-origin editor tab is opened for the file. The file's content is
                        ' then loaded into whatever `editor` refers to after that call, and the
                        ' document is marked unmodified because it now matches the disk.
                        gplNewEditor(fileTitle, openFileDialog.FileName, Resource.PClocal, newEditor)

                        editor.Document.LoadFile(openFileDialog.FileName)
                        fileInfoPanel.Text = openFileDialog.FileName

                        GPLTrackCurrent.IsModified = False
                    End If
                End If

            Case AppAction.FilePageSetup
                ' Unlike the other editor actions, page setup tells the user that nothing is
                ' selected instead of returning silently.
                If editor Is Nothing Then
                    MessageBox.Show("No documented selected", "Nothing Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Select
                End If
                Dim dialog As New PageSetupDialog
                ' Page setup edits the editor's own print document, so its settings carry over to
                ' later print and print-preview actions.
                dialog.Document = editor.PrintSettings.PrintDocument
                dialog.ShowDialog(Me)

            Case AppAction.FilePrint
                If editor Is Nothing Then Exit Sub

                ' The printed page title is the tracked document's full path, not just its file
                ' name.
                editor.PrintSettings.DocumentTitle = GPLTrackCurrent.Path
                editor.Print(True)

            Case AppAction.FilePrintPreview
                If editor Is Nothing Then Exit Sub

                editor.PrintSettings.DocumentTitle = GPLTrackCurrent.Path
                editor.PrintPreview()

            Case AppAction.FileSave
                If GPLTrackCurrent Is Nothing Then Exit Sub

                ' Saves with no confirmation. FileSavePrompt below passes True so each destination
                ' asks first.
                GplSaveDocument(False)

            Case AppAction.FileSavePrompt
                If GPLTrackCurrent Is Nothing Then Exit Sub

                GplSaveDocument(True)
            Case AppAction.FileSaveAsHtml
                If editor Is Nothing Then Exit Sub

                ' Each export goes to a fixed file next to the executable and overwrites the
                ' previous one. Process.Start then opens that file with the shell's associated
                ' program; where none opens it, the export stays written and the editor goes on.
                Dim exportFileName As String = Path.GetDirectoryName(Application.ExecutablePath) & "\export.html"
                editor.Document.SaveFileAsHtml(exportFileName, HtmlExportType.Complete, LineEndStyle.CrLf)
                Try
                    Process.Start(exportFileName)
                Catch ex As System.ComponentModel.Win32Exception
                End Try
            Case AppAction.FileSaveAsRtf
                If editor Is Nothing Then Exit Sub

                ' The RTF export uses the same fixed-file-and-open pattern as the HTML export,
                ' rendered in the editor's current font.
                Dim exportFileName As String = Path.GetDirectoryName(Application.ExecutablePath) & "\export.rtf"
                editor.Document.SaveFileAsRtf(exportFileName, editor.Font, LineEndStyle.CrLf)
                Try
                    Process.Start(exportFileName)
                Catch ex As System.ComponentModel.Win32Exception
                End Try
            Case AppAction.OutliningHideSelection
                If editor Is Nothing Then Exit Sub

                ' When the selection yields an outlining node, the selection start moves just past
                ' the node before the node collapses. For example, a node ending at offset 40
                ' leaves the selection starting at 41.
                Dim outliningNode As OutliningNode = editor.SelectedView.CreateOutliningNodeFromSelection(Nothing)
                If Not outliningNode Is Nothing Then
                    editor.SelectedView.Selection.StartOffset = outliningNode.EndOffset + 1
                    outliningNode.Expanded = False
                End If
            Case AppAction.OutliningStartAutomaticOutlining
                If editor Is Nothing Then Exit Sub

                ' Automatic mode lets the language definition create the outlining nodes.
                editor.Document.Outlining.Mode = OutliningMode.Automatic
            Case AppAction.OutliningStopOutlining
                If editor Is Nothing Then Exit Sub

                ' Clearing the existing nodes before switching to manual mode and refreshing
                ' removes every collapsed region from view.
                editor.Document.Outlining.Clear()
                editor.Document.Outlining.Mode = OutliningMode.Manual
                editor.RefreshOutlining()
            Case AppAction.OutliningStopHidingCurrent
                If editor Is Nothing Then Exit Sub

                Dim outliningNode As OutliningNode = editor.Document.Outlining.RootNode.FindNodeRecursive(editor.Caret.Offset)
                If Not (outliningNode Is Nothing) Then
                    ' The node's range is captured before removal, so the refresh covers exactly
                    ' the text the node used to span.
                    Dim rangeToRefresh As New ActiproSoftware.Drawing.Range(outliningNode.StartOffset, outliningNode.EndOffset)
                    editor.Document.Outlining.Remove(outliningNode, False)
                    editor.RefreshOutlining(rangeToRefresh.Min, rangeToRefresh.Max)
                End If
            Case AppAction.OutliningToggleAllOutlining
                If editor Is Nothing Then Exit Sub

                ' With no outlining nodes, nothing changes. Otherwise the first top-level node's
                ' state is the default, and the node at the caret, or failing that the node just
                ' before the caret, overrides it.
                Dim entireDocumentExpanded As Boolean = True
                If editor.Document.Outlining.RootNode.Count > 0 Then
                    entireDocumentExpanded = editor.Document.Outlining.RootNode(0).Expanded

                    Dim outliningNode As OutliningNode = editor.Document.Outlining.RootNode.FindNodeRecursive(editor.Caret.Offset)
                    If outliningNode IsNot Nothing Then
                        entireDocumentExpanded = outliningNode.Expanded
                    ElseIf editor.Caret.Offset > 0 Then
                        outliningNode = editor.Document.Outlining.RootNode.FindNodeRecursive(editor.Caret.Offset - 1)
                        If outliningNode IsNot Nothing Then
                            entireDocumentExpanded = outliningNode.Expanded
                        End If
                    End If

                    ' One state drives the whole document: if the chosen node is expanded,
                    ' everything collapses, and if not, everything expands.
                    If (entireDocumentExpanded) Then
                        editor.Document.Outlining.RootNode.CollapseDescendants()
                    Else
                        editor.Document.Outlining.RootNode.ExpandDescendants()
                    End If
                End If
            Case AppAction.OutliningToggleOutliningExpansion
                If editor Is Nothing Then Exit Sub

                ' Looks at the caret offset first and then one character back, so a caret sitting
                ' just after a region still toggles that region.
                Dim outliningNode As OutliningNode = editor.Document.Outlining.RootNode.FindNodeRecursive(editor.Caret.Offset)
                If outliningNode IsNot Nothing Then
                    outliningNode.ToggleExpansion()
                ElseIf editor.Caret.Offset > 0 Then
                    outliningNode = editor.Document.Outlining.RootNode.FindNodeRecursive(editor.Caret.Offset - 1)
                    If outliningNode IsNot Nothing Then
                        outliningNode.ToggleExpansion()
                    End If
                End If
            Case AppAction.ToolsHighlightingStyleEditor
            Case AppAction.ToolsSingleLineModeDemo
                ' Opens the single-line-mode form with the language path, modally over this form.
                Dim dlg As New SingleLineModeForm(languagePath)
                dlg.ShowDialog(Me)
            Case AppAction.WindowNoSplits, AppAction.WindowSplitFourWay, AppAction.WindowSplitHorizontally, AppAction.WindowSplitVertically
                If editor Is Nothing Then Exit Sub

                ' Both split directions are enabled first. A position of 0 removes a split, and
                ' half the client size adds one. For example, a height of 601 gives CInt(300.5) =
                ' 300, because CInt rounds halves to even.
                editor.SplitType = SyntaxEditorSplitType.Both
                Select Case action
                    Case AppAction.WindowNoSplits
                        If editor.HasHorizontalSplit Then editor.HorizontalSplitPosition = 0
                        If editor.HasVerticalSplit Then editor.VerticalSplitPosition = 0
                    Case AppAction.WindowSplitFourWay
                        If Not editor.HasHorizontalSplit Then editor.HorizontalSplitPosition = CInt(editor.ClientRectangle.Height / 2)
                        If Not editor.HasVerticalSplit Then editor.VerticalSplitPosition = CInt(editor.ClientRectangle.Width / 2)
                    Case AppAction.WindowSplitHorizontally
                        If editor.HasVerticalSplit Then editor.VerticalSplitPosition = 0
                        If Not editor.HasHorizontalSplit Then editor.HorizontalSplitPosition = CInt(editor.ClientRectangle.Height / 2)
                    Case AppAction.WindowSplitVertically
                        If editor.HasHorizontalSplit Then editor.HorizontalSplitPosition = 0
                        If Not editor.HasVerticalSplit Then editor.VerticalSplitPosition = CInt(editor.ClientRectangle.Width / 2)
                End Select

                ' Exactly one split menu item ends up checked: the one matching the action just
                ' applied.
                windowNoSplitsMenuItem.Checked = (action = AppAction.WindowNoSplits)
                windowSplitFourWayMenuItem.Checked = (action = AppAction.WindowSplitFourWay)
                windowSplitHorizontallyMenuItem.Checked = (action = AppAction.WindowSplitHorizontally)
                windowSplitVerticallyMenuItem.Checked = (action = AppAction.WindowSplitVertically)
        End Select
    End Sub

    ''' <summary>
    ''' Prompt True asks before each write, and False writes at once. The cache and status bar are
    ''' refreshed after the destination branch even when the user declined.
    ''' </summary>
    Private Sub GplSaveDocument(ByVal Prompt As Boolean)
        Dim projectName As String = ""
        Dim stripBOM As Boolean = False
        Dim documentText As String = ""


        ' The text to save comes from the control type. Any other control type leaves documentText
        ' empty.
        Select Case GPLTrackCurrent.ControlType
            Case ControlType.Editor
                ' Use PFile editor to store new changes

                documentText = editor.Document.Text
                ' The UTF-8 BOM preference is passed on as stripBOM. It is set only for editor
                ' documents, so transform saves pass False.
                stripBOM = GDSCommon.GDSCommon.SaveWithUTF8BOM

            Case ControlType.Transform
                ' Use Precise Object Editor to store new changes

                Dim name As String = GPLTrackCurrent.FileName
                ' The object editor is indexed by the file name up to its first dot. For example,
                ' "cell.gpo" looks up "cell".
                Dim nameComponents() As String = name.Split(New Char() {"."c})

                documentText = objectEditor(nameComponents(0))

        End Select

        Select Case GPLTrackCurrent.OriginIs
            ' FTP files are uploaded through the file manager to the tracked path. The modified
            ' flag is cleared only after an upload.
            Case Resource.RemoteFTP
                Dim msg As String

                msg = "Update file on GPL controller?"

                If Prompt Then
                    Dim result As DialogResult = MessageBox.Show(msg, "Update file on controller", _
                                                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If result = DialogResult.Yes Then
                        plFileManager.PlPutFile(GPLTrackCurrent.Path, documentText)
                        GPLTrackCurrent.IsModified = False

                    End If
                Else
                    plFileManager.PlPutFile(GPLTrackCurrent.Path, documentText)
                    GPLTrackCurrent.IsModified = False

                End If

            ' Flash origins are saved through the project panel with their origin, path and text.
            ' A declined prompt leaves the document marked modified.
            Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
                Dim msg As String

                msg = "Update file on GPL controller?"

                If Prompt Then
                    Dim result As DialogResult = MessageBox.Show(msg, "Update file on controller", _
                                                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If result = DialogResult.Yes Then
                        plProject.GPLSaveFiles(GPLTrackCurrent.OriginIs, GPLTrackCurrent.Path, "", documentText, stripBOM)
                        GPLTrackCurrent.IsModified = False
                    End If
                Else
                    plProject.GPLSaveFiles(GPLTrackCurrent.OriginIs, GPLTrackCurrent.Path, "", documentText, stripBOM)
                    GPLTrackCurrent.IsModified = False
                End If

            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                Dim msg As String
                Dim result As DialogResult

                If (Prompt) Then
                    msg = "Update file on PC?"
                    result = MessageBox.Show(msg, "Update file on PC", _
                                                             MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Else
                    result = DialogResult.OK
                End If

                ' When the user answers No, Exit Select skips the local write but still falls
                ' through to the cache update below.
                If (result = DialogResult.No) Then
                    Exit Select
                End If

                saveFileDialog.Filter = "All Documents (*.*)|*.*|C# Documents (*.cs)|*.cs|SQL Documents (*.sql)|*.sql|XML Documents (*.xml)|*.xml"

                If Not GPLTrackCurrent Is Nothing Then
                    saveFileDialog.FileName = GPLTrackCurrent.Path
                End If


                ' When a path is already known, the dialog is skipped and the save goes to the
                ' path placed in saveFileDialog.FileName above. Only untitled documents show the
                ' dialog.
                If (GPLTrackCurrent.Path.Length <> 0) Then
                    result = DialogResult.OK
                ElseIf Not saveFileDialog.ShowDialog() = DialogResult.Cancel Then
                    result = DialogResult.OK
                Else
                    result = DialogResult.Cancel
                End If

                If (result = DialogResult.OK) Then

                    Dim te As New ActiproSoftware.SyntaxEditor.SyntaxEditor
                    ' Trailing CR/LF characters are trimmed and one CRLF is added, so the file
                    ' ends with exactly one line break. For example, "a" followed by two CRLFs is
                    ' saved as "a" plus one CRLF.
                    documentText = documentText.TrimEnd(New Char() {ControlChars.Cr, ControlChars.Lf})
                    documentText = documentText + vbCrLf

                    ' The text is written through a temporary SyntaxEditor with CRLF line ends,
                    ' using explicit UTF-8 when the BOM preference is on and the default save
                    ' overload otherwise.
                    te.Text = documentText
                    If GDSCommon.GDSCommon.SaveWithUTF8BOM Then
                        te.Document.SaveFile(saveFileDialog.FileName, System.Text.Encoding.UTF8, LineEndStyle.CrLf)
                    Else
                        te.Document.SaveFile(saveFileDialog.FileName, LineEndStyle.CrLf)
                    End If

                    Try
                        ' The editor's modification marks are recoloured lime to show that the
                        ' lines are saved. Any error here is ignored so the save still completes.
                        editor.Document.ChangeLineModificationMarkColor(editor.Document.LineModificationMarkingColor, Color.Lime)
                    Catch
                    End Try

                    Try
                        te.Dispose()
                    Catch ex As Exception
                    End Try

                    ' The tracked document, tab text and info panel all take the saved file name,
                    ' which matters after a first save of an untitled document.
                    GPLTrackCurrent.Path = saveFileDialog.FileName
                    GPLTrackCurrent.FileName = GetFileNameFromPath(saveFileDialog.FileName)
                    GPLTrackCurrent.IsModified = False
                    DWM.ActiveDocument.Text = GetFileNameFromPath(saveFileDialog.FileName)
                    fileInfoPanel.Text = saveFileDialog.FileName
                End If

            ' Memory origins follow the flash pattern through GPLSaveFiles, with a memory-specific
            ' prompt.
            Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
                Dim msg As String

                msg = "Update Memory on GPL controller?"

                If Prompt Then
                    Dim result As DialogResult = MessageBox.Show(msg, "Update memory on controller", _
                                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If result = DialogResult.Yes Then
                        plProject.GPLSaveFiles(GPLTrackCurrent.OriginIs, GPLTrackCurrent.Path, "", documentText, stripBOM)
                        GPLTrackCurrent.IsModified = False
                    End If
                Else
                    plProject.GPLSaveFiles(GPLTrackCurrent.OriginIs, GPLTrackCurrent.Path, "", documentText, stripBOM)
                    GPLTrackCurrent.IsModified = False
                End If

            Case Else
                ' Unhandled origins report their numeric enum value and write nothing, but the
                ' cache refresh below still runs.
                MessageBox.Show(CStr(CInt(GPLTrackCurrent.OriginIs)) & " is not implemented")
        End Select

        Dim pListLocation() As String = Nothing

        ' The cache entry is rebuilt from the tracked document's current state, including the
        ' modified flag set by the branch above.
        Dim tmpListObject As New CacheObjectList

        tmpListObject.FileName = GPLTrackCurrent.FileName
        tmpListObject.ControlType = GPLTrackCurrent.ControlType
        tmpListObject.IsModified = GPLTrackCurrent.IsModified
        tmpListObject.OriginIs = GPLTrackCurrent.OriginIs
        tmpListObject.Path = GPLTrackCurrent.Path
        tmpListObject.TagName = GPLTrackCurrent.TagName

        Dim AssemblyName As String = GetModuleName(GPLTrackCurrent.FileName)

        ' The public objects are parsed from the text that was just taken from the editor, not
        ' read back from the destination.
        tmpListObject.GPLObject = CacheReturnPublicObjects(documentText)

        ' need Cache to add to existing list
        CacheAddFile(tmpListObject, GPLTrackCurrent, pListLocation)

        ' The status bar is refreshed last so that it reflects the updated modified flag and
        ' cache.
        UpdateStatusBar()
    End Sub

    Private Sub ImportProject(ByVal pIndex As Integer)

        ' Asks for a source project folder and reports it in a message box, along with the
        ' projectFolder entry chosen by pIndex.
        FolderBrowserDialog1.Description = "Select a top level project folder to import"

        If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then

            MessageBox.Show("Copy from: " + FolderBrowserDialog1.SelectedPath + _
                            " Copy to: " + GDSCommon.GDSCommon.projectFolder(pIndex))

        End If

    End Sub
    Private Sub ExportProject()

    End Sub

End Class
