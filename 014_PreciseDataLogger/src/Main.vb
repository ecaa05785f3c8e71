''' <summary>
''' Hosts a data-logger viewer. The module exposes assembly metadata as shared strings, and the Main
''' form creates one DlvControl in its constructor, fills the window with it, and forwards menu
''' clicks to it. On the first activation only, if a first command-line argument was given, the form
''' reads that file and then computes, autosizes and draws the graph in that order, showing a wait
''' cursor while it does. The control's file-load event sets the window title.
''' </summary>
Friend Module ModuleMain
    ''' <summary>
    ''' Starts True and is cleared on the first activation, so the command-line file is loaded once
    ''' even though Activated fires each time the window regains focus.
    ''' </summary>
    Public DLReadCommand As Boolean = True

    ' These need to be public in order to be accessible everywhere.
    Private asInfo As New AssemblyInfo()
    ''' <summary>
    ''' Each field is copied once from the shared AssemblyInfo instance when the module initializes;
    ''' UpdateStatus uses PdlVersion.
    ''' </summary>
    Public PdlTitle As String = asInfo.Title
    Public PdlVersion As String = asInfo.Version
    Public PdlDate As String = asInfo.BuildDate
    Public PdlCopyright As String = asInfo.Copyright
    Public PdlDescription As String = asInfo.Description
    Public PdlCodebase As String = asInfo.CodeBase
End Module

Partial Public Class Main

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitForm()

    End Sub

    Private Sub mAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mAbout.Click
        'This function handles the help > About menu item.  We simply pop open the form with the
        'application information.
        Dim frmA As frmAbout
        frmA = New frmAbout
        frmA.ShowDialog()
        frmA.Dispose()
    End Sub

    Private Sub Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim EntryCursor As System.Windows.Forms.Cursor
        ' The cursor is saved before loading and restored afterward, so the wait cursor set below
        ' does not stay on.
        EntryCursor = Me.Cursor
        If (DLReadCommand = True) Then
            DLReadCommand = False
            Dim fileToRead As String
            ' Element 0 of GetCommandLineArgs is the program path, so element 1 is the first user
            ' argument; with none, the empty string skips loading.
            If System.Environment.GetCommandLineArgs.Length > 1 Then
                fileToRead = System.Environment.GetCommandLineArgs(1)
            Else
                fileToRead = ""
            End If
            If fileToRead <> "" Then
                Me.Cursor = Cursors.WaitCursor
                DlvControl1.ReadDLFile(fileToRead)
                DlvControl1.ComputeGraph()
                DlvControl1.AutoSizeGraph()
                DlvControl1.DrawGraph()
            End If
        End If
        Me.Cursor = EntryCursor
    End Sub

    Private Sub InitForm()
        DlvControl1 = New DatalogControl.DlvControl
        DlvControl1.BackColor = SystemColors.Control
        ' With Dock set to Fill, the layout resizes the control to the client area, so the size
        ' and location below are only starting values.
        DlvControl1.Dock = DockStyle.Fill
        DlvControl1.Location = New System.Drawing.Point(0, 0)
        DlvControl1.Name = "DlvControl1"
        DlvControl1.Size = New System.Drawing.Size(760, 502)
        DlvControl1.TabIndex = 0
        Me.Controls.Add(Me.DlvControl1)
        ' A result of 0 means no license is active; the form only warns and still finishes
        ' loading.
        If DlvControl1.SetActivationState() = 0 Then
            System.Windows.Forms.MessageBox.Show("This application requires that a PreciseFlex GDS license be activated.  " & _
                                                  "Please start the Guidance Development Environment or " & _
                                                  "the Guidance Configuration Utility application to activate the license.  " & _
                                                  "If you do not have a license key, contact Contoso Robotics to purchase one.", _
                                                  "License Not Activated", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        UpdateStatus()
    End Sub

    Private Sub UpdateStatus()
        DlvControl1.GPLUpdateStatus("Version: " & PdlVersion)
    End Sub


    Private Sub mLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLoad.Click
        DlvControl1.mLoad_Click(sender, e)
    End Sub

    Private Sub mExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mExit.Click
        ' The control runs its own exit handling before the form is closed and disposed.
        DlvControl1.mExit_Click(sender, e)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub mSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mSaveAs.Click
        DlvControl1.mSaveAs_Click(sender, e)
    End Sub

    Private Sub helpProductActivationMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DlvControl1.helpProductActivationMenuItem_Click(sender, e)
    End Sub

    Private Sub DlvControl1_GplFileLoadEvent(ByRef FileName As String) Handles DlvControl1.GplFileLoadEvent
        Me.Text = FileName
    End Sub

    Private Sub mUncheckAllItems_Click(sender As Object, e As EventArgs) Handles mUncheckAllItems.Click
        DlvControl1.UncheckAll()
    End Sub
End Class
