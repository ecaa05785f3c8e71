Imports System.IO
Imports System.Reflection
Imports TcpGplEdit
Imports Xunit

Public Class GuidanceUpdateTests

    Private Shared Function Run(ByVal target As Object, ByVal method As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    <Fact>
    Public Sub DataSetSavedAndLoadedGivesTheSameDataSet()
        Dim first As String = Path.GetTempFileName()
        Dim second As String = Path.GetTempFileName()
        Using a As New GuidanceUpdate.Form1, b As New GuidanceUpdate.Form1
            a.lbControllerList.Items.Add("127.0.0.1")
            a.lbProjectList.Items.Add("C:\work\Demo")
            a.lbConsole.Items.Add("Show Thread")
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
            Assert.Equal(File.ReadAllText(first), File.ReadAllText(second))
            Assert.Equal("C:\work\Demo", b.lbProjectList.Items(0))
            Assert.True(b.chkFormatPrompt.Checked)
            ' The naming lines are read in order: the controller name clears IP and date.
            Assert.True(b.chkAddControllerName.Checked)
            Assert.False(b.chkAddIP.Checked)
            Assert.False(b.chkAddDateTime.Checked)
        End Using
        File.Delete(first)
        File.Delete(second)
    End Sub

    <Fact>
    Public Sub GwaScriptIsParsedIntoCommands()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "gwa" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim script As String = Path.Combine(folder, "app.gwa")
        File.WriteAllText(script, "Description|Demo 1.0" & vbCrLf & "folder|web" & vbCrLf & "COPY|web" & vbCrLf &
                          "remove|old" & vbCrLf & "comment|ignored" & vbCrLf & vbCrLf & "project|Demo" & vbCrLf)
        Dim broken As String = Path.Combine(folder, "broken.gwa")
        File.WriteAllText(broken, "description|x" & vbCrLf & "copy" & vbCrLf)
        Using f As New GuidanceAppWizard.Form1
            Dim p As GuidanceAppWizard.GuidanceInstall = Run(f, "GPLBuildProcess", script)
            Assert.True(p.isValid)
            Assert.Equal("Demo 1.0", p.Description)
            Assert.Equal("Demo", p.StartupProject)
            Assert.Equal("app.gwa", p.InstallFile)
            Assert.EndsWith("\", p.PcFolder)
            Assert.Equal({GuidanceAppWizard.ProcessType.Folder, GuidanceAppWizard.ProcessType.Copy, GuidanceAppWizard.ProcessType.Remove},
                         p.Commands.Cast(Of GuidanceAppWizard.ProcessItem).Select(Function(c) c.pCmd).ToArray())
            Assert.Equal("web", CType(p.Commands(1), GuidanceAppWizard.ProcessItem).pData)
            ' A command with no "|" makes the whole script invalid.
            Assert.False(CType(Run(f, "GPLBuildProcess", broken), GuidanceAppWizard.GuidanceInstall).isValid)
        End Using
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub ConsoleCommandsAreSentAndTheirRepliesLogged()
        Using fake As New FakeController(
            Function(line) FakeController.Reply(If(line.StartsWith("pd"), "101,0,0,0,""Model""=StandIn", "Demo,Running")))
            Using f As New GuidanceUpdate.Form1
                GuidanceUpdate.ProjectModuleMain.GPLComm = New Communications
                Assert.True(GuidanceUpdate.ProjectModuleMain.GPLComm.Connect("127.0.0.1", fake.Port))
                f.lbConsole.Items.Add("Show Thread")
                f.lbConsole.Items.Add("pd 101,0,0,0")
                Run(f, "GplConsoleCmd")
                GuidanceUpdate.ProjectModuleMain.GPLComm.DisConnect()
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
        Directory.CreateDirectory(Path.Combine(root, "ftp"))
        Dim image As String = Path.Combine(root, "gpl.bin")
        File.WriteAllText(image, "image")
        Dim server As Process = Nothing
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
                f.ExecuteUpdate()
                Dim log As String = GuidanceUpdate.ProjectModuleMain.LogGlobal
                Assert.Contains("gpl.bin - Failed", log)
                Assert.DoesNotContain("command connection", log)
                Assert.Equal("1", f.lblErrCountValue.Text)
            End Using
        Finally
            t.Stop()
            server.Kill()
            Directory.Delete(root, True)
        End Try
    End Sub

End Class
