' Declares the fields of the main editor form, a partial Windows Forms class: classic MainMenu
' items, toolbar buttons, status bar panels, timers, combo boxes, syntax editor components, a TCP
' event client and references to dockable tool panels and their DWToolWindow hosts. Most controls
' are declared WithEvents, so methods with Handles clauses on these fields are attached when a
' field is assigned and detached from the old object when it is replaced. The declarations create
' no instances except JogTo, so each other reference field stays Nothing until something assigns
' it.
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.DockableWindow

Partial Public Class pEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend fields can be reached from anywhere in the same assembly, not only from this form.
    ''' The WithEvents keyword ties each menu item's Click and Popup events to any Handles clause
    ''' that names the field.
    ''' </summary>
    Friend WithEvents mainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents fileMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents fileNewMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents fileOpenMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents fileSaveMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents fileSeparatorMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents fileSaveAsHtmlMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents fileSaveAsRtfMenuItem As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Generic names such as this one are still WithEvents fields, so renaming one breaks every
    ''' Handles clause that refers to it by name.
    ''' </summary>
    Friend WithEvents menuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents filePrintMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents filePageSetupMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents filePrintPreviewMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents fileExitMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editUndoMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editRedoMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editSeparatorMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editCutMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editCopyMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editPasteMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editDeleteMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editSeparator2MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editIndentMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editOutdentMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editCommentSelectionMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editUncommentSelectionMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editMakeUppercaseMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editMakeLowercaseMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editDeleteHorizontalWhitespaceMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editSeparator3MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editMarkLineModificationsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editSeparator4MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editBookmarksMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editToggleBookmarkMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editNextBookmarkMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editPreviousBookmarkMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents editClearBookmarksMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents searchMenu As System.Windows.Forms.MenuItem
    Friend WithEvents searchFindMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents searchBar1MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents searchIncrementalSearchMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents searchReverseIncrementalSearchMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents searchBar2MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents searchGoToLineMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents outliningMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents languageGPLMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditLineNumberMenuItem As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' StatusBarPanel objects are slots in a status bar, and each one shows its own text or icon.
    ''' Assigning a panel's Text updates only that slot.
    ''' </summary>
    Friend WithEvents languagePanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents fileInfoPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents fileModified As System.Windows.Forms.StatusBarPanel
    Friend WithEvents toolsFileManagerMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents fileConnectMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents fileDisconnectMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents toolConfigMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents fileSetIpMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents helpContentsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents toolProjectMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents PreferecnesMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents toolOutputMenuItem As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ToolBar raises a single ButtonClick event for all of its buttons. A handler has to check
    ''' which ToolBarButton field the event argument holds to tell the buttons apart.
    ''' </summary>
    Friend WithEvents tbDebug As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' Toolbar buttons refer to their pictures by index into an ImageList. Reordering the images
    ''' here moves the pictures on every button that uses a changed index.
    ''' </summary>
    Friend WithEvents ilDebug As System.Windows.Forms.ImageList
    Friend WithEvents tbStart As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbStop As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbPause As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbStepInto As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbStepOver As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbGoto As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents debugBreakPoint As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Context menus are separate from the main menu, so an item here gets its own Click handler
    ''' even when it matches a main menu command.
    ''' </summary>
    Friend WithEvents cmBreakPoints As System.Windows.Forms.ContextMenu
    Friend WithEvents debugToggle As System.Windows.Forms.MenuItem
    Friend WithEvents debugClearAll As System.Windows.Forms.MenuItem
    Friend WithEvents toolThreadMenuItem As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' These combo boxes are WithEvents, so SelectedIndexChanged handlers run both for user picks
    ''' and for code that sets the selection.
    ''' </summary>
    Friend WithEvents cbLoadedProject As System.Windows.Forms.ComboBox
    Friend WithEvents toolConsoleMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents toolPendantMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents viewMenu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents viewObjectbrowser As System.Windows.Forms.MenuItem
    Friend WithEvents debugStart As System.Windows.Forms.ToolBarButton
    Friend WithEvents debugMenu As System.Windows.Forms.MenuItem
    Friend WithEvents debugStartBreakMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents debugStartMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents debugStepIntoMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents debugStepOverMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents cmDebug As System.Windows.Forms.ContextMenu
    Friend WithEvents cmDebugStartBreakMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents cmDebugStartMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents cbThreads As System.Windows.Forms.ComboBox
    Friend WithEvents lblThread As System.Windows.Forms.Label
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents heartbeat As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so a Tick handler can update
    ''' controls directly. It does nothing while Enabled is False.
    ''' </summary>
    Friend WithEvents TimerHeartBeat As System.Windows.Forms.Timer
    Friend WithEvents ilGplComm As System.Windows.Forms.ImageList
    Friend WithEvents TimerAutoRefresh As System.Windows.Forms.Timer
    Friend WithEvents tbAutoRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbStepOut As System.Windows.Forms.ToolBarButton
    Friend WithEvents debugStepOutMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents toolStackMenuItem As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' These later declarations use the short type name MenuItem. It must resolve to the same
    ''' MenuItem type as the fully qualified fields above for the designer wiring to work.
    ''' </summary>
    Friend WithEvents toolRobotControlMenuItem As MenuItem
    Friend WithEvents MenuItem12 As MenuItem
    Friend WithEvents MenuItem13 As MenuItem
    Friend WithEvents cmDebugCompileOnlyMenuItem As MenuItem
    Friend WithEvents cmDebugStopAllMenuItem As MenuItem
    Friend WithEvents MenuItem14 As MenuItem

    ''' <summary>
    ''' Class-level Dim is Private in Visual Basic, so these panel references behave exactly like
    ''' the Private ones declared next to them.
    ''' </summary>
    Dim plFileManager As Pftp.fileManager
    Private plProject As Pproject.PreciseProject
    Dim plOutput As Global.PEdit.GplOutput
    Dim plThreads As Global.PEdit.GplThreading
    Dim plConsole As Global.PEdit.GplConsole
    Dim plPendant As Global.PEdit.JogControl
    Dim plObjectBrowser As GPL.ObjectBrowser
    Dim plRobotControl As Global.PEdit.GplRobot
    Dim plStack As Global.PEdit.GplStack

    Dim plDebugEval As Global.PEdit.dlgEvaluate
    ''' <summary>
    ''' The DockableWindow library imported above supplies these fields. Declaring them creates no
    ''' windows, so each one must be assigned before any code shows it or docks it.
    ''' </summary>
    Private twFileManager As DWToolWindow
    Private twProject As DWToolWindow
    Private twOutput As DWToolWindow
    Private twThreads As DWToolWindow
    Private twConsole As DWToolWindow
    Private twPendant As DWToolWindow
    Private twObjectBrowser As DWToolWindow
    Private twRobot As DWToolWindow
    Private twStack As DWToolWindow

    ''' <summary>
    ''' The field keeps an IntelliPrompt quick-info event argument object beyond the handler call
    ''' that produced it. It is Nothing until assigned, so reads must allow for that case.
    ''' </summary>
    Private InQuickInfo As IntelliPromptQuickInfoEventArgs

    ''' <summary>
    ''' The editor fields are WithEvents, so replacing the SyntaxEditor instance moves every
    ''' Handles-bound handler onto the new object automatically.
    ''' </summary>
    Private WithEvents editor As ActiproSoftware.SyntaxEditor.SyntaxEditor
    Private WithEvents extEditor As GEdit
    Private WithEvents objectEditor As GplMotionObjectEdit
    ''' <summary>
    ''' Events from this client object reach the form through Handles clauses, which are bound only
    ''' while the field holds an instance.
    ''' </summary>
    Private WithEvents evComm As TcpGplEdit.EventClientClass
    ''' <summary>
    ''' Integer fields start at 0 when the form is constructed.
    ''' </summary>
    Dim did464 As Integer
    ''' <summary>
    ''' The As New initializer creates this dialog when the form is constructed and attaches its
    ''' WithEvents handlers immediately. The dialog object is reused for the form's whole lifetime
    ''' unless the field is reassigned.
    ''' </summary>
    Private WithEvents JogTo As New dlgJogTo
    ''' <summary>
    ''' The field is Public, so any code holding the form can read or overwrite it directly, and the
    ''' form gets no notification when the value changes.
    ''' </summary>
    Public LastLocation As GplMotionObjectEdit.MotionLocationDefinition

End Class
