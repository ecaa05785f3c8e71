Imports System.IO
Imports PacManager
Imports TcpGplEdit
Imports Xunit

Public Class PacManagerTests

    Private Shared ReadOnly SampleDir As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "PacConfig"))

    Private Shared Function Norm(ByVal s As String) As String
        Return s.Replace(vbCr, "")
    End Function

    <Fact>
    Public Sub PacFile_DecodeEncode_RoundTrip()
        Dim text As String = File.ReadAllText(Path.Combine(SampleDir, "robot01.pac"))
        Dim pac As New PacFileObject
        Assert.True(pac.DecodeData(text))
        Dim code As Integer
        Assert.Equal(2.0, pac.GetPdbNum(pdb.NumberOfAxes, 0, code))
        Assert.Equal("X,Y", pac(pdb.AxisName))
        Assert.Equal(Norm(text), Norm(pac.EncodeData(Nothing)))

        ' A value set past the end adds values; a missing ID or index is reported.
        Assert.True(pac.SetPdbNumS(2012, 2, "Z") >= 0)
        Assert.Equal("""X"",""Y"",""Z""", pac.pdbNumS(2012))
        Assert.Equal(-1, pac.SetPdbNum(9999, 0, 1))
        pac.GetPdbNum(2010, 5, code)
        Assert.True(code < 0)
        Assert.False(New PacFileObject().DecodeData("2000 int single = 2"))
    End Sub

    <Fact>
    Public Sub RobotDef_GearRatioConvert()
        Assert.Equal(3.0, RobotDef.GearRatioConvert("3:1"))
        Assert.Equal(0.4, RobotDef.GearRatioConvert("1:2.5"), 6)
        Assert.Equal(1.0, RobotDef.GearRatioConvert("3"))
        Assert.Equal(1.0, RobotDef.GearRatioConvert("3:0"))
        Assert.Equal(1.0, RobotDef.GearRatioConvert("a:b"))
    End Sub

    <Fact>
    Public Sub BackupAndRestore_ThroughFtp()
        Dim root As String = Path.Combine(Path.GetTempPath(), "pacmgr" & Guid.NewGuid().ToString("N"))
        Dim flash As String = Path.Combine(root, "ftp", "flash", "config")
        Dim backup As String = Path.Combine(root, "backup")
        Directory.CreateDirectory(flash)
        Directory.CreateDirectory(backup)
        For Each f As String In Directory.GetFiles(SampleDir, "*.pac")
            File.Copy(f, Path.Combine(flash, Path.GetFileName(f)))
        Next

        Dim server As Process = Nothing
        Dim ftp As EnterpriseDT.Net.Ftp.FTPClient = FtpTestServer.Start(String.Format("-m pyftpdlib -i 127.0.0.1 -p {{port}} -w -d ""{0}"" -u {1} -P ""{2}""",
            Path.Combine(root, "ftp"), ProjectModuleMain.userName, ProjectModuleMain.userPassword), server)
        Try
            Using fake As New FakeController(Function(line) FakeController.Reply(""))
                Dim comm As New Communications
                Assert.True(comm.Connect("127.0.0.1", fake.Port))
                Dim mgr As New PrecisePacManager
                mgr.GPLActivate(root, root & Path.DirectorySeparatorChar, backup, New String(4) {}, "127.0.0.1", comm, ftp, True)
                Assert.Equal(New String() {"Lab Controller"}, mgr.GPLGetLoadedProjects())

                ' Backup: every .pac of the flash lands in the folder as it was.
                mgr.GPLBackupConfig(backup)
                For Each f As String In Directory.GetFiles(SampleDir, "*.pac")
                    Assert.Equal(Norm(File.ReadAllText(f)), Norm(File.ReadAllText(Path.Combine(backup, Path.GetFileName(f)))))
                Next

                ' Restore: the flash's .pac files are replaced by the folder's.
                File.WriteAllText(Path.Combine(flash, "robot02.pac"), "2000 int single ""Number of axes"" = 1")
                Dim ctrl As String = Path.Combine(backup, "controller.pac")
                File.WriteAllText(ctrl, File.ReadAllText(ctrl).Replace("Lab Controller", "Cell 2"))
                mgr.GPLRestoreConfig(backup)
                Assert.False(File.Exists(Path.Combine(flash, "robot02.pac")))
                Assert.Equal(Norm(File.ReadAllText(ctrl)), Norm(File.ReadAllText(Path.Combine(flash, "controller.pac"))))
                Assert.Equal(New String() {"Cell 2"}, mgr.GPLGetLoadedProjects())
                mgr.GPLDeactivate()
                comm.DisConnect()
            End Using
        Finally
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
            mgr.GPLActivate(SampleDir, SampleDir & Path.DirectorySeparatorChar, root, New String(4) {}, "127.0.0.1", New Communications, Nothing, False)
            Dim tv As TreeView = CType(GetType(PrecisePacManager).GetProperty("tvPcConfig", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(mgr), TreeView)
            tv.Nodes(0).Expand()
            Dim texts() As String = tv.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray()
            Assert.Equal(New String() {"V1: Lab Controller", "V2: Lab Controller"}, texts)
        Finally
            form.Dispose()
            Directory.Delete(root, True)
        End Try
    End Sub

End Class
