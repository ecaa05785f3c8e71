' Saves and reloads an update job as a text file of "Key|value" lines bound to this form's
' controls, and carries out the job's transfer steps against a controller through
' ProjectModuleMain's FTP helpers. The install, copy and backup functions each return -1 with a
' message box when ProjectModuleMain.isConnected is False. After that check they log each transfer
' as an action line followed by its outcome through LogOperation. They share the ProgressCurrent
' and ProgressTotal bars and poll ProjectModuleMain.isInstallCancel between files to stop early. A
' negative return means failure, and most failure paths turn the helper's negative status into -1.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the job settings as one "Key|value" or bare "Key" line per setting, in the form
    ''' GPLLoadDataset reads back. Backup options are written only when a backup folder is set. The
    ''' restart line is written only when its box is checked and a project name is given. A failed
    ''' write is shown to the user and returns -1; otherwise 0 is returned.
    ''' </summary>
    Private Function GPLSaveDataSet(ByVal FileName As String) As Integer

        ' Declared before the Try so the Catch can close a writer that was opened before the
        ' failure.
        Dim writer As System.IO.StreamWriter = Nothing
        Dim strData As String
        Dim i As Integer

        Try
            'write to file
            writer = System.IO.File.CreateText(FileName)

            ' Both Booleans are concatenated as text, for example "Format|True|False", which
            ' GPLLoadDataset converts back into Checked values.
            If (chkFormat.Checked) Then
                writer.WriteLine("Format|" & chkFormatPrompt.Checked & "|" & chkFormatPreserve.Checked)
            End If
            ' Each list item becomes its own line, so the loader rebuilds each list by appending
            ' items in file order.
            For i = 0 To lbControllerList.Items.Count - 1
                writer.WriteLine("ControllerList|" & lbControllerList.Items.Item(i))
            Next
            For i = 0 To lbProjectList.Items.Count - 1
                writer.WriteLine("ProjectList|" & lbProjectList.Items.Item(i))
            Next
            For i = 0 To lbPacFileList.Items.Count - 1
                writer.WriteLine("ConfigList|" & lbPacFileList.Items.Item(i))
            Next

            ' An empty text box writes no line, and the loader's reset then leaves that box empty.
            If (txtGPL.Text.Length > 0) Then
                writer.WriteLine("GPL|" & txtGPL.Text)
            End If
            If (txtFPGA.Text.Length > 0) Then
                writer.WriteLine("FPGA|" & txtFPGA.Text)
            End If
            If (chkProjectRestart.Checked = True) Then
                If (txtProjectName.Text.Length > 0) Then
                    writer.WriteLine("Restart|" & txtProjectName.Text)
                End If
            End If
            If (txtBackupFolder.Text.Length > 0) Then
                writer.WriteLine("BackupFolder|" & txtBackupFolder.Text)
                If (chkBackupProjects.Checked) Then
                    writer.WriteLine("BackupProjects")
                End If
                If (chkBackupConfig.Checked) Then
                    writer.WriteLine("BackupConfig")
                End If
                If (chkBackupVis.Checked) Then
                    writer.WriteLine("BackupVision")
                End If
                ' The three naming options are written in a fixed order (controller name, IP,
                ' date/time), and the loader depends on it because an earlier key clears the boxes
                ' after it.
                If (chkAddControllerName.Checked) Then
                    writer.WriteLine("BackupAddControllerName")
                End If
                If (chkAddIP.Checked) Then
                    writer.WriteLine("BackupAddIP")
                End If
                If (chkAddDateTime.Checked) Then
                    writer.WriteLine("BackupAddDateTime")
                End If
                If (chkAppendPath.Checked) Then
                    ' Written even when txtAddString is empty, giving the line "BackupAddString|".
                    writer.WriteLine("BackupAddString|" & txtAddString.Text)
                End If
            End If
            ' Project names are written whether or not a backup folder is set, and reading one
            ' back also checks chkBackupProjects.
            If (backupList.Items.Count > 0) Then
                For Each item As String In backupList.Items
                    writer.WriteLine("BackupProject|" & item)
                Next
            End If
            ' Exactly one of ConsoleStart or ConsoleEnd is always written, matching the radio
            ' pair.
            If (rbConsoleStart.Checked) Then
                writer.WriteLine("ConsoleStart")
            Else
                writer.WriteLine("ConsoleEnd")
            End If
            If (chkShowResponseOnly.Checked = True) Then
                writer.WriteLine("ConsoleResponseOnly")
            End If
            For i = 0 To lbConsole.Items.Count - 1
                writer.WriteLine("Console|" & lbConsole.Items.Item(i))
            Next
            ' Copy entries already carry their own key (CopyFromFlash or CopyToFlash) in the item
            ' text, so they are written as they are.
            For i = 0 To lbCopy.Items.Count - 1
                strData = lbCopy.Items.Item(i)
                writer.WriteLine(strData)
            Next
            If (chkSetTime.Checked = True) Then
                writer.WriteLine("SetTime")
            End If
            writer.Close()
        Catch ex As Exception
            ' Closing here releases the file, and lines written before the failure stay in it.
            If (Not writer Is Nothing) Then
                writer.Close()
            End If
            System.Windows.Forms.MessageBox.Show(Me, ex.Message, "Save Data Set Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        Finally

        End Try

    End Function

    Private Function GPLLoadDataset(ByVal FileName As String) As Integer

        ' Opened outside the Try, so a missing or locked file throws to the caller before noUpdate
        ' is touched. The whole file is read at once so the reader is closed before parsing
        ' starts.
        Dim reader As System.IO.StreamReader = System.IO.File.OpenText(FileName)
        Dim stringValue As String = reader.ReadToEnd()
        reader.Close()

        Try
            ' noUpdate stays True while the controls are filled and is set back to False after the
            ' Try, even when a line throws.
            noUpdate = True
            'reset defaults
            lbControllerList.Items.Clear()
            ' Every control is reset first so settings absent from the file do not carry over from
            ' the previously loaded job.
            lbProjectList.Items.Clear()
            lbPacFileList.Items.Clear()
            lbConsole.Items.Clear()
            lbCopy.Items.Clear()
            backupList.Items.Clear()
            'reset defaults
            txtGPL.Text = ""
            txtFPGA.Text = ""
            chkBackupConfig.Checked = False
            chkBackupProjects.Checked = False
            chkBackupVis.Checked = False
            chkFormat.Checked = False
            chkFormatPrompt.Checked = False
            chkFormatPreserve.Checked = False
            chkSetTime.Checked = False
            chkShowResponseOnly.Checked = False
            rbConsoleEnd.Checked = True
            rbConsoleStart.Checked = False
            chkAddControllerName.Checked = False
            ' Date/time and IP naming default to checked, so a file with no BackupAdd lines loads
            ' with both boxes on.
            chkAddDateTime.Checked = True
            chkAddIP.Checked = True
            chkAppendPath.Checked = False
            txtAddString.Text = ""
            chkProjectRestart.Checked = False
            txtProjectName.Text = ""
            txtBackupFolder.Text = ""

            ' Lines are split on LF only, so in a CRLF file each line keeps a trailing CR, which
            ' the Trim and TrimEnd calls on the key and values remove.
            Dim datalines() As String = stringValue.Split(ChrW(10))
            Dim strData() As String
            Dim i As Integer

            For i = 0 To datalines.Length - 1
                ' A blank line gives an empty key that matches no Case. A line without "|" gives a
                ' one-element array, and keys that read strData(1) then throw; the Catch stops
                ' parsing with the earlier lines already applied.
                strData = datalines(i).Split("|"c)
                If (Not strData(0) Is Nothing) Then
                    ' Keys are matched after trimming and lowering case; unknown keys are ignored.
                    Select Case strData(0).Trim.ToLower
                        Case "controllerlist"
                            lbControllerList.Items.Add(strData(1).Trim)
                        Case "projectlist"
                            lbProjectList.Items.Add(strData(1).Trim)
                        Case "configlist"
                            lbPacFileList.Items.Add(strData(1).Trim)
                        Case "console"
                            lbConsole.Items.Add(strData(1).Trim)
                        Case "consoleend"
                            rbConsoleEnd.Checked = True
                            rbConsoleStart.Checked = False
                        Case "consolestart"
                            rbConsoleStart.Checked = True
                            rbConsoleEnd.Checked = False
                        Case "consoleresponseonly"
                            chkShowResponseOnly.Checked = True
                        ' The stored entry keeps the key as written plus only the first field
                        ' after it, e.g. "CopyToFlash|\flash\data,C:\data", which GplCopyFiles
                        ' later splits on both "," and "|".
                        Case "copyfromflash", "copytoflash"
                            lbCopy.Items.Add(strData(0) & "|" & strData(1).Trim)
                        Case "gpl"
                            txtGPL.Text = (strData(1).Trim)
                        Case "fpga"
                            ' Values from here down use TrimEnd, so leading spaces in paths and
                            ' names are kept.
                            txtFPGA.Text = (strData(1).TrimEnd)
                        Case "restart"
                            chkProjectRestart.Checked = True
                            txtProjectName.Text = (strData(1).TrimEnd)
                        Case "backupfolder"
                            txtBackupFolder.Text = (strData(1).TrimEnd)
                        Case "backupprojects"
                            chkBackupProjects.Checked = True
                        Case "backupconfig"
                            chkBackupConfig.Checked = True
                        Case "backupvision"
                            chkBackupVis.Checked = True
                        ' Any listed project also turns on project backup, even when no
                        ' BackupProjects line was read.
                        Case "backupproject"
                            chkBackupProjects.Checked = True
                            backupList.Items.Add(strData(1).TrimEnd)
                        ' Each naming key clears the boxes after it in save order, and later keys
                        ' set their own box again: BackupAddControllerName followed by
                        ' BackupAddDateTime loads as name on, IP off, date/time on.
                        Case "backupaddcontrollername"
                            chkAddControllerName.Checked = True
                            chkAddIP.Checked = False
                            chkAddDateTime.Checked = False
                        Case "backupaddip"
                            chkAddIP.Checked = True
                            chkAddDateTime.Checked = False
                        Case "backupadddatetime"
                            chkAddDateTime.Checked = True
                        Case "backupaddstring"
                            chkAppendPath.Checked = True
                            txtAddString.Text = strData(1).TrimEnd
                        Case "format"
                            chkFormat.Checked = True
                            ' VB converts text such as "True" or "False" to Boolean; text that
                            ' does not convert, or a missing third field, throws and ends the load
                            ' through the Catch.
                            chkFormatPrompt.Checked = strData(1).TrimEnd
                            chkFormatPreserve.Checked = strData(2).TrimEnd
                        Case "settime"
                            chkSetTime.Checked = True
                    End Select

                End If
            Next
            ProgressTotal.Minimum = 0
            ' After the For loop i equals datalines.Length, so Maximum becomes the number of split
            ' lines: a 10-line file ending in a newline splits into 11 and gives 11.
            ProgressTotal.Maximum = i
            reader.Close()
        Catch ex As Exception
            reader.Close()
        Finally

        End Try
        noUpdate = False
    End Function

    ''' <summary>
    ''' Uploads one local file into \ROMDISK\bin\ on the controller under the same file name.
    ''' Returns -1 on a failed upload, otherwise FtpPutDirect's status, and refreshes the free-space
    ''' display after a success.
    ''' </summary>
    Private Function GPLInstallBinFile(ByVal BinaryFileName As String) As Integer

        Dim stat As Integer = 0
        Dim remoteFilename As String
        Dim localFolder As String
        Dim diagString As String

        If (ProjectModuleMain.isConnected = False) Then
            Dim endMessage As String = "Not connected to Guidnace Controller"
            System.Windows.Forms.MessageBox.Show(Me, endMessage, "No Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If

        'get controller location
        remoteFilename = ProjectModuleMain.GetNameFromPath(BinaryFileName)
        localFolder = ProjectModuleMain.GetPathFromName(BinaryFileName)

        diagString = "Updating: " & "\ROMDISK\bin\" & remoteFilename
        LogOperation(diagString, False, False)

        stat = ProjectModuleMain.FtpPutDirect(localFolder, "\ROMDISK\bin\", remoteFilename)

        If (stat < 0) Then
            LogOperation(" - Failed", True, False)
            stat = -1

        Else
            LogOperation(" - Success", True, False)
            UpdateFreeSpace()
        End If

        ' dlgStt is hidden on both the success and failure paths, but not on the not-connected
        ' return above.
        ProjectModuleMain.dlgStt.Hide()
        Return stat

    End Function

    ''' <summary>
    ''' Follows the same steps as GPLInstallBinFile, but the target folder on the controller is
    ''' \flash\config\.
    ''' </summary>
    Private Function GPLInstallPacFile(ByVal PacfileName As String) As Integer

        Dim stat As Integer = 0
        Dim remoteFilename As String
        Dim localFolder As String
        Dim diagString As String

        ProgressCurrent.Minimum = 0

        If (ProjectModuleMain.isConnected = False) Then
            Dim endMessage As String = "Not connected to Guidnace Controller"
            System.Windows.Forms.MessageBox.Show(Me, endMessage, "No Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If

        remoteFilename = ProjectModuleMain.GetNameFromPath(PacfileName)
        localFolder = ProjectModuleMain.GetPathFromName(PacfileName)

        diagString = "Updating: " & "\flash\config\" & remoteFilename
        LogOperation(diagString, False, False)

        stat = ProjectModuleMain.FtpPutDirect(localFolder, "\flash\config\", remoteFilename)

        If (stat < 0) Then
            LogOperation(" - Failed", True, False)
            stat = -1

        Else
            LogOperation(" - Success", True, False)
            UpdateFreeSpace()
        End If

        ProjectModuleMain.dlgStt.Hide()
        Return stat

    End Function

    ''' <summary>
    ''' Runs one copy entry. The text is split on "," and "|" into operation, controller folder and
    ''' local folder, so "CopyFromFlash|\flash\log,C:\logs" downloads \flash\log into C:\logs. Any
    ''' operation other than the exact text CopyFromFlash is treated as a copy to flash.
    ''' </summary>
    Private Function GplCopyFiles(ByVal CopyOperation As String) As Integer

        Dim operation, localFolder, controllerFolder, diagString As String
        Dim stat As Integer = 0
        ProgressCurrent.Minimum = 0

        If (ProjectModuleMain.isConnected = False) Then
            Dim endMessage As String = "Not connected to Guidnace Controller"
            System.Windows.Forms.MessageBox.Show(Me, endMessage, "No Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If
        ' With fewer than three fields the indexing below throws, and no Try surrounds it here, so
        ' the exception reaches the caller.
        Dim items() As String = CopyOperation.Split(","c, "|"c)
        operation = items(0)
        controllerFolder = items(1)
        localFolder = items(2)

        If (operation = "CopyFromFlash") Then
            diagString = "Copy From Flash: From: " & controllerFolder & " To: " & localFolder
            LogOperation(diagString, True, False)
            Try
                ' The local folder is created before listing, so it exists even when the
                ' controller folder is missing.
                ProjectModuleMain.PcAddFolder(localFolder)
                'update progress bar for file
                ProgressCurrent.Value = 0
                Dim folderFiles As String()
                Try
                    ' Nothing means the folder could not be listed; Exit Try then skips the
                    ' progress increments and returns stat still at 0.
                    folderFiles = ProjectModuleMain.GetFldFileDirectory(controllerFolder)
                    If (folderFiles Is Nothing) Then
                        LogOperation("No folder: " & controllerFolder & " - Skipped", True, False)
                        Exit Try
                    End If
                    Dim ndx As Integer
                    For ndx = 0 To folderFiles.Length - 1
                        ' A Nothing entry is taken as the end of the listing, and Exit For still
                        ' falls through to the progress update.
                        If (folderFiles(ndx) Is Nothing) Then
                            LogOperation("No files in folder: " & controllerFolder & " - Skipped", True, False)
                            Exit For
                        End If
                        LogOperation("Copying: " & controllerFolder & "\" & folderFiles(ndx), False, False)
                        stat = ProjectModuleMain.FtpGetDirect(localFolder & "\" & folderFiles(ndx), controllerFolder & "\" & folderFiles(ndx))
                        If (stat < 0) Then
                            LogOperation(" - Failed", True, False)
                            stat = -1
                            Exit Try
                        Else
                            LogOperation(" - Success ", True, False)
                        End If
                        ' Cancel is checked only after a file is copied and returns at once
                        ' without advancing either bar.
                        If (ProjectModuleMain.isInstallCancel = True) Then
                            Return stat
                        End If
                    Next
                    ' Both bars advance by one for the whole folder, not per file, and only when
                    ' the loop finishes without a failure.
                    ProgressCurrent.Value += 1
                    ProgressTotal.Value += 1
                Catch ex As Exception
                    LogOperation(" - Failed " & ex.Message, True, False)
                    stat = -1
                    Exit Try
                End Try
            Catch ex As Exception
                LogOperation(" - Failed " & ex.Message, True, False)
                stat = -1
                Exit Try
            End Try
        Else
            diagString = "Copy To Flash: From: " & localFolder & " To: " & controllerFolder
            LogOperation(diagString, True, False)
            'add new folder
            Try
                diagString = "Creating: " & controllerFolder
                LogOperation(diagString, False, False)
                ' A failure to create the folder is logged as non-fatal because it may already
                ' exist; this stat is replaced once an upload runs.
                stat = CInt(ProjectModuleMain.FtpAddFolder(controllerFolder))
                LogOperation(" - Success ", True, False)
            Catch
                LogOperation(" - Failed (dir may exist)", True, False)
            End Try

            'get name of all files in project
            Dim projectFiles As String()
            ' Files are listed from the local PC folder, and an empty or missing listing fails the
            ' entry with -1.
            projectFiles = ProjectModuleMain.GetFileDirectory(ProjectModuleMain.Resource.PClocal, localFolder)
            'verify 
            If (projectFiles Is Nothing) OrElse (projectFiles.Length = 0) Then
                LogOperation("Could not find files " & localFolder, True, False)
                stat = -1
                Return stat
            End If

            Dim ndx As Integer
            ' Maximum is the last index so the bar is full on the last file: 4 files give Maximum
            ' 3 and values 0 to 3.
            ProgressCurrent.Maximum = projectFiles.Length - 1
            For ndx = 0 To projectFiles.Length - 1
                ' Cancel is checked before each upload; files already sent stay on the controller
                ' and stat holds the last upload's result.
                If (ProjectModuleMain.isInstallCancel = True) Then
                    Exit For
                End If
                'send file to controller
                diagString = "Updating: " & controllerFolder & "/" & projectFiles(ndx)
                LogOperation(diagString, False, False)
                ' The controller folder is joined with "/" while the local folder uses "\".
                stat = ProjectModuleMain.FtpPutDirect(localFolder & "\", controllerFolder & "/", projectFiles(ndx))
                If (stat < 0) Then
                    LogOperation(" - Failed", True, False)
                    stat = -1
                    Exit For
                Else
                    LogOperation(" - Success", True, False)
                    'update progress bar for file
                    ProgressCurrent.Value = ndx
                    UpdateFreeSpace()
                End If
            Next
        End If

        Return stat

    End Function

    ''' <summary>
    ''' Uploads every file of a local project folder into \flash\projects\&lt;name&gt;\ on the
    ''' controller, with the name taken from getProjectFromPath. Stops at the first failed upload or
    ''' on cancel, returning -1 or the last status.
    ''' </summary>
    Private Function GPLInstallProject(ByVal ProjectPath As String) As Integer

        Dim stat As Integer = 0
        Dim controllerProject As String
        Dim diagString As String

        ProgressCurrent.Minimum = 0

        If (ProjectModuleMain.isConnected = False) Then
            Dim endMessage As String = "Not connected to Guidance Controller"
            System.Windows.Forms.MessageBox.Show(Me, endMessage, "No Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If

        diagString = "Updating Project: " & ProjectPath
        LogOperation(diagString, True, False)

        'break out path, find project name
        controllerProject = getProjectFromPath(ProjectPath)
        'add new folder
        Try
            diagString = "Creating: " & "\flash\projects\" & controllerProject
            LogOperation(diagString, False, False)
            ' A failure to create the folder is logged as possibly existing and the upload
            ' continues.
            stat = CInt(ProjectModuleMain.FtpAddFolder("flash\projects\" & controllerProject))
            LogOperation(" - Success ", True, False)
            UpdateFreeSpace()
        Catch
            LogOperation(" - Failed (dir may exist)", True, False)
        End Try

        'get name of all files in project
        Dim projectFiles As String()
        ' Files are listed from the local project folder; if none are found the install fails and
        ' dlgStt is hidden before returning.
        projectFiles = ProjectModuleMain.GetFileDirectory(ProjectModuleMain.Resource.PClocal, ProjectPath)
        'verify 
        If (projectFiles Is Nothing) OrElse (projectFiles.Length = 0) Then
            LogOperation("Could not find project " & ProjectPath, True, False)
            stat = -1
            ProjectModuleMain.dlgStt.Hide()
            Return stat
        End If

        Dim ndx As Integer
        ' The last index is used as Maximum so that setting Value to ndx fills the bar on the
        ' final file.
        ProgressCurrent.Maximum = projectFiles.Length - 1
        For ndx = 0 To projectFiles.Length - 1
            ' On cancel the loop ends, dlgStt is still hidden, and stat keeps its value from the
            ' step before.
            If (ProjectModuleMain.isInstallCancel = True) Then
                Exit For
            End If
            'send file to controller
            diagString = "Updating: " & "\flash\projects\" & controllerProject & "\" & projectFiles(ndx)
            LogOperation(diagString, False, False)
            stat = ProjectModuleMain.FtpPutDirect(ProjectPath & "\", "\flash\projects\" & controllerProject & "\", projectFiles(ndx))
            If (stat < 0) Then
                LogOperation(" - Failed", True, False)
                stat = -1
                Exit For
            Else
                LogOperation(" - Success", True, False)
                'update progress bar for file
                ProgressCurrent.Value = ndx
                UpdateFreeSpace()
            End If
        Next

        ProjectModuleMain.dlgStt.Hide()
        Return stat

    End Function

    ''' <summary>
    ''' Downloads projects from \flash\projects\ on the controller into txtBackupFolder\&lt;backup
    ''' folder name&gt;\&lt;project&gt;\, limited to backupList when that list has entries.
    ''' ProgressTotal is scaled during the run and restored at Restore_Progress_Bar, so the caller
    ''' finds it unchanged.
    ''' </summary>
    Private Function GPLBackupProjects(ByVal ControllerIP As String) As Integer

        Dim stat As Integer = 0
        Dim projects As ArrayList = Nothing
        Dim localFolder As String
        Dim savedProgress(1) As Integer

        ' Saved before the connection check, and every path after that check ends at
        ' Restore_Progress_Bar.
        savedProgress(0) = ProgressTotal.Maximum
        savedProgress(1) = ProgressTotal.Value
        ProgressCurrent.Minimum = 0

        If (ProjectModuleMain.isConnected = False) Then
            Dim endMessage As String = "Not connected to Guidnace Controller"
            System.Windows.Forms.MessageBox.Show(Me, endMessage, "No Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If
        'get projects
        Try
            ' A failed listing leaves projects as Nothing, which fails the backup with -1.
            projects = ProjectModuleMain.GetFTPDirectories("\flash\projects\")
        Catch e As Exception
            Exit Try
        End Try
        If (projects Is Nothing) Then
            stat = -1
            GoTo Restore_Progress_Bar
        End If
        ' A cancel here returns 0 with no files copied.
        If (ProjectModuleMain.isInstallCancel = True) Then
            GoTo Restore_Progress_Bar
        End If
        'get backup folder
        Try
            Dim item As ProjectModuleMain.pDirEntry
            Dim controllerName As String = ""
            localFolder = txtBackupFolder.Text & "\"

            ' getBackupFolderName receives stat, and a negative value after the call ends the
            ' backup before any folder is made.
            controllerName = getBackupFolderName(ControllerIP, stat)
            If (stat < 0) Then
                GoTo Restore_Progress_Bar
            End If
            localFolder = localFolder & controllerName
            ProjectModuleMain.PcAddFolder(localFolder)

            'update progress bar for file
            ProgressCurrent.Maximum = projects.Count
            ' Scaling both values by the project count lets each project move the total bar by a
            ' fraction of the caller's step: Maximum 5, Value 2 and 4 projects give 20 and 8, and
            ' after four projects Value 12 equals 3 of 5.
            ProgressTotal.Maximum = ProgressTotal.Maximum * projects.Count
            ProgressTotal.Value = savedProgress(1) * projects.Count

            ProgressCurrent.Value = 0
            For Each item In projects
                Try
                    ' With an empty backupList every project is backed up; otherwise only names
                    ' equal to an entry are, and the skipped ones still advance the bars.
                    If (backupList.Items.Count > 0) Then
                        Dim found As Boolean = False
                        For Each act As String In backupList.Items
                            If (item.EntryName = act) Then
                                found = True
                                Exit For
                            End If
                        Next
                        If (found = False) Then
                            GoTo Update_Progress_Bar
                        End If
                    End If
                    Dim projectFiles As String()
                    projectFiles = ProjectModuleMain.GetFldFileDirectory("\flash\projects\" & item.EntryName)
                    If (projectFiles Is Nothing) Then
                        LogOperation("No project folder: \flash\projects\" & item.EntryName & " - Skipped", True, False)
                        ' Only this project is skipped. The later projects are still backed up.
                        GoTo Update_Progress_Bar
                    End If
                    ProjectModuleMain.PcAddFolder(localFolder & "\" & item.EntryName)
                    Dim ndx3 As Integer
                    For ndx3 = 0 To projectFiles.Length - 1
                        ' A Nothing entry ends the file list, and the project still counts as
                        ' done.
                        If (projectFiles(ndx3) Is Nothing) Then
                            LogOperation("No files in project folder: \flash\projects\" & item.EntryName & " - Skipped", True, False)
                            Exit For
                        End If
                        LogOperation("Backing up: " & item.EntryName & "\" & projectFiles(ndx3), False, False)
                        stat = ProjectModuleMain.FtpGetDirect(localFolder & "\" & item.EntryName & "\" & projectFiles(ndx3), "\flash\projects\" & item.EntryName & "\" & projectFiles(ndx3))
                        ' A failed download returns FtpGetDirect's negative status as it is and
                        ' stops the whole backup.
                        If (stat < 0) Then
                            LogOperation(" - Failed ", True, False)
                            GoTo Restore_Progress_Bar
                        End If
                        LogOperation(" - Success ", True, False)
                        ' Cancel is checked after each file and returns the status of that
                        ' successful download.
                        If (ProjectModuleMain.isInstallCancel = True) Then
                            GoTo Restore_Progress_Bar
                        End If
                    Next
Update_Progress_Bar:
                    ProgressCurrent.Value += 1
                    ProgressTotal.Value += 1
                    ' Reset so that the function returns 0 when every project is finished or
                    ' skipped.
                    stat = 0
                Catch ex As Exception
                    LogOperation(" - Failed " & ex.Message, True, False)
                    stat = -1
                    GoTo Restore_Progress_Bar
                End Try
            Next
        Catch ex As Exception
            LogOperation(" - Failed " & ex.Message, True, False)
            stat = -1
            GoTo Restore_Progress_Bar
        End Try
Restore_Progress_Bar:
        'restore values
        ProgressTotal.Maximum = savedProgress(0)
        ProgressTotal.Value = savedProgress(1)
        Return stat

    End Function

End Class
