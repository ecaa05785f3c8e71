' Holds the wizard form's backup routines, its logging helper and the handlers behind its buttons,
' menus, checkboxes and timer. Two backup routines copy each file from one controller flash folder
' over FTP into a PC folder whose name getBackupFolderName builds from the naming checkboxes,
' sometimes by opening a short GPLComm session to read the controller name. The form's state is
' shared throughout: isConnected must be true before a backup, isInstallCancel is polled between
' files, and ProgressTotal is rescaled during a backup and then restored. LogOperation writes to
' the on-screen log and to LogGlobal, which the copy and view handlers read. The Activated handler
' can load a data set named on the command line and, with autoRun set, run the update and close
' the form.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wizard step values in declared order, so their underlying values run from 0 for Welcome to 3
    ''' for InstallApplication.
    ''' </summary>
    Enum WizSteps
        Welcome
        EnterINFfileName
        EnterIPaddress
        InstallApplication
    End Enum

    ''' <summary>
    ''' Copies every file in the controller's \flash\pv\ folder into a pv subfolder of the backup
    ''' folder, returning 0 on success, on cancel or when the folder is absent, and -1 on a failed
    ''' connection check, folder name or FTP transfer, or on an exception.
    ''' </summary>
    Private Function GPLBackupVision(ByVal ControllerIP As String) As Integer

        Dim returnVal As Integer = 0
        Dim msg As String
        Dim backupPath As String
        ' Both ProgressTotal values are saved before anything else, because every exit path,
        ' including the early ones, runs through cleanup, which writes them back.
        Dim old As Integer = ProgressTotal.Maximum
        Dim oldv As Integer = ProgressTotal.Value

        'Check progress status
        ProgressCurrent.Minimum = 0

        ' A backup needs the FTP session opened elsewhere; a cancel requested earlier skips the
        ' work and leaves returnVal at 0.
        If isConnected = False Then
            msg = "Not connected to Guidnace Controller"
            MessageBox.Show(Me, msg, "No Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            returnVal = -1
            GoTo cleanup
        ElseIf isInstallCancel = True Then
            GoTo cleanup
        End If

        Try
            Dim backupFolderName As String = ""
            ' The separator is added here because the folder picker trims any trailing backslash
            ' from txtBackupFolder.
            backupPath = txtBackupFolder.Text + "\"
            'Create backup folder from parameters
            backupFolderName = getBackupFolderName(ControllerIP, returnVal)
            ' getBackupFolderName reports failure only through the ByRef returnVal, so the check
            ' uses that value and not the returned text.
            If returnVal < 0 Then
                GoTo cleanup
            End If

            backupPath += backupFolderName
            'Create backup folder if not exist
            PcAddFolder(backupPath)

            'Progress status for user who paitent
            ProgressCurrent.Value = 0

            ' GetFldFileDirectory lists the controller folder; a Nothing result is treated as a
            ' missing folder, which counts as success with nothing copied.
            Dim HubDataFiles As String() = GetFldFileDirectory("\flash\pv\")

            'If directory doesn't exist then there is nothing to back up
            If HubDataFiles Is Nothing Then
                GoTo cleanup
            End If

            ProgressCurrent.Maximum = (HubDataFiles.Length)

            'SCALE PROGRESS TO ACCOUNT FOR NUMBER OF ITEMS
            ProgressTotal.Maximum = (ProgressTotal.Maximum * (HubDataFiles.Length))
            ProgressTotal.Value = (oldv * (HubDataFiles.Length))

            'Create data folder if not exist
            PcAddFolder(backupPath + "\pv")

            'Backup single file in data folder
            For i As Integer = 0 To HubDataFiles.Length - 1
                ' The file name is logged without a newline, so the " - Success" or " - Failed"
                ' text that follows finishes the same log line.
                LogOperation("Backing up: flash\pv\" + HubDataFiles(i), False, False)
                ' Copies the controller file straight to the matching local path. A negative
                ' status ends the backup at the first failed file, and the files already copied
                ' stay on disk.
                returnVal = FtpGetDirect(backupPath + "\pv\" + HubDataFiles(i), "\flash\pv\" + HubDataFiles(i))
                If returnVal < 0 Then
                    LogOperation(" - Failed ", True, False)
                    GoTo cleanup
                End If
                LogOperation(" - Success ", True, False)

                'Check if user asked to cancel the operation
                If isInstallCancel = True Then
                    GoTo cleanup
                End If
                ProgressCurrent.Value += 1
                ProgressTotal.Value += 1
            Next

            ' Reset to 0 after the loop finishes.
            returnVal = 0

        Catch ex As Exception
            ' Any exception from folder creation, listing or transfer ends up here and is logged
            ' on the current line.
            LogOperation(" - Failed " + ex.Message, True, False)
            returnVal = -1
        End Try

' Reached by every path, so the total bar always returns to its saved range and value, whatever
' happened to the scaled values.
cleanup:
        'Progress status for user who paitent
        ProgressTotal.Maximum = old
        ProgressTotal.Value = oldv

        Return returnVal

    End Function


    ''' <summary>
    ''' Same flow as GPLBackupVision, but copies the controller's \flash\config\ folder into a
    ''' config subfolder of the backup folder.
    ''' </summary>
    Private Function GPLBackupPAC(ByVal ControllerIP As String) As Integer

        Dim returnVal As Integer = 0
        Dim msg As String
        Dim backupPath As String
        Dim old As Integer = ProgressTotal.Maximum
        Dim oldv As Integer = ProgressTotal.Value

        'Check progress status
        ProgressCurrent.Minimum = 0

        If isConnected = False Then
            msg = "Not connected to Guidnace Controller"
            MessageBox.Show(Me, msg, "No Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            returnVal = -1
            GoTo cleanup
        ElseIf isInstallCancel = True Then
            GoTo cleanup
        End If

        Try
            Dim backupFolderName As String = ""
            backupPath = txtBackupFolder.Text + "\"
            'Create backup folder from parameters
            backupFolderName = getBackupFolderName(ControllerIP, returnVal)
            If returnVal < 0 Then
                GoTo cleanup
            End If

            backupPath += backupFolderName
            'Create backup folder if not exist
            PcAddFolder(backupPath)

            'Progress status for user who paitent
            ProgressCurrent.Value = 0

            ' The listing is used without a Nothing check; if it throws, the exception is caught
            ' below and the routine returns -1.
            Dim HubDataFiles As String() = GetFldFileDirectory("\flash\config\")

            ProgressCurrent.Maximum = (HubDataFiles.Length)

            'SCALE PROGRESS TO ACCOUNT FOR NUMBER OF ITEMS
            ProgressTotal.Maximum = (ProgressTotal.Maximum * (HubDataFiles.Length))
            ' Scaled the same way as in GPLBackupVision, so the whole folder moves the total bar
            ' by one original unit.
            ProgressTotal.Value = (oldv * (HubDataFiles.Length))

            'Create data folder if not exist
            PcAddFolder(backupPath + "\config")

            'Backup single file in data folder
            For i As Integer = 0 To HubDataFiles.Length - 1
                LogOperation("Backing up: flash\config\" + HubDataFiles(i), False, False)
                returnVal = FtpGetDirect(backupPath + "\config\" + HubDataFiles(i), "\flash\config\" + HubDataFiles(i))
                If returnVal < 0 Then
                    LogOperation(" - Failed ", True, False)
                    GoTo cleanup
                End If
                LogOperation(" - Success ", True, False)

                'Check if user asked to cancel the operation
                If isInstallCancel = True Then
                    GoTo cleanup
                End If
                ProgressCurrent.Value += 1
                ProgressTotal.Value += 1
            Next

            returnVal = 0

        Catch ex As Exception
            LogOperation(" - Failed " + ex.Message, True, False)
            returnVal = -1
        End Try

cleanup:
        'Progress status for user who paitent
        ProgressTotal.Maximum = old
        ProgressTotal.Value = oldv

        Return returnVal

    End Function


    ''' <summary>
    ''' Builds the backup folder name from the parts whose checkboxes are set, in this order: IP,
    ''' controller name, the GPLBackupFolder text and the extra text. An underscore goes after the
    ''' IP if a name or date part follows, and after the name if a date part follows; no separator
    ''' goes before the extra text. Example: IP and date set gives "&lt;ip&gt;_" followed by
    ''' GPLBackupFolder. Failure sets stt to -1.
    ''' </summary>
    Private Function getBackupFolderName(ByVal controllerIP As String, ByRef stt As Integer) As String
        Dim folderName As String = ""

        If chkAddIP.Checked = True Then
            folderName += controllerIP
            'Add name separator if other components are selected
            If chkAddDateTime.Checked = True Or chkAddControllerName.Checked = True Then
                folderName += "_"
            End If
        End If

        If chkAddControllerName.Checked = True Then
            ' Any open GPLComm session is closed first so the connect that follows targets this
            ' controllerIP.
            If GPLComm.IsActive Then
                GplDisconnect()
            End If

            If GPLComm.IsActive = False Then
                GplConnect(controllerIP)

                'CHECK IF COMMUNICATION IS OK
                If GPLComm.IsActive = False Then
                    LogOperation("Backup Failed:", True, False)
                    stt = -1
                    ' The -1 comes back as text; callers must check stt instead.
                    Return -1
                End If

                Dim ident As New TcpGplEdit.Communications.DataIDObj
                ' Requests data ID 109 from the controller; its value is appended as the
                ' controller-name part when the status code is 0.
                ident.objDataID = 109
                GPLComm.DataIdGet(ident)

                'Check for error return status code for the identifier
                If ident.objStatusCode = 0 Then
                    folderName += ident.objDataValue
                Else
                    stt = -1
                    LogOperation("Backup Failed to get controller name: " + ident.objStatusDesc, True, False)
                    ' The session is closed on both the failure and the success path, so the
                    ' method never leaves a GPLComm connection open.
                    GplDisconnect()
                    Return stt
                End If

                'Disconnect after finish
                GplDisconnect()

                'Add name separator if other components are selected
                If chkAddDateTime.Checked Then
                    folderName += "_"
                End If
            End If
        End If

        If chkAddDateTime.Checked = True Then
            ' GPLBackupFolder is added as it stands; this method does not compute or refresh it.
            folderName += GPLBackupFolder
        End If

        If chkAppendPath.Checked = True Then
            If txtAddString.Text.Length > 0 Then
                folderName += txtAddString.Text
            End If
        End If

        Return folderName
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, e.g. "C:\work\proj" gives "proj"; a path ending
    ''' in a backslash gives an empty string.
    ''' </summary>
    Private Function getProjectFromPath(ByVal Path As String) As String
        Dim s As String() = Path.Split("\")
        Return s(s.Length - 1)
    End Function

    ''' <summary>
    ''' Appends text to both the on-screen log and LogGlobal, optionally clearing both first; a call
    ''' with NewLine False lets the next call finish the same line.
    ''' </summary>
    Public Function LogOperation(ByVal information As String, NewLine As Boolean, Optional Clear As Boolean = False) As Integer
        If Clear = True Then
            txtFileData.Clear()
            LogGlobal = ""
        End If

        txtFileData.AppendText(information)
        LogGlobal += information

        If NewLine = True Then
            txtFileData.AppendText(vbCrLf)
            LogGlobal += vbCrLf
        End If

        ' The status label shows only the latest fragment, not the whole line.
        lblOperation.Text = information

        'Check max limit of string to not overwhelm
        If txtFileData.Text.Length > 10000 Then
            txtFileData.Text = "Save Log File for complete details ..." & vbCrLf
        End If

        ' Lets the form repaint and handle pending clicks, such as a cancel, during long backup
        ' and install loops.
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' Handles both Cancel and Finish, so either button closes the controller sessions and then the
    ''' form.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick, Wizard1.FinishButtonClick
        ' Close controller connections before closing application.

        ' Tell user to wait while we shut down the connections
        dlgStt.SetStatus = "Shutting Down ..."
        dlgStt.Show()
        ' DoEvents lets the status dialog paint before the disconnect calls, which may block.
        Application.DoEvents()

        Try
            If Not GPLComm Is Nothing Then
                If GPLComm.IsActive Then
                    GPLComm.DisConnect()
                    ' Cleared only when a session was active; the Nothing check above covers both
                    ' states.
                    GPLComm = Nothing
                End If
            End If

            ' isConnected is cleared before QuitImmediately, so even if that call throws, the flag
            ' already shows no FTP session.
            If isConnected Then
                isConnected = False
                ftp.QuitImmediately()
            End If
        Catch ex As Exception
            'Dont care, just don't crash this program.
        End Try

        dlgStt.Hide()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires each time the window gains focus; ReadCommand is cleared at the end, so the
    ''' command-line handling runs only once.
    ''' </summary>
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'If we are looking at a command line shortcut, then we need to do a 
        'special dance right when the app window is activated.
        If ReadCommand = True Then
            Dim name As String
            ' Element 0 is the program path, so the first real argument is at index 1; with no
            ' argument nothing is loaded.
            If Environment.GetCommandLineArgs.Length > 1 Then
                Environment.GetCommandLineArgs()
                name = Environment.GetCommandLineArgs(1)
            Else
                name = ""
            End If
            If name <> "" Then
                GPLLoadDataset(name)
                LogOperation("DataSet Loaded:", True, True)
                LogOperation(name & vbCrLf, True, False)
                ' Jumps to the install page so the loaded settings are ready to run.
                Wizard1.SelectedPage = WizInstall
                ' In autoRun mode the update runs at once and the form closes when it returns; the
                ' button text shows "Cancel Update" during the run.
                If autoRun = True Then
                    btnInstall.Text = "Cancel Update"
                    ExecuteUpdate()
                    btnInstall.Text = "Perform Update"
                    Me.Close()
                End If
            End If
            ReadCommand = False
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick one or more controllers from a node list; only controllers of the same
    ''' type as the first one selected go into lbControllerList.
    ''' </summary>
    Private Sub btnScanController_Click(sender As Object, e As System.EventArgs) Handles btnScanController.Click
        btnScanController.Text = "Stand By..."
        Application.DoEvents()

        Dim scn As New DalreVan.dlgSelectNode
        'Allow selecting several controllers
        scn.GPLSetMultiSelect()

        ' A cancelled dialog or an empty selection leaves the existing list untouched; otherwise
        ' the list is replaced.
        If scn.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            Dim items As ListView.SelectedListViewItemCollection = scn.lvNodeInfo.SelectedItems
            If items.Count > 0 Then
                Dim cs As Char = "0"
                'Clear all list before adding new
                lbControllerList.Items.Clear()

                Dim i As Integer
                For i = 0 To items.Count - 1
                    ''''''''''''''''''''Check for matching type of controllers''''''''''''''''''''
                    If i = 0 Then
                        'Get type of first controller
                        cs = items(i).SubItems(4).Text.Chars(0)

                        ' isTng also picks the GPL file filter in btnSelectGpl_Click (.gz when
                        ' set, .bin when not), and it turns the FPGA tab off.
                        If cs = "5" Then
                            isTng = True
                            tabFPGA.Enabled = False
                        Else
                            isTng = False
                            tabFPGA.Enabled = True
                        End If
                    End If

                    If items(i).SubItems(4).Text.Chars(0) = cs Then
                        ' Subitem 1 of the row is the text stored in the list.
                        lbControllerList.Items.Add(items(i).SubItems(1).Text)
                    Else
                        MsgBox("Controller " + items(i).SubItems(1).Text +
                               " will be excluded because its type is" + vbCrLf +
                               "incompatible with the other controller(s) selected")
                    End If
                Next
            End If
        End If

        btnScanController.Text = "Scan"
    End Sub

    Private Sub btnRemoveController_Click(sender As Object, e As System.EventArgs) Handles btnRemoveController.Click
        If lbControllerList.Items.Count > 0 Then
            Dim indices As ListBox.SelectedIndexCollection = lbControllerList.SelectedIndices

            ' Only the item returned by SelectedItem is removed; the SelectedIndices collection
            ' read above is not used for removal.
            If lbControllerList.SelectedItem IsNot Nothing Then
                lbControllerList.Items.Remove(lbControllerList.SelectedItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a typed controller address to lbControllerList.
    ''' </summary>
    Private Sub btnAddController_Click(sender As System.Object, e As System.EventArgs) Handles btnAddController.Click
        Dim addIP As New dlgAddIp
        If addIP.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim ip As String = addIP.txtIPAddress.Text

            'Check if string is empty or not a four-part address
            If ip.Length > 0 Then
                ' Only the dot count is checked: "a.b.c.d" passes, while "1.2.3" is silently
                ' ignored. Duplicates are not rejected.
                If ip.Split(".").Length = 4 Then
                    lbControllerList.Items.Add(ip)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' OpenFileDialog1 is shared by every picker and its settings persist between uses, so each
    ''' handler sets the properties it relies on. Here file checks are off, so the user can confirm
    ''' the placeholder name inside a folder and only its folder part is kept.
    ''' </summary>
    Private Sub btnAddProject_Click(sender As System.Object, e As System.EventArgs) Handles btnAddProject.Click
        OpenFileDialog1.Filter = "All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.CheckFileExists = False
        OpenFileDialog1.CheckPathExists = False
        OpenFileDialog1.FileName = "SELECT FOLDER"
        OpenFileDialog1.Title = "Select GPL Project Folder:"

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Dialog was OK!
            If OpenFileDialog1.FileName.Length > 0 Then
                ' The trailing backslash is trimmed so each stored folder path has a single form.
                lbProjectList.Items.Add(GetPathFromName(OpenFileDialog1.FileName).TrimEnd("\"))
            End If
        End If
    End Sub

    Private Sub btnRemoveProject_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveProject.Click
        If lbProjectList.Items.Count > 0 Then
            If lbProjectList.SelectedItem IsNot Nothing Then
                lbProjectList.Items.Remove(lbProjectList.SelectedItem)
            End If
        End If
    End Sub

    Private Sub btnAddPacFile_Click(sender As Object, e As System.EventArgs) Handles btnAddPacFile.Click
        OpenFileDialog1.Filter = "PAC files (*.PAC)|*.PAC|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        ' Multiselect stays on for the shared dialog afterwards; the single-file pickers below
        ' turn it off again.
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Title = "Select one or more .PAC files."
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If OpenFileDialog1.FileNames.Length > 0 Then
                'Extract files into listbox
                Dim temp As String() = OpenFileDialog1.FileNames

                For i As Integer = 0 To OpenFileDialog1.FileNames.Length - 1
                    lbPacFileList.Items.Add(temp(i))
                Next
            End If
        End If
    End Sub

    Private Sub btnRemovePacFile_Click(sender As System.Object, e As System.EventArgs) Handles btnRemovePacFile.Click
        If lbPacFileList.Items.Count > 0 Then
            If lbPacFileList.SelectedItem IsNot Nothing Then
                lbPacFileList.Items.Remove(lbPacFileList.SelectedItem)
            End If
        End If
    End Sub

    Private Sub btnPacClearAll_Click(sender As Object, e As System.EventArgs) Handles btnPacClearAll.Click
        lbPacFileList.Items.Clear()
    End Sub

    ''' <summary>
    ''' The default filter follows isTng, which btnScanController_Click sets from the controller
    ''' type.
    ''' </summary>
    Private Sub btnSelectGpl_Click(sender As Object, e As System.EventArgs) Handles btnSelectGpl.Click
        If isTng Then
            OpenFileDialog1.Filter = "GPL binary files (*.gz)|*.gz|All files (*.*)|*.*"
        Else
            OpenFileDialog1.Filter = "GPL binary files (*.bin)|*.bin|All files (*.*)|*.*"
        End If
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Title = "Select GPL binary file to install"
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If OpenFileDialog1.FileName.Length > 0 Then
                txtGPL.Text = OpenFileDialog1.FileName
            End If
        End If
    End Sub

    Private Sub btnSelectFPGA_Click(sender As Object, e As System.EventArgs) Handles btnSelectFPGA.Click
        OpenFileDialog1.Filter = "FPGA binary files (*.bin)|*.bin|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Title = "Select FPGA binary file to install"
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If OpenFileDialog1.FileName.Length > 0 Then
                txtFPGA.Text = OpenFileDialog1.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the current settings as a .pau data set through GPLSaveDataSet.
    ''' </summary>
    Private Sub SaveDatasSetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDatasSetMenuItem.Click
        SaveFileDialog1.Filter = "Contoso Update Files (*.pau)|*.pau|All files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If SaveFileDialog1.FileName.Length > 0 Then
                GPLSaveDataSet(SaveFileDialog1.FileName)
            End If
        End If
    End Sub

    Private Sub LoadDataSetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadDataSetMenuItem.Click
        OpenFileDialog1.Filter = "Contoso Update Files (*.pau)|*.pau|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Title = "Select data set to open:"
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Dialog was OK!
            If OpenFileDialog1.FileName.Length > 0 Then
                ' Loads a .pau data set through GPLLoadDataset, the same loader the command-line
                ' path uses.
                GPLLoadDataset(OpenFileDialog1.FileName)
            End If
        End If
    End Sub

    Private Sub btnSaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLog.Click
        SaveFileDialog1.Filter = "Text File (*.txt)|*.txt|All files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If SaveFileDialog1.FileName.Length > 0 Then
                ' GPLSaveLog writes the log to the chosen text file.
                GPLSaveLog(SaveFileDialog1.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same placeholder-file trick as btnAddProject_Click to pick a folder.
    ''' </summary>
    Private Sub btnBackupFolder_Click(sender As Object, e As System.EventArgs) Handles btnBackupFolder.Click
        OpenFileDialog1.Filter = "All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.CheckFileExists = False
        OpenFileDialog1.CheckPathExists = False
        OpenFileDialog1.FileName = "SELECT FOLDER"
        OpenFileDialog1.Title = "Select Root Folder For Backup"

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Dialog was OK!
            If OpenFileDialog1.FileName.Length > 0 Then
                ' Trimmed because the backup routines add their own backslash before the folder
                ' name.
                txtBackupFolder.Text = GetPathFromName(OpenFileDialog1.FileName).TrimEnd("\")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits backupList through a dialog. The list is copied in, the dialog is shown modally, and
    ''' backupList is then replaced with whatever the dialog holds, whichever button closed it.
    ''' </summary>
    Private Sub btnBackupProjectOptions_Click(sender As Object, e As System.EventArgs) Handles btnBackupProjectOptions.Click
        Dim backupProject As New dlgAddProject
        Dim temp As String

        For Each temp In backupList.Items
            backupProject.lbProjectList.Items.Add(temp)
        Next

        backupProject.ShowDialog()

        backupList.Items.Clear()

        For Each temp In backupProject.lbProjectList.Items
            ' chkBackupProjects is checked whenever at least one project comes back; an empty
            ' result leaves the checkbox as it was.
            chkBackupProjects.Checked = True
            backupList.Items.Add(temp)
        Next
    End Sub

    ''' <summary>
    ''' Keeps the date from being the only name part: checking it with neither name nor IP selected
    ''' turns IP on. The check is skipped while noUpdate is set.
    ''' </summary>
    Private Sub chkAddDateTime_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkAddDateTime.CheckedChanged
        If noUpdate = False Then
            If chkAddDateTime.Checked = True Then
                If chkAddControllerName.Checked = False And chkAddIP.Checked = False Then
                    MessageBox.Show("Controller Name or IP must be selected in addition to just the Date.", "Selecting Add Controller IP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    chkAddIP.Checked = True
                End If
            End If
        End If
    End Sub

    Private Sub btnAddConsole_Click(sender As Object, e As System.EventArgs) Handles btnAddConsole.Click
        Dim cmdDialog As New dlgConsoleCommand
        If cmdDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Str As String = cmdDialog.txtCommand.Text

            'Check if string is empty
            If Str.Length > 0 Then
                lbConsole.Items.Add(Str)
            End If
        End If
    End Sub

    Private Sub btnRemoveConsole_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveConsole.Click
        If lbConsole.Items.Count > 0 Then
            If lbConsole.SelectedItem IsNot Nothing Then
                lbConsole.Items.Remove(lbConsole.SelectedItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the selected command in the dialog and, on OK, writes the edited text back at the same
    ''' index.
    ''' </summary>
    Private Sub btnConsoleEdit_Click(sender As Object, e As System.EventArgs) Handles btnConsoleEdit.Click
        If lbConsole.Items.Count > 0 Then
            If lbConsole.SelectedItem IsNot Nothing Then
                Dim cmdDialog As New dlgConsoleCommand
                cmdDialog.txtCommand.Text = lbConsole.SelectedItem
                If cmdDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    lbConsole.Items(lbConsole.SelectedIndex) = cmdDialog.txtCommand.Text
                End If
            End If
        End If
    End Sub

    Private Sub btnCustomAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnCustomAdd.Click
        Dim addCopy As New dlgAddCopy
        If addCopy.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Each entry is stored as "CopyToFlash|<flash path>,<pc path>", the layout
            ' btnCustomEdit_Click splits apart again.
            Dim Str As String = "CopyToFlash|"
            Str += addCopy.txtCopyFlash.Text + ","
            Str += addCopy.txtCopyPc.Text

            lbCopy.Items.Add(Str)
        End If
    End Sub

    Private Sub btnCustomRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnCustomRemove.Click
        If lbCopy.Items.Count > 0 Then
            If lbCopy.SelectedItem IsNot Nothing Then
                lbCopy.Items.Remove(lbCopy.SelectedItem)
            End If
        End If
    End Sub

    Private Sub btnCustomEdit_Click(sender As Object, e As System.EventArgs) Handles btnCustomEdit.Click
        If lbCopy.Items.Count > 0 Then
            If lbCopy.SelectedItem IsNot Nothing Then
                Dim addCopy As New dlgAddCopy
                Dim selected As String = lbCopy.SelectedItem
                ' Splitting on both "|" and "," gives the tag, the flash path and the PC path as
                ' elements 0 to 2, so these fields can only round-trip if neither path contains
                ' "|" or ",".
                Dim Str() As String = selected.Split("|"c, ","c)
                addCopy.txtCopyFlash.Text = Str(1)
                addCopy.txtCopyPc.Text = Str(2)

                If addCopy.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim newItem As String = "CopyToFlash|"
                    newItem += addCopy.txtCopyFlash.Text + ","
                    newItem += addCopy.txtCopyPc.Text

                    ' The edited entry replaces the original at its index, so its place in the
                    ' list is kept.
                    lbCopy.Items(lbCopy.SelectedIndex) = newItem
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Formats the current local time as month-day-year then hour:minute:second in 24-hour form. No
    ''' part is zero-padded, so 9 minutes shows as "9".
    ''' </summary>
    Private Function GetGPLTime() As String
        Dim temp As Date = Now()
        Dim time As String = Month(temp).ToString + "-"
        time += DateAndTime.Day(temp).ToString + "-"
        time += Year(temp).ToString + " "
        time += Hour(temp).ToString + ":"
        time += Minute(temp).ToString + ":"
        time += Second(temp).ToString

        Return time
    End Function

    ''' <summary>
    ''' The timer runs only while the box is checked; unchecking also resets the label at once
    ''' instead of waiting for a tick.
    ''' </summary>
    Private Sub chkSetTime_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSetTime.CheckedChanged
        If chkSetTime.Checked = True Then
            timerSystemTime.Enabled = True
        Else
            timerSystemTime.Enabled = False
            lblTime.Text = "Not Active"
        End If
    End Sub

    ''' <summary>
    ''' Each tick shows the current PC time from GetGPLTime.
    ''' </summary>
    Private Sub timerSystemTime_Tick(sender As Object, e As System.EventArgs) Handles timerSystemTime.Tick
        If chkSetTime.Checked = True Then
            lblTime.Text = GetGPLTime()
        Else
            lblTime.Text = "Not Active"
        End If

    End Sub

    Private Sub chkFormat_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkFormat.CheckedChanged
        ' Choosing format always turns the prompt option on; unchecking format leaves the prompt
        ' option as it is.
        If chkFormat.Checked Then
            chkFormatPrompt.Checked = True
        End If
    End Sub

    Private Sub btnCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCopy.Click
        ' Copies LogGlobal, the full log, instead of the on-screen text, which may have been cut
        ' at 10000 characters.
        Clipboard.SetDataObject(LogGlobal)
        MessageBox.Show("Log results are now in Clipboard", "Copy To Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnViewLog_Click(sender As System.Object, e As System.EventArgs) Handles btnViewLog.Click
        Dim popup As New dlgShowLog
        popup.Owner = Me
        ' The dialog is owned by this form and shows the full LogGlobal text.
        popup.rtLog.Text = LogGlobal
        popup.ShowDialog()
    End Sub

    Private Sub timerAutoRun_Tick(sender As System.Object, e As System.EventArgs) Handles timerAutoRun.Tick

    End Sub

End Class
