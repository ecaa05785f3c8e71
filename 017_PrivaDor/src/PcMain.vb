' Builds and runs the main window of a desktop utility that connects to a controller over a TCP
' command link and an FTP session, and hosts a configuration manager, a property editor,
' controller web pages and a set of setup wizards in docked windows. The constructor creates the
' two tool controls and the wizard-select documents, and the Load event restores the docked
' layout, whose events bind the tool-window fields. Menu items, toolbar buttons and wizard events
' funnel into ExecuteAppAction, which drives InitConnections to open or close both links and then
' passes the connection state to the configuration manager through PlActivateControl. Shared state
' lives in globals such as IsConnected, IpAddress, GPLCOMM and gplFTP, plus the isWizardBusy flag
' that allows one wizard at a time. Two timers run after start-up: a one-shot splash timer that
' checks product activation and may offer to connect, and a status timer that polls the
' controller's flash state.
Imports GDSCommon
Imports GDSCommon.GCUPreferences

Public Class PcMain

    ''' <summary>
    ''' The order matters: globals and preferences are set up before the saved window size is read,
    ''' and the tool controls are created here so they exist before PcMain_Load restores the layout,
    ''' whose GetToolWindowChild and LayoutLoaded handlers hand them to the docking manager.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Startup.InitGlobals()
        Globals.InitWebInterfaceURL()

        'set default project folder to clear in case user abnormally terminates before fileclose
        For x As Integer = 0 To projectFolderHistory.Length - 1
            ' Each slot is reset to an empty string rather than left as Nothing, so later code
            ' that reads or saves the history finds a string in every position.
            projectFolderHistory(x) = ""
        Next
        'Set defaults for common preferences before loading profile
        LoadPreferences(FilePreferences)

        Try
            ' The icon path is built from GDSSharedPath(); a missing or unreadable file raises an
            ' exception that is swallowed, and the form keeps its designer icon.
            Dim ico As New System.Drawing.Icon(GDSSharedPath() & "Oem\oem_logo.ico")
            Me.Icon = ico
        Catch ex As Exception

        End Try

        ' Restore win last dimension if it exists
        If WinLastWidth > 0 Then
            ' WinLastWidth comes from the preferences loaded above, so this block must stay after
            ' LoadPreferences; a value of zero or less means no saved size and the designer size
            ' is kept, and WinIgnoreSize is raised only around the two size assignments.
            WinIgnoreSize = True
            Me.Width = WinLastWidth
            Me.Height = WinLastHeight
            WinIgnoreSize = False
        End If

        ' Runs after the size restore and before the documents are created; when GDSIsOEM()
        ' returns True it does nothing.
        InitBackground() ' change background picture if not OEM

        ' Initialize controls, tools, and documents.
        InitControls(False)
        ' InitControls(False) on the previous line has already created plConfigManager and
        ' plProperty and hooked their events; InitDocuments then adds the two wizard-select
        ' documents, whose launch events route to OpenWizard.
        InitDocuments()
        InitToolbar(True)
        'Put the create, register sequence here
        UpdateTitleDisplay()
        UpdateStatusBar()
    End Sub

    'Declare the action type
    Private Enum AppAction
        ''' <summary>
        ''' The member names are the strings that tbMain_ButtonClick parses from each toolbar
        ''' button's Tag, so renaming a member breaks any button whose Tag still holds the old name.
        ''' </summary>
        FileNew
        FileConnect
        FileDisconnect
        FilePreferences
        FileFirstTimeConnect
        FileUpdateDef
        Backup
        Restore
    End Enum

    ''' <summary>
    ''' Chooses which of the two docked tool windows twInitialize finds or creates.
    ''' </summary>
    Private Enum twType
        ConfigManager
        PropertyControl
    End Enum

    ''' <summary>
    ''' Holds the object GPLCOMM refers to when the form is built; this file reads versions and the
    ''' title through gComm and uses GPLCOMM directly elsewhere, so the two names refer to one
    ''' connection only while GPLCOMM is not reassigned.
    ''' </summary>
    Private WithEvents gComm As TcpGplEdit.Communications = GPLCOMM ' This needs to get cleaned up
    ''' <summary>
    ''' twConfigManager and twProperty stay Nothing until twInitialize runs from DWM_LayoutLoaded or
    ''' the View menu; Backup, Restore, UpdateDefinitions and OpenWizard activate twConfigManager,
    ''' so they rely on a layout having been loaded first.
    ''' </summary>
    Private twConfigManager As ActiproSoftware.DockableWindow.DWToolWindow
    Private twProperty As ActiproSoftware.DockableWindow.DWToolWindow
    ''' <summary>
    ''' Created once in InitControls and reused: it is both the child of the ConfigManager tool
    ''' window and the target of backup, restore, definition updates, FTP copies and wizard
    ''' motor-list requests.
    ''' </summary>
    Private plConfigManager As PacManager.PrecisePacManager
    Private plProperty As PropertyControl
    ''' <summary>
    ''' Set True when a wizard is shown and cleared by WizardClosing; OpenWizard refuses to open
    ''' another wizard while it is True.
    ''' </summary>
    Private isWizardBusy As Boolean = False
    Private lastURL As String = "" 'this code was put in because the application
    ''' <summary>
    ''' lastURLTime holds Microsoft.VisualBasic.Timer, seconds since midnight, taken when lastURL
    ''' was last opened; CreateWebBrowserDocument compares both values to ignore a repeat within ten
    ''' seconds.
    ''' </summary>
    Private lastURLTime As Double = 0 ' intermittently opens two web browsers.

    ''' <summary>
    ''' Finds a tool window by key in the docking manager, or creates it with the matching child
    ''' control, and stores it in the field so later code can test Active and call Activate; with
    ''' Activate False it only binds the field, which is how DWM_LayoutLoaded uses it.
    ''' </summary>
    Private Sub twInitialize(ByVal ToolType As twType, ByVal Activate As Boolean)
        Try
            Select Case ToolType
                Case twType.ConfigManager
                    If DWM.ToolWindows.IndexOf("ConfigManager") >= 0 Then
                        twConfigManager = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ConfigManager"))
                    Else
                        ' When no window with this key exists it is created with image index 1 and
                        ' the shared plConfigManager control as its child; the property window
                        ' below uses index 2 and plProperty.
                        twConfigManager = DWM.CreateToolWindow("ConfigManager", "Configuration Manager", _
                            1, plConfigManager)
                    End If
                    If Activate Then twConfigManager.Activate()
                Case twType.PropertyControl
                    If DWM.ToolWindows.IndexOf("PropertyControl") >= 0 Then
                        twProperty = DWM.ToolWindows(DWM.ToolWindows.IndexOf("PropertyControl"))
                    Else
                        twProperty = DWM.CreateToolWindow("PropertyControl", "Property Editor", _
                            2, plProperty)
                    End If
                    If Activate Then twProperty.Activate()
            End Select
        Catch ex As Exception
            ' Any exception is reported in a message box, and the field keeps whatever value it
            ' had before the failing step.
            MessageBox.Show(ex.Message, "ToolWindow Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' For non-OEM installs, sets a background picture on the docking manager's workspace control,
    ''' which is found by its caption.
    ''' </summary>
    Private Sub InitBackground()
        If Not GDSIsOEM() Then
            For Each ctrl As Control In DWM.Controls

                ' The caption test ignores case, and the loop stops at the first match.
                If ctrl.Text.ToLower = "(workspace)" Then
                    Try
                        ' "pa.png" is a relative path, so it is resolved against the process's
                        ' current directory; if the file cannot be loaded the exception is
                        ' swallowed and the workspace keeps its default look.
                        ctrl.BackgroundImage = _
                            New System.Drawing.Bitmap("pa.png")
                    Catch
                    End Try
                    Exit For ' There can only be one of these
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Creates the two wizard-picker documents, quick select under key "qck" and full select under
    ''' key "wiz"; both raise GPLLaunchWizard, handled by OpenWizard. The full picker is created
    ''' second and activated so it is the document in front, and
    ''' DWM_DocumentContainerCloseButtonClicked keeps both keys from being closed by the container
    ''' close button.
    ''' </summary>
    Private Sub InitDocuments()
        Dim ctrl As New WizSelect()
        AddHandler ctrl.GPLLaunchWizard, AddressOf OpenWizard
        Dim c As New WizQuickSelect()
        AddHandler c.GPLLaunchWizard, AddressOf OpenWizard
        DWM.CreateDocumentWindow("qck", "Quick Wizard Select", DocImageIndex.Wizard, c)
        Dim doc As ActiproSoftware.DockableWindow.DWDocumentWindow = _
            DWM.CreateDocumentWindow("wiz", "Wizard Select", DocImageIndex.Wizard, ctrl)
        doc.Activate()
        ctrl.Focus()
    End Sub


    ''' <summary>
    ''' With cleanup True it disposes the two tool controls; otherwise it creates each one only if
    ''' it is Nothing and attaches its event handlers.
    ''' </summary>
    Private Sub InitControls(ByVal cleanup As Boolean)
        If cleanup Then
            'Cleanup
            plConfigManager.Dispose()
            plProperty.Dispose()
        Else
            If plConfigManager Is Nothing Then
                plConfigManager = New PacManager.PrecisePacManager
            End If
            ' The constructor calls this once with False; each further call with False attaches
            ' these handlers again, so every event would reach its handler one more time per call.
            AddHandler plConfigManager.PlObjectSelected, AddressOf plSetObject
            AddHandler plConfigManager.PlHistory, AddressOf plHistory
            AddHandler plConfigManager.PlDisconnect, AddressOf gplDisconnect


            If plProperty Is Nothing Then
                plProperty = New PropertyControl
            End If
            AddHandler plProperty.PrValueChanged, AddressOf plPropertyChanged
        End If
        ' Both branches place the flash-status label inside the toolbar at its right edge: for a
        ' toolbar at X 0 and width 800 and a label 100 wide, the label sits at X 700 and two
        ' pixels below the toolbar's top. tbMain_SizeChanged repeats this calculation.
        tbMain.Controls.Add(lblFlashStt)
        lblFlashStt.Location = _
            New System.Drawing.Point(tbMain.Location.X + tbMain.Width - lblFlashStt.Width, tbMain.Location.Y + 2)
        ' Starts the polling timer whose TimerStt_Tick handler updates this label and the flash
        ' status text.
        TimerStt.Enabled = True
    End Sub


    ''' <summary>
    ''' Raised by the configuration manager with the primary project folder and the folder history;
    ''' both are stored in the globals and written straight to the preferences file.
    ''' </summary>
    Private Sub plHistory(ByVal PrimaryProject As String, ByVal PrjHistory() As String)
        LibraryFolder = PrimaryProject
        projectFolderHistory = PrjHistory
        'Register event to save the history array and library path
        SavePreferences(Globals.FilePreferences)
    End Sub
    ''' <summary>
    ''' Pushes the object selected in the configuration manager into the property grid, but only
    ''' while the property tool window exists and is active; otherwise the selection is dropped and
    ''' the grid keeps the last object pushed.
    ''' </summary>
    Private Sub plSetObject(ByVal selObject As Object)
        If Not twProperty Is Nothing Then
            If twProperty.Active Then
                plProperty.PropertyGrid1.SelectedObject = selObject
            End If
        End If
    End Sub
    ''' <summary>
    ''' After the user edits a value in the property grid, asks the configuration manager to refresh
    ''' its selected node, passing True.
    ''' </summary>
    Private Sub plPropertyChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs)
        plConfigManager.GPLUpdateSelectedNode(True)
    End Sub
    Private Sub InitToolbar(ByVal initialize As Boolean)

    End Sub

    ''' <summary>
    ''' Builds the window caption from PcuFormTitle and the connection state. Offline the caption is
    ''' PcuFormTitle, a space and " * Offline *", so two spaces come before the asterisk, and the
    ''' firmware and model labels are cleared.
    ''' </summary>
    Private Sub UpdateTitleDisplay()
        Dim TitleCaption As String = PcuFormTitle & " "
        If Not IsConnected Then
            TitleCaption += " * Offline *"
            Me.GplVersion.Text = ""
            Me.ControllerModel.Text = ""
        Else
            Try
                ' Reads data ID 109 with unit 0 through gComm and shows its value after
                ' "Connected:", followed by the controller's IP address.
                Dim GPL As New TcpGplEdit.Communications.DataIDObj
                GPL.objDataID = 109
                GPL.objDataUnit1 = 0
                gComm.DataIdGet(GPL)

                TitleCaption += "* Connected: " & GPL.objDataValue
                TitleCaption += ", " & gComm.IPAddress & " *"

                Dim ControllerFirmwareAll() As String
                ' Data ID 103 is read as text and split on commas, and only the first field is
                ' shown, so a reply "A,B" shows "Firmware: A". The FPGA part comes from the global
                ' GPLFPGAVersion filled by GetFPGAVersion, and the model from GPLModel(0) filled
                ' by GetControllerVersion, so both are empty or stale unless those ran after
                ' connecting.
                ControllerFirmwareAll = ReadDataIdStr(103, 0, 0, 0, 0).Split(CType(",", Char))
                Me.GplVersion.Text = "Firmware: " & ControllerFirmwareAll(0) & "" & " , FPGA " & GPLFPGAVersion
                Me.ControllerModel.Text = "Model: " & GPLModel(0)
            Catch
                'nop
            End Try
        End If
        ' Also reached after a swallowed exception, so a failure part-way leaves whatever part of
        ' the caption was already built.
        Me.Text = TitleCaption
    End Sub

    Private Sub UpdateStatusBar()
    End Sub

    ''' <summary>
    ''' Loads a docking layout from the given file; on failure it shows the error in a message box
    ''' owned by this form.
    ''' </summary>
    Private Sub LoadLayout(ByVal PathFile As String)
        Try
            DWM.LoadLayoutFromFile(PathFile)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Failed Loading Layout", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Single dispatcher for menu, toolbar and wizard actions; several cases call it recursively,
    ''' for example FileFirstTimeConnect runs FileConnect, FilePreferences or FileDisconnect through
    ''' it.
    ''' </summary>
    Private Sub ExecuteAppAction(ByVal action As AppAction)
        Select Case action
            Case AppAction.FileFirstTimeConnect
                ' When the link is already up, the only offer is to disconnect, and nothing else
                ' runs in that case.
                If GPLCOMM.IsActive Then
                    If MessageBox.Show( _
                            "Already connected to controller." & vbCrLf & _
                            "Would you like to disconnect?", "Disconnect?", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ExecuteAppAction(AppAction.FileDisconnect)
                    End If
                    Exit Sub
                Else
                    Dim dlgConnect As New dlgConnect
                    dlgConnect.Owner = Me
' Loop target: each pass refreshes IsConnected from the live link and shows the connect dialog
' again with the current IpAddress.
FirstConnect:
                    IsConnected = GPLCOMM.IsActive
                    dlgConnect.GPLIpAddress = IpAddress
                    ' OK opens preferences and shows the dialog again; Cancel leaves without
                    ' connecting; Yes runs FileConnect and loops back only if the link did not
                    ' come up.
                    Select Case dlgConnect.ShowDialog()
                        Case Windows.Forms.DialogResult.OK
                            ' Process connect string
                            ' Session saved
                            ExecuteAppAction(AppAction.FilePreferences)
                            GoTo FirstConnect
                        Case Windows.Forms.DialogResult.Cancel
                            ' No changes made
                        Case Windows.Forms.DialogResult.Yes
                            ' Wants to connect already connected or other error
                            ExecuteAppAction(AppAction.FileConnect)
                            ' If FileConnect rejected an old controller it has already
                            ' disconnected, so this also returns the user to the connect dialog.
                            If Not GPLCOMM.IsActive Then
                                GoTo FirstConnect
                            End If
                    End Select
                    ' Second version gate: with a live link it compares against GplMinVersion
                    ' again and, if lower, quotes the controller's version text from
                    ' GetControllerStringVersion before disconnecting.
                    If GPLCOMM.IsActive Then
                        If GetControllerVersion() < GplMinVersion Then
                            Dim oldversion As String = GetControllerStringVersion()
                            MessageBox.Show("This utility requires GPL Version " & _
                                CStr(GplMinVersion) & _
                                " or higher. This controller has" & vbCrLf & oldversion & "." & _
                            vbCrLf & "Please upgrade the controller before using this utility.", "Incompatible GPL Version", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ExecuteAppAction(AppAction.FileDisconnect)
                            Exit Sub
                        End If
                    End If
                    ' Reached after Cancel as well, so the caption is refreshed whether or not a
                    ' connection was made.
                    UpdateTitleDisplay()
                End If

            Case AppAction.Backup
                ' The check uses the IsConnected flag, not GPLCOMM.IsActive, so it follows the
                ' outcome of the last connect or disconnect action.
                If Not IsConnected Then
                    MessageBox.Show(Me, "This feature requires a connection to the controller.", "Not connected", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim BackupPrompt As String = "The following process will backup the controller configuration" & vbCrLf
                    BackupPrompt += "to the PC." & vbCrLf & vbCrLf
                    If MessageBox.Show(Me, BackupPrompt, "Backup Configuration?", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                        FolderBrowserDialog1.Description = "Please browse/create folder to save configuration to:"
                        FolderBrowserDialog1.ShowNewFolderButton = True
                        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' The manager window is made active first; on activation
                            ' PlActivateControl hands plConfigManager the connection, FTP session
                            ' and folders that the backup uses.
                            If Not twConfigManager.Active Then twConfigManager.Activate()
                            ' Configuration backup the selection
                            plConfigManager.GPLBackupConfig(FolderBrowserDialog1.SelectedPath)
                            MessageBox.Show("Configuration backup complete.", _
                                "Backup Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If

            ' Restore asks three times: an initial OK/Cancel, a folder choice, and a Yes/No
            ' warning that the configuration will be overwritten; only the last Yes starts the
            ' restore.
            Case AppAction.Restore
                If Not IsConnected Then
                    MessageBox.Show("This feature requires a connection to the controller.", "Not connected", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim RestorePrompt As String = "The following process will restore the controller configuration" & vbCrLf
                    RestorePrompt += "from the PC." & vbCrLf & vbCrLf
                    If MessageBox.Show(Me, RestorePrompt, "Restore Configuration?", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                        FolderBrowserDialog1.Description = "Please select folder to restore configuration from:"
                        ' Unlike Backup, the folder dialog offers no new-folder button here, since
                        ' the restore reads from an existing folder.
                        FolderBrowserDialog1.ShowNewFolderButton = False
                        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                            If Not twConfigManager.Active Then twConfigManager.Activate()
                            ' Configuration restoration here
                            RestorePrompt = "The configuration of the controller is about to be overwritten." & vbCrLf
                            RestorePrompt += "Once completed the controller will need to be re-booted for the" & vbCrLf
                            RestorePrompt += "changes to take affect." & vbCrLf & vbCrLf
                            RestorePrompt += "Are you sure you want to continue?"
                            If MessageBox.Show(Me, RestorePrompt, "Restore Configuration?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                                plConfigManager.GPLRestoreConfig(FolderBrowserDialog1.SelectedPath)
                                RestorePrompt = "The configuration has been restored.  For the changes to" & vbCrLf
                                RestorePrompt += "take affect, you must reboot the controller." & vbCrLf & vbCrLf
                                RestorePrompt += "Would you like to disconnect to reboot the controller now?"
                                If MessageBox.Show(Me, RestorePrompt, "Disconnect?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    ' Disconnecting is offered because the controller needs a
                                    ' reboot for the restored configuration to apply; the user is
                                    ' then told to reboot it manually, and nothing here reboots
                                    ' it.
                                    ExecuteAppAction(AppAction.FileDisconnect)
                                    RestorePrompt = "You may now manually reboot the controller."
                                    MessageBox.Show(Me, RestorePrompt, "Reboot Controller", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End If
                        End If
                    End If
                End If

            ' IsConnected is set True first as a request: InitConnections reads it to decide
            ' whether to connect, and sets it back to False if the connection fails.
            Case AppAction.FileConnect
                IsConnected = True
                InitConnections()
                If GPLCOMM.IsActive Then
                    Dim version As Single
                    version = GetControllerVersion()
                    Dim fpgaVersion As Single
                    ' The call is kept for its side effect of filling the global GPLFPGAVersion,
                    ' which UpdateTitleDisplay shows below.
                    fpgaVersion = GetFPGAVersion()
                    If version < GplMinVersion Then
                        ' Disconnecting first means the message box appears with both links
                        ' already closed and the title already reset to offline.
                        ExecuteAppAction(AppAction.FileDisconnect)
                        MessageBox.Show("This utility requires GPL " & _
                            CStr(GplMinVersion) & _
                        " or higher." & vbCrLf & "The controller is running GPL " & _
                            CStr(version) & "." & vbCrLf & _
                            "Please upgrade controller before using utility." & vbCrLf & _
                            "Connection terminated.", _
                        "Controller OS Version Error.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        ' False skips the confirmation prompt and the completion message, so each
                        ' accepted connection also pulls fresh definitions quietly.
                        UpdateDefinitions(False)
                    End If
                End If
                UpdateTitleDisplay()

            Case AppAction.FileDisconnect
                IsConnected = False
                InitConnections()

                UpdateTitleDisplay()

            ' The preferences are saved, and the message-logging switch applied to the live link,
            ' only when the dialog returns OK.
            Case AppAction.FilePreferences
                Dim preferences As New dlgPreferences
                If preferences.ShowDialog = Windows.Forms.DialogResult.OK Then
                    SavePreferences(FilePreferences)
                    GPLCOMM.EnableMessageLogging = GCUPreferences.LogComEnabled
                End If

            Case AppAction.FileUpdateDef
                UpdateDefinitions(True)

        End Select
    End Sub

    ''' <summary>
    ''' Reads three data IDs for the version and one for the model through gComm, and returns 0 when
    ''' the link is not active. On an exception GPLControllerVersion is cleared, but
    ''' ControllerVersion keeps any value already converted, so a failure on the model read still
    ''' returns the version.
    ''' </summary>
    Private Function GetControllerVersion() As Single
        GetControllerVersion = 0
        Dim ControllerVersion As Single = 0.0
        If gComm.IsActive Then
            Try
                ' One DataIDObj is reused for every read; only objDataID changes between calls,
                ' and objDataUnit1 is not set here.
                Dim DataItemObj As New TcpGplEdit.Communications.DataIDObj
                DataItemObj.objDataID = 104 'Major version 
                gComm.DataIdGet(DataItemObj)
                GPLControllerVersion = DataItemObj.objDataValue & "."
                DataItemObj.objDataID = 105 'Minor version
                gComm.DataIdGet(DataItemObj)
                GPLControllerVersion += DataItemObj.objDataValue
                DataItemObj.objDataID = 106 'Bug fix version
                gComm.DataIdGet(DataItemObj)
                GPLControllerVersion += DataItemObj.objDataValue.PadLeft(2, "0"c) 'Bug fix version
                ' The version is built as the text "major.minorbugfix" and then converted. For
                ' example, major 3, minor 2 and bug fix 1 give "3.201", which becomes 3.201.
                ' Minor and bug fix are joined with no separator between them, the bug fix in
                ' two digits.
                ControllerVersion = CSng(GPLControllerVersion)
                DataItemObj.objDataID = 101 'Module number
                gComm.DataIdGet(DataItemObj)
                ' GPLModel(0) is the model that UpdateTitleDisplay shows in the status labels.
                GPLModel(0) = DataItemObj.objDataValue
            Catch
                GPLControllerVersion = ""
            End Try
            GetControllerVersion = ControllerVersion
        End If
    End Function

    'GetFPGAversion
    Private Function GetFPGAVersion() As Single
        ' Returns 0 when the link is down, when ReadDataId reports a negative ErrorCode, or when
        ' parsing fails.
        GetFPGAVersion = 0
        Dim FPGAversion As Single = 0.0
        Dim ErrorCode As Integer
        If gComm.IsActive Then 'If connected, retrieve the version information
            Try

                Dim dataID102 As String = ReadDataId(102, 0, 0, 0, ErrorCode)
                If ErrorCode >= 0 Then
                    ' The data ID 102 reply is split on commas, the second field is trimmed and
                    ' split on spaces, and its second word is kept; a reply shaped like "x, y 7"
                    ' gives "7", which is stored in the global and converted to Single. A reply
                    ' with too few fields throws, is caught, and clears GPLFPGAVersion.
                    GPLFPGAVersion = dataID102.Split(","c)(1).Trim.Split(" "c)(1)
                    FPGAversion = CType(GPLFPGAVersion, Single) ' this is the internal version
                End If
            Catch
                GPLFPGAVersion = ""
            End Try
            GetFPGAVersion = FPGAversion
        End If
    End Function

    ''' <summary>
    ''' Returns the raw text of data ID 103, or an empty string when offline or on error;
    ''' ExecuteAppAction quotes it to the user when the controller is too old.
    ''' </summary>
    Private Function GetControllerStringVersion() As String
        GetControllerStringVersion = ""
        If gComm.IsActive Then
            Try
                Dim DataItemObj As New TcpGplEdit.Communications.DataIDObj
                DataItemObj.objDataID = 103
                gComm.DataIdGet(DataItemObj)
                GetControllerStringVersion = DataItemObj.objDataValue
            Catch
                GPLControllerVersion = ""
            End Try
        End If
    End Function
    ''' <summary>
    ''' Exceptions are reported to the user. Only ConfigManager reacts to activation and deactivation.
    ''' </summary>
    Private Sub PlActivateControl(ByVal ControlName As String, ByVal doActivate As Boolean)
        ' On activation only the configuration manager receives the application folder, shared
        ' path, project folders, IP address, both communication objects and the connection flag;
        ' the property control needs nothing.
        Try
            If doActivate Then
                Select Case ControlName
                    Case "ConfigManager"
                        plConfigManager.GPLActivate(AppDir, GDSSharedPath(), _
                            LibraryFolder, projectFolderHistory, IpAddress, _
                            gComm, gplFTP, IsConnected)
                    Case "PropertyControl"
                        'No action required here
                End Select
            Else
                Select Case ControlName
                    Case "ConfigManager"
                        plConfigManager.GPLDeactivate()
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Configuration Manager Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens or closes both links according to IsConnected, which the caller sets first, then
    ''' activates or deactivates every active tool window to match and checks the controller's
    ''' startup status.
    ''' </summary>
    Private Sub InitConnections()
        'IPconnection
        Dim StatusDialog As New dlgStatus
        Dim tw As ActiproSoftware.DockableWindow.DWToolWindow
        Const Connect As Boolean = True 'IsConnected is now an public declared variable
        If IsConnected Then
            Try
                StatusDialog.SetStatus = "Establishing connection to GPL." & vbCrLf & _
                    "Please Stand By ..."
                StatusDialog.Owner = Me
                StatusDialog.Show()
                ' DoEvents lets the status dialog paint before Connect blocks the UI thread.
                System.Windows.Forms.Application.DoEvents()
                ' The command link uses port 1402, and KeepAlive is turned on only after a
                ' successful connect.
                If GPLCOMM.Connect(IpAddress, "1402") Then
                    GPLCOMM.KeepAlive = True
                    'Now open the FTP connection
                    If Not gplFTP.IsConnected OrElse gplFTP.RemoteHost <> IpAddress Then
                        gplFTP.RemoteHost = IpAddress
                        gplFTP.Connect()
                    End If
                    gplFTP.Login(userName, userPassword)
                Else
                    MessageBox.Show("The connection attempt has failed." & _
                        "  Please check the IP address and cable connection.", "Connection Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    IsConnected = False
                End If
            Catch e As Exception
                MessageBox.Show(e.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                IsConnected = False
                ' Both links are torn down with their own errors ignored, so a partly opened
                ' connection does not outlive the failure.
                Try
                    GPLCOMM.DisConnect()
                    gplFTP.QuitImmediately()
                Catch
                End Try
            End Try
            ' Closed on both the success and the failure path, since exceptions above are caught
            ' inside the Try.
            StatusDialog.Close()
        Else
            Try
                ' Disconnect errors are ignored, so a link that was already closed does not stop
                ' the disconnect.
                GPLCOMM.DisConnect()
                gplFTP.QuitImmediately()
            Catch
            End Try
        End If
        ' Uses the final IsConnected, so after a failed connect the False branch deactivates the
        ' tool windows.
        Select Case IsConnected
            Case True
                If Connect Then
                    ' IPS download will follow
                    For Each tw In DWM.ToolWindows
                        If tw.Active Then
                            PlActivateControl(tw.Key, True)
                        End If
                    Next
                End If
            Case False
                ' Disconnect and deactivate mode 
                For Each tw In DWM.ToolWindows
                    If tw.Active Then
                        PlActivateControl(tw.Key, False)
                    End If
                Next
            Case Else
                ' Processing here when needed
        End Select
        ' UpdateToolbar and CheckStartupStatus run after both branches; CheckStartupStatus does
        ' nothing unless the link is active.
        UpdateToolbar()
        CheckStartupStatus()
    End Sub

    ''' <summary>
    ''' After a connect, reads data ID 909 and, if the value is above zero, offers to show the
    ''' controller's startup log.
    ''' </summary>
    Private Sub CheckStartupStatus()
        Dim Stt As Integer
        If GPLCOMM.IsActive Then
            If ReadDataIdInt(909, 0, 0, 0, Stt) > 0 Then
                If MessageBox.Show("There has been an error during initialization of the controller" & vbCrLf & _
                    "during booting.  Display controller startup log?", _
                    "Controller Initialization Error!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    ' Calls the menu handler directly with Nothing arguments, which that handler
                    ' does not read.
                    ViewStartupLogMenuItem_Click(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps the enum to a page path through Globals.GPLWebURLIndex and opens it as a document.
    ''' </summary>
    Private Sub OpenWebBrowser(ByVal UrlEnum As Globals.WebInterface)
        CreateWebBrowserDocument(Globals.GPLWebURLIndex(UrlEnum))
    End Sub

    ''' <summary>
    ''' Opens a controller web page as a document, reusing an existing web document for the same
    ''' page when there is one.
    ''' </summary>
    Private Sub CreateWebBrowserDocument(ByVal URL As String)
        ' Timer counts seconds since midnight, so adding 86400 and taking Mod 86400 keeps the gap
        ' right across midnight: last open at 86395 and now 3 gives (3 - 86395 + 86400) Mod 86400
        ' = 8, under 10, so the request is ignored. The URL comparison ignores case.
        If lastURL.ToLower = URL.ToLower AndAlso ((Microsoft.VisualBasic.Timer - lastURLTime + 86400) Mod 86400 < 10) Then
            Exit Sub 'Don't let the box open more than once in 10 seconds
        End If 'for the same request
        lastURL = URL
        lastURLTime = Microsoft.VisualBasic.Timer

        Dim WebDoc As ActiproSoftware.DockableWindow.DWDocumentWindow
        For Each WebDoc In DWM.Documents
            ' A document matches when its key contains the URL, ignoring case; keys become browser
            ' locations through webBrowser_TitleChange, so an already open page is navigated again
            ' instead of duplicated.
            If InStr(WebDoc.Key.ToLower, URL.ToLower) > 0 Then
                IEDoc = WebDoc
                Ecounter = 0
                ' The address is IpAddress, a slash and the URL, the same form used for a new
                ' browser below.
                CType(WebDoc.Child, System.Windows.Forms.WebBrowser).Navigate(IpAddress & "/" & URL)
                Exit Sub
            End If
        Next
        Dim g As New GPL_WebBrowser()
        AddHandler g.TitleChange, AddressOf webBrowser_TitleChange
        g.Navigate(IpAddress & "/" & URL)
        ' The new document's key starts as "w", which DWM_DocumentWindowClosing uses to find and
        ' dispose the browser on close.
        DWM.CreateDocumentWindow("w", "Controller Configuration", DocImageIndex.icnIE, g).Activate()
        g.Focus()
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' When a browser's title changes, the document hosting it takes the browser's location as its
    ''' key and its location name as its tab text; only the first matching document is updated.
    ''' </summary>
    Private Sub webBrowser_TitleChange(ByVal sender As Object, ByVal e As WebBrowserEventArgs)
        For Each d As ActiproSoftware.DockableWindow.DWDocumentWindow In DWM.Documents
            If d.Child Is e.WebBrowser Then
                d.Key = e.WebBrowser.LocationURL
                d.Text = e.WebBrowser.LocationName
                Return
            End If
        Next
    End Sub
    Private Sub UpdateToolbar()
        If IsConnected Then
        Else
        End If
    End Sub
#Region " Tools  menu handlers "

#End Region

#Region " Configuration window functionality "

#End Region

#Region " Property window functionality "

#End Region

#Region " Left Window Functionality "

#End Region

#Region " Output window functionality "

#End Region

    ''' <summary>
    ''' Shows the configuration manager tool window, creating it if the loaded layout lacks it.
    ''' </summary>
    Private Sub ViewConfigMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewConfigMenuItem.Click
        twInitialize(twType.ConfigManager, True)
    End Sub

    Private Sub ViewPropertyEditMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewPropertyEditMenuItem.Click
        twInitialize(twType.PropertyControl, True)
    End Sub

    Private Sub ViewLoadDefaultMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewLoadDefaultMenuItem.Click
        ' Loads the default layout from PcuAppPath, PculayoutFolder and PculayoutDefault,
        ' replacing the current arrangement.
        LoadLayout(PcuAppPath & PculayoutFolder & PculayoutDefault)
    End Sub

    ''' <summary>
    ''' Saves the current docking layout to the last-layout file that PcMain_Load reads back, then
    ''' closes the command link if IsConnected.
    ''' </summary>
    Private Sub PcMain_Closing(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles MyBase.Closing
        Try
            Dim LayoutPath As String = PcuAppPath & PculayoutFolder & PcuLayoutLast
            DWM.SaveLayoutToFile(LayoutPath)
            If IsConnected Then
                GPLCOMM.DisConnect()
            End If
        Catch ex As Exception
            'Suppress errors here
        End Try
    End Sub

    ''' <summary>
    ''' TimerSplash is started first so the splash and activation check runs on its first tick. The
    ''' last-used layout is tried, then the default; a message appears only when both fail, and it
    ''' shows the first error.
    ''' </summary>
    Private Sub PcMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TimerSplash.Enabled = True
        Try
            Dim LayoutPath As String = PcuAppPath & PculayoutFolder & PcuLayoutLast
            DWM.LoadLayoutFromFile(LayoutPath)
        Catch ex As Exception
            Try
                Dim DefaultPath As String = PcuAppPath & PculayoutFolder & PculayoutDefault
                DWM.LoadLayoutFromFile(DefaultPath)
            Catch ex1 As Exception
                MessageBox.Show(ex.Message, "Failed Loading Layout", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Try
    End Sub

    Private Sub FileExitMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileExitMenuItem.Click
        Me.Close()
    End Sub

    Private Sub TimerSplash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSplash.Tick
        ' One-shot: the timer disables itself on its first tick.
        TimerSplash.Enabled = False
        SplashScreenPcu.SplashScreenPcu.CloseForm()
        'Now the activation stuff
        Dim KeyNo(0) As Integer
        KeyNo(0) = 1
        Dim Key As New License.LKey(1, KeyNo)
        ' The activation state ends up in GDE_Activated, which is copied to DatalogControl. A True
        ' result opens the activation dialog; otherwise a connection is offered only when the
        ' AutoPrompt preference is set.
        Dim result As Boolean = Key.GDS_RemainingTime(GDE_Activated, True)
        DatalogControl.ModuleMain.GDS_Activated = GDE_Activated
        If result = True Then
            helpProductActivationMenuItem_Click(New Object, New EventArgs)
            SetActivationState()
        Else
            If GCUPreferences.AutoPrompt Then
                FileConnectMenuItem_Click(New Object, New EventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rereads the license state without prompting and applies it to the menus, toolbar and tool
    ''' windows.
    ''' </summary>
    Private Sub SetActivationState()
        Dim KeyNo(0) As Integer
        KeyNo(0) = 1
        Dim Key As New License.LKey(1, KeyNo)
        Dim result As Boolean = Key.GDS_RemainingTime(GDE_Activated, False)
        ' 0 disables every top-level menu and the toolbar and hides each tool window, then
        ' re-enables only the Help menu and the activation item so the user can still activate. 1
        ' changes nothing; negative values reach the third case, which takes no action, and values
        ' above 1 match no case.
        Select Case GDE_Activated
            Case 0 'Trial version is over
                For Each item As MenuItem In cuMainMenu.MenuItems
                    item.Enabled = False
                Next
                tbMain.Enabled = False
                For Each toolwindow As ActiproSoftware.DockableWindow.DWToolWindow In DWM.ToolWindows
                    toolwindow.Hide()
                Next
                helpMenuItem.Enabled = True
                helpProductActivationMenuItem.Enabled = True
            Case 1 'Trial mode active
            Case Is <= 0
                'Login and see if there are limits here
        End Select
        DatalogControl.ModuleMain.GDS_Activated = GDE_Activated
    End Sub
    Private Sub FileConnectMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileConnectMenuItem.Click
        ExecuteAppAction(AppAction.FileFirstTimeConnect)
    End Sub

    Private Sub FileDisconnectMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileDisconnectMenuItem.Click
        ExecuteAppAction(AppAction.FileDisconnect)
    End Sub

    ''' <summary>
    ''' The docking manager raises this when it restores a tool window from a layout; the two known
    ''' keys get the shared controls created in InitControls, and any other key gets a label naming
    ''' it.
    ''' </summary>
    Private Sub DWM_GetToolWindowChild(ByVal sender As Object, ByVal e As ActiproSoftware.DockableWindow.DWGetChildEventArgs) Handles DWM.GetToolWindowChild
        Select Case e.Key
            Case "ConfigManager"
                e.Control = plConfigManager
            Case "PropertyControl"
                e.Control = plProperty
            Case Else
                Dim label As New System.Windows.Forms.Label
                label.BackColor = System.Drawing.SystemColors.Window
                label.ForeColor = System.Drawing.SystemColors.WindowText
                label.Text = "No child control found for selected toolwindow '" & e.Key & "'."
                e.Control = label
        End Select
    End Sub

    ''' <summary>
    ''' After a layout loads, binds twConfigManager and twProperty to the restored windows, creating
    ''' any that are missing, without activating them.
    ''' </summary>
    Private Sub DWM_LayoutLoaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles DWM.LayoutLoaded
        twInitialize(twType.ConfigManager, False)
        twInitialize(twType.PropertyControl, False)
    End Sub

    ''' <summary>
    ''' Every tool-window activation passes the window's key to PlActivateControl, which hands
    ''' connection state to the configuration manager.
    ''' </summary>
    Private Sub DWM_ToolWindowActivated(ByVal sender As Object, ByVal e As ActiproSoftware.DockableWindow.DWToolWindowEventArgs) Handles DWM.ToolWindowActivated
        PlActivateControl(e.ToolWindow.Key, True)
    End Sub

    Private Sub wizRobAndAxisMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wizRobAndAxisMenuItem.Click
        OpenWizard(WizSelect.wizTypes.wzNewConfig)
    End Sub

    ''' <summary>
    ''' These wrappers adapt ExecuteAppAction and the manager's FTP call to the parameter lists of
    ''' the wizard events wired in OpenWizard.
    ''' </summary>
    Private Sub gplDisconnect()
        ExecuteAppAction(AppAction.FileDisconnect)
    End Sub
    Private Sub gplConnect()
        ExecuteAppAction(AppAction.FileFirstTimeConnect)
    End Sub
    Private Sub gplRunBackup()
        ExecuteAppAction(AppAction.Backup)
    End Sub
    Private Sub GplGetFtpFile(ByVal FromFtpFile As String, ByVal ToPCFile As String)
        plConfigManager.GPLGetFtpFile(FromFtpFile, ToPCFile)
    End Sub

    ''' <summary>
    ''' Pulls definitions from the controller: writes 1001 to data ID 901, then has the
    ''' configuration manager run GPLUpdateDefinitions.
    ''' </summary>
    Private Sub UpdateDefinitions(ByVal promptUser As Boolean)
        Dim updateDefs As String
        updateDefs = "This process will retrieve the latest definitions from the G3400 series" & vbCrLf
        updateDefs += "controller.  The definitions are used for generation of configuration files." & vbCrLf
        updateDefs += "Okay to proceed?"
        ' With promptUser False, OrElse short-circuits and no question is shown; FileConnect uses
        ' this quiet form.
        If Not promptUser OrElse _
            MessageBox.Show(updateDefs, "Update Definitions", _
            MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = _
            Windows.Forms.DialogResult.OK Then

            ' Proceed with update
            If GPLCOMM.IsActive Then
                ' Tell user we are doing this.
                Dim StatusDialog As New dlgStatus
                Try
                    StatusDialog.SetStatus = "Updating Definitions." & vbCrLf & _
                        "Please Stand By ..."
                    StatusDialog.Owner = Me
                    StatusDialog.Show()
                    System.Windows.Forms.Application.DoEvents()

                    Dim dataItem As New TcpGplEdit.Communications.DataIDObj
                    dataItem.objDataID = 901 'Command
                    dataItem.objDataValue = CStr(1001) 'Request data
                    GPLCOMM.DataIdPut(dataItem)    'Request data press put
                    ' The manager window is activated first so the manager holds the current
                    ' connection before it reads the definitions.
                    If Not twConfigManager.Active Then twConfigManager.Activate()
                    plConfigManager.GPLUpdateDefinitions()
                    StatusDialog.Close()
                    If promptUser Then
                        MessageBox.Show("The definitions for the configuration utility have been updated.", "Transfer Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch ex As Exception
                    ' The status dialog is closed on both paths; errors are shown and not
                    ' rethrown.
                    StatusDialog.Close()
                    MessageBox.Show(ex.Message, "Definition Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                ' return error not connected to the controller
                MessageBox.Show("The operation requires a connection to a controller", "Not Connected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    Private Sub fileUpdateDefMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fileUpdateDefMenuItem.Click
        ExecuteAppAction(AppAction.FileUpdateDef)
    End Sub

    Private Sub BackupMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupMenuItem.Click
        ExecuteAppAction(AppAction.Backup)
    End Sub

    Private Sub RestoreMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreMenuItem.Click
        ExecuteAppAction(AppAction.Restore)
    End Sub
    ''' <summary>
    ''' Attached to each wizard's Closing event; clearing the flag lets OpenWizard open the next
    ''' wizard.
    ''' </summary>
    Private Sub WizardClosing(ByVal sender As System.Object, _
        ByVal e As System.ComponentModel.CancelEventArgs)
        'Reception from the closing of the wizard
        isWizardBusy = False
    End Sub
    ''' <summary>
    ''' Opens a wizard modelessly, owned by this form, after checking the connection and the
    ''' one-wizard rule.
    ''' </summary>
    Private Sub OpenWizard(ByVal WizardType As WizSelect.wizTypes)
        ' The configuration manager window is activated before anything else, even for wizards
        ' that are then refused.
        If Not twConfigManager.Active Then twConfigManager.Activate()
        ' The quick robot and quick map wizards may open offline; others ask to connect, and stay
        ' closed if the user declines or the connection does not come up.
        If Not GPLCOMM.IsActive AndAlso _
           WizardType <> WizSelect.wizTypes.wzQuickRobot AndAlso _
           WizardType <> WizSelect.wizTypes.wzQuickMap Then
            If MessageBox.Show("This wizard requires a connection to the controller." & vbCrLf _
                              & "Would you like to connect to the controller now?", "Connect to controller?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                FileConnectMenuItem_Click(Nothing, Nothing)
                If Not GPLCOMM.IsActive Then Exit Sub
            Else
                Exit Sub
            End If
        End If
        ' Only one wizard at a time: isWizardBusy is set after Show and cleared by WizardClosing.
        If isWizardBusy Then
            MessageBox.Show("Only one wizard can be open at a time.", "Wizard already active.", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Select Case WizardType
                Case WizSelect.wizTypes.wzCurrentLoop
                    Dim wzdCur As New wzdCurrentLoop
                    ' Wizard events are wired to this form: backup runs the Backup action,
                    ' disconnect runs FileDisconnect, web requests open controller pages, and FTP
                    ' requests go through the configuration manager; each wizard type wires only
                    ' the events it exposes.
                    AddHandler wzdCur.GplBackupConfiguration, AddressOf gplRunBackup
                    AddHandler wzdCur.GpDisconnect, AddressOf gplDisconnect
                    AddHandler wzdCur.GPLCreateWebDocument, AddressOf CreateWebBrowserDocument
                    AddHandler wzdCur.GplGetFtpFile, AddressOf GplGetFtpFile
                    AddHandler wzdCur.Closing, AddressOf WizardClosing
                    wzdCur.Owner = Me
                    wzdCur.Show()
                    isWizardBusy = True
                Case WizSelect.wizTypes.wzPositionLoop
                    Dim wzdPosLoop As New wzdPosLoop
                    AddHandler wzdPosLoop.GpDisconnect, AddressOf gplDisconnect
                    AddHandler wzdPosLoop.Closing, AddressOf WizardClosing
                    AddHandler wzdPosLoop.GPLCreateWebDocument, AddressOf CreateWebBrowserDocument
                    AddHandler wzdPosLoop.GplBackupConfiguration, AddressOf gplRunBackup
                    AddHandler wzdPosLoop.GplGetFtpFile, AddressOf GplGetFtpFile
                    wzdPosLoop.Owner = Me
                    wzdPosLoop.Show()
                    isWizardBusy = True
                Case WizSelect.wizTypes.wzHallEffect
                    Dim wzdHall As New wzdHallSensor
                    AddHandler wzdHall.GpDisconnect, AddressOf gplDisconnect
                    AddHandler wzdHall.Closing, AddressOf WizardClosing
                    AddHandler wzdHall.GPLCreateWebDocument, AddressOf CreateWebBrowserDocument
                    AddHandler wzdHall.GplBackupConfiguration, AddressOf gplRunBackup
                    wzdHall.Owner = Me
                    wzdHall.Show()
                    isWizardBusy = True

                Case WizSelect.wizTypes.wzJointCartesian
                    Dim wzdJtCart As New wzdJointCartesian
                    AddHandler wzdJtCart.GpDisconnect, AddressOf gplDisconnect
                    AddHandler wzdJtCart.Closing, AddressOf WizardClosing
                    AddHandler wzdJtCart.GPLCreateWebDocument, AddressOf CreateWebBrowserDocument
                    AddHandler wzdJtCart.GplBackupConfiguration, AddressOf gplRunBackup
                    wzdJtCart.Owner = Me
                    wzdJtCart.Show()
                    isWizardBusy = True

                Case WizSelect.wizTypes.wzJointLimits

                    Dim wzdJntLimit As New wzJointLimitStops
                    AddHandler wzdJntLimit.GpDisconnect, AddressOf gplDisconnect
                    AddHandler wzdJntLimit.Closing, AddressOf WizardClosing
                    AddHandler wzdJntLimit.GPLCreateWebDocument, AddressOf CreateWebBrowserDocument
                    AddHandler wzdJntLimit.GplBackupConfiguration, AddressOf gplRunBackup
                    AddHandler wzdJntLimit.GPLOpenHelpLink, AddressOf ProjectModuleMain.HelpOpenLink
                    wzdJntLimit.Owner = Me
                    wzdJntLimit.Show()
                    isWizardBusy = True

                Case WizSelect.wizTypes.wzNewConfig
                    Dim wzdRobotConfig As New wzdRobotConfig
                    AddHandler wzdRobotConfig.GplBackupConfiguration, AddressOf gplRunBackup
                    AddHandler wzdRobotConfig.GpDisconnect, AddressOf gplDisconnect
                    AddHandler wzdRobotConfig.Closing, AddressOf WizardClosing
                    ' Motor-list requests are bound straight to the configuration manager's
                    ' GPLGetMotorList.
                    AddHandler wzdRobotConfig.GplGetMotorList, AddressOf plConfigManager.GPLGetMotorList
                    wzdRobotConfig.Owner = Me
                    wzdRobotConfig.Show()
                    isWizardBusy = True

                Case WizSelect.wizTypes.wzQuickRobot
                    Dim wzdQuickRobot As New wzdQuickRobot
                    AddHandler wzdQuickRobot.GplBackupConfiguration, AddressOf gplRunBackup
                    AddHandler wzdQuickRobot.GpDisconnect, AddressOf gplDisconnect
                    AddHandler wzdQuickRobot.Closing, AddressOf WizardClosing
                    AddHandler wzdQuickRobot.GplGetMotorList, AddressOf plConfigManager.GPLGetMotorList
                    wzdQuickRobot.Owner = Me
                    wzdQuickRobot.Show()
                    isWizardBusy = True

                Case WizSelect.wizTypes.wzQuickHomeLimit
                    Dim wzdQuickHLimit As New wzdQuickHomeLimit
                    AddHandler wzdQuickHLimit.GpDisconnect, AddressOf gplDisconnect
                    AddHandler wzdQuickHLimit.Closing, AddressOf WizardClosing
                    AddHandler wzdQuickHLimit.GPLCreateWebDocument, AddressOf CreateWebBrowserDocument
                    AddHandler wzdQuickHLimit.GplBackupConfiguration, AddressOf gplRunBackup
                    AddHandler wzdQuickHLimit.GPLOpenHelpLink, AddressOf ProjectModuleMain.HelpOpenLink
                    wzdQuickHLimit.Owner = Me
                    wzdQuickHLimit.Show()
                    isWizardBusy = True

                Case WizSelect.wizTypes.wzQuickMap
                    Dim wzdQuickMap As New wzdQuickMap
                    AddHandler wzdQuickMap.GpDisconnect, AddressOf gplDisconnect
                    AddHandler wzdQuickMap.Closing, AddressOf WizardClosing
                    AddHandler wzdQuickMap.GplBackupConfiguration, AddressOf gplRunBackup
                    ' The quick map wizard can also request a connection, which runs the
                    ' first-time connect flow.
                    AddHandler wzdQuickMap.GpConnect, AddressOf gplConnect
                    wzdQuickMap.Owner = Me
                    wzdQuickMap.Show()
                    isWizardBusy = True



            End Select
        End If
    End Sub

    Private Sub wizCurrentLoopEncoderMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wizCurrentLoopEncoderMenuItem.Click
        OpenWizard(WizSelect.wizTypes.wzCurrentLoop)
    End Sub

    ''' <summary>
    ''' Cancels the container close button for the wizard-select documents, whose keys start with
    ''' "wiz" or "qck", so they stay open; other documents close normally.
    ''' </summary>
    Private Sub DWM_DocumentContainerCloseButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DWM.DocumentContainerCloseButtonClicked
        Dim key As String = Me.DWM.ActiveDocument.Key.ToLower
        If key.StartsWith("wiz") OrElse key.StartsWith("qck") Then e.Cancel = True
    End Sub

    Private Sub DWM_DocumentWindowClosing(ByVal sender As Object, ByVal e As ActiproSoftware.DockableWindow.DWDocumentWindowEventArgs) Handles DWM.DocumentWindowClosing
        ' Only the first character of the key is tested. "w" marks a web document created by
        ' CreateWebBrowserDocument, and "h" also leads here because webBrowser_TitleChange
        ' replaces that key with the browser's location URL. Keys starting with EPrefix or "t"
        ' need no cleanup.
        Dim check As String = e.DocumentWindow.Key.Substring(0, 1)
        If check = EPrefix OrElse check = "t" Then
        ElseIf check = "w" OrElse check = "h" Then
            Try
                ' Only the first child of type WebBrowser is disposed. Errors are reported but do
                ' not cancel the close.
                For Each ctrl As Control In e.DocumentWindow.Child.Controls
                    If ctrl.GetType().FullName.ToLower = "system.windows.forms.webbrowser" Then
                        ctrl.Dispose()
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show("An error occured while trying to close the Web Interface. " & ex.Message, _
                    "Error Closing Web Interface", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf check = "wiz" Then
        Else
        End If
    End Sub

    Private Sub FilePreferencesMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilePreferencesMenuItem.Click
        ExecuteAppAction(AppAction.FilePreferences)
    End Sub

    Private Sub tbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMain.ButtonClick
        Try
            ' The button's Tag must hold the exact name of an AppAction member; for Tag "Backup"
            ' the Backup action runs. An unknown name or a missing Tag throws and is reported in a
            ' message box.
            Dim action As AppAction = CType([Enum].Parse(GetType(AppAction), e.Button.Tag.ToString), AppAction)
            ExecuteAppAction(action)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Toolbar Button Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub WindowWebMainLoginMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebMainLoginMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.mainlogin)
    End Sub

    Private Sub WindowWebStartupMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebStartupMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.startupConfig)
    End Sub

    Private Sub WindowWebCurrentLoopMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebCurrentLoopMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.currentLoop)
    End Sub

    Private Sub WindowWebPositionLoopMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebPositionLoopMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.posLoop)
    End Sub

    Private Sub WindowWebMotorDiagMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebMotorDiagMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.motorDiag)
    End Sub

    Private Sub WindowWebControllerDiagMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebControllerDiagMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.controllerDiag)
    End Sub

    Private Sub WindowWebOperatorMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebOperatorMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.[operator])
    End Sub

    Private Sub WindowWebPendantMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebPendantMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.pendant)
    End Sub

    Private Sub WindowWebDIOMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebDIOMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.digitalIO)
    End Sub

    Private Sub WindowWebSoftIOMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowWebSoftIOMenuItem.Click
        OpenWebBrowser(Globals.WebInterface.softIO)
    End Sub

    Private Sub HelpContentsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpContentsMenuItem.Click
        ProjectModuleMain.HelpOpenLink("Root/welcome.htm")
    End Sub

    Private Sub helpProductActivationMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles helpProductActivationMenuItem.Click
        Dim KeyNo(0) As Integer
        KeyNo(0) = 1
        Dim reg As New License.dlgRegister(1, KeyNo)
        reg.ShowDialog()
        SetActivationState()
    End Sub

    Private Sub FileChangeIP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileChangeIP.Click
        ' Opens the node selector in its change-IP mode.
        Dim ip As New DalreVan.dlgSelectNode
        ip.GplSetDlgMode = DalreVan.dlgSelectNode.GplDlgMode.dlgChangeIP
        ip.ShowDialog()
    End Sub

    ''' <summary>
    ''' Polls data ID 910 on each tick while the link is active: 1 shows a yellow busy label and
    ''' status text, any other value shows idle, and offline clears both.
    ''' </summary>
    Private Sub TimerStt_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerStt.Tick
        Dim ErrorCode As Integer
        If GPLCOMM.IsActive Then
            FlashIsBusy = ReadDataIdInt(910, 0, 0, 0, ErrorCode)
            If FlashIsBusy = 1 Then
                flashbusy.Text = "Flash Busy..."
                lblFlashStt.Text = "Flash Busy ..."
                lblFlashStt.BackColor = Color.Yellow

            Else
                flashbusy.Text = "Flash Idle"
                ' BackColor here is the form's own color, so the idle label loses its yellow
                ' highlight.
                lblFlashStt.BackColor = BackColor
                lblFlashStt.Text = ""
            End If
        Else
            flashbusy.Text = ""
            lblFlashStt.BackColor = BackColor
            lblFlashStt.Text = ""


        End If

    End Sub

    Private Sub tbMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMain.SizeChanged

        ' Keeps the flash label pinned to the toolbar's right edge whenever the toolbar resizes,
        ' with the same formula as InitControls.
        lblFlashStt.Location = _
            New System.Drawing.Point(tbMain.Location.X + tbMain.Width - lblFlashStt.Width, tbMain.Location.Y + 2)
    End Sub

    ''' <summary>
    ''' Asks the controller for its startup log through GplShow with Switch.lfc and shows the
    ''' returned text in a message box; offline it shows a notice instead.
    ''' </summary>
    Private Sub ViewStartupLogMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewStartupLogMenuItem.Click
        Try
            If GPLCOMM.IsActive Then
                Dim objmessage As TcpGplEdit.Communications.MessageObj = _
                    CType(GPLCOMM.GplShow(TcpGplEdit.Communications.Switch.lfc, ""), TcpGplEdit.Communications.MessageObj)
                ' A Nothing reply ends silently, and exceptions are reported.
                If objmessage Is Nothing Then Exit Sub
                MessageBox.Show(objmessage.objData, "Controller Startup Log", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Requires connection to controller.", "Not Connected.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Controller Startup Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the error-log dialog only when connected, and any exception is swallowed.
    ''' </summary>
    Private Sub ViewErrorLogMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewErrorLogMenuItem.Click
        Try
            If GPLCOMM.IsActive Then
                Dim DialogErrorLog As New dlgShowError
                DialogErrorLog.ShowDialog(Me)
            Else
                MessageBox.Show("Requires connection to controller.", "Not Connected.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub HelpAboutMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpAboutMenuItem.Click

        Dim F As New frmAbout
        F.Owner = Me
        F.ShowDialog()
        ' Disposed after the modal dialog returns, since ShowDialog does not dispose the form.
        F.Dispose()

    End Sub

    Private Sub ViewFPGAEncoderList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewFPGAEncoderList.Click
        Dim result As String
        Dim ErrorCode As Integer
        If GPLCOMM.IsActive Then
            ' Reads data ID 132 with the last argument 1; the dialog appears only when ErrorCode
            ' is 0, and any other code shows nothing.
            result = ReadDataId(132, 0, 0, 1, ErrorCode)
            If ErrorCode = 0 Then
                Dim fpga As New FPGAobj
                fpga.DecodeOptions(result)
                Dim DLGfpga As New dlgFPGAInfo
                DLGfpga.GPLupdateInfo(fpga)
                DLGfpga.ShowDialog()
            End If
        Else
            MessageBox.Show("No connection to controller.", "Connection required.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' The firmware wizard runs modally; its copy and disconnect events are handled here only while
    ''' it is open and are detached once ShowDialog returns.
    ''' </summary>
    Private Sub UpdateGPLorFPGAMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateGPLorFPGAMenuItem.Click
        Dim wizFirmware As New wzdFirmwareUpdate
        AddHandler wizFirmware.GplCopyFileToBin, AddressOf CopyFile
        AddHandler wizFirmware.GplDisconnect, AddressOf gplDisconnect
        wizFirmware.ShowDialog()
        RemoveHandler wizFirmware.GplCopyFileToBin, AddressOf CopyFile
        RemoveHandler wizFirmware.GplDisconnect, AddressOf gplDisconnect


    End Sub
    ''' <summary>
    ''' Copies a PC file to the controller through the configuration manager's FTP support.
    ''' </summary>
    Private Sub CopyFile(ByVal SrcFile As String, ByVal DestFile As String)
        plConfigManager.GPLCopyFileToFTP(SrcFile, DestFile)

    End Sub
End Class
