Imports System.IO
Imports System.Net
Imports System.Threading
Imports EnterpriseDT.Net.Ftp
Imports TcpGplEdit.Communications
Imports GuidanceUpdate.ProjectModuleMain
Imports ActiproSoftware.Wizard.WinForms

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Runs the whole update for every controller in lbControllerList, in order. ErrCount adds up
    ''' across all controllers and is not reset between them. A cancel checked after each phase ends
    ''' the loop early, but the summary after the loop still runs.
    ''' </summary>
    Public Sub ExecuteUpdate()

        Dim mStartTime As Date
        Dim mEndTime As Date
        Dim mFlashStart As Date
        Dim mElapsed As TimeSpan
        Dim counter As Integer
        Dim rebootNeeded As Boolean


        ' These flags are reset once per run. The GPL, FPGA and configuration flags are also reset
        ' for each controller in the loop below.
        GplBackupFolder = GetBackupFolder()
        isInstallOk = False
        isInstallCancel = False
        isFtpRequired = False
        flgGPL = False
        flgFPGA = False
        flgPacFiles = False
        flgProjects = False
        ErrCount = 0


        'Start the update process
        mStartTime = Now
        LogOperation("Starting Update Process at " + mStartTime.ToString, True, True)

        Dim controllerCount As Integer = lbControllerList.Items.Count - 1
        Dim totalSteps As Integer = GetTotalOperations()

        'Setup the progress bar steps
        ProgressTotal.Minimum = 0
        ' Failed steps do not advance this bar, so it may never reach this maximum on its own. The
        ' end of the method forces it to full.
        ProgressTotal.Maximum = GetTotalOperations()
        ProgressTotal.Value = 0

        'Controller Processing Loop ########################################
        For controller = 0 To lbControllerList.Items.Count - 1

            ' Only this controller's own copies start its firmware update. rebootNeeded keeps
            ' whether any earlier controller had one, for the reboot notice after the loop.
            rebootNeeded = rebootNeeded Or flgGPL Or flgFPGA Or flgPacFiles
            flgGPL = False
            flgFPGA = False
            flgPacFiles = False

            'Reset the Controller Progress Bar
            ProgressCurrent.Value = 0
            ' An exception here ends this controller's first phase only. The FTP quit and the
            ' command phase below still run for the same controller.
            Try


                'Begin section to install vision console startup commands
                '#############################################################################

                If (rbConsoleStart.Checked AndAlso lbConsole.Items.Count > 0) OrElse chkFormat.Checked Then

                    'Ensure command connecton is available
                    ProgressCurrent.Maximum = 100        'Use percent rather than counters
                    ' The bar counts percent (0 to 100), not steps, and starts at 5 so the phase
                    ' shows as begun.
                    ProgressCurrent.Value = 5


                    ' On any error here the command connection is dropped, so the later command
                    ' phase has to reconnect.
                    Try

                        'Connect the command connection and log in
                        If Not GPLComm.IsActive Then
                            LogOperation("Attempting command connection to " & lbControllerList.Items.Item(controller), True)

                            ' GplConnect is called only when no connection is active. An open
                            ' connection is reused whatever address it points at.
                            GplConnect(lbControllerList.Items.Item(controller))

                            'Check for command connection
                            If Not GPLComm.IsActive Then

                                'Command Connection failed
                                LogOperation("Connection failed:", True)
                                ErrCount += 1

                                ' Skips formatting and the start-of-update console commands for
                                ' this controller, but the FTP steps are still tried.
                                GoTo NextController
                            End If
                        End If

                        'Format Flash if requested
                        '-----------------------
                        If chkFormat.Checked Then

                            ProgressCurrent.Value = 20

                            'Check to see if there is a prompt
                            If chkFormatPrompt.Checked AndAlso MessageBox.Show("Operation cannot be aborted. Are You Sure?", "Format Flash?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                                LogOperation("Format Canceled", True)
                            Else

                                'Check config preserve command
                                '-----------------------
                                Dim objResponse As MessageObj

                                ProgressCurrent.Value = 50
                                LogOperation("FORMATTING FLASH: May take up to 3 min.  Do NOT turn off power. Please Standy By...  ", True)

                                'Provide status message
                                btnInstall.Enabled = False

                                'Execute command
                                objResponse = GPLComm.SendCmd("format -ERASE")
                                ' A missing reply is logged as complete too, so this log line does
                                ' not confirm the erase.
                                If objResponse IsNot Nothing Then
                                    LogOperation("Format Complete: " & objResponse.objData, True)
                                Else
                                    LogOperation("Format Complete:  ", True)
                                End If

                                ' The preserve command runs only after a format that was not
                                ' declined, and its reply is not logged.
                                If chkFormatPreserve.Checked Then
                                    'Provide status message
                                    LogOperation("Writing configuration in memory to flash.  Please Stand By ...", True)

                                    'Execute command
                                    objResponse = GPLComm.SendCmd("pc(901)=1")
                                End If
                            End If


                        End If

                        'Restore button availability
                        btnInstall.Enabled = True
                        ' The install button is enabled again here whether or not a format ran.
                        ProgressCurrent.Value = 80


                        'Check for commands to perform before installation
                        If rbConsoleStart.Checked Then GplConsoleCmd()

                        ProgressCurrent.Value = 100
                    Catch ex As Exception
                        LogOperation("Connection Error: " & ex.Message, True)
                        GplDisconnect()
                        ErrCount += 1

                    End Try

                End If

                'End section to install vision console startup commands
                '###########################################################################

NextController:

                '############################################################
                '       Call FTP installation procedures

                'Check for ftp requirement
                If isFtpRequired Then

                    'Display controller name on status bar
                    LogOperation("Connecting to " & lbControllerList.Items.Item(controller), False)
                    ' Any connect failure returns -1. The jump then skips every FTP step and the
                    ' whole command phase for this controller.
                    Dim status As Integer = FTPInitialize(lbControllerList.Items.Item(controller))

                    If status < 0 Then

                        'Terminate this controller        
                        LogOperation(" Failed, operation aborted", True)
                        ErrCount += 1
                        GoTo NextControllerEnd

                    Else

                        ' The backup steps come before any install. A failed backup jumps past
                        ' every install for this controller.
                        LogOperation(" , Success", True)

                        'Step 1 -  Check configuration backups
                        '------------------------------------------

                        If txtBackupFolder.Text.Length > 0 And chkBackupConfig.Checked Then

                            'Call subprocedure
                            status = GPLBackupPAC(lbControllerList.Items.Item(controller))

                            ' Goes to the cancel check, not to the end, so the restart flag and
                            ' the command phase are still handled for this controller.
                            If status < 0 Then
                                'Terminate this controller
                                ErrCount += 1
                                GoTo NextControllerFTP
                            Else

                                'Increment progress bar
                                ProgressTotal.Value += 1

                            End If
                        End If

                        'Step 1a - Check vision backups
                        '------------------------------------------

                        If txtBackupFolder.Text.Length > 0 And chkBackupVis.Checked Then

                            'Call subprocedure
                            status = GPLBackupVision(lbControllerList.Items.Item(controller))

                            If status < 0 Then
                                'Terminate this controller
                                ErrCount += 1
                                GoTo NextControllerFTP
                            Else

                                'Increment progress bar
                                ProgressTotal.Value += 1

                            End If
                        End If

                        ' Step 2 - Check Project Backups
                        '------------------------------------------
                        If txtBackupFolder.Text.Length > 0 And chkBackupProjects.Checked Then

                            'Call subprocedure
                            status = GPLBackupProjects(lbControllerList.Items.Item(controller))

                            If status < 0 Then
                                'Terminate this controller
                                ErrCount += 1
                                GoTo NextControllerFTP
                            Else

                                'Increment progress bar
                                ProgressTotal.Value += 1

                            End If
                        End If


                        ' Step 2 - Check/Install Project Files
                        '------------------------------------------
                        For counter = 0 To lbProjectList.Items.Count - 1

                            'Call subprocedure to install project
                            status = GPLInstallProject(lbProjectList.Items.Item(counter))

                            ' A failed project is counted and the remaining projects are still
                            ' tried. Only successes move the total bar.
                            If status < 0 Then
                                ErrCount += 1
                            Else

                                'Increment progress bar
                                ProgressTotal.Value += 1
                                flgProjects = True
                            End If
                        Next

                        ' Step 3 - Copy files from copy list
                        '-----------------------------------------
                        If lbCopy.Items.Count > 0 Then
                            For counter = 0 To lbCopy.Items.Count - 1

                                'Call sub to copy this group of files
                                status = GplCopyFiles(lbCopy.Items.Item(counter))

                                If status < 0 Then
                                    ErrCount += 1
                                Else

                                    'Increment progress bar
                                    ProgressTotal.Value += 1

                                End If
                            Next
                        End If

                        '' Step 4 - Check/Install PAC Files
                        ''------------------------------------------
                        If lbPacFileList.Items.Count > 0 Then
                            ' The maximum is count - 1 because the value is set to the 0-based
                            ' index. With one file both are 0.
                            ProgressCurrent.Maximum = lbPacFileList.Items.Count - 1
                            For counter = 0 To lbPacFileList.Items.Count - 1

                                'Call subprocedure to install PAC file
                                status = GPLInstallPacFile(lbPacFileList.Items.Item(counter))

                                If status < 0 Then
                                    ErrCount += 1
                                Else
                                    flgPacFiles = True
                                    ' The last file that succeeds fills the controller bar.
                                    ProgressCurrent.Value = counter
                                    'Increment progress bar
                                    ProgressTotal.Value += 1

                                End If
                            Next counter
                        End If

                        ' Step 5 - Check FPGA
                        '------------------------
                        If txtFPGA.Text.Length > 0 Then

                            'Call subprocedure
                            status = GPLInstallBinFile(txtFPGA.Text)

                            ' GPL and FPGA files are only copied here. The firmware update itself
                            ' runs later over the command connection, driven by flgFPGA and
                            ' flgGPL.
                            If status < 0 Then
                                ErrCount += 1
                            Else

                                'Increment progress bar
                                ProgressTotal.Value += 1
                                flgFPGA = True
                            End If
                        End If

                        ' Step 6 - Check GPL
                        '-------------------------------------------
                        If txtGPL.Text.Length > 0 Then

                            'Call subprocedure
                            status = GPLInstallBinFile(txtGPL.Text)

                            If status < 0 Then
                                ErrCount += 1
                            Else

                                'Increment progress bar
                                ProgressTotal.Value += 1
                                flgGPL = True
                            End If
                        End If
                    End If

                    'End of the FTP section.
                    '##########################################################
                End If

' Reached by falling through the FTP steps and by a failed backup.
NextControllerFTP:

                'If fatal error occurred then abort
                If isInstallCancel Then
                    isInstallOk = False
                    LogOperation("Update Failed", True)
                    MessageBox.Show("The update has failed or aborted.  ", "Update Failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ErrCount += 1
                    ' Stops processing the remaining controllers. Work done on earlier controllers
                    ' is not rolled back.
                    Exit For
                Else
                    isInstallOk = True
                End If

                'Check to see if restart is needed
                If chkProjectRestart.Checked Then flgRestart = True Else flgRestart = False

                'Reset progressbar
                LogOperation("", True)
                ProgressCurrent.Value = 0

                'Call subprocedure to update conditionals
                UpdateConditionals()

            Catch ftpEx As FTPException
                dlgStt.Hide()
                MessageBox.Show(ftpEx.Message & ":" & ftpEx.ReplyCode, "Remote Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                isConnected = False
                ErrCount += 1
            Catch ex As Exception
                dlgStt.Hide()
                MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                isConnected = False
            End Try

            ' Quit errors are ignored because the FTP connection may never have opened for this
            ' controller.
            Try
                'Disconnect FTP
                ftp.QuitImmediately()
            Catch ex As Exception

            End Try


            'Check if there is anything to do on this controller
            If (flgGPL OrElse flgFPGA OrElse flgRestart OrElse flgPacFiles OrElse lbConsole.Items.Count > 0 OrElse chkSetTime.Checked) Then

                'Ensure command connecton is available
                ProgressCurrent.Maximum = 100        'Use percent rather than counters
                ProgressCurrent.Value = 5


                Try

                    'Connect the command connection and log in
                    If Not GPLComm.IsActive Then
                        LogOperation("Attempting command connection to " & lbControllerList.Items.Item(controller), True)

                        GplConnect(lbControllerList.Items.Item(controller))

                        'Check for command connection
                        If Not GPLComm.IsActive Then

                            'Command Connection failed
                            LogOperation("Connection failed:", True)
                            ErrCount += 1

                            ' Skips every firmware, time and restart step for this controller.
                            GoTo NextControllerEnd
                        End If
                    End If
                Catch ex As Exception

                    LogOperation("Connection Error: " & ex.Message, True)
                    GplDisconnect()
                    ErrCount += 1

                    GoTo NextControllerEnd

                End Try


                ' Step 6.5 GPL Firmware
                '----------------------------------------------    
                If flgGPL = True Then
                    Try

                        Dim objData As New DataIDObj
                        Dim binName As String

                        'Get bin filename from path
                        binName = GetNameFromPath(txtGPL.Text)

                        'Set file name
                        objData.objDataID = 907
                        ' The quotes are part of the value. For a binName of gpl.bin the value
                        ' sent is "/ROMDISK/bin/gpl.bin" with the quotes included.
                        objData.objDataValue = """/ROMDISK/bin/" & binName & """"
                        GPLComm.DataIdPut(objData)

                        'Set update
                        LogOperation("Updating GPL: " & binName & " Please Stand By ...", True)

                        objData.objDataID = 906
                        ' The only difference from the FPGA request is this value: 2 here, 1
                        ' there.
                        objData.objDataValue = "2"
                        GPLComm.DataIdPut(objData)

                        ' Polls once a second until the value reads back as the exact string "0".
                        ' There is no timeout, so only a reply of "0" or an exception ends the
                        ' wait.
                        While True

                            objData.objDataID = 906
                            GPLComm.DataIdGet(objData)

                            If objData.objDataValue = "0" Then Exit While

                            ' Stops at 95 (5 plus nine steps of 10), so the controller bar never
                            ' passes its maximum of 100.
                            If ProgressCurrent.Value <= 90 Then
                                ProgressCurrent.Value += 10
                                ProgressTotal.Value += 10
                            End If


                            'Delay
                            Thread.Sleep(1000)
                            ' The form stays painted and responsive while the UI thread sleeps
                            ' between polls.
                            Application.DoEvents()

                        End While

                        'Flash progress status 910

                        While True

                            objData.objDataID = 910
                            GPLComm.DataIdGet(objData)

                            If objData.objDataValue = "0" Then Exit While

                            If ProgressCurrent.Value <= 90 Then
                                ProgressCurrent.Value += 10
                                ProgressTotal.Value += 10
                            End If


                            'Delay
                            Thread.Sleep(1000)
                            Application.DoEvents()

                        End While

                        LogOperation("Firmware Updating Complete ", True)
                        LogOperation("", True)

                        'Increment total progress to account for the 100 increments in controller progresss
                        ProgressTotal.Value += (100 - ProgressCurrent.Value)

                    Catch ex As Exception
                        LogOperation("Firmware Update Failed: " & ex.Message, True)
                        ' Once disconnected, the later steps for this controller have no active
                        ' command connection.
                        GplDisconnect()
                        ErrCount += 1

                    End Try
                End If

                'If fatal error occurred then abort
                If isInstallCancel Then
                    isInstallOk = False
                    LogOperation("Update Failed", True)
                    MessageBox.Show("The update has failed or aborted.  ", "Update Failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ErrCount += 1
                    Exit For

                Else
                    isInstallOk = True
                End If


                ' Step 6.5.1 FPGA Firmware
                '----------------------------------------------

                If flgFPGA = True Then

                    Try
                        ' The bar is reset because the GPL update may have left it near 100.
                        ProgressCurrent.Maximum = 100        'Use percent rather than counters
                        ProgressCurrent.Value = 5

                        Dim objData As New DataIDObj
                        Dim binName As String

                        'Get bin filename from path
                        binName = GetNameFromPath(txtFPGA.Text)

                        'Set file name
                        objData.objDataID = 907
                        objData.objDataValue = """/ROMDISK/bin/" & binName & """"
                        GPLComm.DataIdPut(objData)

                        'Set update

                        LogOperation("Updating FPGA: " & binName & " Please Stand By ...", True)

                        objData.objDataID = 906
                        objData.objDataValue = "1"
                        GPLComm.DataIdPut(objData)

                        While True

                            objData.objDataID = 906
                            GPLComm.DataIdGet(objData)

                            If objData.objDataValue = "0" Then Exit While

                            If ProgressCurrent.Value <= 90 Then
                                ProgressCurrent.Value += 10
                                ProgressTotal.Value += 10
                            End If

                            'Delay
                            Thread.Sleep(1000)
                            Application.DoEvents()

                        End While

                        'Flash progress status 910
                        While True

                            objData.objDataID = 910
                            GPLComm.DataIdGet(objData)

                            If objData.objDataValue = "0" Then Exit While


                            If ProgressCurrent.Value <= 90 Then
                                ProgressCurrent.Value += 10
                                ProgressTotal.Value += 10
                            End If

                            'Delay
                            Thread.Sleep(1000)
                            Application.DoEvents()

                        End While

                        LogOperation("Firmware Updating Complete ", True)
                        LogOperation("", True)

                    Catch ex As Exception
                        LogOperation("Firmware Update Failed: " & ex.Message, True)
                        GplDisconnect()
                        ErrCount += 1

                    End Try
                End If

                'If fatal error occurred then abort
                If isInstallCancel Then
                    isInstallOk = False
                    LogOperation("Update Failed", True)
                    MessageBox.Show("The update has failed or aborted.  ", "Update Failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ErrCount += 1
                    Exit For

                Else
                    isInstallOk = True
                End If

                ' Step 7  Set Controller time if requested
                '-------------------------------------------------------
                If chkSetTime.Checked Then
                    Try

                        'Provide status message
                        LogOperation("Set Controller Time:  " & GetGPLTime(), True)

                        'Execute setup command
                        Dim ObjResponse As MessageObj = GPLComm.SendCmd("pc(121,1,1,0)=""" & GetGPLTime() & """")


                        If ObjResponse IsNot Nothing Then
                            LogOperation("Set Time REPLY: " & ObjResponse.objStatusDesc, True)
                        Else
                            LogOperation("Set Time DONE:  ", True)
                        End If
                    Catch ex As Exception
                        LogOperation("Set Time Error: " & ex.Message, True)
                        ErrCount += 1

                    End Try
                End If

                ' Step 8 - Check for console console commands in installing vision
                '----------------------------------------------------------
                If rbConsoleEnd.Checked = True Then
                    Try
                        GplConsoleCmd()
                    Catch ex As Exception
                        LogOperation("Console Command Error: " & ex.Message, True)
                        ErrCount += 1

                    End Try
                End If


                ' Step 9 - Restart application if required
                '----------------------------------------------

                If flgRestart Then
                    Try
                        ProgressCurrent.Maximum = 100        'Use percent rather than counters
                        ProgressCurrent.Value = 5

                        Dim objResponse As MessageObj

                        'Stopping the projects
                        LogOperation("Stopping All Threads.  Please Stand By ...", True)

                        ' Stop, unload, load, compile, then start. Running the project directly
                        ' with start -all can cause unloaded project errors.
                        objResponse = GPLComm.SendCmd("stop -all")

                        'The stop -all command has no response.
                        'This code has been added just in case further changes
                        If objResponse IsNot Nothing Then
                            LogOperation(objResponse.objData, True)
                        End If

                        If ProgressCurrent.Value <= 90 Then
                            ProgressCurrent.Value += 10
                            ProgressTotal.Value += 10
                        End If

                        'Add delay
                        Application.DoEvents()
                        ' Pauses one second between stop and unload. There is no pause after
                        ' unload.
                        Thread.Sleep(1000)

                        'Unload the all projects in memory
                        '---------------------------------------
                        LogOperation("Unload all projects in memory.", True)
                        objResponse = GPLComm.SendCmd("unload -all")

                        'The unload -all command has no response.
                        'This code has been added just in case further changes
                        'Occur.
                        If objResponse IsNot Nothing Then
                            LogOperation(objResponse.objData, True)
                        End If

                        If ProgressCurrent.Value <= 90 Then
                            ProgressCurrent.Value += 10
                            ProgressTotal.Value += 10
                        End If

                        'Add delay
                        Application.DoEvents()

                        'Load The selected project.  Only load the project and compile before starting
                        'Starting the project with the start -all command can cause unloaded project errors
                        '------------------------------------------------------------------------------------------

                        'Loading the project
                        '----------------------------------
                        LogOperation("Loading Project: \flash\projects\" & txtProjectName.Text, True)
                        ' txtProjectName must hold just the project name. The load uses it under
                        ' \flash\projects, while compile and start use it bare.
                        objResponse = GPLComm.SendCmd("load \flash\projects\" & txtProjectName.Text)
                        If objResponse IsNot Nothing Then LogOperation(objResponse.objData, True)

                        If ProgressCurrent.Value <= 90 Then
                            ProgressCurrent.Value += 10
                            ProgressTotal.Value += 10
                        End If

                        'Compile the project 
                        '--------------------------------------------
                        LogOperation("Compiling Project: " & txtProjectName.Text, True)
                        objResponse = GPLComm.SendCmd("compile " & txtProjectName.Text)
                        If objResponse IsNot Nothing Then LogOperation(objResponse.objData, True)

                        If ProgressCurrent.Value <= 90 Then
                            ProgressCurrent.Value += 10
                            ProgressTotal.Value += 10
                        End If

                        'Starting the project
                        '--------------------------
                        LogOperation("Starting Project: " & txtProjectName.Text, True)
                        ' Start does not wait for a reply, so the log does not confirm that the
                        ' project is running.
                        objResponse = GPLComm.SendCmdNoWait("start " & txtProjectName.Text)
                        If objResponse IsNot Nothing Then LogOperation(objResponse.objData, True)

                        If ProgressCurrent.Value <= 90 Then
                            ProgressCurrent.Value += 10
                            ProgressTotal.Value += 10
                        End If

                    Catch ex As Exception
                        LogOperation("Restart Error: " & ex.Message, True)
                        ErrCount += 1

                    End Try
                End If

                ' Step 9.5  -  Track Flash Write Time
                '----------------------------------------------------------------

                mFlashStart = Now
                ' Polls with no delay until the value reads "0", and it is read once even when no
                ' firmware was updated. On an error the elapsed time is still logged, up to the
                ' failure.
                Try
                    Dim Data As New DataIDObj

                    Do
                        Data.objDataID = 910
                        GPLComm.DataIdGet(Data)
                    Loop While Data.objDataValue <> "0"

                Catch ex As Exception
                    LogOperation("Error reading flash wait time", True)
                End Try

                mElapsed = Now.Subtract(mFlashStart)
                LogOperation("Flash wait time  " + mElapsed.ToString, True)

                ' The connection must be closed here. The next controller connects only when none
                ' is active and would otherwise reuse this one.
                GplDisconnect()

                'If fatal error occurred then abort
                If isInstallCancel Then
                    isInstallOk = False
                    LogOperation("Update Failed", True)
                    MessageBox.Show("The update has failed or aborted.  ", "Update Failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ErrCount += 1
                    Exit For
                Else
                    isInstallOk = True
                End If

            End If

            ' Fills the controller bar however far the steps above moved it.
            ProgressCurrent.Value = ProgressCurrent.Maximum

            ' END command processing
            '##########################################################################

NextControllerEnd:

            isConnected = False
        Next controller

        'Update Free Space
        UpdateFreeSpace()

        'Disconnect Vision Connection
        GplDisconnect()

        ''End Restart
        mEndTime = Now
        LogOperation("End of update at " + mEndTime.ToString, True)
        mElapsed = mEndTime.Subtract(mStartTime)
        LogOperation("Elapsed time     " + mElapsed.ToString, True)

        'Set progress bar to 100 percent
        ProgressTotal.Value = ProgressTotal.Maximum

        'Display reboot message
        If rebootNeeded Or flgFPGA Or flgPacFiles Or flgGPL Then
            ' Any controller in the run can have asked for it, so the message lists no controller.
            ' It asks for every updated controller to be power-cycled.
            MessageBox.Show("Some of the updates require that the controller power be cycled." + vbNewLine + "Please cycle power on each controller that has been updated for " + vbNewLine + "the update to take affect.", "Reboot Required!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Sends each console command in list order and logs each reply. The function has no Return, so
    ''' it always returns 0.
    ''' </summary>
    Private Function GplConsoleCmd() As Integer

        Dim objResponse As MessageObj
        Dim strResponse As String
        Dim idx As Integer
        Dim counter As Integer

        If lbConsole.Items.Count > 0 Then
            LogOperation("Performing Console Commands. Please Stand By ...", True)

            For counter = 0 To lbConsole.Items.Count - 1
                'Show the command unless "show response only" is selected
                If (chkShowResponseOnly.Checked = False) Then LogOperation("Command SEND:  " & lbConsole.Items.Item(counter), True)

                'Console commands can contain equal signs
                objResponse = GPLComm.SendCmd(lbConsole.Items.Item(counter))
                If objResponse IsNot Nothing Then

                    'Adding support for commands containing equal sign
                    'The message distorts the command, so it must be parsed
                    ' InStr is 1-based. For a reply of a=5, idx is 2, the text before is a and the
                    ' text after is 5, and the line logged is a,=,5.
                    idx = InStr(1, objResponse.objData, "=")

                    If idx > 0 Then
                        ' Substring is 0-based, so idx - 1 is the length of the text before the
                        ' first equal sign.
                        strResponse = objResponse.objData.Substring(0, idx - 1)

                        'Commas are required to hind the log area
                        strResponse &= ",=,"
                        strResponse &= objResponse.objData.Substring(idx)
                        LogOperation(strResponse, False)
                    Else
                        strResponse = objResponse.objData
                        LogOperation("Command REPLY: " & strResponse, True)
                    End If

                Else
                    LogOperation("Command DONE:  ", True)
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Returns 0 on success and -1 on any failure. Callers treat any negative value as failure.
    ''' </summary>
    Private Function FTPInitialize(ByVal ipAddr As String) As Integer

        'Connect to target device
        Try

            'Close any existing connection
            Try

                ' An error when closing is ignored because there may be no earlier connection to
                ' close.
                ftp.QuitImmediately()
            Catch ex As Exception

            End Try

            'Set the ipAddress
            ipAddress = ipAddr

            ' ipAddress is updated before the connect, so it holds the new address even when the
            ' connect fails.
            ftp.RemoteHost = ipAddr

            ftp.Connect()
            ftp.Login(userName, userPassword)
            ' Passive mode and binary type take effect for the transfers that follow, so setting
            ' them after Connect is enough.
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            isConnected = True
        Catch
            isConnected = False
            Return -1
        End Try

        Return 0

    End Function


    ''' <summary>
    ''' File.CreateText overwrites any existing file. A write error is shown to the user and returns
    ''' -1; otherwise 0 is returned.
    ''' </summary>
    Private Function GPLSaveLog(ByVal FileName As String) As Integer
        Dim tsw As StreamWriter = Nothing
        Try
            tsw = File.CreateText(FileName)
            tsw.Write(LogGlobal)
            tsw.Close()
        Catch ex As Exception
            ' Closes the writer when the write failed after the file was opened.
            If tsw IsNot Nothing Then tsw.Close()
            MessageBox.Show(ex.Message, "Save Log Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function

End Class
