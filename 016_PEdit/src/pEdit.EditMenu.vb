' Handles the pEdit form's menu, toolbar and editor events, and nearly all of it forwards to other
' members rather than acting directly. Most click handlers pass an AppAction value to
' ExecuteAppAction, so menu items and toolbar buttons share one dispatch path, while debug
' stepping goes through ExecuteDebugAction and tool windows through twInitialize. Popup handlers
' rebuild item state (check marks, visibility, undo and redo names) from the editor's document
' each time a menu opens, and return early while editor is Nothing. The undo and redo lists show
' at most the five newest entries, and clicking the nth entry calls Undo or Redo n times.
' SetStatusMessage and SetStatusIcon can be called from any thread because they move themselves
' onto the UI thread before touching the status panel.
Imports ActiproSoftware.Shared.UI.WinForms
Imports ActiproSoftware.Windows.Controls
Imports ActiproSoftware.Windows.Controls.DockableWindows
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.Shared
Imports System.IO
Imports System.Threading
Imports TcpGplEdit

Partial Public Class pEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The edit handlers below hold no logic of their own. What each action does is decided in
    ''' ExecuteAppAction, which is also the method toolBar_ButtonClick reaches, so a menu item and a
    ''' toolbar button with the same AppAction behave the same.
    ''' </summary>
    Private Sub editClearBookmarksMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editClearBookmarksMenuItem.Click
        ExecuteAppAction(AppAction.EditClearBookmarks)
    End Sub

    Private Sub editCommentSelectionMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editCommentSelectionMenuItem.Click
        ExecuteAppAction(AppAction.EditCommentSelection)
    End Sub

    Private Sub editCopyMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editCopyMenuItem.Click
        ExecuteAppAction(AppAction.EditCopy)
    End Sub

    Private Sub editCutMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editCutMenuItem.Click
        ExecuteAppAction(AppAction.EditCut)
    End Sub

    Private Sub editDeleteHorizontalWhitespaceMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editDeleteHorizontalWhitespaceMenuItem.Click
        ExecuteAppAction(AppAction.EditDeleteHorizontalWhitespace)
    End Sub

    Private Sub editDeleteMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editDeleteMenuItem.Click
        ExecuteAppAction(AppAction.EditDelete)
    End Sub

    Private Sub editIndentMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editIndentMenuItem.Click
        ExecuteAppAction(AppAction.EditIndent)
    End Sub

    Private Sub editMakeLowercaseMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editMakeLowercaseMenuItem.Click
        ExecuteAppAction(AppAction.EditMakeLowercase)
    End Sub

    Private Sub editMakeUppercaseMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editMakeUppercaseMenuItem.Click
        ExecuteAppAction(AppAction.EditMakeUppercase)
    End Sub

    Private Sub editMarkLineModificationsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editMarkLineModificationsMenuItem.Click
        ' Returns early when no editor exists, because the toggle below reads and writes
        ' editor.Document.
        If editor Is Nothing Then Exit Sub
        Try
            ' Flips the document's flag without touching the menu item's check mark.
            ' editMenuItem_Popup sets the check mark the next time the Edit menu opens.
            editor.Document.LineModificationMarkingEnabled = (Not editor.Document.LineModificationMarkingEnabled)
        Catch ex As Exception
            ' Ignore unsupported line modification marking style error!
        End Try
    End Sub

    Private Sub editMenuItem_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles editMenuItem.Popup
        If editor Is Nothing Then Exit Sub
        ' Reads the flag back from the document on every opening of the Edit menu. The mark
        ' therefore stays correct even when the setting changed by some other route, or when the
        ' toggle above threw and left the flag as it was.
        editMarkLineModificationsMenuItem.Checked = editor.Document.LineModificationMarkingEnabled
    End Sub

    Private Sub editNextBookmarkMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editNextBookmarkMenuItem.Click
        ExecuteAppAction(AppAction.EditNextBookmark)
    End Sub

    Private Sub editOutdentMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editOutdentMenuItem.Click
        ExecuteAppAction(AppAction.EditOutdent)
    End Sub

    Private Sub editPasteMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editPasteMenuItem.Click
        ExecuteAppAction(AppAction.EditPaste)
    End Sub

    Private Sub editPreviousBookmarkMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editPreviousBookmarkMenuItem.Click
        ExecuteAppAction(AppAction.EditPreviousBookmark)
    End Sub

    Private Sub editRedoMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editRedoMenuItem.Click
        ExecuteAppAction(AppAction.EditRedo)
    End Sub

    Private Sub editToggleBookmarkMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editToggleBookmarkMenuItem.Click
        ExecuteAppAction(AppAction.EditToggleBookmark)
    End Sub

    Private Sub editUncommentSelectionMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editUncommentSelectionMenuItem.Click
        ExecuteAppAction(AppAction.EditUncommentSelection)
    End Sub

    Private Sub editUndoMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editUndoMenuItem.Click
        ExecuteAppAction(AppAction.EditUndo)
    End Sub

    Private Sub fileExitMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fileExitMenuItem.Click
        ' Closes the form directly instead of going through ExecuteAppAction. The form's normal
        ' closing events still run as part of Close.
        Me.Close()
    End Sub

    Private Sub fileNewMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fileNewMenuItem.Click
        ExecuteAppAction(AppAction.FileNew)
    End Sub

    Private Sub fileOpenMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fileOpenMenuItem.Click
        ExecuteAppAction(AppAction.FileOpen)
    End Sub

    Private Sub filePageSetupMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles filePageSetupMenuItem.Click
        ExecuteAppAction(AppAction.FilePageSetup)
    End Sub

    Private Sub filePrintMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles filePrintMenuItem.Click
        ExecuteAppAction(AppAction.FilePrint)
    End Sub

    Private Sub filePrintPreviewMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles filePrintPreviewMenuItem.Click
        ExecuteAppAction(AppAction.FilePrintPreview)
    End Sub

    Private Sub fileSaveMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fileSaveMenuItem.Click
        ExecuteAppAction(AppAction.FileSave)
    End Sub

    Private Sub fileSaveAsHtmlMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fileSaveAsHtmlMenuItem.Click
        ExecuteAppAction(AppAction.FileSaveAsHtml)
    End Sub

    Private Sub fileSaveAsRtfMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fileSaveAsRtfMenuItem.Click
        ExecuteAppAction(AppAction.FileSaveAsRtf)
    End Sub

    Private Sub helpAboutMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles helpAboutMenuItem.Click
        Dim frm As New frmAbout()
        ' ShowDialog blocks until the about box is closed. A form shown modally is not disposed
        ' when it closes, so the next line releases it explicitly.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub languageCustomMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles languageCustomMenuItem.Click
        'load the custom language definition xml file
        LoadXmlLanguageDefinition(Language.Custom)
    End Sub

    Private Sub languageLoadFromEncryptedXmlMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub languageNoneMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Uses the same loader as the custom language item, passing Language.None instead of
        ' Language.Custom.
        LoadXmlLanguageDefinition(Language.None)
    End Sub

    Private Sub languageReparseDocumentMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles languageReparseDocumentMenuItem.Click
        ' Asks the document to parse its current text again with whatever language it currently
        ' has.
        editor.Document.Reparse()
    End Sub

    Private Sub outliningHideSelectionMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles outliningHideSelectionMenuItem.Click
        ExecuteAppAction(AppAction.OutliningHideSelection)
    End Sub

    Private Sub outliningMenuItem_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles outliningMenuItem.Popup
        If editor Is Nothing Then
            Exit Sub
        End If

        ' Each outlining item's visibility follows from the document's current outlining mode. In
        ' Manual mode every item is shown. In Automatic mode, hide-selection, start-automatic and
        ' stop-hiding-current are hidden and the other three are shown. In None mode, only
        ' start-automatic remains visible.
        outliningHideSelectionMenuItem.Visible = (editor.Document.Outlining.Mode = OutliningMode.Manual)
        outliningStartAutomaticOutliningMenuItem.Visible = Not (editor.Document.Outlining.Mode = OutliningMode.Automatic)
        outliningStopHidingCurrentMenuItem.Visible = (editor.Document.Outlining.Mode = OutliningMode.Manual)
        outliningStopOutliningMenuItem.Visible = (editor.Document.Outlining.Mode) <> (OutliningMode.None)
        outliningToggleAllOutliningMenuItem.Visible = (editor.Document.Outlining.Mode) <> (OutliningMode.None)
        outliningToggleOutliningExpansionMenuItem.Visible = (editor.Document.Outlining.Mode) <> (OutliningMode.None)
    End Sub

    Private Sub outliningStartAutomaticOutliningMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles outliningStartAutomaticOutliningMenuItem.Click
        ExecuteAppAction(AppAction.OutliningStartAutomaticOutlining)
    End Sub

    Private Sub outliningStopHidingCurrentMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles outliningStopHidingCurrentMenuItem.Click
        ExecuteAppAction(AppAction.OutliningStopHidingCurrent)
    End Sub

    Private Sub outliningStopOutliningMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles outliningStopOutliningMenuItem.Click
        ExecuteAppAction(AppAction.OutliningStopOutlining)
    End Sub

    Private Sub outliningToggleAllOutliningMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles outliningToggleAllOutliningMenuItem.Click
        ExecuteAppAction(AppAction.OutliningToggleAllOutlining)
    End Sub

    Private Sub outliningToggleOutliningExpansionMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles outliningToggleOutliningExpansionMenuItem.Click
        ExecuteAppAction(AppAction.OutliningToggleOutliningExpansion)
    End Sub

    Private Sub redoNamesMenuItem_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles redoNames.Popup
        If (editor Is Nothing) Then
            Exit Sub
        End If

        ' The redo count drives the whole menu. Item n shows the name at index Count - n, so item
        ' 1 holds the entry at the highest index. For example, with Count 3, items 1 to 3 show
        ' indices 2, 1 and 0, and items 4 and 5 are hidden.
        Dim LastRedoNameIndex As Integer = editor.Document.UndoRedo.RedoStack.Count
        ' With an empty redo stack, a single disabled "(No Actions)" item is shown instead of an
        ' empty submenu.
        If (LastRedoNameIndex = 0) Then
            redoName1MenuItem.Visible = True
            redoName1MenuItem.Enabled = False
            redoName1MenuItem.Text = "(No Actions)"
            redoName2MenuItem.Visible = False
            redoName3MenuItem.Visible = False
            redoName4MenuItem.Visible = False
            redoName5MenuItem.Visible = False
        Else
            ' Item 1 is always visible in this branch since Count is at least 1. It is re-enabled
            ' because an earlier popup on an empty stack disabled it and replaced its text, and
            ' the name assignment below overwrites that placeholder text.
            redoName1MenuItem.Visible = (LastRedoNameIndex >= 1)
            redoName1MenuItem.Enabled = True
            redoName2MenuItem.Visible = (LastRedoNameIndex >= 2)
            redoName3MenuItem.Visible = (LastRedoNameIndex >= 3)
            redoName4MenuItem.Visible = (LastRedoNameIndex >= 4)
            redoName5MenuItem.Visible = (LastRedoNameIndex >= 5)

            ' Only five items exist, so when more than five entries are stacked, those at indices
            ' below Count - 5 are simply not listed.
            If (LastRedoNameIndex >= 1) Then redoName1MenuItem.Text = editor.Document.UndoRedo.RedoStack.GetName(LastRedoNameIndex - 1)
            If (LastRedoNameIndex >= 2) Then redoName2MenuItem.Text = editor.Document.UndoRedo.RedoStack.GetName(LastRedoNameIndex - 2)
            If (LastRedoNameIndex >= 3) Then redoName3MenuItem.Text = editor.Document.UndoRedo.RedoStack.GetName(LastRedoNameIndex - 3)
            If (LastRedoNameIndex >= 4) Then redoName4MenuItem.Text = editor.Document.UndoRedo.RedoStack.GetName(LastRedoNameIndex - 4)
            If (LastRedoNameIndex >= 5) Then redoName5MenuItem.Text = editor.Document.UndoRedo.RedoStack.GetName(LastRedoNameIndex - 5)
        End If
    End Sub

    Private Sub redoName1MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles redoName1MenuItem.Click
        ' Item 1 replays a single entry. Each redo item n loops from 0 to n - 1 and so calls Redo
        ' n times, which matches its position in the list built by redoNamesMenuItem_Popup.
        For IterationCounter As Integer = 0 To 0
            editor.Document.UndoRedo.Redo()
        Next
    End Sub

    Private Sub redoName2MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles redoName2MenuItem.Click
        ' Two calls to Redo: the entry named by item 2 is reached only after the one shown above
        ' it in item 1 is redone.
        For IterationCounter As Integer = 0 To 1
            editor.Document.UndoRedo.Redo()
        Next
    End Sub

    Private Sub redoName3MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles redoName3MenuItem.Click
        ' Three calls to Redo, reaching the third name shown in the list.
        For IterationCounter As Integer = 0 To 2
            editor.Document.UndoRedo.Redo()
        Next
    End Sub

    Private Sub redoName4MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles redoName4MenuItem.Click
        ' Four calls to Redo, reaching the fourth name shown.
        For IterationCounter As Integer = 0 To 3
            editor.Document.UndoRedo.Redo()
        Next
    End Sub

    Private Sub redoName5MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles redoName5MenuItem.Click
        ' Five calls to Redo, the deepest entry the popup can list.
        For IterationCounter As Integer = 0 To 4
            editor.Document.UndoRedo.Redo()
        Next
    End Sub

    Private Sub searchFindMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles searchFindMenuItem.Click
        ' Seeds the search text with the current selection, even when that selection is empty. The
        ' same findReplaceOptions object is handed to every new FindReplaceForm, so settings
        ' changed in one form are what the next form starts with.
        findReplaceOptions.FindText = editor.SelectedView.SelectedText
        Dim frm As New FindReplaceForm(Me, editor, findReplaceOptions)
        ' Shown modelessly, and a new form is created on every click, so the user can keep editing
        ' while the form is open.
        frm.Show()
    End Sub

    Private Sub searchGoToLineMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles searchGoToLineMenuItem.Click
        Dim frm As New GoToLineForm(editor)
        ' Opened modally with this form as owner, so input returns to the editor only after the
        ' dialog closes.
        frm.ShowDialog(Me)
    End Sub

    Sub SetStatusMessage(ByVal text As String)
        ' On a worker thread, the method re-enters itself on the UI thread through
        ' SetStatusMessageDel. Invoke waits for that call to finish, and the Return stops the
        ' worker thread from touching the control itself.
        If Me.InvokeRequired Then
            ' We're not in the UI thread, so we need to call Invoke
            Dim dL As New SetStatusMessageDel(AddressOf SetStatusMessage)
            Me.Invoke(dL, New Object() {text})
            Return
        End If
        ' Reached only on the UI thread, either from a direct call or from the re-entered call
        ' made by Invoke.
        messagePanel.Text = text
    End Sub

    Sub SetStatusIcon(ByVal icon As Icon)
        ' Uses the same re-entry pattern as SetStatusMessage, with SetStatusIconDel carrying the
        ' icon argument.
        If Me.InvokeRequired Then
            ' We're not in the UI thread, so we need to call Invoke
            Dim dL As New SetStatusIconDel(AddressOf SetStatusIcon)
            Me.Invoke(dL, New Object() {icon})
            Return
        End If

        messagePanel.Icon = icon
    End Sub

    Private Sub searchIncrementalSearchMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles searchIncrementalSearchMenuItem.Click
        ' Sets the direction before either branch, so starting a new incremental search and
        ' continuing an active one both move downward.
        editor.SelectedView.FindReplace.IncrementalSearch.SearchUp = False
        If (Not editor.SelectedView.FindReplace.IncrementalSearch.Active) Then
            editor.SelectedView.FindReplace.IncrementalSearch.Active = True
        Else
            ' When a search is already active, the menu item runs another search step with the
            ' current search state instead of restarting the search.
            editor.SelectedView.FindReplace.IncrementalSearch.PerformSearch()
        End If
    End Sub

    Private Sub searchReverseIncrementalSearchMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles searchReverseIncrementalSearchMenuItem.Click
        ' Mirrors the forward handler, except that SearchUp is set to True so both starting and
        ' continuing search upward.
        editor.SelectedView.FindReplace.IncrementalSearch.SearchUp = True
        If (Not editor.SelectedView.FindReplace.IncrementalSearch.Active) Then
            editor.SelectedView.FindReplace.IncrementalSearch.Active = True
        Else
            editor.SelectedView.FindReplace.IncrementalSearch.PerformSearch()
        End If
    End Sub

    Private Sub toolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolBar.ButtonClick
        ' All of the toolbar buttons have tags with the string values of their associated commands. We 
        '   could simply use CType(e.Button.Tag, AppAction) but the ToString/Parse method combination
        '   allows updating the tag manually at design time and still work.
        Dim Command As AppAction = CType([Enum].Parse(GetType(AppAction), e.Button.Tag.ToString()), AppAction)
        ' Enum.Parse is case-sensitive and throws when the tag is not an AppAction name or number,
        ' and a button without a tag fails on the ToString call. Either way the handler stops
        ' before ExecuteAppAction runs.
        ExecuteAppAction(Command)
    End Sub

    Private Sub toolsHighlightingStyleEditorMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Forwards to the same AppAction dispatch as the menu and toolbar handlers.
        ExecuteAppAction(AppAction.ToolsHighlightingStyleEditor)
    End Sub

    Private Sub toolsSingleLineModeDemoMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ExecuteAppAction(AppAction.ToolsSingleLineModeDemo)
    End Sub

    Private Sub undoNamesMenuItem_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles undoNames.Popup
        If (editor Is Nothing) Then
            Exit Sub
        End If

        ' Mirrors redoNamesMenuItem_Popup, but reads the undo stack. For example, with Count 7 all
        ' five items are visible and show indices 6, 5, 4, 3 and 2, while entries 1 and 0 are not
        ' listed.
        Dim LastUndoNameIndex As Integer = editor.Document.UndoRedo.UndoStack.Count
        If (LastUndoNameIndex = 0) Then
            ' An empty undo stack gets the same disabled "(No Actions)" placeholder that the redo
            ' menu uses.
            undoName1MenuItem.Visible = True
            undoName1MenuItem.Enabled = False
            undoName1MenuItem.Text = "(No Actions)"
            undoName2MenuItem.Visible = False
            undoName3MenuItem.Visible = False
            undoName4MenuItem.Visible = False
            undoName5MenuItem.Visible = False
        Else
            undoName1MenuItem.Visible = (LastUndoNameIndex >= 1)
            undoName1MenuItem.Enabled = True
            undoName2MenuItem.Visible = (LastUndoNameIndex >= 2)
            undoName3MenuItem.Visible = (LastUndoNameIndex >= 3)
            undoName4MenuItem.Visible = (LastUndoNameIndex >= 4)
            undoName5MenuItem.Visible = (LastUndoNameIndex >= 5)

            If (LastUndoNameIndex >= 1) Then undoName1MenuItem.Text = editor.Document.UndoRedo.UndoStack.GetName(LastUndoNameIndex - 1)
            If (LastUndoNameIndex >= 2) Then undoName2MenuItem.Text = editor.Document.UndoRedo.UndoStack.GetName(LastUndoNameIndex - 2)
            If (LastUndoNameIndex >= 3) Then undoName3MenuItem.Text = editor.Document.UndoRedo.UndoStack.GetName(LastUndoNameIndex - 3)
            If (LastUndoNameIndex >= 4) Then undoName4MenuItem.Text = editor.Document.UndoRedo.UndoStack.GetName(LastUndoNameIndex - 4)
            If (LastUndoNameIndex >= 5) Then undoName5MenuItem.Text = editor.Document.UndoRedo.UndoStack.GetName(LastUndoNameIndex - 5)
        End If
    End Sub

    Private Sub undoName1MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles undoName1MenuItem.Click
        ' Item n calls Undo n times, so the chosen entry and every entry listed above it are
        ' undone, newest first.
        For IterationCounter As Integer = 0 To 0
            editor.Document.UndoRedo.Undo()
        Next
    End Sub

    Private Sub undoName2MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles undoName2MenuItem.Click
        ' Two calls to Undo, reaching the second name shown in the list.
        For IterationCounter As Integer = 0 To 1
            editor.Document.UndoRedo.Undo()
        Next
    End Sub

    Private Sub undoName3MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles undoName3MenuItem.Click
        ' Three calls to Undo.
        For IterationCounter As Integer = 0 To 2
            editor.Document.UndoRedo.Undo()
        Next
    End Sub

    Private Sub undoName4MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles undoName4MenuItem.Click
        ' Four calls to Undo.
        For IterationCounter As Integer = 0 To 3
            editor.Document.UndoRedo.Undo()
        Next
    End Sub

    Private Sub undoName5MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles undoName5MenuItem.Click
        ' Five calls to Undo, the deepest entry the popup lists.
        For IterationCounter As Integer = 0 To 4
            editor.Document.UndoRedo.Undo()
        Next
    End Sub

    Private Sub windowMenuItem_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles windowMenuItem.Popup
        If (editor Is Nothing) Then
            Exit Sub
        End If

        ' The four conditions split the two split positions into zero and positive cases. When
        ' neither position is negative, exactly one item is checked. For example, horizontal 0 and
        ' vertical 120 checks only the split-vertically item.
        windowNoSplitsMenuItem.Checked = ((editor.HorizontalSplitPosition = 0) And (editor.VerticalSplitPosition = 0))
        windowSplitFourWayMenuItem.Checked = ((editor.HorizontalSplitPosition > 0) And (editor.VerticalSplitPosition > 0))
        windowSplitHorizontallyMenuItem.Checked = ((editor.HorizontalSplitPosition > 0) And (editor.VerticalSplitPosition = 0))
        windowSplitVerticallyMenuItem.Checked = ((editor.HorizontalSplitPosition = 0) And (editor.VerticalSplitPosition > 0))
    End Sub

    Private Sub windowNoSplitsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles windowNoSplitsMenuItem.Click
        ' Split changes go through ExecuteAppAction; the check marks are only recomputed from the
        ' split positions the next time the Window menu opens.
        ExecuteAppAction(AppAction.WindowNoSplits)
    End Sub

    Private Sub windowSplitFourWayMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles windowSplitFourWayMenuItem.Click
        ExecuteAppAction(AppAction.WindowSplitFourWay)
    End Sub

    Private Sub windowSplitHorizontallyMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles windowSplitHorizontallyMenuItem.Click
        ExecuteAppAction(AppAction.WindowSplitHorizontally)
    End Sub

    Private Sub windowSplitVerticallyMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles windowSplitVerticallyMenuItem.Click
        ExecuteAppAction(AppAction.WindowSplitVertically)
    End Sub

    Private Sub toolConsoleMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolConsoleMenuItem.Click
        ' The console, pendant and object browser items all call twInitialize with True and differ
        ' only in the twType value passed.
        twInitialize(twType.Console, True)
    End Sub

    Private Sub toolPendantMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles toolPendantMenuItem.Click
        twInitialize(twType.Pendant, True)
    End Sub

    Private Sub viewObjectbrowser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles viewObjectbrowser.Click
        twInitialize(twType.ObjectBrowser, True)
    End Sub

    Private Sub debugToolbarMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The debug toolbar and stepping items go through ExecuteDebugAction with a debugAction
        ' value, not through ExecuteAppAction.
        ExecuteDebugAction(debugAction.debugToolbar)
    End Sub

    Private Sub debugStartBreakMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles debugStartBreakMenuItem.Click
        ExecuteAppAction(AppAction.debugStartBreak)
    End Sub

    Private Sub debugStartMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles debugStartMenuItem.Click
        ExecuteAppAction(AppAction.DebugStart)
    End Sub

    Private Sub debugStepIntoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugStepIntoMenuItem.Click
        ExecuteDebugAction(debugAction.debugStepInto)
    End Sub

    Private Sub debugStepOverMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugStepOverMenuItem.Click
        ExecuteDebugAction(debugAction.debugStepOver)
    End Sub

    Private Sub cmDebugToolbarMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The context-menu copy of the debug toolbar item uses the same debugAction as the
        ' main-menu item above.
        ExecuteDebugAction(debugAction.debugToolbar)
    End Sub

    Private Sub cmDebugStartBreakMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmDebugStartBreakMenuItem.Click
        ' Unlike the main-menu start-and-break item, this context-menu version calls
        ' UpdateDebugToolBar. The refresh runs only after ExecuteAppAction returns, so it reflects
        ' the state that call produced.
        ExecuteAppAction(AppAction.debugStartBreak)
        UpdateDebugToolBar()
    End Sub

    Private Sub cmDebugStartMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmDebugStartMenuItem.Click
        ' Same pairing as the start-and-break item: the action runs first, then the debug toolbar
        ' is refreshed.
        ExecuteAppAction(AppAction.DebugStart)
        UpdateDebugToolBar()
    End Sub

    Private Sub editor_AutoReplacePerformed(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.AutoReplaceEventArgs) Handles editor.AutoReplacePerformed
        ' Display the auto replace
        Console.WriteLine("AutoReplacePerformed: " + e.ToString())
    End Sub

    Private Sub editor_CustomDataObjectText(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.CustomDataObjectTextEventArgs) Handles editor.CustomDataObjectText
        ' Logs the data object's source before the check below, so every query is logged whether
        ' or not a file drop is present.
        WriteLine("Custom DataObject query from " + e.Source.ToString())

        ' Emulate opening up multiple files when just one file is dragged to the editor
        If (e.DataObject.GetDataPresent(DataFormats.FileDrop)) Then
            ' The TypeOf check guards the DirectCast. When the FileDrop data is not an array,
            ' e.Text is left as the editor supplied it.
            Dim Data As Object = e.DataObject.GetData(DataFormats.FileDrop)
            If (TypeOf Data Is Array) Then
                Dim Files As Array = DirectCast(Data, Array)
                ' An empty array also leaves e.Text unchanged. Otherwise the inserted text becomes
                ' the first entry's string, and any other entries are ignored. For example,
                ' dropping two files inserts only the first file's path.
                If (Files.Length > 0) Then
                    ' Simply open the first file (can use for loop to theoretically do anything you'd like)
                    e.Text = Files(0).ToString()
                End If
            End If
        End If
    End Sub

End Class
