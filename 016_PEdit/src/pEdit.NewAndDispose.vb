Option Strict On
Option Explicit On

Imports System.IO
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Threading

Imports ActiproSoftware.DockableWindow
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware

Imports Pproject
Imports GPL
Imports GdsCommon
Imports TcpGplEdit
Imports Pftp
Imports DalreVan

Partial Public Class pEdit
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Order matters: InitializeComponent creates the controls first, then preferences are loaded,
    ''' and only then are the logging flag and toolbar set from them (the window size in pEdit_Load).
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Every history slot starts as an empty string rather than Nothing, so string operations
        ' on it cannot hit a null.
        For ID As Integer = 0 To projectFolderHistory.Length - 1
            projectFolderHistory(ID) = ""
        Next
        ' Default for slot 0, set before LoadPreferences runs.
        projectFolder(0) = AppDir & "\projects\"

        Call LoadPreferences(FilePreferences)

        ' The form's autoscaling resizes it before pEdit_Load sets the window size; that resize is
        ' not recorded as the last window size.
        WinIgnoreSize = True

        ' set gpl logging option
        GPLCOMM.EnableMessageLogging = LogComEnabled

        ' Set our icon
        Try
            ' A missing or unreadable icon file is ignored, and the form keeps its default icon.
            Dim oemIcon As New Icon(GDSSharedPath() & "Oem\oem_logo.ico")
            Me.Icon = oemIcon
        Catch ex As Exception

        End Try

        Call InitBackground()
        Call InitControls(False)
        Call InitToolbar(True)

        ' Initilize the KeywordBrowser for the particular language you need and get keyword list
        ' The requestor of the keyword list must specify which is the in-scope language
        System.Console.WriteLine("Loading Keywords ...")
        ' The keyword list is filled before the heartbeat, title and status bar are set up.
        Dim kbLang As New KeywordBrowser()
        GPLkeywords = kbLang.GetKeywordList()
        System.Console.WriteLine(" ... Done Loading ")

        ' init heartbeat
        Call InitHeartBeat()
        Call UpdateTitleDisplay()

        ' handle keyword update stuff
        Call UpdateStatusBar()

        ' editSearchEnable is set before Start so the hover thread sees it enabled from its first
        ' pass. A Thread object can be started only once, and any failure to start is swallowed
        ' here.
        Try
            ' keyword / member / quickinfo popup thread
            EditSearchThread.Name = "HoverThread"
            editSearchEnable = True ' start with enable
            EditSearchThread.Start()
        Catch ex As Exception

        End Try

        ' create the web dialog window
        Try
            ' As an owned form, the web dialog stays in front of this window and is minimized and
            ' closed with it.
            webDialog.Owner = Me
        Catch ex As Exception

        End Try
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then

            ' Explicitly dispose all web browser objects
            Dim docWindow As DWDocumentWindow
            For Each docWindow In DWM.Documents
                ' A failure in one document window shows a message and moves on to the next
                ' window, so the rest still get disposed.
                Try
                    Dim childControl As Control
                    For Each childControl In docWindow.Child.Controls
                        If ((Not childControl Is Nothing) AndAlso (childControl.GetType().FullName.ToLower() = "system.windows.forms.webbrowser")) Then
                            childControl.Dispose()
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    Next
                Catch e As Exception
                    System.Windows.Forms.MessageBox.Show("An error occured while trying to close the Web Interface. " & e.Message, "Error Closing Web Interface", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            Next

            ' Setting components to Nothing means a second Dispose call skips this block.
            If Not (components Is Nothing) Then
                components.Dispose()
                components = Nothing
            End If
        End If
        ' The base class is disposed on every path, including when disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer

    '************************************************************************
#Region "Main Variables"
    ' ============================================================================
    '                                 CONSTANTS
    ' Any constants used thought the entire project
    ' ============================================================================

    Public WithEvents gComm As TcpGplEdit.Communications = GPLCOMM

    Private lblHeartbeat As New System.Windows.Forms.Label 'To display radio status

    ' Find/Replace options.  This is used to persist the find/replace options throughout
    ' multiple searches.  This is passed to the Find/Replace dialogs.
    Private findReplaceOptions As New FindReplaceOptions()

    ' holds the directory for all the language files
    Public languagePath As String = ""
    '************************************************************************
    ' this section handles dot quick info stuff
    Private lastURL As String = ""
    Private lastURLTime As Double = 0
#End Region
    '************************************************************************
#Region " Edit controls editbox stuff mgmt"
    ' handles the members and quick info stuff
    Public EditSearchThread As New Thread(AddressOf HoverThread)
    Public editSearchEnable As Boolean = False
    Public InQuickInfoBusy As Boolean = False 'set to true when editbox is being processed.  false if not.
    Public InQuickInfoCancel As Boolean = False 'set to true when need to cancel quick info or members popup.
    ''' <summary>
    ''' An AutoResetEvent releases one waiting thread per Set and then resets itself, so each
    ''' trigger starts one quick info pass.
    ''' </summary>
    Public InQuickInfoTrigger As New AutoResetEvent(False) 'triggers the start of quickinfo's process
#End Region    'End of edit controls stuff

    '************************************************************************
    ''' <summary>
    ''' Created when the field is initialized, before the constructor body runs, so the constructor
    ''' can assign its Owner.
    ''' </summary>
    Private webDialog As dlgWebDialog = New dlgWebDialog()
#End Region
End Class
