Imports PrivaDor
Imports TcpGplEdit
Imports Xunit

''' <summary>
''' Each test serves the controller with a FakeController and drives PrivaDor's dialogs or command
''' server over a real connection.
''' </summary>
Public Class PrivaDorTests

    ''' <summary>Connects to the fake controller as PrivaDor's command link.</summary>
    Friend Shared Function Connect(ByVal fake As FakeController) As Communications
        Dim comm As New Communications
        ' Asserting the connect makes a test stop at once if the fake is unreachable, instead of
        ' failing later.
        Assert.True(comm.Connect("127.0.0.1", fake.Port))
        ' Globals.GPLCOMM is shared. Module code such as ReadDataId and PCmdSend uses this link,
        ' and other test classes connect through this helper as well.
        Globals.GPLCOMM = comm
        Return comm
    End Function

    <Fact>
    Public Sub FpgaEncoderTableListsEachReportedEncoderOnce()
        ' Every line gets the same reply; the text after "=" is the options string.
        Using fake As New FakeController(Function(line) FakeController.Reply("132,0,0,1,""FPGA options""=20, 41,20 x"))
            Dim comm As Communications = Connect(fake)
            Dim errorCode As Integer
            ' As View > FPGA Encoder Table does it.
            Dim fpga As New FPGAobj
            ' ReadDataId sends "PD 132,0,0,1", as asserted below, and leaves errorCode at 0 when
            ' the reply parses.
            fpga.DecodeOptions(ProjectModuleMain.ReadDataId(132, 0, 0, 1, errorCode))
            Dim dlg As New dlgFPGAInfo
            dlg.GPLupdateInfo(fpga)
            Assert.Equal("PD 132,0,0,1", fake.Received(0))
            Assert.Equal(0, errorCode)
            Assert.Equal("20, 41,20 x", dlg.lblOptions.Text)
            ' Trace: "20, 41,20 x" yields 20 and 41. The second 20 is not listed again, and x adds
            ' no row.
            Assert.Equal(2, dlg.lvFeatures.Items.Count)
            Assert.Equal("20", dlg.lvFeatures.Items(0).Text)
            Assert.Equal("41", dlg.lvFeatures.Items(1).Text)
            Assert.Equal("Serial incremental encoder with Hall signals", dlg.lvFeatures.Items(1).SubItems(1).Text)
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub ErrorLogShowsTheControllersEntriesAndClearEmptiesIt()
        ' The first entry has four "|" fields and the second has three, so the second's code
        ' column stays empty.
        Dim log As String = "2026/12/15 10:00:02|main|-3109|*Joint out-of-range*" & vbLf & "2026/12/15 10:00:01|msg|Robot homed"
        Using fake As New FakeController(
            Function(line)
                ' After a clear, later reads get an empty log, which is how the list ends up
                ' empty.
                If line.StartsWith("ErrorLog -clear") Then log = ""
                Return FakeController.Reply(log)
            End Function)
            Dim comm As Communications = Connect(fake)
            ' Set before the dialog loads; with this version set, the test expects the load
            ' command "ErrorLog -web ,100".
            Globals.GPLControllerVersion = "3.169"
            Dim dlg As New dlgShowError
            dlg.Show() ' reads the log as it loads
            Assert.Equal("ErrorLog -web ,100", fake.Received(0))
            Assert.Equal(2, dlg.lvErrors.Items.Count)
            Assert.Equal("-3109", dlg.lvErrors.Items(0).SubItems(2).Text)
            Assert.Equal("*Joint out-of-range*", dlg.lvErrors.Items(0).SubItems(3).Text)
            Assert.Equal("", dlg.lvErrors.Items(1).SubItems(2).Text)
            Assert.Equal("Robot homed", dlg.lvErrors.Items(1).SubItems(3).Text)
            dlg.btnClear.PerformClick()
            ' Contains is used, not an index, because other lines can be sent around the clear.
            Assert.Contains("ErrorLog -clear,-1", fake.Received)
            Assert.Empty(dlg.lvErrors.Items)
            dlg.Close()
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub PreferencesSetInTheSharedDialogAreSavedAndLoadedAgain()
        Dim file As String = "PrivaDorPrefsRoundTrip.gpr"
        ' IpAddress is shared state, so it is saved here and restored in Finally.
        Dim keepIp As String = GDSCommon.GDSCommon.IpAddress
        Try
            ' As 016's dlgPreferences leaves them before File > Preferences saves.
            GDSCommon.GDSCommon.IpAddress = "127.0.0.5"
            GDSCommon.GDSCommon.ShowToolBar = False
            ProjectModuleMain.SavePreferences(file)
            ' Both values are changed between save and load, so the asserts can pass only if
            ' LoadPreferences restores them.
            GDSCommon.GDSCommon.IpAddress = ""
            GDSCommon.GDSCommon.ShowToolBar = True
            ProjectModuleMain.LoadPreferences(file) ' as PcMain does at start
            ' The address is read from GCUPreferences, which the load fills.
            Assert.Equal("127.0.0.5", GDSCommon.GCUPreferences.IpAddress)
            Assert.False(GDSCommon.GDSCommon.ShowToolBar)
        Finally
            GDSCommon.GDSCommon.IpAddress = keepIp
            GDSCommon.GDSCommon.ShowToolBar = True
            ' The preferences file is written under Globals.AppDir, so it is deleted from there.
            IO.File.Delete(Globals.AppDir & "\" & file)
        End Try
    End Sub

    <Fact>
    Public Sub CalibrationOfATwelveAxisRobotReadsTheTwelfthAxisIncrementalEncoder()
        ' 12 axes, kinematic module 1, every encoder type 0 (incremental), everything else 0.
        Using fake As New FakeController(
            Function(line)
                ' Substring(3) strips "PD ". The reply echoes the key, giving 12 for 2000 entries,
                ' 1 for 116 entries and 0 for everything else.
                Dim key As String = line.Substring(3).Trim()
                Dim value As String = "0"
                If key.StartsWith("2000,") Then value = "12"
                If key.StartsWith("116,") Then value = "1"
                Return FakeController.Reply(key & ",""Value""=" & value)
            End Function)
            Dim comm As Communications = Connect(fake)
            ' Building CalRobot reads the configuration, and an empty ErrorMessage means every
            ' read parsed.
            Dim cal As New CalRobot(1)
            Assert.Equal("", cal.ErrorMessage)
            ' Index 12 is read, so the encoder types reach the twelfth axis.
            Assert.Equal(CalRobot.EncoderType.ENC_TYPE_INC, cal.Enc_Type(12))
            Assert.True(cal.has_inc_enc)
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub CommandServerSendsEveryArgumentAndGivesUpOnACommandNeverTaken()
        ' Toggles the fake between taking the command and never taking it.
        Dim taken As Boolean = True
        Using fake As New FakeController(
            Function(line)
                ' The reply for 1810 is empty when the command is taken, and still "move" when it
                ' is not.
                If line.StartsWith("PD 1810") Then Return FakeController.Reply("1810,0,0,0,""""=" & If(taken, "", "move"))
                If line.StartsWith("PD 1815") Then Return FakeController.Reply("1815,0,0,0,""""=done")
                Return FakeController.Reply("0,0,0,0,""""=0")
            End Function)
            Dim tc As Communications = Connect(fake)
            Dim cmd As New ModulePCUCmdServer.PCommand With {.CmdOut = "move", .argOut1 = "1", .argOut2 = "2", .argOut3 = "3", .argOut4 = "4"}
            Dim rsp As ModulePCUCmdServer.PResponse = ModulePCUCmdServer.PCmdSend(cmd)
            Assert.Equal(0, rsp.replyStt)
            Assert.Equal("done", rsp.ReplyData1)
            ' The four arguments, 1811 to 1814, are posted before the command at 1810, each value
            ' quoted.
            Assert.Equal(New String() {"PC(1811,0,0,0)=""1""", "PC(1812,0,0,0)=""2""", "PC(1813,0,0,0)=""3""", "PC(1814,0,0,0)=""4""", "PC(1810,0,0,0)=""move"""},
                         fake.Received.FindAll(Function(l) l.StartsWith("PC(")).ToArray())
            ' A controller that never takes the command: the call ends with -1, and the next one is sent.
            taken = False
            ' Run on a task so that a call which never returns fails through the 20-second Wait
            ' instead of hanging the test.
            Dim send As Task(Of ModulePCUCmdServer.PResponse) = Task.Run(Function() ModulePCUCmdServer.PCmdSend(cmd))
            Assert.True(send.Wait(20000))
            Assert.Equal(-1, send.Result.replyStt)
            taken = True
            ' The call after a give-up succeeds, so giving up leaves nothing behind that blocks
            ' the next command.
            Assert.Equal(0, ModulePCUCmdServer.PCmdSend(cmd).replyStt)
            tc.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub CommandServerReplyCarriesBothDataStrings()
        Using fake As New FakeController(
            Function(line)
                If line.StartsWith("PD 1810") Then Return FakeController.Reply("1810,0,0,0,""""=")
                ' 1815 and 1816 carry the two reply strings, read into ReplyData1 and ReplyData2.
                If line.StartsWith("PD 1815") Then Return FakeController.Reply("1815,0,0,0,""""=first")
                If line.StartsWith("PD 1816") Then Return FakeController.Reply("1816,0,0,0,""""=second")
                Return FakeController.Reply("0,0,0,0,""""=0")
            End Function)
            Dim tc As Communications = Connect(fake)
            Dim cmd As New ModulePCUCmdServer.PCommand With {.CmdOut = "getpos", .argOut1 = "1", .argOut2 = "", .argOut3 = "", .argOut4 = ""}
            Dim rsp As ModulePCUCmdServer.PResponse = ModulePCUCmdServer.PCmdSend(cmd)
            Assert.Equal(0, rsp.replyStt)
            Assert.Equal("first", rsp.ReplyData1)
            Assert.Equal("second", rsp.ReplyData2)
            tc.DisConnect()
        End Using
    End Sub
End Class
