' Declares a Windows Forms user control whose members make up a toolbar, two context menus, a view
' combo box, a project tree, and a memory panel with a second tree, labels and two progress bars,
' plus a timer and a folder picker. Construction runs in a fixed order. Field initializers run
' first. InitializeComponent then creates and lays out the WithEvents controls, and initControl
' runs last, so anything initControl touches already exists. Dispose frees the designer's
' component container before passing control to the base class.
Partial Public Class PreciseProject
    Inherits System.Windows.Forms.UserControl

    'Declarations
    '************
    Private StandBy As System.Windows.Forms.Label = New System.Windows.Forms.Label
    ''' <summary>
    ''' Built once, when the control is built, so every use within this control shares this single
    ''' dialog instance for the control's lifetime.
    ''' </summary>
    Private StandByPopup As New dlgStatus

    ''' <summary>
    ''' Starts False, and nothing in these declarations sets it, so it stays False until other code
    ''' in this class changes it.
    ''' </summary>
    Private isCopyActive As Boolean = False
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Field initializers, including StandBy and StandByPopup, run right after MyBase.New and
    ''' before InitializeComponent, so both InitializeComponent and initControl can already rely on
    ''' them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        initControl()

    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose and not from a finalizer,
        ' because by then they may already have been collected.
        If disposing Then
            ' components stays Nothing when the designer added no container-tracked items, so this
            ' check avoids a null reference on that path.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both the disposing and finalizing paths, so the base control always gets to
        ' release its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cbView As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' One of two separate tree views. tvMemory is the other, so selection or refresh logic must
    ''' name the tree it means.
    ''' </summary>
    Friend WithEvents tvProjects As System.Windows.Forms.TreeView
    Friend WithEvents tbRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents IlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents tbEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbNewItem As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbNewProject As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbRemoveItem As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmToolbar As System.Windows.Forms.ContextMenu
    Friend WithEvents FileEdit As System.Windows.Forms.MenuItem
    Friend WithEvents FileNewProject As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents FileNewItem As System.Windows.Forms.MenuItem
    Friend WithEvents FileRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents FileRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents tbLoad As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbCompile As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents FileLoad As System.Windows.Forms.MenuItem
    Friend WithEvents FileCompile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents tbProperties As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents FileProperties As System.Windows.Forms.MenuItem
    Friend WithEvents pbGplMemory As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMemory As System.Windows.Forms.Label
    Friend WithEvents tvMemory As System.Windows.Forms.TreeView
    ''' <summary>
    ''' A WinForms Splitter resizes the control docked just before it, so reordering docked controls
    ''' in InitializeComponent changes which pane it resizes.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlMemory As System.Windows.Forms.Panel
    Friend WithEvents lblLoaded As System.Windows.Forms.Label
    Friend WithEvents cmMemory As System.Windows.Forms.ContextMenu
    Friend WithEvents MemoryRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MemorySaveFlash As System.Windows.Forms.MenuItem
    Friend WithEvents MemorySavePC As System.Windows.Forms.MenuItem
    Friend WithEvents tbSaveMemory As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Declared WithEvents so that its Tick handler can attach with a Handles clause. It raises
    ''' nothing until it is enabled.
    ''' </summary>
    Friend WithEvents TimerKeepAlive As System.Windows.Forms.Timer
    Friend WithEvents FileSelectProject As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents FileCopyProject As System.Windows.Forms.MenuItem
    Friend WithEvents FileSetProjectPath As System.Windows.Forms.MenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FileRecentProjects As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' FileHistory1 to FileHistory5 give a fixed set of five recent-project entries. A sixth entry
    ''' would need another declaration here and its own setup in InitializeComponent.
    ''' </summary>
    Friend WithEvents FileHistory1 As System.Windows.Forms.MenuItem
    Friend WithEvents FileHistory2 As System.Windows.Forms.MenuItem
    Friend WithEvents FileHistory3 As System.Windows.Forms.MenuItem
    Friend WithEvents FileHistory4 As System.Windows.Forms.MenuItem
    Friend WithEvents FileHistory5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents FileImport As System.Windows.Forms.MenuItem
    Friend WithEvents FileExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents lblFlash As System.Windows.Forms.Label
    Friend WithEvents pbGplFlash As System.Windows.Forms.ProgressBar
    Friend WithEvents FileRename As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents FileProtect As System.Windows.Forms.MenuItem
    Friend WithEvents FileUnprotect As System.Windows.Forms.MenuItem

#End Region

End Class
