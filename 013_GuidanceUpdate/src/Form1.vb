' Declares the fields and startup path of the main wizard window of a Windows Forms application.
' Main runs the form's default instance, and its constructor reads the command line before the
' controls are built. The constructor sets autoRun from the arguments, then calls
' InitializeComponent and initForm in that order, and clears noUpdate only after both return, so
' that flag is True for the whole of construction. The designer region holds the control fields
' that InitializeComponent fills in, together with disposal of the component container.
Imports GDSCommon
Imports TcpGplEdit
Imports Microsoft.Win32
Imports System.ComponentModel
Imports ActiproSoftware.Wizard
Imports ActiproSoftware.Shared.WinForms
Imports System.IO.File
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created by a field initializer rather than by InitializeComponent, so it already exists when
    ''' the designer code and initForm run.
    ''' </summary>
    Public backupList As New System.Windows.Forms.ListBox
    ''' <summary>
    ''' Starts True and stays True until the constructor's last line, so any code that reads it
    ''' during InitializeComponent or initForm sees True. It is False once construction finishes.
    ''' </summary>
    Public noUpdate As Boolean = True
    ''' <summary>
    ''' Declared outside the designer region, like lblErrCountText. WithEvents lets handlers for
    ''' these labels be attached with Handles clauses.
    ''' </summary>
    Friend WithEvents lblErrCountValue As System.Windows.Forms.Label
    Friend WithEvents lblErrCountText As System.Windows.Forms.Label
    ''' <summary>
    ''' The constructor sets this to True when a command-line argument contains -autorun, before
    ''' InitializeComponent runs. Otherwise it keeps its False default.
    ''' </summary>
    Public autoRun As Boolean = False
    Public isTng As Boolean = False


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' STAThread puts the UI thread in a single-threaded apartment, which the common dialogs such
    ''' as OpenFileDialog and FolderBrowserDialog need. Reading My.Forms.Form1 creates the default
    ''' instance, so the constructor runs here, and Application.Run blocks until that form closes.
    ''' </summary>
    <System.STAThread()> Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.Form1)
    End Sub

    Public Sub New()
        MyBase.New

        ' The count includes element 0, the executable path, so a launch with no arguments prints
        ' CMD:1.
        Console.WriteLine("CMD:" & Environment.GetCommandLineArgs.Length)
        If Environment.GetCommandLineArgs.Length > 1 Then
            ' Starts at 1 to skip the executable path. InStr returns the 1-based match position or
            ' 0, so any argument that contains -autorun counts. With arguments app.exe and
            ' -autorun, i is 1, InStr returns 1 and autoRun becomes True; --autorun=yes would
            ' match as well.
            For i As Integer = 1 To Environment.GetCommandLineArgs.Length - 1
                If InStr(Environment.GetCommandLineArgs(i), "-autorun") Then
                    autoRun = True
                End If
            Next
        End If


        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        initForm()

        ' Cleared after initForm has returned. Moving it earlier would make noUpdate False while
        ' the form is still being set up.
        noUpdate = False
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not on finalization,
        ' but the base form is disposed in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    ''' <summary>
    ''' These are the wizard's pages: the welcome page here, and WizSelectFile and WizInstall below,
    ''' all created in InitializeComponent.
    ''' </summary>
    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents WizSelectFile As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnInstall As System.Windows.Forms.Button
    Friend WithEvents txtFileData As System.Windows.Forms.TextBox
    Friend WithEvents ProgressTotal As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressCurrent As System.Windows.Forms.ProgressBar
    Friend WithEvents lblOperation As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents WizInstall As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblFree As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabController As System.Windows.Forms.TabPage
    Friend WithEvents tabProjects As System.Windows.Forms.TabPage
    Friend WithEvents tabConfig As System.Windows.Forms.TabPage
    Friend WithEvents tabGPL As System.Windows.Forms.TabPage
    Friend WithEvents tabFPGA As System.Windows.Forms.TabPage
    Friend WithEvents lblControllerList As System.Windows.Forms.Label
    Friend WithEvents btnRemoveController As System.Windows.Forms.Button
    Friend WithEvents btnAddController As System.Windows.Forms.Button
    Friend WithEvents btnScanController As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAddProject As System.Windows.Forms.Button
    Friend WithEvents btnRemoveProject As System.Windows.Forms.Button
    Friend WithEvents btnRemovePacFile As System.Windows.Forms.Button
    Friend WithEvents btnAddPacFile As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkProjectRestart As System.Windows.Forms.CheckBox
    Friend WithEvents txtProjectName As System.Windows.Forms.TextBox
    Friend WithEvents lblProjectName As System.Windows.Forms.Label
    Friend WithEvents txtGPL As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectGpl As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSelectFPGA As System.Windows.Forms.Button
    Friend WithEvents txtFPGA As System.Windows.Forms.TextBox
    Friend WithEvents lbControllerList As System.Windows.Forms.ListBox
    Friend WithEvents lbProjectList As System.Windows.Forms.ListBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lbPacFileList As System.Windows.Forms.ListBox
    Friend WithEvents btnPacClearAll As System.Windows.Forms.Button
    ''' <summary>
    ''' MainMenu and MenuItem are the older Windows Forms menu classes. WithEvents lets the file
    ''' menu items raise Click events to Handles clauses.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents FileMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents SaveDatasSetMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents LoadDataSetMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnSaveLog As System.Windows.Forms.Button
    Friend WithEvents tabBackup As System.Windows.Forms.TabPage
    Friend WithEvents chkBackupProjects As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnBackupFolder As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtBackupFolder As System.Windows.Forms.TextBox
    Friend WithEvents chkBackupConfig As System.Windows.Forms.CheckBox
    Friend WithEvents btnBackupProjectOptions As System.Windows.Forms.Button
    Friend WithEvents chkAddIP As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddDateTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddControllerName As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tabOther As System.Windows.Forms.TabPage
    Friend WithEvents lbConsole As System.Windows.Forms.ListBox
    Friend WithEvents btnRemoveConsole As System.Windows.Forms.Button
    Friend WithEvents btnAddConsole As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnConsoleEdit As System.Windows.Forms.Button
    Friend WithEvents txtAddString As System.Windows.Forms.TextBox

#End Region

End Class
