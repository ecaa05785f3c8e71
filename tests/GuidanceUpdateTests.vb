Imports System.IO
Imports System.Reflection
Imports TcpGplEdit
Imports Xunit

''' <summary>
''' Each test builds a GuidanceUpdate or GuidanceAppWizard form and calls its non-public methods by
''' reflection, checking controls, written files, LogGlobal and the error count. The shared
''' ProjectModuleMain fields (ftp, GPLComm, flgGPL) are set by each test before it calls the form,
''' so a test does not depend on what an earlier test left there.
''' </summary>
Public Class GuidanceUpdateTests

    Private Shared Function Run(ByVal target As Object, ByVal method As String, ParamArray args() As Object) As Object
        ' Looks up a non-public instance method by name on the target's runtime type and invokes
        ' it, returning its result, or Nothing for a Sub. An exception inside the method reaches
        ' the test wrapped in a TargetInvocationException, and a misspelt name gives a null lookup
        ' and fails here.
        Return target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    ''' <summary>The arguments for a server of root on host and port, with the controller's user.</summary>
    Private Shared Function FtpArgs(ByVal host As String, ByVal port As String, ByVal root As String, ByVal perm As String) As String
        ' Logs in with the same user and password the form itself uses from ProjectModuleMain. The
        ' tests pass "elr" where the controller must refuse an upload and "elradfmw" where it must
        ' accept one, and pass the literal "{port}" when the server is started through
        ' FtpTestServer.Start.
        Return FtpTestServer.BackslashArgs(host, port, GuidanceUpdate.ProjectModuleMain.userName, GuidanceUpdate.ProjectModuleMain.userPassword, root, perm)
    End Function

    <Fact>
    Public Sub DataSetSavedAndLoadedGivesTheSameDataSet()
        ' Two files let the test save, load into a fresh form, and save again, so that any setting
        ' lost on load shows up as a text difference.
        Dim first As String = Path.GetTempFileName()
        Dim second As String = Path.GetTempFileName()
        ' b is never edited directly, so everything it shows after the load comes from the first
        ' file.
        Using a As New GuidanceUpdate.Form1, b As New GuidanceUpdate.Form1
            a.lbControllerList.Items.Add("127.0.0.1")
            a.lbProjectList.Items.Add("C:\work\Demo")
            a.lbConsole.Items.Add("Show Thread")
            ' A copy entry is stored as the single pipe-joined string the list shows.
            a.lbCopy.Items.Add("CopyToFlash|/flash/a.txt,C:\work\a.txt")
            a.chkFormat.Checked = True
            a.txtBackupFolder.Text = "C:\backup"
            a.chkBackupProjects.Checked = True
            a.chkAddControllerName.Checked = True
            a.chkAddIP.Checked = False
            a.chkAddDateTime.Checked = False
            a.rbConsoleStart.Checked = True
            Run(a, "GPLSaveDataSet", first)
            Run(b, "GPLLoadDataset", first)
            Run(b, "GPLSaveDataSet", second)
            ' Comparing the two files checks every saved setting at once. It is not tied to any
            ' one control.
            Assert.Equal(File.ReadAllText(first), File.ReadAllText(second))
            Assert.Equal("C:\work\Demo", b.lbProjectList.Items(0))
            ' The format setting saved from chkFormat is read back onto chkFormatPrompt of the
            ' loading form.
            Assert.True(b.chkFormatPrompt.Checked)
            ' The naming lines are read in order: the controller name clears IP and date.
            Assert.True(b.chkAddControllerName.Checked)
            Assert.False(b.chkAddIP.Checked)
            Assert.False(b.chkAddDateTime.Checked)
        End Using
        ' The temp files are removed only after both forms are disposed.
        File.Delete(first)
        File.Delete(second)
    End Sub

    <Fact>
    Public Sub GwaScriptIsParsedIntoCommands()
        ' A GUID in "N" form (32 hex digits, no hyphens) gives each run its own folder.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "gwa" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim script As String = Path.Combine(folder, "app.gwa")
        ' Keywords are written in mixed case, and the script also holds a comment line and a blank
        ' line. Exactly three commands are expected back, in file order, so neither of those lines
        ' becomes a command.
        File.WriteAllText(script, "Description|Demo 1.0" & vbCrLf & "folder|web" & vbCrLf & "COPY|web" & vbCrLf &
                          "remove|old" & vbCrLf & "comment|ignored" & vbCrLf & vbCrLf & "project|Demo" & vbCrLf)
        Dim broken As String = Path.Combine(folder, "broken.gwa")
        ' The second line has no "|" separator.
        File.WriteAllText(broken, "description|x" & vbCrLf & "copy" & vbCrLf)
        Using f As New GuidanceAppWizard.Form1
            ' Run returns Object. The assignment converts it to GuidanceInstall implicitly.
            Dim p As GuidanceAppWizard.GuidanceInstall = Run(f, "GPLBuildProcess", script)
            Assert.True(p.isValid)
            Assert.Equal("Demo 1.0", p.Description)
            Assert.Equal("Demo", p.StartupProject)
            ' InstallFile holds only the script's file name, without its folder.
            Assert.Equal("app.gwa", p.InstallFile)
            ' PcFolder ends with a backslash, so a file name can be appended to it directly.
            Assert.EndsWith("\", p.PcFolder)
            ' Commands is a non-generic collection, hence the Cast before the command types are
            ' compared in order.
            Assert.Equal({GuidanceAppWizard.ProcessType.Folder, GuidanceAppWizard.ProcessType.Copy, GuidanceAppWizard.ProcessType.Remove},
                         p.Commands.Cast(Of GuidanceAppWizard.ProcessItem).Select(Function(c) c.pCmd).ToArray())
            ' Index 1 is the Copy command, and its data is the text after the pipe.
            Assert.Equal("web", CType(p.Commands(1), GuidanceAppWizard.ProcessItem).pData)
            ' A command with no "|" makes the whole script invalid.
            Assert.False(CType(Run(f, "GPLBuildProcess", broken), GuidanceAppWizard.GuidanceInstall).isValid)
        End Using
        ' The recursive delete removes both scripts with the folder.
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub ConsoleCommandsAreSentAndTheirRepliesLogged()
        Using fake As New FakeController(
            Function(line) FakeController.Reply(If(line.StartsWith("pd"), "101,0,0,0,""Model""=StandIn", "Demo,Running")))
            Using f As New GuidanceUpdate.Form1
                ' GPLComm is the shared connection the form sends through. It is replaced so that
                ' this form talks to the fake.
                GuidanceUpdate.ProjectModuleMain.GPLComm = New Communications
                Assert.True(GuidanceUpdate.ProjectModuleMain.GPLComm.Connect("127.0.0.1", fake.Port))
                f.lbConsole.Items.Add("Show Thread")
                f.lbConsole.Items.Add("pd 101,0,0,0")
                ' Sends every entry of lbConsole to the controller.
                Run(f, "GplConsoleCmd")
                GuidanceUpdate.ProjectModuleMain.GPLComm.DisConnect()
                ' The entries arrive verbatim, one line each, in list order.
                Assert.Equal({"Show Thread", "pd 101,0,0,0"}, fake.Received.ToArray())
                Dim log As String = GuidanceUpdate.ProjectModuleMain.LogGlobal
                Assert.Contains("Command REPLY: Demo,Running", log)
                ' A reply holding "=" is logged split around it.
                Assert.Contains("101,0,0,0,""Model"",=,StandIn", log)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AnUpdateAfterAFirmwareUpdateSendsNoneAndCountsARefusedUpload()
        ' The controller's flash is served read-only, so the image upload is refused (550).
        Dim root As String = Path.Combine(Path.GetTempPath(), "gu" & Guid.NewGuid().ToString("N"))
        ' Only the "ftp" subfolder is served. The image sits in root, outside what the controller
        ' exposes.
        Directory.CreateDirectory(Path.Combine(root, "ftp"))
        Dim image As String = Path.Combine(root, "gpl.bin")
        File.WriteAllText(image, "image")
        Dim server As Process = Nothing
        ' The doubled braces survive String.Format as a literal "{port}". The server is given the
        ' same account the form logs in with.
        GuidanceUpdate.ProjectModuleMain.ftp = FtpTestServer.Start(String.Format("-m pyftpdlib -i 127.0.0.1 -p {{port}} -d ""{0}"" -u {1} -P {2}",
            Path.Combine(root, "ftp"), GuidanceUpdate.ProjectModuleMain.userName, GuidanceUpdate.ProjectModuleMain.userPassword), server)
        GuidanceUpdate.ProjectModuleMain.GPLComm = New Communications
        GuidanceUpdate.ProjectModuleMain.flgGPL = True   ' as an earlier update of the firmware leaves it
        ' Answers any message box, such as the reboot notice after a firmware update.
        Dim t As Timer = AnswerDialogs(DialogResult.OK)
        Try
            Using f As New GuidanceUpdate.Form1
                f.lbControllerList.Items.Add("127.0.0.1")
                f.txtGPL.Text = image
                ' Runs the whole update for every controller in lbControllerList.
                f.ExecuteUpdate()
                Dim log As String = GuidanceUpdate.ProjectModuleMain.LogGlobal
                ' The refused upload is logged as failed. No command connection is opened, because
                ' flgGPL is already set, and the error count of 1 is that upload alone.
                Assert.Contains("gpl.bin - Failed", log)
                Assert.DoesNotContain("command connection", log)
                Assert.Equal("1", f.lblErrCountValue.Text)
            End Using
        Finally
            ' The server is killed before its folder is deleted.
            t.Stop()
            server.Kill()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub ADataSetWithoutRestartOrBackupLinesClearsThem()
        Dim first As String = Path.GetTempFileName()
        Dim second As String = Path.GetTempFileName()
        ' The first dataset sets both the restart project and the backup folder.
        File.WriteAllText(first, "Restart|Demo" & vbCrLf & "BackupFolder|C:\backup" & vbCrLf)
        File.WriteAllText(second, "ControllerList|127.0.0.1" & vbCrLf)
        Using f As New GuidanceUpdate.Form1
            Run(f, "GPLLoadDataset", first)
            ' Loading a second dataset that lacks those lines must reset them; it must not keep
            ' the values from the first load.
            Run(f, "GPLLoadDataset", second)
            Assert.False(f.chkProjectRestart.Checked)
            Assert.Equal("", f.txtProjectName.Text)
            Assert.Equal("", f.txtBackupFolder.Text)
        End Using
        File.Delete(first)
        File.Delete(second)
    End Sub

    <Fact>
    Public Sub AnImageCopiedToOneControllerStartsNoFirmwareUpdateOnTheNext()
        ' The first controller takes the image. The second one's flash is read-only and refuses it.
        Dim root As String = Path.Combine(Path.GetTempPath(), "gu" & Guid.NewGuid().ToString("N"))
        ' Each controller's served root gets a ROMDISK\bin folder, where an accepted image lands.
        Directory.CreateDirectory(Path.Combine(root, "c1", "ROMDISK", "bin"))
        Directory.CreateDirectory(Path.Combine(root, "c2", "ROMDISK", "bin"))
        Dim image As String = Path.Combine(root, "gpl.bin")
        File.WriteAllText(image, "image")
        Dim first As Process = Nothing
        ' Writable permissions, so the first controller accepts the image.
        GuidanceUpdate.ProjectModuleMain.ftp = FtpTestServer.Start(FtpArgs("127.0.0.1", "{port}", Path.Combine(root, "c1"), "elradfmw"), first)
        ' The second server reuses this port on another loopback address, so the two controllers
        ' differ only by address.
        Dim port As Integer = GuidanceUpdate.ProjectModuleMain.ftp.ControlPort
        ' Started directly with python3 using the same argument builder, but with read-only
        ' permissions.
        Dim second As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3",
            FtpArgs("127.0.0.2", port.ToString(), Path.Combine(root, "c2"), "elr")) With {.UseShellExecute = False})
        ' Waits up to 100 tries of 100 ms each (about 10 s) until the second server accepts a
        ' connection. The probe socket is closed at once. If the server never comes up, the loop
        ' simply ends and the asserts below fail.
        For i As Integer = 1 To 100
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.2", port)
                End Using
                Exit For
            Catch ex As Exception
                Threading.Thread.Sleep(100)
            End Try
        Next
        GuidanceUpdate.ProjectModuleMain.GPLComm = New Communications
        Dim t As Timer = AnswerDialogs(DialogResult.OK)
        Try
            Using f As New GuidanceUpdate.Form1
                f.lbControllerList.Items.Add("127.0.0.1")
                f.lbControllerList.Items.Add("127.0.0.2")
                f.txtGPL.Text = image
                f.ExecuteUpdate()
                Dim log As String = GuidanceUpdate.ProjectModuleMain.LogGlobal
                ' The image was written under the first controller's ROMDISK\bin.
                Assert.True(File.Exists(Path.Combine(root, "c1", "ROMDISK", "bin", "gpl.bin")))
                ' The second controller's refusal is logged as a failed upload.
                Assert.Contains("gpl.bin - Failed", log)
                ' Only the first controller has an image to update its firmware from.
                Assert.Contains("command connection to 127.0.0.1", log)
                Assert.DoesNotContain("command connection to 127.0.0.2", log)
            End Using
        Finally
            ' Both servers are killed before the shared root is deleted.
            t.Stop()
            first.Kill()
            second.Kill()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub BackupsReportAMissingConfigFolderOrAFailedListingAndSkipOnlyAnEmptyProject()
        Dim root As String = Path.Combine(Path.GetTempPath(), "gu" & Guid.NewGuid().ToString("N"))
        ' Archive is left empty, and Demo gets one source file. Archive is listed first, so the
        ' empty-project skip happens before a real copy.
        Directory.CreateDirectory(Path.Combine(root, "ftp", "flash", "projects", "Archive"))
        Directory.CreateDirectory(Path.Combine(root, "ftp", "flash", "projects", "Demo"))
        ' The file ends with a bare LF and is compared byte for byte later, so the backup must
        ' keep the line end unchanged.
        File.WriteAllText(Path.Combine(root, "ftp", "flash", "projects", "Demo", "Main.gpl"), "Module Main" & vbLf)
        Directory.CreateDirectory(Path.Combine(root, "backup"))
        Dim server As Process = Nothing
        ' Read-only permissions suffice, because backups only download.
        GuidanceUpdate.ProjectModuleMain.ftp = FtpTestServer.Start(FtpArgs("127.0.0.1", "{port}", Path.Combine(root, "ftp"), "elr"), server)
        Dim t As Timer = AnswerDialogs(DialogResult.OK)
        Try
            Using f As New GuidanceUpdate.Form1
                f.txtBackupFolder.Text = Path.Combine(root, "backup")
                ' With IP and date naming off, Demo is backed up straight into backup\Demo.
                f.chkAddIP.Checked = False
                f.chkAddDateTime.Checked = False
                ' FTPInitialize connects to the controller and returns 0 on success. The backup
                ' calls below depend on that connection.
                Assert.Equal(0, CInt(Run(f, "FTPInitialize", "127.0.0.1")))
                ' The controller has no \flash\config folder to back up.
                Assert.Equal(-1, CInt(Run(f, "GPLBackupPAC", "127.0.0.1")))
                ' The empty project, listed first, is skipped, and the next one is still backed up.
                Assert.Equal(0, CInt(Run(f, "GPLBackupProjects", "127.0.0.1")))
                ' The empty project is logged as skipped and is not counted as a failure.
                Assert.Contains("\flash\projects\Archive - Skipped", GuidanceUpdate.ProjectModuleMain.LogGlobal)
                Assert.Equal("Module Main" & vbLf, File.ReadAllText(Path.Combine(root, "backup", "Demo", "Main.gpl")))
                ' The controller goes away before its projects are listed.
                server.Kill()
                ' Waiting for the exit makes sure the server is gone before the next listing is
                ' tried.
                server.WaitForExit()
                ' A listing that cannot be made returns -1.
                Assert.Equal(-1, CInt(Run(f, "GPLBackupProjects", "127.0.0.1")))
            End Using
        Finally
            t.Stop()
            ' Normally the server was already killed above; it is still running here only if an
            ' assert failed earlier.
            If Not server.HasExited Then server.Kill()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub ADataSetOrLogThatCannotBeWrittenIsReportedAsFailed()
        ' The GUID folder is never created, so nothing can be written to this path.
        Dim missing As String = Path.Combine(Path.GetTempPath(), "gu" & Guid.NewGuid().ToString("N"), "job.pau")
        ' Dismisses any message box the failing saves raise, so the test does not block.
        Dim t As Timer = AnswerDialogs(DialogResult.OK)
        Try
            Using f As New GuidanceUpdate.Form1
                ' A controller entry is added so the dataset has content to write.
                f.lbControllerList.Items.Add("127.0.0.1")
                ' The folder does not exist, so neither file can be created.
                Assert.Equal(-1, CInt(Run(f, "GPLSaveDataSet", missing)))
                ' The same unwritable path is used for the log.
                Assert.Equal(-1, CInt(Run(f, "GPLSaveLog", missing)))
            End Using
        Finally
            t.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub AFailedFirmwareUpdateStillEndsTheUpdateAndCountsTheLaterSteps()
        ' The controller takes the image, then drops the command connection at the firmware update.
        Dim root As String = Path.Combine(Path.GetTempPath(), "gu" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(root, "c1", "ROMDISK", "bin"))
        Dim image As String = Path.Combine(root, "gpl.bin")
        File.WriteAllText(image, "image")
        Dim server As Process = Nothing
        ' Writable, so the image upload succeeds and the firmware update is reached.
        GuidanceUpdate.ProjectModuleMain.ftp = FtpTestServer.Start(FtpArgs("127.0.0.1", "{port}", Path.Combine(root, "c1"), "elradfmw"), server)
        Dim t As Timer = AnswerDialogs(DialogResult.OK)
        Try
            ' Throwing from the handler is how the fake drops the command connection on this line.
            Using fake As New FakeController(Function(line) As String
                                                 If line.StartsWith("PC(907") Then Throw New IOException("link lost")
                                                 ' Every other line gets the same fixed reply.
                                                 Return FakeController.Reply("100000/400000")
                                             End Function)
                Using f As New GuidanceUpdate.Form1
                    GuidanceUpdate.ProjectModuleMain.GPLComm = New Communications
                    Assert.True(GuidanceUpdate.ProjectModuleMain.GPLComm.Connect("127.0.0.1", fake.Port))
                    f.lbControllerList.Items.Add("127.0.0.1")
                    f.txtGPL.Text = image
                    ' Set Time and a console command add two later steps that need the connection.
                    f.chkSetTime.Checked = True
                    f.lbConsole.Items.Add("Show Thread")
                    f.ExecuteUpdate()
                    Dim log As String = GuidanceUpdate.ProjectModuleMain.LogGlobal
                    ' The failed firmware step does not end the update early. Both later steps are
                    ' still attempted and each fails for lack of a connection, so the 3 errors are
                    ' firmware + set time + console, and the end-of-update line is still written.
                    Assert.Contains("Firmware Update Failed", log)
                    Assert.Contains("Set Time Error: Not Connected to Controller", log)
                    Assert.Contains("Console Command Error: Not Connected to Controller", log)
                    Assert.Contains("End of update at", log)
                    Assert.Equal("3", f.lblErrCountValue.Text)
                End Using
            End Using
        Finally
            t.Stop()
            server.Kill()
            Directory.Delete(root, True)
        End Try
    End Sub

End Class
