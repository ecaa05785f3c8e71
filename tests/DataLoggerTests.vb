Imports System.IO
Imports System.Reflection
Imports Xunit
Imports DatalogControl

''' <summary>
''' Drives the data-log viewer control through its public and private entry points on generated log
''' files. The results are read from the module-level DL and Gr variables, which all tests share.
''' </summary>
Public Class DataLoggerTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own folder, removed in
    ''' Dispose.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "dltest" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Captions of the modal forms that Answer closed, in order.
    ''' </summary>
    Private ReadOnly captions As New List(Of String)

    ''' <summary>Writes a 100-sample log: a 100 Hz sine, a ramp from -2 to 7, and a single 8.</summary>
    Private Function WriteLog(ByVal name As String, ByVal title As String) As String
        ' CreateDirectory does nothing if the folder already exists, so several logs can go into
        ' one test's folder.
        Directory.CreateDirectory(dir)
        Dim sb As New System.Text.StringBuilder()
        sb.Append(".title """ & title & """" & vbLf & ".comment ""test run""" & vbLf)
        sb.Append(".trigger_start 0.02" & vbLf & ".number_of_data_types 3" & vbLf & ".number_of_samples 100" & vbLf)
        sb.Append(".sampling_interval 0.001" & vbLf & ".data ""Time"", ""Sine"", ""Ramp"", ""Spike""" & vbLf)
        For i As Integer = 0 To 99
            Dim s As Double = Math.Sin(2 * Math.PI * i / 10)
            ' Each row holds the time in seconds, the sample index, the sine, the ramp and the
            ' spike. The sine repeats every 10 samples, or 10 ms at 0.001 s, which gives 100 Hz.
            ' The ramp i Mod 10 - 2 runs from -2 to 7. "R" with the invariant culture writes
            ' doubles that read back exactly.
            sb.Append((i * 0.001).ToString("R", Globalization.CultureInfo.InvariantCulture) & ", " & i & ", " &
                      s.ToString("R", Globalization.CultureInfo.InvariantCulture) & ", " & (i Mod 10 - 2) & ", " & If(i = 50, 8, 0) & vbLf)
        Next
        sb.Append(".End" & vbLf)
        Dim file As String = Path.Combine(dir, name)
        System.IO.File.WriteAllText(file, sb.ToString())
        Return file
    End Function

    ''' <summary>Answers every modal dialog (message boxes, file dialogs) with the given result.</summary>
    Private Function Answer(ByVal result As DialogResult) As Timer
        ' A Forms timer, so it ticks on the UI thread even while a modal form runs its own loop.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.Modal Then
                                       captions.Add(f.Text)
                                       f.DialogResult = result
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Types a file name into the save dialog and presses its Save button, as a user does.</summary>
    Private Function SaveAs(ByVal file As String) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If Not f.Modal Then Continue For
                                   Dim all As New List(Of Control)
                                   ' Walks the whole control tree, since the file name box and the
                                   ' Save button are nested inside the dialog's panels.
                                   Dim walk As Action(Of Control) = Sub(c)
                                                                       all.Add(c)
                                                                       For Each k As Control In c.Controls : walk(k) : Next
                                                                   End Sub
                                   walk(f)
                                   ' The editable drop-down is the file name box; the other combo
                                   ' boxes have different styles.
                                   Dim box As ComboBox = all.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                   ' The ampersand is removed, so "&Save" matches.
                                   Dim save As Button = all.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save")
                                   ' Only a form that has both controls is acted on; other modal
                                   ' forms are left open.
                                   If box IsNot Nothing AndAlso save IsNot Nothing Then
                                       box.Text = file
                                       save.PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>The control in a shown form, as the program holds it, with the licence state read.</summary>
    Private Function NewViewer() As DlvControl
        ' The control is hosted in a shown form, so its window handles exist before it plots.
        Dim host As New Form()
        Dim ctl As New DlvControl()
        host.Controls.Add(ctl)
        host.Show()
        ' Any modal form raised while the activation state is read is answered No.
        Dim t As Timer = Answer(DialogResult.No)
        ctl.SetActivationState()
        t.Stop()
        Return ctl
    End Function

    <Fact>
    Public Sub ReadsValuesAndTimeAxisAndRefusesAForeignHeader()
        Dim ctl As DlvControl = NewViewer()
        ctl.GPL_PlotFile(WriteLog("a.pdl", "DataLogger File, Version 1.0"))
        ' DLSamples is indexed (series, sample), and series 0 is the sine.
        Assert.True(DLValidData)
        Assert.Equal(100, DLNumSamples)
        Assert.Equal(3, DLNumDataTypes)
        Assert.Equal(1.0, DLSamples(1, 3))
        Assert.Equal(8.0, DLSamples(2, 50))
        ' The expected value is compared to 12 decimal places.
        Assert.Equal(Math.Sin(2 * Math.PI * 7 / 10), DLSamples(0, 7), 12)
        ' The displayed start time is minus the trigger_start value. The end is -0.020 + 99 ×
        ' 0.001 = 0.079.
        Assert.Equal("-0.020", ctl.StartTimeTextBox.Text)
        Assert.Equal("0.079", ctl.EndTimeTextBox.Text)

        Dim t As Timer = Answer(DialogResult.OK)
        ctl.ReadDLFile(WriteLog("b.pdl", "Some Other File, Version 2.0"))
        t.Stop()
        ' captions also holds anything the timer in NewViewer closed, so this equality also
        ' requires that no modal form appeared there.
        Assert.Equal(New String() {"File Format Error"}, captions.ToArray())
        Assert.False(DLValidData)
    End Sub

    <Fact>
    Public Sub SaveAsWritesAFileThatLoadsBackTheSame()
        Dim ctl As DlvControl = NewViewer()
        Dim source As String = WriteLog("a.pdl", "DataLogger File, Version 1.0")
        ctl.GPL_PlotFile(source)
        ' A copy is taken, because ReadDLFile below refills the shared array.
        Dim before(,) As Double = CType(DLSamples.Clone(), Double(,))
        Dim target As String = Path.Combine(dir, "saved.pdl")
        Dim t As Timer = SaveAs(target)
        ctl.GPLSaveFile()
        t.Stop()
        Assert.Equal(System.IO.File.ReadAllText(source), System.IO.File.ReadAllText(target))
        ' This value is spoiled first, so the equality after the reload proves the file was read
        ' again.
        DLSamples(1, 3) = 99
        ctl.ReadDLFile(target)
        Assert.True(DLValidData)
        Assert.Equal(before, DLSamples)
    End Sub

    <Fact>
    Public Sub ScaleShiftAndAutoSizeSetTheRanges()
        Dim ctl As DlvControl = NewViewer()
        ctl.GPL_PlotFile(WriteLog("a.pdl", "DataLogger File, Version 1.0"))
        Dim graph As AxOscilloChartProject.AxOscilloChartPro = ctl.Graph
        ' Data from -2 to 8: a 10% margin each side.
        Assert.Equal(-3.0, graph.Ymin, 9)
        Assert.Equal(9.0, graph.Ymax, 9)
        Dim scaleShift As MethodInfo = GetType(DlvControl).GetMethod("ScaleShift", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' 10/25 = 0.4, split as 0.2 on each side: -3 becomes -2.8 and 9 becomes 8.8.
        scaleShift.Invoke(ctl, New Object() {0})       ' narrow the Y span by 10/25
        ' The redraw timer is switched off, so no tick can change the ranges before they are read.
        ctl.TmrUpdateGraph.Enabled = False
        Assert.Equal(-2.8, graph.Ymin, 9)
        Assert.Equal(8.8, graph.Ymax, 9)
        ' 100/25 - 1 = 3, and a quarter of that is 0.75, which rounds to 1: the window 0 to 99
        ' becomes 1 to 98.
        scaleShift.Invoke(ctl, New Object() {4})       ' narrow the time window by a quarter of 100/25 - 1 each side
        ctl.TmrUpdateGraph.Enabled = False
        Assert.Equal(1.0, GrSampleStart)
        Assert.Equal(98.0, GrSampleEnd)
        ' AutoSizeGraph asks whether to reset the X range; answering Yes restores both the sample
        ' window and the Y margin.
        Dim t As Timer = Answer(DialogResult.Yes)    ' "reset graph 'X' range?"
        ctl.AutoSizeGraph()
        t.Stop()
        Assert.Equal(0.0, GrSampleStart)
        Assert.Equal(99.0, GrSampleEnd)
        Assert.Equal(-3.0, graph.Ymin, 9)
        Assert.Equal(9.0, graph.Ymax, 9)
    End Sub

    <Fact>
    Public Sub FreqPlotsHalfTheWindowAsBinsWithThePeakAtTheSineBin()
        Dim ctl As DlvControl = NewViewer()
        ctl.GPL_PlotFile(WriteLog("a.pdl", "DataLogger File, Version 1.0"))
        ' Row 0 is the sine series; its FFT button opens a new FFT form.
        Dim row As DataType = ctl.gbDataType.Controls.Cast(Of DataType).First(Function(d) d.DataTypeIndex = 0)
        row.btnFFT.PerformClick()
        ' Last picks the newest FFT form in case an earlier one is still open.
        Dim fftForm As FFT = Application.OpenForms.OfType(Of FFT)().Last()
        ' 100 samples in the window: 50 bins from 0 Hz to half the 1000 Hz sample rate.
        Assert.Equal(50, fftForm.Freq.Length)
        Assert.Equal(500.0, fftForm.Freq(49), 9)
        Dim y(,) As Double = CType(fftForm.Graph.value, Double(,))
        ' Finds the bin with the largest height in row 0; on a tie, the lowest bin wins, because
        ' the sort is stable.
        Dim peak As Integer = Enumerable.Range(0, 50).OrderByDescending(Function(i) y(0, i)).First()
        Assert.Equal(10, peak)                          ' 100 Hz = 10 cycles in 100 samples
        Assert.Equal(100.0, y(0, peak), 9)
        ' Closing the form keeps it out of later tests' OpenForms.
        fftForm.Close()
    End Sub

    <Fact>
    Public Sub ZoomOutWithTheWindowAtTheLastSampleWidensItBackwards()
        Dim ctl As DlvControl = NewViewer()
        ctl.GPL_PlotFile(WriteLog("a.pdl", "DataLogger File, Version 1.0"))
        GrSampleStart = 50
        GrSampleEnd = 99
        ' A quarter of 100/25 - 1, rounded, is one sample each side; the end's share goes to the start.
        GetType(DlvControl).GetMethod("ScaleShift", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {5})
        ctl.TmrUpdateGraph.Enabled = False
        Assert.Equal(48.0, GrSampleStart)
        Assert.Equal(99.0, GrSampleEnd)
    End Sub

    ''' <summary>
    ''' Deletes the folder and every log that a test wrote into it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
    End Sub

End Class
