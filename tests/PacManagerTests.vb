Imports System.IO
Imports PacManager
Imports TcpGplEdit
Imports Xunit

''' <summary>
''' These tests exercise PacFileObject decoding and encoding, RobotDef.GearRatioConvert, and
''' PrecisePacManager. The manager runs against temporary folders, a pyftpdlib server process and a
''' FakeController. Each test creates a GUID-named root under the temp path and deletes it in
''' Finally. The manager tests set ProjectModuleMain.PcAppDir, module state shared across tests,
''' before activating.
''' </summary>
Public Class PacManagerTests

    ''' <summary>
    ''' SampleDir is the PacConfig folder three levels above the output folder. Tests only read and
    ''' copy its .pac files and never write them.
    ''' </summary>
    Private Shared ReadOnly SampleDir As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "PacConfig"))

    ''' <summary>
    ''' Every CR is removed, so text comparisons hold whether a file uses CrLf or LF line ends.
    ''' </summary>
    Private Shared Function Norm(ByVal s As String) As String
        Return s.Replace(vbCr, "")
    End Function

    <Fact>
    Public Sub PacFile_DecodeEncode_RoundTrip()
        ' robot01.pac is a sample that must decode and re-encode to the same text.
        Dim text As String = File.ReadAllText(Path.Combine(SampleDir, "robot01.pac"))
        Dim pac As New PacFileObject
        Assert.True(pac.DecodeData(text))
        Dim code As Integer
        ' GetPdbNum returns the value and reports its status through the ByRef code argument, here
        ' for index 0 of the axis-count entry.
        Assert.Equal(2.0, pac.GetPdbNum(pdb.NumberOfAxes, 0, code))
        Assert.Equal("X,Y", pac(pdb.AxisName))
        ' EncodeData(Nothing) must reproduce the file exactly once CRs are ignored.
        Assert.Equal(Norm(text), Norm(pac.EncodeData(Nothing)))

        ' A value set past the end adds values; a missing ID or index is reported.
        Assert.True(pac.SetPdbNumS(2012, 2, "Z") >= 0)
        ' Writing index 2 of a two-value entry appends a third value. pdbNumS returns the string
        ' values each quoted and separated by commas.
        Assert.Equal("""X"",""Y"",""Z""", pac.pdbNumS(2012))
        ' An unknown data ID is reported with a -1 return instead of an exception.
        Assert.Equal(-1, pac.SetPdbNum(9999, 0, 1))
        ' Index 5 does not exist for ID 2010. The return value is ignored, and only the negative
        ' code is checked.
        pac.GetPdbNum(2010, 5, code)
        Assert.True(code < 0)
        ' A line without a quoted name between the type and "=" makes DecodeData return False.
        Assert.False(New PacFileObject().DecodeData("2000 int single = 2"))
    End Sub

    <Fact>
    Public Sub RobotDef_GearRatioConvert()
        ' "a:b" yields a divided by b: "3:1" gives 3, and "1:2.5" gives 0.4, compared to six
        ' decimal places.
        Assert.Equal(3.0, RobotDef.GearRatioConvert("3:1"))
        Assert.Equal(0.4, RobotDef.GearRatioConvert("1:2.5"), 6)
        ' A value without a colon, a zero divisor and non-numeric parts all fall back to 1.0.
        Assert.Equal(1.0, RobotDef.GearRatioConvert("3"))
        Assert.Equal(1.0, RobotDef.GearRatioConvert("3:0"))
        Assert.Equal(1.0, RobotDef.GearRatioConvert("a:b"))
    End Sub

    <Fact>
    Public Sub BackupAndRestore_ThroughFtp()
        Dim root As String = Path.Combine(Path.GetTempPath(), "pacmgr" & Guid.NewGuid().ToString("N"))
        ' The server's root is root\ftp, so this folder is what the controller path /flash/config
        ' resolves to.
        Dim flash As String = Path.Combine(root, "ftp", "flash", "config")
        Dim backup As String = Path.Combine(root, "backup")
        Directory.CreateDirectory(flash)
        Directory.CreateDirectory(backup)
        For Each f As String In Directory.GetFiles(SampleDir, "*.pac")
            File.Copy(f, Path.Combine(flash, Path.GetFileName(f)))
        Next

        Dim server As Process = Nothing
        ' The doubled braces keep "{port}" literal through String.Format for FtpTestServer.Start
        ' to fill in. -w makes the server writable, and the credentials are the ones
        ' ProjectModuleMain uses. The process comes back through server so Finally can end it.
        Dim ftp As EnterpriseDT.Net.Ftp.FTPClient = FtpTestServer.Start(String.Format("-m pyftpdlib -i 127.0.0.1 -p {{port}} -w -d ""{0}"" -u {1} -P ""{2}""",
            Path.Combine(root, "ftp"), ProjectModuleMain.userName, ProjectModuleMain.userPassword), server)
        Try
            ' Every line sent to this controller is answered with an empty reply.
            Using fake As New FakeController(Function(line) FakeController.Reply(""))
                Dim comm As New Communications
                Assert.True(comm.Connect("127.0.0.1", fake.Port))
                Dim mgr As New PrecisePacManager
                ' New String(4) {} is an array of five Nothing entries. The loaded project name
                ' comes from the flash's controller.pac.
                mgr.GPLActivate(root, root & Path.DirectorySeparatorChar, backup, New String(4) {}, "127.0.0.1", comm, ftp, True)
                Assert.Equal(New String() {"Lab Controller"}, mgr.GPLGetLoadedProjects())

                ' Backup: every .pac of the flash lands in the folder as it was.
                mgr.GPLBackupConfig(backup)
                ' Each sample file must match its backup copy once CRs are ignored.
                For Each f As String In Directory.GetFiles(SampleDir, "*.pac")
                    Assert.Equal(Norm(File.ReadAllText(f)), Norm(File.ReadAllText(Path.Combine(backup, Path.GetFileName(f)))))
                Next

                ' Restore: the flash's .pac files are replaced by the folder's.
                File.WriteAllText(Path.Combine(flash, "robot02.pac"), "2000 int single ""Number of axes"" = 1")
                ' The backed-up controller.pac is renamed, so the restored name can be checked.
                Dim ctrl As String = Path.Combine(backup, "controller.pac")
                File.WriteAllText(ctrl, File.ReadAllText(ctrl).Replace("Lab Controller", "Cell 2"))
                ' robot02.pac exists only on the flash, so its absence afterwards shows that
                ' restore removes .pac files missing from the folder as well as overwriting the
                ' others.
                mgr.GPLRestoreConfig(backup)
                Assert.False(File.Exists(Path.Combine(flash, "robot02.pac")))
                Assert.Equal(Norm(File.ReadAllText(ctrl)), Norm(File.ReadAllText(Path.Combine(flash, "controller.pac"))))
                ' The loaded project list is re-read from the restored flash.
                Assert.Equal(New String() {"Cell 2"}, mgr.GPLGetLoadedProjects())
                mgr.GPLDeactivate()
                comm.DisConnect()
            End Using
        Finally
            ' The server process is ended and awaited before its folder is deleted.
            server.Kill()
            server.WaitForExit()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub PcTree_ListsOnlyFoldersWhoseControllerPacDecodes()
        Dim root As String = Path.Combine(Path.GetTempPath(), "pacmgr" & Guid.NewGuid().ToString("N"))
        ' Empty controller.pac files are written before, between and after the valid ones.
        For Each name As String In New String() {"E1", "V1", "E2", "V2", "E3"}
            ' Valid folders (V) get the sample controller.pac, and empty ones (E) get a
            ' zero-length one.
            Directory.CreateDirectory(Path.Combine(root, name))
            If name.StartsWith("V") Then
                File.Copy(Path.Combine(SampleDir, "controller.pac"), Path.Combine(root, name, "controller.pac"))
            Else
                File.WriteAllText(Path.Combine(root, name, "controller.pac"), "")
            End If
        Next
        Dim form As New Form
        Try
            ' The module keeps the last activation's folders, which an earlier test may have removed.
            ProjectModuleMain.PcAppDir = SampleDir
            Dim mgr As New PrecisePacManager
            form.Controls.Add(mgr)
            form.Show()
            ' The third argument is the folder the PC tree lists. No FTP client is passed, and the
            ' last flag is False.
            mgr.GPLActivate(SampleDir, SampleDir & Path.DirectorySeparatorChar, root, New String(4) {}, "127.0.0.1", New Communications, Nothing, False)
            ' tvPcConfig is non-public and is read by reflection.
            Dim tv As TreeView = CType(GetType(PrecisePacManager).GetProperty("tvPcConfig", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(mgr), TreeView)
            tv.Nodes(0).Expand()
            ' The names are sorted because listing order is not asserted. Each entry reads
            ' "folder: controller name", and no E folder may appear.
            Dim texts() As String = tv.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray()
            Assert.Equal(New String() {"V1: Lab Controller", "V2: Lab Controller"}, texts)
        Finally
            form.Dispose()
            Directory.Delete(root, True)
        End Try
    End Sub

    Private Shared Function PcTree(ByVal mgr As PrecisePacManager) As TreeView
        Return CType(GetType(PrecisePacManager).GetProperty("tvPcConfig", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(mgr), TreeView)
    End Function

    ''' <summary>Writes the sample controller with the given robot kinematics (116), and the sample robot 1 and its calibration, in folder.</summary>
    Private Shared Sub WriteController(ByVal folder As String, ByVal robots As String)
        Directory.CreateDirectory(folder)
        ' Replace swaps every "= 1,0" in the sample controller for the given list, so the sample
        ' must hold that text for the robot count to change. "1,1,1" yields three robots.
        File.WriteAllText(Path.Combine(folder, "controller.pac"), File.ReadAllText(Path.Combine(SampleDir, "controller.pac")).Replace("= 1,0", "= " & robots))
        ' File.Copy throws if the target exists, so each folder must be new.
        File.Copy(Path.Combine(SampleDir, "robot01.pac"), Path.Combine(folder, "robot01.pac"))
        File.Copy(Path.Combine(SampleDir, "calib01.pac"), Path.Combine(folder, "calib01.pac"))
    End Sub

    Private Shared Function NewManager(ByVal form As Form, ByVal root As String) As PrecisePacManager
        ' PcAppDir is set before the manager is constructed, and the form is shown before
        ' GPLActivate, as in the tree test above.
        ProjectModuleMain.PcAppDir = SampleDir
        Dim mgr As New PrecisePacManager
        form.Controls.Add(mgr)
        form.Show()
        mgr.GPLActivate(SampleDir, SampleDir & Path.DirectorySeparatorChar, root, New String(4) {}, "127.0.0.1", New Communications, Nothing, False)
        Return mgr
    End Function

    <Fact>
    Public Sub RobotNode_ShowsItsOwnMotorsWhenAnEarlierRobotFailedToLoad()
        Dim root As String = Path.Combine(Path.GetTempPath(), "pacmgr" & Guid.NewGuid().ToString("N"))
        Dim cell As String = Path.Combine(root, "Cell")
        WriteController(cell, "1,1,1")
        ' Robot 1's file is missing; robot 2 is the sample, robot 3 has other axes.
        File.Move(Path.Combine(cell, "robot01.pac"), Path.Combine(cell, "robot02.pac"))
        ' Robot 3 is robot 2's file with the axis names X,Y replaced by U,V.
        File.WriteAllText(Path.Combine(cell, "robot03.pac"), File.ReadAllText(Path.Combine(cell, "robot02.pac")).Replace("""X"",""Y""", """U"",""V"""))
        Dim form As New Form
        ' The answering timer starts before the manager is built, so the robot 1 load error is
        ' answered whenever it appears.
        Dim t As Timer = DialogAnswer.AnswerDialogs(DialogResult.OK)    ' the load error of robot 1
        Try
            Dim tv As TreeView = PcTree(NewManager(form, root))
            tv.Nodes(0).Expand()
            Dim ctrl As TreeNode = tv.Nodes(0).Nodes(0)
            ctrl.Expand()
            ' Three robots are configured and robot 1 failed, so two robot nodes remain.
            Assert.Equal(2, ctrl.Nodes.Count)
            ctrl.Nodes(0).Expand()
            ctrl.Nodes(1).Expand()
            ' The last character of each motor node is its axis name. The two lists show that each
            ' node reads its own robot's file, with no shift caused by the missing robot 1.
            Assert.Equal(New String() {"X", "Y"}, ctrl.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.Substring(n.Text.Length - 1)).ToArray())
            Assert.Equal(New String() {"U", "V"}, ctrl.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.Substring(n.Text.Length - 1)).ToArray())
        Finally
            t.Stop()
            form.Dispose()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub SaveConfiguration_KeepsEditsMarkedWhenTheFileIsNotWritten()
        Dim root As String = Path.Combine(Path.GetTempPath(), "pacmgr" & Guid.NewGuid().ToString("N"))
        Dim cell As String = Path.Combine(root, "Cell")
        WriteController(cell, "1,0")
        Dim form As New Form
        Dim t As Timer = DialogAnswer.AnswerDialogs(DialogResult.OK)    ' the error boxes
        Try
            Dim mgr As PrecisePacManager = NewManager(form, root)
            Dim tv As TreeView = PcTree(mgr)
            tv.Nodes(0).Expand()
            Dim node As TreeNode = tv.Nodes(0).Nodes(0)
            node.Expand()
            ' The controller node's Tag holds the ControllerDef that backs it, and
            ' RobotPacArray(0) is its first robot.
            Dim ctrl As ControllerDef = CType(node.Tag, TvTagID).Controller
            Dim robot As RobotDef = CType(ctrl.RobotPacArray(0), RobotDef)
            ctrl.isModified = True
            robot.isModified = True

            ' The folder is gone, so the local write fails.
            Directory.Delete(cell, True)
            ' With the folder gone, the write fails and both modified marks must survive.
            mgr.GPLSaveConfiguration(node)
            Assert.True(ctrl.isModified)
            Assert.True(robot.isModified)

            ' The same configuration on the controller, with no link to it.
            Dim remote As New TreeNode With {.Tag = New TvTagID With {.NodeType = NodeType.Controller, .Path = "/flash/config/", .ResourceType = ProjectModuleMain.Resource.RemoteConfig, .Controller = ctrl}}
            ' The manager was activated without an FTP client, so the remote save cannot reach the
            ' controller and must also keep both marks.
            mgr.GPLSaveConfiguration(remote)
            Assert.True(ctrl.isModified)
            Assert.True(robot.isModified)

            ' Once the folder is back, the save writes both files and clears the marks.
            Directory.CreateDirectory(cell)
            ' After the folder is recreated, a single save writes controller.pac and robot01.pac
            ' and clears both marks.
            mgr.GPLSaveConfiguration(node)
            Assert.False(ctrl.isModified)
            Assert.False(robot.isModified)
            Assert.True(File.Exists(Path.Combine(cell, "controller.pac")))
            Assert.True(File.Exists(Path.Combine(cell, "robot01.pac")))
        Finally
            t.Stop()
            form.Dispose()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub SaveConfiguration_ToAFlashThatRefusesTheWriteKeepsTheControllerMarked()
        Dim root As String = Path.Combine(Path.GetTempPath(), "pacmgr" & Guid.NewGuid().ToString("N"))
        Dim flash As String = Path.Combine(root, "ftp", "flash", "config")
        Directory.CreateDirectory(flash)
        For Each f As String In Directory.GetFiles(SampleDir, "*.pac")
            File.Copy(f, Path.Combine(flash, Path.GetFileName(f)))
        Next

        ' Without -w the server only reads.
        Dim server As Process = Nothing
        ' The read-only server makes the upload fail.
        Dim ftp As EnterpriseDT.Net.Ftp.FTPClient = FtpTestServer.Start(String.Format("-m pyftpdlib -i 127.0.0.1 -p {{port}} -d ""{0}"" -u {1} -P ""{2}""",
            Path.Combine(root, "ftp"), ProjectModuleMain.userName, ProjectModuleMain.userPassword), server)
        Dim t As Timer = DialogAnswer.AnswerDialogs(DialogResult.OK)    ' the error box
        Try
            Using fake As New FakeController(Function(line) FakeController.Reply(""))
                Dim comm As New Communications
                Assert.True(comm.Connect("127.0.0.1", fake.Port))
                Dim mgr As New PrecisePacManager
                mgr.GPLActivate(root, root & Path.DirectorySeparatorChar, root, New String(4) {}, "127.0.0.1", comm, ftp, True)
                ' tvFlashConfig is non-public, and its first node is the flash's controller.
                Dim tv As TreeView = CType(GetType(PrecisePacManager).GetProperty("tvFlashConfig", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(mgr), TreeView)
                Dim ctrl As ControllerDef = CType(tv.Nodes(0).Tag, TvTagID).Controller
                ctrl.ControllerName = "Cell 2"
                ctrl.isModified = True
                mgr.GPLSaveConfiguration(tv.Nodes(0))
                ' The refused write leaves the controller marked and the flash file still holding
                ' the old name.
                Assert.True(ctrl.isModified)
                Assert.Contains("Lab Controller", File.ReadAllText(Path.Combine(flash, "controller.pac")))
                mgr.GPLDeactivate()
                comm.DisConnect()
            End Using
        Finally
            t.Stop()
            server.Kill()
            server.WaitForExit()
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub RemoveConfiguration_RebuildsOnlyItsParentFolder()
        Dim root As String = Path.Combine(Path.GetTempPath(), "pacmgr" & Guid.NewGuid().ToString("N"))
        ' A is a controller folder at the top. X is a plain folder holding controllers P and Q.
        WriteController(Path.Combine(root, "A"), "1,0")
        WriteController(Path.Combine(root, "X", "P"), "1,0")
        WriteController(Path.Combine(root, "X", "Q"), "1,0")
        Dim form As New Form
        ' Each "Remove Configuration?" prompt is answered Yes.
        Dim t As Timer = DialogAnswer.AnswerDialogs(DialogResult.Yes)    ' "Remove Configuration?"
        Try
            Dim mgr As PrecisePacManager = NewManager(form, root)
            Dim tv As TreeView = PcTree(mgr)
            Dim pcRoot As TreeNode = tv.Nodes(0)
            pcRoot.Expand()
            ' Controller folders read "folder: name", while a folder that only contains
            ' controllers shows its bare name.
            Dim a As TreeNode = pcRoot.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.StartsWith("A:"))
            Dim x As TreeNode = pcRoot.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "X")
            ' An unsaved edit of A's robot.
            a.Expand()
            tv.SelectedNode = a.Nodes(0)
            ' Selecting A's robot node and updating it marks that robot modified; this is the edit
            ' that must survive.
            mgr.GPLUpdateSelectedNode(True)
            Dim aRobot As RobotDef = CType(CType(a.Tag, TvTagID).Controller.RobotPacArray(0), RobotDef)
            Assert.True(aRobot.isModified)
            x.Expand()
            ' GplRemoveConfiguration is private, takes no arguments and acts on the tree's
            ' selected node.
            Dim remove As Reflection.MethodInfo = GetType(PrecisePacManager).GetMethod("GplRemoveConfiguration", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

            ' Q, after P: the folder X is listed again, and P is not loaded as if it were expanded.
            tv.SelectedNode = x.Nodes.Cast(Of TreeNode).First(Function(n) n.Text.StartsWith("Q:"))
            remove.Invoke(mgr, Nothing)
            Assert.False(Directory.Exists(Path.Combine(root, "X", "Q")))
            Assert.Equal(New String() {"P: Lab Controller"}, x.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            ' The check looks at the Tag of P's first child after the rebuild.
            Assert.Null(x.Nodes(0).Nodes(0).Tag)

            ' P, first in X: the rest of the tree and A's unsaved edit stay.
            tv.SelectedNode = x.Nodes(0)
            ' P is now X's only child.
            remove.Invoke(mgr, Nothing)
            Assert.False(Directory.Exists(Path.Combine(root, "X", "P")))
            Dim aNow As TreeNode = tv.Nodes(0).Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text.StartsWith("A:"))
            ' Assert.Same requires A's node to be the very same object, so the tree outside X was
            ' not rebuilt, and A's robot keeps its modified mark.
            Assert.Same(a, aNow)
            Assert.True(CType(CType(aNow.Tag, TvTagID).Controller.RobotPacArray(0), RobotDef).isModified)
        Finally
            t.Stop()
            form.Dispose()
            Directory.Delete(root, True)
        End Try
    End Sub

End Class
