' Drives a wizard that installs a Guidance web application onto a controller and then sets how the
' controller starts. The user picks a .gwa script, which GPLBuildProcess parses into the shared
' gProcess list of copy, folder and remove commands, and then enters the controller address.
' Entering the install page opens a Communications link on port 1402. The install button uses a
' separate FTP session to fetch any script already on the controller, uninstall what it lists, and
' then upload the new script and its files. isInstallOk and isInstallCancel carry the outcome
' between the install routines, the cancel button and UpdateConditionals, which gates each page's
' Next button, and the last page writes startup settings through DataIdPut.
Imports System.IO
Imports TcpGplEdit
Imports EnterpriseDT.Net.Ftp
Imports GDSCommon
Imports System.Diagnostics
Imports System.Reflection

Partial Public Class Form1

    Public Enum WizSteps
        Welcome = 0
        EnterINFfileName = 1
        EnterIPaddress = 2
        InstallApplication = 3
    End Enum


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        initForm()
    End Sub

    Private Sub initForm()
        ' The version label combines the assembly's FileVersion and its Comments field on two
        ' lines, followed by the executable's last write date in long month, day, year form; if
        ' the date can't be read, sDate stays empty and only the version is shown.
        Dim sVersion As String = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion & _
                      vbCrLf & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).Comments
        Dim sDate As String = ""
        Try
            Dim dat As DateTime
            dat = Directory.GetLastWriteTime(Application.ExecutablePath)
            sDate = dat.ToString("MMMM d, yyyy")
        Catch ex As System.Exception
        End Try

        lblVersion.Text = "Version " + sVersion + vbCrLf + sDate

        ' Setup System to use OEM settings ?
        If GDSIsOEM() Then

            ' Get welcome page splah screen from setup directory
            Try
                ' Each OEM resource is loaded in its own Try, so a missing or unreadable file only
                ' leaves that one default image or icon in place while the others are still
                ' applied.
                Dim img As Image
                Dim sPath As String = GDSSharedPath() + "Oem\oem_logo_small.jpg"
                img = Image.FromFile(sPath)
                WizardWelcomePage1.WatermarkImage = img
            Catch ex As Exception
            End Try

            ' Get AppWizard application icon 
            Try
                Dim img As Icon
                Dim sPath As String = GDSSharedPath() + "Oem\oem_logo.ico"
                img = New Icon(sPath)
                Me.Icon = img
            Catch ex As Exception
            End Try

            ' Get Customer Controller Icon file 
            Try
                ' Replace default controller interior icon with OEM controller image
                Dim img As Image
                Dim sPath As String = GDSSharedPath() + "Oem\oem_controller.ico"
                img = Image.FromFile(sPath)
                ' pages 1 thur 5
                For Each page As ActiproSoftware.Wizard.WizardPage In Wizard1.Pages
                    ' The welcome page keeps its watermark; every other page in Wizard1 gets the
                    ' OEM controller image as its header.
                    If page IsNot WizardWelcomePage1 Then
                        page.InteriorPageHeaderImage = img
                    End If
                Next

            Catch ex As Exception

            End Try


        End If

    End Sub

    ''' <summary>
    ''' The chosen script is parsed right away so its description appears on the page, and gProcess
    ''' holds those commands until the install rebuilds them from the same path.
    ''' </summary>
    Private Sub btnBrowseInf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseInf.Click
        With Me.OpenFileDialog1
            .CheckFileExists = True
            .ShowReadOnly = False
            .Filter = "Guidance Web Application Files (*.gwa)|*.gwa|All Files|*.*"
            .FilterIndex = 1
            .Title = "Open Guidance Application Information File."
            If txtFileInfo.Text.Length > 0 Then
                .InitialDirectory = txtFileInfo.Text
            End If
            If (.ShowDialog() = DialogResult.OK) Then
                txtFileInfo.Text = .FileName

                ' set global data

                gProcess = GPLBuildProcess(txtFileInfo.Text)
                lblInformation.Text = gProcess.Description

            End If
        End With
        ' Next is enabled here even when the dialog was cancelled, as long as a path was already
        ' in the box.
        If txtFileInfo.Text.Length > 0 Then
            WizSelectFile.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
        End If
    End Sub

    ''' <summary>
    ''' Keeps the file page's Next button in step with the text box, including when the text is set
    ''' from the command line in Form1_Activated.
    ''' </summary>
    Private Sub txtFileInfo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileInfo.TextChanged
        If txtFileInfo.Text.Length > 0 Then
            WizSelectFile.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
        Else
            WizSelectFile.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
        End If
    End Sub

    ''' <summary>
    ''' Each page change re-runs the page checks, which is also where the controller connection is
    ''' opened on entering the install and startup pages.
    ''' </summary>
    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.SelectionChanged
        UpdateConditionals()
    End Sub

    ''' <summary>
    ''' Any non-empty text enables Next on the IP page; UpdateConditionals re-checks whichever page
    ''' is currently selected.
    ''' </summary>
    Private Sub txtIP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP.TextChanged
        UpdateConditionals()
    End Sub

#Region " Wizard conditionals "

    ''' <summary>
    ''' Applies the rules for the selected page only; the four If blocks test different pages, so at
    ''' most one of them runs.
    ''' </summary>
    Private Sub UpdateConditionals()
        If Wizard1.SelectedPage Is Me.WizSelectFile Then
            If txtFileInfo.Text.Length > 0 Then
                WizSelectFile.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
            Else
                WizSelectFile.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
            End If
        End If

        If Wizard1.SelectedPage Is Me.WizSetIP Then
            If txtIP.Text.Length > 0 Then
                WizSetIP.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
            Else
                WizSetIP.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
            End If
        End If

        If Wizard1.SelectedPage Is Me.WizInstall Then
            ' GPLComm is created on first use and reused across pages; a connection that is
            ' already active is left as it is, so returning to this page doesn't reconnect.
            If GPLComm Is Nothing Then
                GPLComm = New Communications
            End If
            If Not GPLComm.IsActive Then
                Try
                    Dim port As String = "1402"
                    If GPLComm.Connect(txtIP.Text, port) = True Then
                        GPLComm.KeepAlive = True
                    End If
                Catch ex As Exception
                    ' On failure the wizard is held on the install page, and Next still follows
                    ' isInstallOk below.
                    MessageBox.Show(ex.Message + ControlChars.CrLf + "Make sure GDE is not connected to this controller and try again.", "Connection Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Wizard1.SelectedPage = Me.WizInstall
                End Try
            End If
            ' has installation completed or aborted ?
            If isInstallOk = True Then
                ' isInstallOk is set only by GPLInstallApplication, so Next is enabled here after
                ' a completed install and disabled again once a new install starts.
                WizInstall.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]
            Else
                WizInstall.NextButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[False]
            End If
            ' Free flash is shown only while the Communications link is active; otherwise the
            ' label is blanked.
            UpdateFreeSpace()
        End If

        If Wizard1.SelectedPage Is Me.WizStartup Then
            ' Re-enables the write button each time this page is shown, since btnSetStartup_Click
            ' disables it after use.
            btnSetStartup.Enabled = True
            If GPLComm Is Nothing Then
                GPLComm = New Communications
            End If
            If Not GPLComm.IsActive Then
                Try
                    Dim port As String = "1402"
                    If GPLComm.Connect(txtIP.Text, port) = True Then
                        GPLComm.KeepAlive = True
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message + ControlChars.CrLf + "Make sure GDE is not connected to this controller and try again.", "Connection Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' A failed connection here sends the user back to the install page instead of
                    ' leaving them on the startup page.
                    Wizard1.SelectedPage = Me.WizInstall
                End Try
            End If
            ' The radio buttons are refreshed from the controller only when connected; otherwise
            ' they keep their previous state.
            If GPLComm.IsActive Then
                Dim did As Communications.DataIDObj = New Communications.DataIDObj
                did.objDataID = 205 ' controller startup autorun value
                GPLComm.DataIdGet(did)
                ' Only the exact string "0" selects manual start; any other value, including an
                ' empty one, selects auto start.
                If did.objDataValue = "0" Then
                    rbAutoStart.Checked = False
                    rbManualStart.Checked = True
                Else
                    rbAutoStart.Checked = True
                    rbManualStart.Checked = False
                End If
                did.objDataID = 460 ' boot from standard Web interface this time outh.
                GPLComm.DataIdGet(did)
                ' As with the autorun value, "0" selects the standard page and anything else
                ' selects the web application.
                If did.objDataValue = "0" Then
                    rbShowWebApplication.Checked = False
                    rbShowStandardPage.Checked = True
                Else
                    rbShowWebApplication.Checked = True
                    rbShowStandardPage.Checked = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' GetFreeFlash returns 0 on success and fills Value; the figure is divided by 1000, so 123456
    ''' shows as 123.456 KBytes, and anything under 50000 (under 50 KBytes) is highlighted in
    ''' yellow.
    ''' </summary>
    Private Sub UpdateFreeSpace()
        Dim Value As Integer
        Dim Total As Integer
        If GPLComm.IsActive Then
            If GPLComm.GetFreeFlash(Value, Total) = 0 Then
                lblFree.Text = "Available Flash Space: " & CStr(Value / 1000) & " KBytes."
                If Value < 50000 Then
                    lblFree.BackColor = Color.Yellow
                Else
                    lblFree.BackColor = Me.BackColor
                End If
            Else
                ' A non-zero result clears the label so no stale value stays on screen.
                lblFree.Text = ""
                lblFree.BackColor = Me.BackColor
            End If
        Else
            lblFree.Text = ""
            lblFree.BackColor = Me.BackColor
        End If
    End Sub

#End Region

#Region " Install Web application "

    ''' <summary>
    ''' The button text doubles as the install state. While GPLInstallApplication runs, the text
    ''' reads Cancel Install, and because LogOperation calls Application.DoEvents, a second click is
    ''' handled mid-install and takes the Else branch.
    ''' </summary>
    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click

        If btnInstall.Text <> "Cancel Install" Then

            ' Install selected web application to the controller
            Dim msg As String = "The operation will install the selected Guidance Web application " + vbCrLf
            msg += "on the controller. " + vbCrLf
            msg += "If you have not backed up the controller, please abort this  " + vbCrLf
            msg += "operation and back up the contents of the flash using the " + vbCrLf
            msg += "standard web interface." + vbCrLf + vbCrLf
            msg += "Okay to continue with the installation?"

            If MessageBox.Show(Me, msg, "Continue?", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                ' The text is changed before the install starts so that a click during it is seen
                ' as a cancel request.
                btnInstall.Text = "Cancel Install"
                GPLInstallApplication()
                ' Runs after the install returns, restoring the button even if a cancel click had
                ' disabled it.
                btnInstall.Text = "Install Application"
                btnInstall.Enabled = True
            End If
        Else
            ' The install loops poll isInstallCancel between files and commands, so the stop takes
            ' effect after the current transfer; the button stays disabled until the install
            ' routine returns.
            isInstallCancel = True
            btnInstall.Text = "Install Application"
            btnInstall.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 once the FTP session is connected and -1 on any failure; isConnected records the
    ''' result for GPLInstallProcess and GPLUnInstallProcess, which refuse to run without it.
    ''' </summary>
    Private Function FTPInitialize(ByVal ipAddr As String) As Integer

        Try
            ' Any previous session is dropped first, and errors are ignored when none is open, so
            ' the install can be repeated.
            Try
                ftp.QuitImmediately()
            Catch ex As Exception
            End Try
            ftp.RemoteHost = txtIP.Text
            ftp.Connect()
            ' Passive mode and binary transfers are set after connecting and apply to every later
            ' transfer in the session.
            ftp.ConnectMode = FTPConnectMode.PASV
            ftp.TransferType = FTPTransferType.BINARY
            isConnected = True
        Catch ex As Exception
            isConnected = False
            Return -1
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Reads the whole script and splits it into lines on LF; Trim removes any trailing CR, and
    ''' keywords match regardless of case. For example, "Copy | images" becomes a Copy item with
    ''' pData "images", while description and project lines set fields instead of adding commands.
    ''' Blank lines and unknown keywords are skipped. The file is opened outside the Try, so an open
    ''' failure reaches the caller instead of marking the result invalid.
    ''' </summary>
    Private Function GPLBuildProcess(ByVal FileName As String) As GuidanceInstall
        Dim process As New GuidanceInstall
        Dim sData As String
        Dim fstream As StreamReader
        fstream = File.OpenText(FileName)
        sData = fstream.ReadToEnd()
        fstream.Close()

        Try
            process.PcFolder = GetPathFromName(FileName)
            process.InstallFile = GetNameFromPath(FileName)

            Dim args() As String = sData.Split(vbLf.ToCharArray())
            For iLoop As Integer = 0 To args.Length - 1
                Dim data() As String
                data = args(iLoop).Split("|"c)
                ' A known keyword with no "|" makes data(1) out of range, which the Catch turns
                ' into isValid = False.
                Select Case data(0).Trim.ToLower
                    Case "copy"
                        Dim action As New ProcessItem
                        action.pCmd = ProcessType.Copy
                        action.pData = data(1).Trim
                        process.Commands.Add(action)
                    Case "folder"
                        Dim action As New ProcessItem
                        action.pCmd = ProcessType.Folder
                        action.pData = data(1).Trim
                        process.Commands.Add(action)
                    Case "remove"
                        Dim action As New ProcessItem
                        action.pCmd = ProcessType.Remove
                        action.pData = data(1).Trim
                        process.Commands.Add(action)
                    Case "description"
                        process.Description = data(1).Trim
                    Case "project"
                        process.StartupProject = data(1).Trim
                End Select
            Next
            ' isValid is set before the progress range, so the Catch below still resets it if
            ' setting the range throws.
            process.isValid = True
            ' if successful, process will be valid.
            ProgressTotal.Minimum = 0
            ' ProgressTotal is sized from the script parsed most recently, so values 0 to Count-1
            ' match the per-command step in the install and uninstall loops. With no commands the
            ' maximum would be -1, which ProgressBar rejects, so the script is left invalid.
            ProgressTotal.Maximum = process.Commands.Count - 1
        Catch ex As Exception
            process.isValid = False
        End Try

        Return process
    End Function

    ''' <summary>
    ''' First uploads the script itself as \flash\GWinstall.gwa, so a later run of
    ''' GPLInstallApplication can find and uninstall this application, then walks the commands in
    ''' file order. Returns -1 for an invalid script, no FTP connection or a failed upload, and
    ''' otherwise the value of the last FTP call.
    ''' </summary>
    Private Function GPLInstallProcess(ByVal WebProcess As GuidanceInstall) As Integer
        Dim rtn As Integer = 0
        Dim strMsg As String
        Dim sTitle As String

        Dim counter As Integer = 0
        Dim total As Integer = 0

        ProgressCurrent.Minimum = 0

        If WebProcess.isValid = False Then
            strMsg = "Installation script not valid."
            MessageBox.Show(Me, strMsg, "Invalid Operation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If
        If isConnected = False Then
            strMsg = "Not connected to Guidnace Controller"
            MessageBox.Show(Me, strMsg, "No Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If

        sTitle = "Installing: " & WebProcess.Description
        LogOperation(sTitle, False, False)

        ' If this first upload fails, nothing else is attempted.
        rtn = FtpPutDirect((WebProcess.PcFolder + WebProcess.InstallFile), "\flash\GWinstall.gwa")
        If rtn < 0 Then
            LogOperation(" - Operation Failed", True, False)
            rtn = -1
            GoTo end_of_install
        End If

        LogOperation(" - Success", True, False)

        For Each item As ProcessItem In WebProcess.Commands
            If isInstallCancel Then
                Exit For
            End If
            ' Value is set before counting, so with three commands the bar shows 0, 1 and 2,
            ' reaching the maximum of Count-1 on the last one.
            Me.ProgressTotal.Value = total
            total = total + 1
            ' Remove commands match no Case here and are only counted for progress.
            Select Case item.pCmd
                ' A folder that can't be created is logged and the install carries on.
                Case ProcessType.Folder
                    sTitle = "Creating: " & item.pData
                    LogOperation(sTitle, False, False)
                    Try
                        rtn = FtpAddFolder("flash\" & item.pData)
                        LogOperation(" - Success ", True, False)
                        UpdateFreeSpace()
                    Catch ex As Exception
                        LogOperation(" - Failed (dir may exist)", True, False)
                    End Try

                Case ProcessType.Copy
                    Dim List() As String
                    ' Lists the files in the local folder named by the copy line, relative to the
                    ' script's folder. Each file is then passed to FtpPutDirect with that folder,
                    ' the same relative folder under \flash, and its name; for example,
                    ' copy|images sends PcFolder\images\ and \flash\images\.
                    List = GetFileDirectory(Resource.PClocal, WebProcess.PcFolder & item.pData)
                    If List IsNot Nothing AndAlso List.Length > 0 Then
                        counter = 0
                        Me.ProgressCurrent.Maximum = List.Length - 1
                        For iLoop As Integer = 0 To List.Length - 1
                            If isInstallCancel Then
                                ' A cancel here skips the rest of the script, whereas the check at
                                ' the top of the outer loop is reached only between commands.
                                GoTo end_of_install
                            End If
                            Dim obj As String
                            obj = item.pData & "\" & List(iLoop)
                            sTitle = "Installing: " & obj
                            LogOperation(sTitle, False, False)

                            rtn = FtpPutDirect((WebProcess.PcFolder + item.pData + "\"), "\flash\" & item.pData + "\", List(iLoop))
                            If rtn < 0 Then
                                LogOperation(" - Operation Failed", True, False)
                                rtn = -1
                                ' Any failed file ends the whole install with -1, which
                                ' GPLInstallApplication treats as a cancelled install.
                                GoTo end_of_install
                            End If
                            LogOperation(" - Success", True, False)

                            Me.ProgressCurrent.Value = counter
                            counter = counter + 1
                            UpdateFreeSpace()
                        Next
                    End If
            End Select
        Next

' All exits pass through here to hide the status dialog, whether the install finished normally,
' was cancelled or failed.
end_of_install:
        dlgStt.Hide()

        Return rtn
    End Function

    ' uninstall applicaiton files listed in the WebProgress.
    Private Function GPLUnInstallProcess(ByVal WebProcess As GuidanceInstall) As Integer
        ' Only Remove commands are acted on: each deletes the files listed in that folder on the
        ' controller's flash, then the folder itself. An error on one command is logged and the
        ' next command is tried, so the result is 0 whenever the script is valid and FTP is
        ' connected.
        Dim strMsg As String
        Dim sTitle As String

        Dim counter As Integer = 0

        ProgressCurrent.Minimum = 0

        If WebProcess.isValid = False Then
            strMsg = "Installation script not valid."
            MessageBox.Show(Me, strMsg, "Invalid Operation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If
        If isConnected = False Then
            strMsg = "Not connected to Guidnace Controller"
            MessageBox.Show(Me, strMsg, "No Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End If

        For Each item As ProcessItem In WebProcess.Commands
            If isInstallCancel Then
                Exit For
            End If
            Me.ProgressTotal.Value = counter
            counter = counter + 1
            Select Case item.pCmd
                Case ProcessType.Remove
                    sTitle = "Removing: " & item.pData
                    LogOperation(sTitle, False, False)
                    Try
                        Dim List() As String
                        List = GetFileDirectory(Resource.RemoteFlash, "flash/" & item.pData)
                        ' Value is reset before Maximum is lowered so that it never sits above the
                        ' new maximum.
                        Me.ProgressCurrent.Value = 0
                        Me.ProgressCurrent.Maximum = 0
                        If List IsNot Nothing Then
                            Me.ProgressCurrent.Maximum = List.Length - 1
                            ' empty the folder first (we can not delete files from local Guidance Flash Applications folder)
                            For iLoop As Integer = 0 To List.Length - 1
                                If isInstallCancel Then
                                    GoTo end_of_uninstall
                                End If
                                FtpRemoveFile("flash\" & item.pData & "\" & List(iLoop), False)
                                Me.ProgressCurrent.Value = iLoop
                            Next
                        End If
                        ' remove the subfolder
                        FtpRemoveFolder("flash\" & item.pData, False)
                        LogOperation(" - Success", True, False)
                    Catch ex As Exception
                        LogOperation(" - Failed (may not be present)", True, False)
                    End Try
            End Select

            ' Free space is refreshed after every command, whatever its type.
            UpdateFreeSpace()
        Next

end_of_uninstall:
        dlgStt.Hide()

        Return 0
    End Function

    ' Show the operation information in both the output test box and lable information box
    Public Function LogOperation(ByVal information As String, ByVal NewLine As Boolean, ByVal Clear As Boolean) As Integer
        ' Callers pair calls: the first writes an action title without a newline, and the second
        ' appends the result and ends the line, so each step shows as one line such as "Creating:
        ' images - Success ". Clear wipes the log before writing.
        If Clear Then
            Me.txtFileData.Clear()
        End If
        txtFileData.AppendText(information)
        If NewLine Then
            txtFileData.AppendText(vbNewLine)
        End If
        lblOperation.Text = information
        ' DoEvents repaints the log during long transfers and lets the Cancel Install click be
        ' processed while an install loop is running.
        Application.DoEvents()

    End Function

    ' Install Web Wizard selected application to the Guidance Controller
    Private Sub GPLInstallApplication()
        ' Runs the full sequence: connect FTP, look for a script already on the controller, offer
        ' to uninstall it, then install the chosen script. The outcome is left in isInstallOk, and
        ' UpdateConditionals is called at the end to set the Next button from it.
        Dim rtn As Integer = 0
        Dim Process As GuidanceInstall

        ' setup inital conditions to begin installation process.
        isInstallOk = False
        isInstallCancel = False

        Try

            LogOperation("Connecting to " + Me.txtIP.Text, False, True)

            ' This FTP session is separate from the Communications link, although both use the
            ' address in txtIP.
            If FTPInitialize(Me.txtIP.Text) <> 0 Then
                LogOperation(" Failed, operation Aborted", True, False)
                Exit Sub
            Else
                LogOperation(" , Success", True, False)
            End If

            ' save away currently installed INF install file to the temporary work folder.
            rtn = FtpGetDirect((AppPath + "Gtmp.gwa"), "flash/GWinstall.gwa")
            ' A non-zero result means no script could be fetched; this is treated as nothing
            ' installed, and the install proceeds.
            If rtn = 0 Then
                Process = GPLBuildProcess(AppPath + "Gtmp.gwa")
                ' If the downloaded script doesn't parse, it is ignored and the install goes ahead
                ' without uninstalling.
                If Process.isValid Then
                    LogOperation("Installed Application: " + Process.Description, True, True)
                    If MessageBox.Show(Process.Description + vbCrLf + "Web application already installed. " + vbCrLf + "Okay to uninstall this application?" _
                                , "Uninstall Current?", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                        UpdateFreeSpace()
                        ' uninstall installed application.
                        LogOperation("Uninstalling Application: " + Process.Description, True, True)
                        GPLUnInstallProcess(Process)
                    Else
                        MessageBox.Show("Installation Aborted")
                        isInstallCancel = True
                        ' Declining the uninstall cancels the whole install and jumps past the
                        ' temporary file delete.
                        GoTo end_of_proc
                    End If
                End If

            End If
            Try
                ' The temporary copy is only needed for the uninstall; an error on delete, such as
                ' a missing file, is ignored.
                File.Delete(AppPath & "Gtmp.gwa")
            Catch ex As System.Exception
            End Try

            ' setup process command records to be ready to uploade files.
            gProcess = GPLBuildProcess(txtFileInfo.Text)

            ' if error on install, cancelthe operation.
            If (GPLInstallProcess(gProcess) < 0) Then
                ' gProcess is rebuilt just before the install, which also resets ProgressTotal for
                ' this script after the old script's parse changed it; a failed install then
                ' counts the same as a user cancel.
                isInstallCancel = True
            End If

end_of_proc:
            ' isInstallCancel may have been set here by the Cancel Install button, a declined
            ' uninstall or a failed install.
            If isInstallCancel = False Then
                isInstallOk = True
                LogOperation("", True, False)
                LogOperation("Installation Completed", True, False)
            Else
                isInstallOk = False
                LogOperation("", True, False)
                LogOperation("Installation Failed", True, False)
                MessageBox.Show("The installation has failed or aborted.  Please try installating the application again before going to the next step.", "Installation Failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
            LogOperation("", False, False)
            Me.ProgressCurrent.Value = 0
            ' Re-applies the install page's rules so that Next reflects isInstallOk.
            UpdateConditionals()

        Catch ex As EnterpriseDT.Net.Ftp.FTPException
            ' FTP errors show the server reply code. Both catches mark FTP as disconnected, and an
            ' exception raised before the result is decided leaves isInstallOk False.
            dlgStt.Hide()
            MessageBox.Show(ex.Message + ":" + CStr(ex.ReplyCode), "Remote Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            isConnected = False
            Exit Sub
        Catch ex As System.Exception
            dlgStt.Hide()
            MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            isConnected = False
            Exit Sub
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Handles both Cancel and Finish, closing the Communications link and the FTP session before
    ''' closing the form; shutdown errors are ignored so the form still closes.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick, Wizard1.FinishButtonClick

        dlgStt.SetStatus = "Shutting Down ..."
        dlgStt.Show()
        Application.DoEvents()
        ' close down all open connections...
        Try
            If GPLComm IsNot Nothing Then
                If GPLComm.IsActive Then
                    GPLComm.DisConnect()
                    GPLComm = Nothing
                End If
            End If
            If isConnected Then
                isConnected = False
                ftp.QuitImmediately()
            End If
        Catch ex As Exception
        End Try

        dlgStt.Hide()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the startup settings in a fixed order through the Communications link, then, if the
    ''' user agrees, commits them with data ID 901; the link is disconnected afterwards either way.
    ''' </summary>
    Private Sub btnSetStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetStartup.Click
        If GPLComm.IsActive = False Then
            MessageBox.Show(Me, "Controller connection required.", "Not Connected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Disabled to prevent a second write; UpdateConditionals re-enables it when the startup
        ' page is shown again.
        btnSetStartup.Enabled = False
        ' shut GDE off
        Dim did As Communications.DataIDObj = New Communications.DataIDObj
        did.objDataID = 200
        did.objDataValue = "1"
        GPLComm.DataIdPut(did)
        ' shut OFF SmartLinx
        did.objDataID = 202
        did.objDataValue = "1"
        GPLComm.DataIdPut(did)
        ' shut off Web Server
        did.objDataID = 203
        did.objDataValue = "1"
        GPLComm.DataIdPut(did)

        ' set the desired start up project name
        did.objDataID = 206 ' controller startup project
        ' The name comes from the script's project line and is wrapped in quote characters; for
        ' example, project|Demo gives "/flash/projects/Demo" with the quotes included.
        did.objDataValue = CStr(ControlChars.Quote) + "/flash/projects/" + gProcess.StartupProject + ControlChars.Quote
        GPLComm.DataIdPut(did)
        ' set auto start enabled
        did.objDataID = 205 ' controller startup autorun value
        ' The radio buttons map back to the same "1" and "0" values that UpdateConditionals reads.
        If rbAutoStart.Checked Then
            did.objDataValue = "1"
        Else
            did.objDataValue = "0"
        End If
        GPLComm.DataIdPut(did)
        ' set auto start default startup mode.
        did.objDataID = 460 ' boot from standard Web interface this time outh.
        If rbShowWebApplication.Checked Then
            did.objDataValue = "1"
        Else
            did.objDataValue = "0"
        End If
        GPLComm.DataIdPut(did)

        Dim msg As String
        If MessageBox.Show(Me, "Okay to update controller flash?", "Write Flash", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            LogOperation("Updating Flash", True, False)
            dlgStt.SetStatus = "Please Stand By ..."
            dlgStt.Show()
            Application.DoEvents()

            did.objDataID = 901 ' write all values to the flash memory
            did.objDataValue = CStr(1)
            GPLComm.DataIdPut(did)
            System.Threading.Thread.Sleep(2000)
            dlgStt.Hide()
            msg = "Installation Complete." + vbCrLf
            msg += "It is required to re-boot the controller before the application " + vbCrLf
            msg += "can be used."
            MessageBox.Show(Me, msg, "Installation Complete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        GPLComm.DisConnect()

        ' Finish is enabled whether or not the flash write was confirmed.
        WizStartup.FinishButtonEnabled = ActiproSoftware.Wizard.WizardButtonEnabledDefault.[True]

    End Sub


    ''' <summary>
    ''' Activated fires every time the form gains focus, so ReadCommand limits the command-line
    ''' check to once. Argument 0 is the program path, so args(1) is the first user argument and is
    ''' taken as the script path; setting the text also enables Next through
    ''' txtFileInfo_TextChanged.
    ''' </summary>
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' the application file may be passed as a command line argument
        If ReadCommand = True Then
            ReadCommand = False
            If Environment.GetCommandLineArgs.Length > 1 Then
                Dim args() As String = Environment.GetCommandLineArgs
                txtFileInfo.Text = args(1)

                ' setup process command records to be ready to upload files.
                Try
                    ' Unlike the browse button, this path catches parse and open errors, such as a
                    ' missing file, and shows them in a message box.
                    gProcess = GPLBuildProcess(txtFileInfo.Text)
                    lblInformation.Text = gProcess.Description
                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message, "Open Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Else
                txtFileInfo.Text = ""
            End If
            ReadCommand = False
        End If
    End Sub

End Class
