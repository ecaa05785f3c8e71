Imports PrivaDor
Imports TcpGplEdit
Imports Xunit

''' <summary>
''' Each test drives real controls and wizards against a FakeController whose replies come from a
''' dictionary keyed by data ID, so the assertions can read back what the UI wrote to the
''' controller.
''' </summary>
Public Class CurrentLoopTests

    ''' <summary>
    ''' OnKeyDown and OnLostFocus are protected, so reflection lets the tests feed Enter or a focus
    ''' loss straight to a text box without real keyboard input or focus changes.
    ''' </summary>
    Private Shared ReadOnly keyDown As Reflection.MethodInfo = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    Private Shared ReadOnly lostFocus As Reflection.MethodInfo = GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ''' <summary>A data-ID controller: PD answers from the table (0 when absent), PC stores.</summary>
    Private Shared Function Answer(ByVal ids As Dictionary(Of String, String), ByVal line As String) As String
        ' A PC line such as PC(906,0,0,0)=1 stores "1" under "906,0,0,0"; every other line is
        ' taken as a read.
        Dim m = Text.RegularExpressions.Regex.Match(line, "^PC\((.*)\)=(.*)$")
        If m.Success Then
            ' Quotes are trimmed so string values are stored bare, which is why the firmware test
            ' can compare the 907 path without quotes.
            ids(m.Groups(1).Value) = m.Groups(2).Value.Trim(""""c)
            Return FakeController.Reply("")
        End If
        ' The three-character prefix ("PD ") is dropped and spaces removed, so "PD 10203, 1, 0, 2"
        ' looks up "10203,1,0,2".
        Dim key As String = line.Substring(3).Replace(" ", "")
        ' IDs never stored answer "0", so tests only seed the IDs whose values matter.
        Return FakeController.Reply(key & ",""""=" & If(ids.ContainsKey(key), ids(key), "0"))
    End Function

    <Fact>
    Public Sub CountsPerElectricalCycleIsCountsPerRevOverPolePairsAndWrittenToTheAxis()
        Dim ids As New Dictionary(Of String, String) From {{"10203,1,0,2", "8000"}, {"10651,1,0,2", "4"}}
        Using fake As New FakeController(Function(line) Answer(ids, line))
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            ' ID 10203 holds 8000 and ID 10651 holds 4, so 8000 / 4 gives 2000, which must also be
            ' written to ID 10652 of robot 1, axis 2.
            Assert.Equal(2000.0, CurrentLoopWizard.ComputeCountsPerCycle(1, 2))
            Assert.Equal("2000", ids("10652,1,0,2"))
            comm.DisConnect()
        End Using
        ' -4096 / 4 comes out as a positive 1024, so the sign of the count is dropped, and zero
        ' pole pairs must throw.
        Assert.Equal(1024.0, CurrentLoopWizard.CountsPerElectricalCycle(-4096, 4))
        Assert.Throws(Of ArgumentException)(Function() CurrentLoopWizard.CountsPerElectricalCycle(4096, 0))
    End Sub

    <Fact>
    Public Sub PastingFromThePidBufferSetsTheGains()
        Dim ids As New Dictionary(Of String, String)
        Using fake As New FakeController(Function(line) Answer(ids, line))
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            Dim host As New Form
            Dim pid As New PIDControl With {.SelectedRobot = 1, .SelectedAxis = 3}
            host.Controls.Add(pid)
            host.Show()
            pid.UpdateDisplay()
            ' All six gains are set before Copy so the buffer dialog captures a known set.
            pid.ID10331.GplValue = 0.5 : pid.ID10332.GplValue = 0.01 : pid.ID10333.GplValue = 0.2
            pid.ID10334.GplValue = 100 : pid.ID10335.GplValue = 10 : pid.ID10336.GplValue = 0
            pid.btnCopy.PerformClick()
            ' Last() takes the buffer dialog that Copy has just opened.
            Dim buffer As dlgPIDBuffer = Application.OpenForms.OfType(Of dlgPIDBuffer).Last()
            ' Overwriting the first three gains with 9 makes the Paste visibly restore them.
            pid.ID10331.GplValue = 9 : pid.ID10332.GplValue = 9 : pid.ID10333.GplValue = 9
            buffer.Controls.OfType(Of Button).First(Function(b) b.Text = "Paste").PerformClick()
            Assert.Equal(0.5F, pid.ID10331.GplValue)
            Assert.Equal(0.01F, pid.ID10332.GplValue)
            Assert.Equal(0.2F, pid.ID10333.GplValue)
            ' Pasting also writes to the controller, under robot 1, axis 3 as selected on the
            ' control.
            Assert.Equal("0.5", ids("10331,1,0,3"))
            Assert.Equal("0.2", ids("10333,1,0,3"))
            buffer.Dispose()
            host.Dispose()
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub JointWizardsOpenConnectedAndReadTheSelectedRobotsAxes()
        ' ID 3504 for robot 2 holds two comma-separated values, which the wizard must split into
        ' its two channel boxes; IDs 10105 to 10107 of axis 1 hold the three input numbers the
        ' limit page watches.
        Dim ids As New Dictionary(Of String, String) From {{"111,0,0,0", "2"}, {"2000,1,0,0", "2"}, {"2000,2,0,0", "2"}, {"3504,2,0,0", "12.5,40"},
            {"116,0,0,2", "7"}, {"10105,1,0,1", "10001"}, {"10106,1,0,1", "10002"}, {"10107,1,0,1", "10003"}}
        Using fake As New FakeController(Function(line) Answer(ids, line))
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            ' Globals.IsConnected is shared state, so it is set for this test and cleared again at
            ' its end.
            Globals.IsConnected = True
            Dim joint As New wzdJointCartesian
            joint.Show()
            joint.Wizard1.SelectedPage = joint.Wizard1.Pages(2)
            ' Index 1 must read robot 2's values, as the expected 12.5 and 40 are stored only
            ' under robot 2.
            joint.RobotOnlySelect1.cbRobotSel.SelectedIndex = 1
            Assert.Equal("7", joint.WizDataID116.txtCh1.Text)
            Assert.Equal("12.5", joint.WizDataID3504.txtCh1.Text)
            Assert.Equal("40", joint.WizDataID3504.txtCh2.Text)
            joint.Dispose()
            ' The limit page watches the axis's home, positive and negative inputs.
            Dim limits As New wzJointLimitStops
            limits.Show()
            limits.Wizard1.SelectedPage = limits.Wizard1.Pages(2)
            Dim t As Date = Now
            ' The message loop is pumped for 800 ms so that the page's periodic polling gets to
            ' send its Show commands.
            While (Now - t).TotalMilliseconds < 800
                Application.DoEvents()
            End While
            For Each input As String In {"10001", "10002", "10003"}
                ' Each input number taken from 10105 to 10107 must end some received line that
                ' starts with Show.
                Assert.Contains(fake.Received.ToArray(), Function(l) l.StartsWith("Show") AndAlso l.EndsWith(input))
            Next
            limits.Dispose()
            Globals.IsConnected = False
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub FixScaleFactorsMakesANegativeOnePositiveAndKeepsTheAxisDirection()
        ' Axis 2's scale factor is -50 while the values in 10202 and 10609 are 1 and -1; after the
        ' fix the scale factor is 50 and both of those are negated, while axis 1's 100 is left
        ' alone.
        Dim ids As New Dictionary(Of String, String) From {{"2000,1,0,0", "2"}, {"2300,1,0,1", "100"}, {"2300,1,0,2", "-50"}, {"10202,1,0,2", "1"}, {"10609,1,0,2", "-1"}}
        Using fake As New FakeController(Function(line) Answer(ids, line))
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            ' As the Quick Home page's Fix Scale Factors button opens it.
            Dim dlg As New dlgFixScaleFactors(1)
            dlg.Show()
            dlg.btnFix.PerformClick()
            Assert.Equal("50", ids("2300,1,0,2"))
            Assert.Equal("-1", ids("10202,1,0,2"))
            Assert.Equal("1", ids("10609,1,0,2"))
            Assert.Equal("100", ids("2300,1,0,1"))
            dlg.Dispose()
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub FirmwareWizardCopiesTheChosenImageToBinAndStartsTheUpdate()
        Dim ids As New Dictionary(Of String, String)
        Dim image As String = IO.Path.GetTempFileName()
        Dim started As String = Nothing
        ' The controller reads 906 as 0 again once the update it started is done.
        Using fake As New FakeController(
            Function(line)
                Dim r As String = Answer(ids, line)
                ' Answer has already stored the written value, so it is saved as the start value
                ' and then reset to 0, as the controller does once the update is done.
                If line.StartsWith("PC(906,") Then started = ids("906,0,0,0") : ids("906,0,0,0") = "0"
                Return r
            End Function)
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            Dim wiz As New wzdFirmwareUpdate
            Dim copied As String = Nothing
            Dim disconnected As Boolean = False
            ' The wizard raises events for the copy and the disconnect instead of doing them
            ' itself, so the handlers only record what was asked.
            AddHandler wiz.GplCopyFileToBin, Sub(src, dest) copied = src & "|" & dest
            AddHandler wiz.GplDisconnect, Sub() disconnected = True
            wiz.rbFpga.Checked = True
            wiz.txtImage.Text = image
            Assert.True(wiz.GplUpdateFirmware())
            ' The destination is /ROMDISK/bin/ followed by the chosen image's file name.
            Assert.Equal(image & "|/ROMDISK/bin/" & IO.Path.GetFileName(image), copied)
            Assert.Equal("/ROMDISK/bin/" & IO.Path.GetFileName(image), ids("907,0,0,0"))
            Assert.Equal("1", started)
            Assert.True(disconnected)
            wiz.Dispose()
            comm.DisConnect()
        End Using
        ' The temporary image is removed only after the fake controller has been disposed.
        IO.File.Delete(image)
    End Sub

    <Fact>
    Public Sub OlderCurrentLoopWizardRunOncePlotsTheLogOfThatRunInOneViewer()
        ' Axis 1's ID 10656 and 10657 hold 0.5 and 0.2.
        Dim ids As New Dictionary(Of String, String) From {{"14000,0,0,0", "1"}, {"111,0,0,0", "1"}, {"2000,1,0,0", "1"}, {"10656,1,0,1", "0.5"}, {"10657,1,0,1", "0.2"}}
        Using fake As New FakeController(Function(line) Answer(ids, line))
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            Globals.IsConnected = True
            Globals.GPLControllerVersion = "3"
            Dim wzd As New wzdCurrentLoopBak
            ' The host copies the log the controller wrote: here one sample for each datalog it was asked for.
            Dim writeLog = Sub(file As String, n As Integer) IO.File.WriteAllText(file, ".title ""DataLogger File, Version 1.0""" & vbLf & ".number_of_data_types 1" & vbLf &
                ".number_of_samples " & n & vbLf & ".sampling_interval 0.001" & vbLf & ".data ""Time"", ""I""" & vbLf & String.Concat(Enumerable.Repeat("0, 0, 1" & vbLf, n)))
            AddHandler wzd.GplGetFtpFile, Sub(src, dest) writeLog(dest, fake.Received.FindAll(Function(l) l = "datalog 0," & src).Count)
            Dim pcFile As String = Globals.PcuAppPath & CurrentLoopWizard.LogFile
            ' A stale 5-sample log is left at the PC path, so the sample-count check below fails
            ' if the wizard plots this file instead of fetching a fresh one.
            writeLog(pcFile, 5)   ' an older run's log
            ' An earlier Position Loop run posted more log items.
            For i As Integer = 701 To 708 : ids(i & ",1,0,0") = "99999,1,0,1" : Next
            wzd.Show()
            wzd.Wizard1.SelectedPage = wzd.CurrentLoopTuneMain
            For run As Integer = 1 To 2
                wzd.btnRunOnce.PerformClick()
                Dim t As Date = Now
                ' The wait ends when the run's timer stops or after 10 seconds, so a stuck run
                ' fails the assertion instead of hanging.
                While wzd.TimerCurrentLoop.Enabled AndAlso (Now - t).TotalSeconds < 10
                    Application.DoEvents()
                End While
                ' Run 1 must show 1 sample and run 2 must show 2, proving each run plots the log
                ' it fetched itself.
                Assert.Equal(run, DatalogControl.DLNumSamples)
            Next
            ' After two runs there must still be one viewer, so the second run reuses the first
            ' run's viewer.
            Assert.Single(Application.OpenForms.OfType(Of PreciseDataLogger.dlgDataLogView)())
            ' TakeWhile reads the list only up to its first "0"; the preloaded item must not
            ' appear in that part.
            Assert.DoesNotContain("99999,1,0,1", Enumerable.Range(701, 8).Select(Function(i) ids(i & ",1,0,0")).TakeWhile(Function(v) v <> "0"))
            ' The viewer is held in Globals, so it is disposed here rather than with the wizard.
            Globals.dlgView.Dispose()
            wzd.Dispose()
            IO.File.Delete(pcFile)
            Globals.IsConnected = False
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub PageWizardsHelpOpensTheTopicTheyNameAndIsHiddenWhereTheyNameNone()
        Dim topics As New List(Of String)
        Dim limits As New wzJointLimitStops
        ' Only the limit wizard gets a handler, so every recorded topic comes from it.
        AddHandler limits.GPLOpenHelpLink, Sub(topic) topics.Add(topic)
        For Each wiz As Form In New Form() {limits, New wzdHallSensor, New wzdJointCartesian, New wzdFirmwareUpdate}
            wiz.Show()
            Dim w As ActiproSoftware.Wizard.Wizard = wiz.Controls.OfType(Of ActiproSoftware.Wizard.Wizard)().First()
            Dim help As Button = w.Controls.OfType(Of Button)().First(Function(b) b.Text = "Help")
            For Each page As ActiproSoftware.Wizard.WizardPage In w.Pages
                w.SelectedPage = page
                ' Help is visible on each page of the limit wizard and hidden on each page of the
                ' other three.
                Assert.Equal(wiz Is limits, help.Visible)
                help.PerformClick()
            Next
            wiz.Dispose()
        Next
        ' Five topics are expected, each ending in the joint limits page.
        Assert.Equal(5, topics.Count)
        Assert.All(topics, Sub(topic) Assert.EndsWith("/Joint_Limits/joint_limits.htm", topic))
    End Sub

    <Fact>
    Public Sub HallTestRunsOnceAtATimeAndStopsWhenTheSensorNeverChanges()
        Dim ids As New Dictionary(Of String, String) From {{"14000,0,0,0", "1"}}
        Dim clicked As Boolean = False
        Dim stuckReads As Integer = 0
        Dim host As New Form
        Dim cs As CurrentStepControl = Nothing
        ' The hall state follows the commanded angle (one state each 60 degrees) unless it is stuck.
        Using fake As New FakeController(
            Function(line)
                If Not line.StartsWith("PD 12600") Then Return Answer(ids, line)
                ' On the first hall read a second click is queued on the UI thread, as an operator
                ' pressing Check again during a run.
                If Not clicked Then host.BeginInvoke(New MethodInvoker(Sub() cs.btnPerform.PerformClick())) : clicked = True   ' the operator clicks Check again
                ' VB evaluates \ before Mod before +, so angle 150 gives (150 \ 60) Mod 6 + 1 = 3,
                ' and the reply carries 3 * 32 = 96.
                Dim state As Integer = If(ids.ContainsKey("14504,0,0,0"), CInt(ids("14504,0,0,0")), 0) \ 60 Mod 6 + 1
                ' While stuckReads counts down, every read gives state 1 whatever the angle.
                If stuckReads > 0 Then stuckReads -= 1 : state = 1
                Return FakeController.Reply("12600,1,0,1,""""=" & state * 32)
            End Function)
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            cs = New CurrentStepControl With {.GplMode = CurrentStepControl.GplOperationMode.HallTestMode, .SelectedRobot = 1, .SelectedAxis = 1}
            host.Controls.Add(cs)
            host.Show()
            Dim answers As System.Windows.Forms.Timer = DialogAnswer.AnswerDialogs(DialogResult.OK)
            cs.btnPerform.PerformClick()
            ' Only one start write ending in 1 may arrive, so the click queued during the run must
            ' not start a second run.
            Assert.Single(fake.Received.FindAll(Function(l) l.StartsWith("PC(14001,0,0,0)=") AndAlso l.EndsWith("1")))
            Assert.Equal("0", ids("14001,0,0,0"))
            ' A sensor that never changes stops the search after one electrical turn, saving nothing.
            ids.Remove("10750,1,0,1")
            stuckReads = 200
            cs.btnPerform.PerformClick()
            ' The commanded angle ends at 360, one electrical turn.
            Assert.Equal("360", ids("14504,0,0,0"))
            Assert.False(ids.ContainsKey("10750,1,0,1"))
            Assert.Equal("0", ids("14001,0,0,0"))
            answers.Dispose()
            host.Dispose()
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub EncoderCountsRaiseTheWholePackedSettingWithFilterAndAbsolute()
        Dim host As New Form
        Dim setup As New EncoderSetup
        host.Controls.Add(setup)
        host.Show()
        Dim sent As New List(Of Integer)
        AddHandler setup.GPLSettingsChanges, Sub(rev, idx, config) sent.Add(config)
        ' Config 3 with the third filter (code 0x40 plus the enable bit).
        setup.GPLUpdateSettings(4000, 1, &H53)
        keyDown.Invoke(setup.txtCntRev, {New KeyEventArgs(Keys.Enter)})
        lostFocus.Invoke(setup.txtRevIdx, {EventArgs.Empty})
        setup.GPLUpdateSettings(4000, 1, -1)
        keyDown.Invoke(setup.txtCntRev, {New KeyEventArgs(Keys.Enter)})
        ' Each of the three events carries the whole packed value last given, including -1, rather
        ' than just the changed field.
        Assert.Equal({&H53, &H53, -1}, sent.ToArray())
        host.Dispose()
    End Sub

    <Fact>
    Public Sub HallTestAbortsAndShutsDownOnAnIllegalHallState()
        Dim ids As New Dictionary(Of String, String) From {{"14000,0,0,0", "1"}}
        Dim badFrom As Integer = 60
        ' The hall state follows the commanded angle until it reads the illegal state 7 from badFrom on.
        Using fake As New FakeController(
            Function(line)
                If Not line.StartsWith("PD 12600") Then Return Answer(ids, line)
                Dim angle As Integer = CInt(ids("14504,0,0,0"))
                ' From badFrom on, every read gives the illegal state 7, sent as 7 * 32 = 224.
                Return FakeController.Reply("12600,1,0,1,""""=" & If(angle >= badFrom, 7, angle \ 60 Mod 6 + 1) * 32)
            End Function)
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            Dim host As New Form
            Dim cs As New CurrentStepControl With {.GplMode = CurrentStepControl.GplOperationMode.HallTestMode, .SelectedRobot = 1, .SelectedAxis = 1}
            host.Controls.Add(cs)
            host.Show()
            Dim answers As System.Windows.Forms.Timer = DialogAnswer.AnswerDialogs(DialogResult.OK)
            ' First at the middle of the first segment, then at the middle of a later one.
            For Each badFrom In {60, 150}
                cs.btnPerform.PerformClick()
                ' After the abort both 14002 and 14001 must be back at 0, and nothing may have
                ' been saved to 10750.
                Assert.Equal("0", ids("14002,0,0,0"))
                Assert.Equal("0", ids("14001,0,0,0"))
                Assert.False(ids.ContainsKey("10750,1,0,1"))
            Next
            answers.Dispose()
            host.Dispose()
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub TorquePercentOutsideTheSliderRangeIsRefusedAndNotWritten()
        Dim ids As New Dictionary(Of String, String) From {{"14511,0,0,0", "50"}}
        Using fake As New FakeController(Function(line) Answer(ids, line))
            Dim comm As Communications = PrivaDorTests.Connect(fake)
            Dim host As New Form
            Dim cs As New CurrentStepControl
            host.Controls.Add(cs)
            host.Show()
            Dim answers As System.Windows.Forms.Timer = DialogAnswer.AnswerDialogs(DialogResult.OK)
            ' 250 leaves the box through a focus loss and -5 through Enter; both must be refused,
            ' leaving the slider and ID 14511 at 50.
            cs.txtPercent.Text = "250"
            lostFocus.Invoke(cs.txtPercent, {EventArgs.Empty})
            cs.txtPercent.Text = "-5"
            keyDown.Invoke(cs.txtPercent, {New KeyEventArgs(Keys.Enter)})
            Assert.Equal(50, cs.tbPercent.Value)
            Assert.Equal("50", ids("14511,0,0,0"))
            ' 120 is accepted, so the valid range reaches at least 120 while excluding 250 and -5.
            cs.txtPercent.Text = "120"
            lostFocus.Invoke(cs.txtPercent, {EventArgs.Empty})
            Assert.Equal(120, cs.tbPercent.Value)
            Assert.Equal("120", ids("14511,0,0,0"))
            answers.Dispose()
            host.Dispose()
            comm.DisConnect()
        End Using
    End Sub

    <Fact>
    Public Sub EncoderFilterUnlocksAfterAbsoluteAndBadCountTextRaisesNothing()
        Dim host As New Form
        Dim setup As New EncoderSetup
        host.Controls.Add(setup)
        host.Show()
        Dim sent As New List(Of Integer)
        AddHandler setup.GPLSettingsChanges, Sub(rev, idx, config) sent.Add(config)
        setup.GPLUpdateSettings(4000, 1, -1)
        ' A non-negative config after -1 must enable both the config and filter boxes again.
        setup.GPLUpdateSettings(4000, 1, &H53)
        Assert.True(setup.cbConfig.Enabled)
        Assert.True(setup.cbFilter.Enabled)
        Dim answers As System.Windows.Forms.Timer = DialogAnswer.AnswerDialogs(DialogResult.OK)
        ' With count text that is not a number, even a filter change must raise no settings event.
        setup.txtCntRev.Text = "abc"
        setup.cbFilter.SelectedIndex = 1
        Assert.Empty(sent)
        ' A new index latch with bad count text shows the spacing as not matching.
        setup.GPLUpdatePosition(500, 4000)
        Assert.Equal(Color.LightYellow, setup.txtDelta.BackColor)
        answers.Dispose()
        host.Dispose()
    End Sub
End Class
