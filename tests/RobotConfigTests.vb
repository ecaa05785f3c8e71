Imports System.IO
Imports PrivaDor
Imports TcpGplEdit
Imports Xunit

Public Class RobotConfigTests

    ''' <summary>The configuration as text: every entry of controller.pac and of each robot's files.</summary>
    Private Shared Function Dump(ByVal cd As PacManager.ControllerDef) As String
        Dim text As String = cd.controllerPAC.EncodeData(Nothing)
        For Each rd As PacManager.RobotDef In cd.RobotPacArray
            text &= rd.RobotPAC.EncodeData(rd) & rd.CalibPAC.EncodeData(rd)
        Next
        Return text
    End Function

    <Fact>
    Public Sub InstalledPacFilesReadBackIntoTheSameConfiguration()
        ' AppDir is shared, so it is saved here and restored in Finally.
        Dim saved As String = GDSCommon.GDSCommon.AppDir
        Dim dir As String = Path.Combine(Path.GetTempPath(), "RobotConfigTests")
        Try
            ' A new configuration from the library's DefaultConfig, changed as the wizard's steps do.
            GDSCommon.GDSCommon.AppDir = Path.GetDirectoryName(New Uri(GetType(RobotConfigTests).Assembly.CodeBase).LocalPath)
            Dim wzd As New wzdRobotConfig
            ' NewConfiguration builds the configuration from AppDir's Library\DefaultConfig
            ' folder, the same layout the test writes below.
            wzd.GPLGetConfiguration(wzdRobotConfig.OperationMode.NewConfiguration)
            Dim cd As PacManager.ControllerDef = wzd.CdObject
            Assert.Equal(1, cd.NumOfRobots)
            cd.ControllerName = "Cell 7"
            cd.NumOfNodes = 2
            cd.controllerPAC.SetPdbNumS(151, 1, "G3400-0002")
            Dim robot As PacManager.RobotDef = CType(cd.RobotPacArray(0), PacManager.RobotDef)
            robot.RobotPAC.SetPdbNumS(2012, 1, "BL-200")
            ' 10000 encoder counts for the robot, so a changed number has to survive the round
            ' trip.
            robot.RobotPAC.SetPdbNum(10203, 1, 10000)
            ' Motor 1 from the library's BL200 definition, as the motor step loads it: 0.01 stays 0.01.
            wzd.SelectedRobot = 1
            ' A private event handler, invoked through reflection with the motor index, its name
            ' and the path of its definition file.
            GetType(wzdRobotConfig).GetMethod("MotorSelectControl1_GplSelectionChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wzd,
                New Object() {1, "BL-200", Path.Combine(GDSCommon.GDSCommon.AppDir, "Library", "MotorDefinitions", "BL200.mdef")})
            ' Entry 10332 is read back as the text "0.01", exactly as loaded, with no
            ' reformatting.
            Assert.Equal("0.01", robot.RobotPAC.GetPdbNumS(10332, 0, 0))
            ' Amplifier auto detection off, as the amplifier step sets it: the int ID stays a number.
            wzd.rbAutoOn.Checked = True
            wzd.rbAutoOff.Checked = True
            ' ID 10012 reads as "1", a plain number.
            Assert.Equal("1", robot.RobotPAC.GetPdbNumS(10012, 0, 0))

            ' The files as Install writes them (controller.pac, robot01.pac, calib01.pac), read back
            ' by the wizard from a library folder.
            Directory.CreateDirectory(Path.Combine(dir, "Library", "DefaultConfig"))
            ' Each file is written with the same encoder that Dump uses, so the comparison below
            ' checks decode against encode.
            File.WriteAllText(Path.Combine(dir, "Library", "DefaultConfig", "controller.pac"), cd.controllerPAC.EncodeData(Nothing))
            File.WriteAllText(Path.Combine(dir, "Library", "DefaultConfig", "robot01.pac"), robot.RobotPAC.EncodeData(robot))
            File.WriteAllText(Path.Combine(dir, "Library", "DefaultConfig", "calib01.pac"), robot.CalibPAC.EncodeData(robot))
            GDSCommon.GDSCommon.AppDir = dir
            Dim wzd2 As New wzdRobotConfig
            wzd2.GPLGetConfiguration(wzdRobotConfig.OperationMode.NewConfiguration)

            ' Equal dumps mean every entry survived writing the files and reading them back.
            Assert.Equal(Dump(cd), Dump(wzd2.CdObject))
            Assert.Equal("Cell 7", wzd2.CdObject.ControllerName)
            Assert.Equal(2, wzd2.CdObject.NumOfNodes)
            ' The robot's 2012 value is read back through GetPdbNumSArray.
            Assert.Equal("BL-200", CType(wzd2.CdObject.RobotPacArray(0), PacManager.RobotDef).RobotPAC.GetPdbNumSArray(2012, 1, 0))
        Finally
            GDSCommon.GDSCommon.AppDir = saved
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub WaveTestPostsTheLogItemsAndTheSineCommandsForTheSelectedAxis()
        ' PD 111 answers 1, PD 2002 answers the robot name, and every other read answers 0.
        Using fake As New FakeController(Function(line) As String
                                             If line.StartsWith("PD 111") Then Return FakeController.Reply("111,0,0,0,""""=1")
                                             If line.StartsWith("PD 2002") Then Return FakeController.Reply("2002,1,0,0,""""=""Gantry""")
                                             Return FakeController.Reply("0,0,0,0,""""=0")
                                         End Function)
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            ' IsConnected is shared, so it is reset in Finally.
            Globals.IsConnected = True
            Try
                Dim wzd As New wzdPosLoop
                wzd.SelectedRobot = 1
                wzd.SelectedAxis = 2
                wzd.txtMag.Text = "200"
                wzd.txtFreq.Text = "2"
                wzd.rbSine.Checked = True
                ' Received is locked for each access, so reading or clearing it never overlaps the
                ' fake adding a line.
                SyncLock fake.Received
                    ' Cleared so that only the lines WaveTest posts are compared.
                    fake.Received.Clear()
                End SyncLock
                ' WaveTest is private and is invoked with True.
                GetType(wzdPosLoop).GetMethod("WaveTest", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wzd, New Object() {True})

                Dim posts As List(Of String)
                SyncLock fake.Received
                    ' Only posts, the lines starting with "PC(", are compared; reads are left out.
                    posts = fake.Received.FindAll(Function(l) l.StartsWith("PC("))
                End SyncLock
                ' The default log items (position 12202 and current 12607) for robot 1, axis 2.
                Assert.Equal(New String() {
                    "PC(701,1,0,0)=12202,1,0,2",
                    "PC(702,1,0,0)=12607,1,0,2",
                    "PC(703,1,0,0)=0",
                    "PC(741,1,0,0)=1, 0, 0, 0, 1, 0, 2, 0, 0, 0, 0",
                    "PC(756,1,0,0)=20",
                    "PC(751,1,0,0)=.016",
                    "PC(11000,1,0,0)=""15000 2 1""",
                    "PC(11000,1,0,0)=""15051 2 200 2 1"""}, posts.ToArray())
                ' The last post carries the magnitude and frequency entered above.
                wzd.Dispose()
            Finally
                Globals.IsConnected = False
                comm.DisConnect()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LogSetupGivesBackTheFlagsAndCustomIdsItWasSet()
        Dim dlg As New dlgLogSetup
        ' The default flags turn the first two log items on.
        Dim defaults() As Boolean = dlg.SetDefaultLog()
        Dim ids() As Integer = dlg.GetIdMap()
        ' There is one ID for each log item, and none of them is 0.
        Assert.Equal(dlgLogSetup.NumLogItems, ids.Length)
        Assert.DoesNotContain(0, ids)
        Assert.Equal(New Boolean() {True, True}, defaults.Take(2).ToArray())

        Dim flags(dlgLogSetup.NumLogItems - 1) As Boolean
        flags(4) = True
        flags(12) = True
        ' The custom ID text has spaces around it, and GetLog returns it trimmed.
        dlg.SetLog(flags, " 10331,10332 ")
        Dim custom As String = Nothing
        ' Items 4 and 12 come back exactly as set, with no default flags added.
        Assert.Equal(flags, dlg.GetLog(custom))
        Assert.Equal("10331,10332", custom)
    End Sub

    <Fact>
    Public Sub MotorSignsPageVisitedTwiceHandlesAnAxisChangeOnce()
        ' One robot with two axes named X and Y, entry 2013 as 1, and every other read answering
        ' 0.
        Using fake As New FakeController(Function(line) As String
                                             Dim key As String = line.Substring(3).Trim()
                                             If key.StartsWith("111,") Then Return FakeController.Reply(key & ",""""=1")
                                             If key.StartsWith("2000,") Then Return FakeController.Reply(key & ",""""=2")
                                             If key.StartsWith("2012,") Then Return FakeController.Reply(key & ",""""=""X"",""Y""")
                                             If key.StartsWith("2013,") Then Return FakeController.Reply(key & ",""""=1")
                                             Return FakeController.Reply("0,0,0,0,""""=0")
                                         End Function)
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            Globals.IsConnected = True
            Globals.GPLControllerVersion = "3.169"
            Try
                Dim wzd As New wzdPosLoop
                ' Next to the page, Back and Next again.
                wzd.Wizard1.SelectedPage = wzd.MotorSigns
                wzd.Wizard1.SelectedPage = wzd.PositionLoop
                wzd.Wizard1.SelectedPage = wzd.MotorSigns
                SyncLock fake.Received
                    ' Cleared so that only the reads caused by the axis change are counted.
                    fake.Received.Clear()
                End SyncLock
                ' Index 1 is the second axis, Y.
                wzd.RobotAxisSelect1.cbAxisSel.SelectedIndex = 1
                SyncLock fake.Received
                    ' The motor type (10030) is read once for the one change.
                    Assert.Single(fake.Received.FindAll(Function(l) l.StartsWith("PD 10030")))
                End SyncLock
                wzd.Dispose()
            Finally
                Globals.IsConnected = False
                comm.DisConnect()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ANewConfigurationWhoseRobotFileCannotBeReadIsNotTaken()
        Dim saved As String = GDSCommon.GDSCommon.AppDir
        Dim dir As String = Path.Combine(Path.GetTempPath(), "RobotConfigUnreadable")
        Try
            Directory.CreateDirectory(Path.Combine(dir, "Library", "DefaultConfig"))
            ' controller.pac declares one robot, and robot01.pac holds a line that does not
            ' decode.
            File.WriteAllText(Path.Combine(dir, "Library", "DefaultConfig", "controller.pac"), "116 int robot ""Robot kinematic module"" = 1" & vbLf)
            File.WriteAllText(Path.Combine(dir, "Library", "DefaultConfig", "robot01.pac"), "not a configuration line" & vbLf)
            GDSCommon.GDSCommon.AppDir = dir
            Dim wzd As New wzdRobotConfig
            ' Answers the error message box with OK so the call can return.
            Dim answer As Timer = DialogAnswer.AnswerDialogs(DialogResult.OK)
            wzd.GPLGetConfiguration(wzdRobotConfig.OperationMode.NewConfiguration)
            answer.Stop()
            ' Reported and cleared, as Next then stays on the first page, not left with one robot and no robot file.
            Assert.Null(wzd.CdObject)
            wzd.Dispose()
        Finally
            GDSCommon.GDSCommon.AppDir = saved
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub AddingARobotWhoseTemplateIsEmptyOrUnreadableStaysOnTheRobotPage()
        Dim saved As String = GDSCommon.GDSCommon.AppDir
        Dim dir As String = Path.Combine(Path.GetTempPath(), "RobotConfigNoTemplate")
        Try
            ' The library's DefaultConfig (one robot) without the Encoder Only templates robot02/calib02.pac.
            Dim library As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(RobotConfigTests).Assembly.CodeBase).LocalPath), "Library", "DefaultConfig")
            Dim cfg As String = Path.Combine(dir, "Library", "DefaultConfig")
            Directory.CreateDirectory(cfg)
            ' Only these three files are copied, so no robot02.pac or calib02.pac template exists.
            For Each f As String In New String() {"controller.pac", "robot01.pac", "calib01.pac"}
                File.Copy(Path.Combine(library, f), Path.Combine(cfg, f))
            Next
            GDSCommon.GDSCommon.AppDir = dir
            Dim wzd As New wzdRobotConfig
            ' The wizard is shown because PerformClick raises Click only on a button that can be
            ' selected.
            wzd.Show()
            wzd.GPLGetConfiguration(wzdRobotConfig.OperationMode.NewConfiguration)
            wzd.Wizard1.SelectedPage = wzd.RobotDef
            ' Two robots, the second Encoder Only, then Next.
            wzd.NumberOfRobots = 2
            wzd.RobotDefinition2.RobotKModule = 7
            ' The button is found by its text "Next >".
            Dim nextButton As Button = wzd.Wizard1.Controls.OfType(Of Button)().First(Function(b) b.Text = "Next >")
            nextButton.PerformClick()
            ' The wizard stays on the robot page, and the configuration still holds one robot, not
            ' a half-added second one.
            Assert.Same(wzd.RobotDef, wzd.Wizard1.SelectedPage)
            Assert.Equal(1, wzd.CdObject.RobotPacArray.Count)
            Assert.Equal(1, wzd.CdObject.NumOfRobots)
            ' A template that cannot be decoded keeps the wizard here too.
            File.WriteAllText(Path.Combine(cfg, "robot02.pac"), "not a configuration line" & vbLf)
            nextButton.PerformClick()
            Assert.Same(wzd.RobotDef, wzd.Wizard1.SelectedPage)
            Assert.Equal(1, wzd.CdObject.RobotPacArray.Count)
            wzd.Dispose()
        Finally
            GDSCommon.GDSCommon.AppDir = saved
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub PointToPointTestGivesUpWhenTheCommandServerNeverTakesTheCommand()
        ' The server's reply stays 0 (never running the command) for 2500 polls, then reports an error.
        Dim polls As Integer = 0
        Using fake As New FakeController(Function(line) As String
                                             If line.Contains(Chr(26)) Then Return Nothing ' the value line of Set Global
                                             If line.StartsWith("Show Global reply ") Then
                                                 polls += 1
                                                 ' The fake answers 5 only after 2500 polls, so a
                                                 ' wait that gave up earlier never sees it.
                                                 Return FakeController.Reply(If(polls > 2500, "5", "0"))
                                             End If
                                             ' Read only after a reply comes, which the asserts
                                             ' show never happens.
                                             If line.StartsWith("Show Global replystr1 ") Then Return FakeController.Reply("Axis not homed")
                                             Return FakeController.Reply("")
                                         End Function)
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            Dim wzd As New wzdPosLoop
            wzd.SelectedRobot = 1
            wzd.SelectedAxis = 1
            ' Answers the timeout message with OK.
            Dim answer As Timer = DialogAnswer.AnswerDialogs(DialogResult.OK)
            Try
                GetType(wzdPosLoop).GetMethod("PerformTest", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wzd, Nothing)
            Finally
                answer.Stop()
                wzd.Dispose()
                comm.DisConnect()
            End Try
            ' It stopped waiting (Timeout) before the server ever answered.
            Assert.True(polls <= 2500, polls & " polls")
            SyncLock fake.Received
                ' The reply string is never read, because no reply came.
                Assert.DoesNotContain(fake.Received, Function(l) l.StartsWith("Show Global replystr1"))
            End SyncLock
        End Using
    End Sub
End Class
