Imports System.IO
Imports System.Reflection
Imports PacManager
Imports PrivaDor
Imports Xunit

Public Class QuickWizardTests

    ''' <summary>
    ''' Each inner array is a name and its content. The returned path ends in a separator because
    ''' the wizard joins folder and file name as strings.
    ''' </summary>
    Private Shared Function NewFolder(ByVal files As String()()) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "qw" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each f As String() In files
            File.WriteAllText(Path.Combine(dir, f(0)), f(1))
        Next
        Return dir & Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' The first line starts with ' and is a header. The columns are model pattern, kind, pitch,
    ''' stroke and motor, and LM-100-* leaves the motor empty.
    ''' </summary>
    Private Const Patterns As String = "' model,kind,pitch,stroke,motor" & vbLf & "LM-100-*,LinearModule,10,100," & vbLf & "RMM-*,RotaryMotor,0,340,QM400" & vbLf

    ''' <summary>A robot of one axis: a 4096-count encoder, module LM-100 and gear ratio 2:1.</summary>
    Private Shared Function ConfigFolder() As String
        Return NewFolder(New String()() {
            New String() {"Models.pat", Patterns},
            New String() {"controller.pac", "! Guidance controller configuration" & vbLf & "109 string single ""Controller name"" = ""Line 3""" & vbLf & "116 int robot ""Robot kinematic module"" = 1" & vbLf},
            New String() {"robot01.pac", "! Robot configuration" & vbLf & "2000 int single ""Number of axes"" = 1" & vbLf & "2002 string single ""Robot name"" = ""Feeder""" & vbLf &
                "2009 string motorex ""GCU_Info"" = ""(L)|LM-100-A|QM400|2:1||""" & vbLf & "2300 float motor ""Scale factor"" = 1" & vbLf & "10027 int motor ""Encoder type"" = 0" & vbLf &
                "10122 float motor ""Position error warning"" = 0" & vbLf & "10124 float motor ""Position error limit"" = 0" & vbLf & "10203 float motor ""Encoder counts"" = 4096" & vbLf &
                "10204 float motor ""Motor turns"" = 1" & vbLf & "10206 float motor ""Multiplier"" = 1" & vbLf},
            New String() {"calib01.pac", "! Robot calibration" & vbLf & "16075 float motor ""Hard limit positive"" = 0" & vbLf},
            New String() {"diomotion01.pac", "! Digital I/O" & vbLf},
            New String() {"gpl_vars.pac", "! GPL variables" & vbLf}})
    End Function

    Private Shared Function LoadedWizard(ByVal dir As String) As wzdQuickRobot
        Dim wiz As New wzdQuickRobot
        ' ModelFilePath is set first because LoadPatternFile reads Models.pat from that folder.
        wiz.Parser.ModelFilePath = dir
        wiz.Parser.LoadPatternFile("Models.pat", wiz.cbModDefModel.Items)
        wiz.WizMode = wzdQuickRobot.OperationMode.SpecifiedConfiguration
        wiz.SpecifiedLoadFilePath = dir
        ' Reads the .pac files from dir into CdObject.
        wiz.GPLGetConfiguration(wiz.WizMode, dir)
        Return wiz
    End Function

    <Fact>
    Public Sub ModelNumberParserMatchesThePatternFile()
        Dim parser As New ModelNumberParser
        parser.ModelFilePath = NewFolder(New String()() {New String() {"Models.pat", Patterns}})
        Dim items As New List(Of String)
        parser.LoadPatternFile("Models.pat", items)
        Assert.Equal(New String() {"LM-100-*", "RMM-*"}, items.ToArray())
        Dim data As New ModelParserData
        ' "lm-100-b" matches LM-100-*, so the match ignores case. The entered stroke 250 replaces
        ' the file's 100, and the pitch 10 comes from the file.
        parser.Parse(15, "lm-100-b", "", "250", data)
        Assert.True(data.bSuccess)
        Assert.Equal(ModelNumberParser.ParseType.LinearModule, data.Type)
        Assert.Equal(10.0F, data.Scale)
        Assert.Equal(250.0F, data.Stroke) ' the stroke entered replaces the file's
        ' RMM-* is a rotary motor, so the entered pitch 12 is ignored, and the motor QM400 comes
        ' from the pattern.
        parser.Parse(15, "RMM-20", "12", "", data)
        Assert.Equal("QM400", data.Product)
        Assert.Equal(0.0F, data.Scale) ' a pitch entered applies to modules only
        ' No pattern matches, so bSuccess is False and the type is Unknown.
        parser.Parse(15, "XYZ-1", "", "", data)
        Assert.False(data.bSuccess)
        Assert.Equal(ModelNumberParser.ParseType.Unknown, data.Type)
    End Sub

    <Fact>
    Public Sub ScaleFactorsFollowEncoderGearAndModulePitch()
        Dim wiz As wzdQuickRobot = LoadedWizard(ConfigFolder())
        ' computeScaleFactors is private, so it is invoked through reflection.
        GetType(wzdQuickRobot).GetMethod("computeScaleFactors", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wiz, Nothing)
        Dim rd As RobotDef = CType(wiz.CdObject.RobotPacArray(0), RobotDef)
        Dim code As Integer
        ' &H8FC is entry 2300, the Scale factor: 4096 counts × 2 (the 2:1 gear) / 10 (the LM-100
        ' pitch) = 819.2.
        Assert.Equal(4096.0 * 2 / 10, rd.RobotPAC.GetPdbNum(&H8FC, 0, code), 6)
        ' An incremental encoder: a tenth of a turn's counts, and twice that.
        Assert.Equal(409.6, rd.RobotPAC.GetPdbNum(&H278A, 0, code), 6)
        Assert.Equal(819.2, rd.RobotPAC.GetPdbNum(&H278C, 0, code), 6)
        wiz.Dispose()
    End Sub

    <Fact>
    Public Sub SaveToFolderWritesAConfigurationThatReadsBack()
        Dim wiz As wzdQuickRobot = LoadedWizard(ConfigFolder())
        ' The name is changed before saving, so the read-back shows what was saved, not what was
        ' first loaded.
        wiz.CdObject.ControllerName = "Line 4"
        Dim target As String = NewFolder(New String()() {})
        Assert.True(wiz.SaveConfigToFolder(target))
        ' gpl_vars.pac is written along with the other files.
        Assert.True(File.Exists(target & "gpl_vars.pac"))
        Dim back As wzdQuickRobot = LoadedWizard(target)
        Assert.Equal("Line 4", back.CdObject.ControllerName)
        Assert.Equal(1, back.CdObject.NumOfRobots)
        Dim rd As RobotDef = CType(back.CdObject.RobotPacArray(0), RobotDef)
        Assert.Equal("Feeder", rd.RobotName)
        Assert.Equal("LM-100-A", rd.AxisModelName(0))
        Assert.Equal("2:1", rd.AxisGearRatio(0))
        wiz.Dispose()
        back.Dispose()
    End Sub

    <Fact>
    Public Sub TwoRobotsWithOnlyTheFirstRobotsFilesLoadEveryRobotOrNoConfiguration()
        ' The sample PacConfig folder is three levels above the test output folder.
        Dim sample As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "PacConfig"))
        ' controller.pac names two robots (116 = 1,1); robot02.pac and calib02.pac are missing.
        Dim dir As String = NewFolder(New String()() {
            New String() {"Models.pat", Patterns},
            New String() {"controller.pac", File.ReadAllText(Path.Combine(sample, "controller.pac")).Replace("module"" = 1,0", "module"" = 1,1")},
            New String() {"robot01.pac", File.ReadAllText(Path.Combine(sample, "robot01.pac"))},
            New String() {"calib01.pac", File.ReadAllText(Path.Combine(sample, "calib01.pac"))}})
        ' The robot wizard holds an entry for each robot, the map wizard takes no configuration.
        Dim wiz As wzdQuickRobot = LoadedWizard(dir)
        ' Both counts are 2 even though robot02.pac and calib02.pac are missing.
        Assert.Equal(2, wiz.CdObject.NumOfRobots)
        Assert.Equal(2, wiz.CdObject.RobotPacArray.Count)
        Dim map As New wzdQuickMap
        map.GPLGetConfiguration(wzdQuickMap.OperationMode.SpecifiedConfiguration, dir)
        ' The map wizard leaves CdObject as Nothing for the same folder.
        Assert.Null(map.CdObject)
        wiz.Dispose()
        map.Dispose()
    End Sub

    <Fact>
    Public Sub HomeLimitSaveThatTheControllerReportsFailedIsNotMarkedComplete()
        ' The flash status read (910) answers an error, as when writing to flash failed.
        Using fake As New FakeController(Function(line) If(line.StartsWith("PD 910"), FakeController.Reply("", "-1,""Flash write failed"""), FakeController.Reply("0,0,0,0,""""=0")))
            Dim comm As TcpGplEdit.Communications = PrivaDorTests.Connect(fake)
            Dim wiz As New wzdQuickHomeLimit
            ' Marked as modified before the save; it must still be True afterwards, because the
            ' save failed.
            comm.DataModified = True
            Dim answer As Timer = DialogAnswer.AnswerDialogs(DialogResult.Yes)
            ' btnSave_Click is a private handler, invoked directly with a null sender.
            GetType(wzdQuickHomeLimit).GetMethod("btnSave_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wiz, New Object() {Nothing, EventArgs.Empty})
            answer.Stop()
            ' The flash save (901) was still posted, so the failure comes from the status read,
            ' not from a missing request.
            Assert.Contains("PC(901,0,0,0)=1", fake.Received)
            Assert.False(wiz.SaveSettingsComplete.Complete)
            Assert.True(comm.DataModified)
            wiz.Dispose()
            comm.DisConnect()
        End Using
    End Sub
End Class
