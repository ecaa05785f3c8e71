Partial Public Class pEdit
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents outliningHideSelectionMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents outliningToggleOutliningExpansionMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents outliningToggleAllOutliningMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents outliningStopOutliningMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents outliningStopHidingCurrentMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents outliningStartAutomaticOutliningMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents languageMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents languageReparseDocumentMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents languageCustomMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents toolsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents windowMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents windowSplitHorizontallyMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents windowSplitVerticallyMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents windowSplitFourWayMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents windowNoSplitsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents helpMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents helpAboutMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents statusBar As System.Windows.Forms.StatusBar
    Friend WithEvents positionPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents messagePanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents DWM As ActiproSoftware.DockableWindow.DWManager
    Friend WithEvents openFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents undoNames As System.Windows.Forms.ContextMenu
    Friend WithEvents undoName1MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents undoName2MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents undoName3MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents undoName4MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents undoName5MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents redoNames As System.Windows.Forms.ContextMenu
    Friend WithEvents redoName1MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents redoName2MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents redoName3MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents redoName4MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents redoName5MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents imageList As System.Windows.Forms.ImageList
    Friend WithEvents toolBar As System.Windows.Forms.ToolBar
    Friend WithEvents fileNewButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents fileOpenButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents fileSaveButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents separator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents filePrintButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents filePrintPreviewButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents separator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents editCutButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents editCopyButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents editPasteButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents editDeleteButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents separator3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents editUndoButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents editRedoButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents separator4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents editOutdentButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents editIndentButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents separator5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents editCommentSelectionButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents editUncommentSelectionButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents separator6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents editToggleBookmarkButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents editPreviousBookmarkButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents editNextBookmarkButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents editClearBookmarksButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents TimerSplash As System.Windows.Forms.Timer
    Friend WithEvents IlControls As System.Windows.Forms.ImageList
#End Region
End Class
