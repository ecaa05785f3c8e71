Imports System.IO
Imports Microsoft.VisualBasic.FileSystem
Imports AxOscilloChartProject
Imports License

Partial Public Class DlvControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        ' Resize events raised during InitializeComponent must not call DrawGraph. InitForm clears
        ' this flag at its end.
        DisableResize = True
        InitializeComponent()

        ' InitForm needs the controls created by InitializeComponent.
        InitForm()

    End Sub

#End Region

#Region "Functions"
    ''' <summary>
    ''' ReadDLFile already resets the window and Y scale on success. On failure nothing is plotted.
    ''' </summary>
    Sub GPL_PlotFile(ByVal FileName As String)

        ReadDLFile(FileName)
        ComputeGraph()
        DrawGraph()

    End Sub
    Public Sub GPLLoadFile()
        Call mLoad_Click(Nothing, Nothing)
    End Sub
#End Region
#Region "Subs"
    Sub GPLSaveFile()
        Call mSaveAs_Click(Nothing, Nothing)
    End Sub
    Sub GPLUpdateStatus(ByVal Version As String)
        sbVersion.Text = Version
        sbBusy.Text = ""

    End Sub
#End Region

#Region "Events"
    'Event when file is loaded, allows host to interrogate file title.
    Public Event GplFileLoadEvent(ByRef FileName As String)
#End Region
#Region "Event Handlers"

    Private Sub mAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mAbout.Click
        Dim AboutDialog As frmAbout = New frmAbout()
        AboutDialog.ShowDialog()
        AboutDialog.Dispose()
    End Sub

    Private Sub Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TempCursor As Windows.Forms.Cursor
        TempCursor = Me.Cursor
        ' This runs once. DLReadCommand is set in InitForm and cleared below whether or not a file
        ' was named.
        If DLReadCommand Then
            Dim FileName As String
            ' Index 0 is the program path, so index 1 is the first user argument.
            If Environment.GetCommandLineArgs.Length > 1 Then
                Environment.GetCommandLineArgs()
                FileName = Environment.GetCommandLineArgs(1)
            Else
                FileName = ""
            End If
            If FileName <> "" Then
                Me.Cursor = Cursors.WaitCursor
                ' The wait cursor is painted before the blocking read.
                Application.DoEvents()
                Application.DoEvents()
                ReadDLFile(FileName)
                ComputeGraph()
                AutoSizeGraph()
                DrawGraph()
            End If
            DLReadCommand = False
        End If
        Me.Cursor = TempCursor

    End Sub
    ''' <summary>
    ''' The first tick shortens the interval, so holding a button repeats every 100 ms after the
    ''' initial 500 ms delay.
    ''' </summary>
    Private Sub TmrUpdateGraph_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmrUpdateGraph.Tick
        If TmrUpdateGraph.Interval > 100 Then
            TmrUpdateGraph.Interval = 100
        End If
        ScaleShiftGraph(GrScaleShiftOpr, GrScaleShiftChg)
    End Sub
    ''' <summary>
    ''' Releasing any of the ten scale or pan buttons ends the auto-repeat started in ScaleShift.
    ''' </summary>
    Private Sub cmdScaleShift_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CoarsePanRightButton.MouseUp, CoarsePanLeftButton.MouseUp, FinePanRightButton.MouseUp, FinePanLeftButton.MouseUp, DecreaseRangeButton.MouseUp, IncreaseRangeButton.MouseUp, DecreaseOffsetButton.MouseUp, IncreaseOffsetButton.MouseUp, DecreaseAmplitudeButton.MouseUp, IncreaseAmplitudeButton.MouseUp
        TmrUpdateGraph.Enabled = False
    End Sub
#End Region

#Region "Private Subs"
    Private Sub InitForm()

        Dim defaultColor As System.Drawing.Color
        defaultColor = New System.Drawing.Color
        defaultColor = Me.BackColor
        ' Set the application color to the current back color of the control.
        SetApplicationColor(defaultColor)

        sbBusy.Text = ""

        ' Initialize storage areas
        ReDim DLSamples(DLDefDataTypes - 1, DLDefSamples - 1)
        ReDim GrGraph(1, 1)
        ReDim GrPlotColors(1)
        ' There are 12 colours, one per DataType control and per possible type. The index here is
        ' the type index used by ComputeGraph.
        DLColors(0) = Color.Red
        DLColors(1) = Color.Blue
        DLColors(2) = Color.Green
        DLColors(3) = Color.Orange
        DLColors(4) = Color.Magenta
        DLColors(5) = Color.Purple
        DLColors(6) = Color.Black
        DLColors(7) = Color.Cyan
        DLColors(8) = Color.LightGreen
        DLColors(9) = Color.CornflowerBlue
        DLColors(10) = Color.Gray
        DLColors(11) = Color.DarkGray

        ' Create all DataType objects necessary.
        Dim C As Integer
        For C = 0 To DLMaxDataTypes - 1
            Dim DTNew As DataType
            DTNew = New DataType()
            DTNew.CheckBoxColor = DLColors(C)
            DTNew.DataTypeIndex = C
            ' The controls are stacked vertically, one DataTypePitch apart.
            DTNew.Location = New System.Drawing.Point(DataTypeXoffset, _
               DataTypeYoffset + C * DataTypePitch)
            AddHandler DTNew.CheckBoxClicked, AddressOf DTCheckBox_Click
            AddHandler DTNew.FFT, AddressOf DtFFT
            Me.gbDataType.Controls.Add(DTNew)
        Next C

        Me.Text = DLTitle

        RaiseEvent GplFileLoadEvent(Me.Text)

        DLValidData = False
        GrNDataTypes = 0
        GrSampleStart = 0
        GrSampleEnd = 0
        GrInhibitDraw = False
        Graph.Clear()

        ' The next Main_Activated reads a file named on the command line.
        DLReadCommand = True

        UpdateStatus()
        DisableResize = False
    End Sub


    ''' <summary>
    ''' Sets the top-level controls and the named panels, labels and chart to one background colour.
    ''' </summary>
    Private Sub SetApplicationColor(ByVal appColor As Color)

        ' This function loops through all of the controls
        ' and sets the backcolor to match what is passed.
        For Each ctrlCntrl As Control In Me.Controls
            For Each ctrl As Control In ctrlCntrl.Controls
                ctrlCntrl.BackColor = appColor
            Next
            ' There is no need to change the color of
            ' the buttons, boxes, and lables, so just
            ' forget it.
            ctrlCntrl.BackColor = appColor
        Next

        Me.BackColor = appColor

        gbDataType.BackColor = appColor
        gbHeader.BackColor = appColor

        sbMain.BackColor = appColor

        Graph.CtlBackColor = appColor

        XAxisStartLabel.BackColor = appColor
        XAxisMidLabel.BackColor = appColor
        XAxisEndLabel.BackColor = appColor
        lblLeftClick.BackColor = appColor
        lblSampleTime.BackColor = appColor

    End Sub

    Private Sub DtFFT(ByVal index As Integer)
        'Display fft graph for selected datatype
        DisplayFftGraph(index)
    End Sub

    Private Sub DTCheckBox_Click(ByVal Index As Integer, ByVal e As System.EventArgs)
        ' UncheckAll sets noUpdate while it clears many boxes.
        If Not noUpdate Then
            ComputeGraph()
            DrawGraph()
        End If
    End Sub

    Private Sub GetDTreference(ByVal Index As Integer, ByRef DataTypeObject As DataType, ByRef Found As Boolean)

        Found = False

        Dim DTempObject As New DataType()
        ' Every control in gbDataType is cast to DataType. If no index matches, Found stays False
        ' and DataTypeObject is left as passed.
        For Each DTempObject In Me.gbDataType.Controls
            If DTempObject.DataTypeIndex = Index Then
                DataTypeObject = DTempObject
                Found = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' AutoSizeGraph runs first. In normalized mode ComputeGraph then replaces its fixed ±100 with
    ''' a fitted range.
    ''' </summary>
    Private Sub chkNormalize_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNormalize.CheckStateChanged
        AutoSizeGraph()
        ComputeGraph()
        DrawGraph()
    End Sub

    Private Sub cmdAutoSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAutoSize.Click
        AutoSizeGraph()
        ComputeGraph()
        DrawGraph()
    End Sub

    Private Sub Graph_MouseMoveEvent(ByVal sender As Object, ByVal e As AxOscilloChartProject.__OscilloChartPro_MouseMoveEvent) Handles Graph.MouseMoveEvent
        ' Trap for left click
        If e.button = 1 Then
            ' Display Y values
            Dim i As Integer
            For i = 0 To DLMaxDataTypes - 1
                ' Every readout is reset first, so types that are not plotted show empty brackets.
                Dim DTempObject As New DataType()
                Dim Found As Boolean = False
                GetDTreference(i, DTempObject, Found)
                If Found Then
                    DTempObject.DataTypeValue = "()"
                End If
            Next

            If Graph.CurrentPoint >= 0 Then
                ' Get and display X value
                Dim k, SampleIndex As Integer
                Dim X As Double
                For k = 0 To GrNDataTypes - 1
                    SampleIndex = GrDataTypeIdx(k)
                    Dim DTempObject As New DataType()
                    Dim Found As Boolean = False
                    GetDTreference(SampleIndex, DTempObject, Found)
                    If Found Then
                        ' Graph.CurrentPoint is relative to the displayed window, so GrSampleStart
                        ' is added to index DLSamples.
                        X = DLSamples(SampleIndex, Graph.CurrentPoint + GrSampleStart)
                        DTempObject.DataTypeValue = "(" & FormatNum(X) & ")"
                    End If
                Next
                ' Time is measured from the trigger. For example, trigger start 0.5, interval
                ' 0.001, window start 1000 and point 250 give -0.5 + 1250 * 0.001 = 0.75 sec.
                X = -DLTriggerStart + (Graph.CurrentPoint + GrSampleStart) * DLSamplingInterval
                Me.lblSampleTime.Text = X.ToString("0.000000") & " sec."
                leftMouseUpX = Graph.CurrentPoint
                ' The delta uses window-relative points from the press, so it is only meaningful
                ' while the window is unchanged since that press.
                X = (leftMouseUpX - leftMouseDownX) * DLSamplingInterval
                If X = 0 Then
                    lblDeltaTime.Text = ""
                Else
                    lblDeltaTime.Text = "Delta: " & X.ToString("0.000000")
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Index is the operation: 0/1 shrink/grow the Y span, 2/3 shift Y up/down, 4/5 zoom the time
    ''' window in/out, 6/8 pan left fine/coarse, 7/9 pan right fine/coarse. The step is applied once
    ''' at once, and then repeated by the timer while the button is held.
    ''' </summary>
    Private Sub ScaleShift(ByVal Index As Integer)

        ' Do nothing if no valid data
        If Not DLValidData Then Exit Sub
        ' Save requested operation.
        GrScaleShiftOpr = Index

        Select Case Index
            Case 0, 1           'Y-Vertical scale change
                If chkNormalize.CheckState = 0 Then
                    ' Amplitude steps are 1/25 of the auto-sized data range, or 8 units when
                    ' normalized, because normalized values lie roughly in 0 to 100.
                    GrScaleShiftChg = GrYRange / 25
                Else
                    GrScaleShiftChg = 8
                End If
            Case 2, 3
                ' Offset steps are 1/25 of the currently visible Y span, so they scale with zoom.
                GrScaleShiftChg = (Graph.Ymax - Graph.Ymin) / 25
            Case 4 To 9
                ' Zoom steps are 1/25 of the whole file, at least one sample. Pans ignore this
                ' amount apart from its sign and use the window width instead.
                GrScaleShiftChg = DLNumSamples / 25
                If GrScaleShiftChg < 1 Then GrScaleShiftChg = 1
        End Select
        ScaleShiftGraph(GrScaleShiftOpr, GrScaleShiftChg)

        ' Set the repeat timer interval and turn it on.
        TmrUpdateGraph.Interval = 500
        TmrUpdateGraph.Enabled = True
    End Sub

    ''' <summary>
    ''' Applies one step of operation 0 to 9 (see ScaleShift). Y operations move Graph.Ymin and
    ''' Graph.Ymax directly. X operations move the sample window and must recompute the graph matrix
    ''' before drawing.
    ''' </summary>
    Private Sub ScaleShiftGraph(ByRef Operation As Integer, ByRef Change As Double)
        Dim ShiftChg As Double
        Dim IntChg As Integer
        Dim MinY As Double

        ShiftChg = Change
        ' Assigning the Double to an Integer rounds it. The X cases work in whole samples.
        IntChg = Change

        ' MinY is the smallest Y span allowed: 1% of GrYRange for raw data, or 2 units on the 0 to
        ' 100 normalized scale.
        If chkNormalize.CheckState = 0 Then
            MinY = GrYRange / 100
        Else
            MinY = 2
        End If

        Select Case Operation

            Case 0                  'Y -Vertical scale change
                ' The shrink amount is clamped so the Y span never drops below MinY. For example,
                ' Ymax 10, Ymin 0, MinY 0.1 and a change of 0.4 give 9.8 and 0.2.
                If ShiftChg > Graph.Ymax - Graph.Ymin - MinY Then ShiftChg = Graph.Ymax - Graph.Ymin - MinY
                If ShiftChg > 0 Then
                    Graph.Ymax = Graph.Ymax - (ShiftChg / 2)
                    Graph.Ymin = Graph.Ymin + (ShiftChg / 2)
                    DrawGraph()
                End If
            Case 1                  'Y +Vertical scale change
                Graph.Ymax = Graph.Ymax + (ShiftChg / 2)
                Graph.Ymin = Graph.Ymin - (ShiftChg / 2)
                DrawGraph()
            Case 2                  'Y increase verticle offset, move graph down
                Graph.Ymax = Graph.Ymax + ShiftChg
                Graph.Ymin = Graph.Ymin + ShiftChg
                DrawGraph()
            Case 3                  'Y decrease verticle offset, move graph up
                Graph.Ymax = Graph.Ymax - ShiftChg
                Graph.Ymin = Graph.Ymin - ShiftChg
                DrawGraph()
            Case 4                  'X Increase shift left (zoom in)
                ' Zoom in. The amount is clamped so the window keeps at least two samples between
                ' its ends. A quarter of (amount - 1) is then trimmed from each end, and the
                ' assignment to Integer rounds. For example, 5000 samples give a step of 200, so
                ' (199) * 0.25 = 49.75, which becomes 50, and window 0..4999 becomes 50..4949.
                ' Nothing happens once end - start is 3 or less.
                If IntChg > GrSampleEnd - GrSampleStart - 2 Then IntChg = GrSampleEnd - GrSampleStart - 2
                If IntChg > 1 Then
                    IntChg = (IntChg - 1) * 0.25
                    GrSampleEnd = GrSampleEnd - IntChg
                    GrSampleStart = GrSampleStart + IntChg
                    ComputeGraph()
                    DrawGraph()
                End If
            Case 5                  'X Decrease shift left (zoom out)
                ' Zoom out. The amount is clamped to the samples still outside the window. A
                ' quarter of (amount - 1) is then added on each side. Any part that would fall
                ' before sample 0 is moved to the end, and any overrun past the last sample pulls
                ' the start back. For example, 5000 samples and window 1000..1999 give a step of
                ' 200, so 50 on each side and a window of 950..2049.
                If IntChg > DLNumSamples - GrSampleEnd + GrSampleStart + 1 Then IntChg = DLNumSamples - GrSampleEnd + GrSampleStart + 1
                If IntChg > 0 Then
                    IntChg = (IntChg - 1) * 0.25
                    GrSampleStart = GrSampleStart - IntChg
                    If GrSampleStart < 0 Then
                        GrSampleEnd = GrSampleEnd - GrSampleStart
                        GrSampleStart = 0
                    End If
                    GrSampleEnd = GrSampleEnd + IntChg
                    If GrSampleEnd >= DLNumSamples Then
                        GrSampleStart = GrSampleStart - GrSampleEnd + DLNumSamples - 1
                        GrSampleEnd = DLNumSamples - 1
                    End If
                    ComputeGraph()
                    DrawGraph()
                End If
            Case 6, 8      'X Shift pan left
                Dim Ck As Double
                If Operation = 6 Then
                    Ck = 10 'Changed from 100 but less data on graph
                    '      changes made displayed data too jittery
                Else
                    Ck = 2  'Changed from 10
                End If
                ' Fine pan moves a tenth of the window width and coarse pan moves half of it. For
                ' example, window 1000..1999 moves by Int(999 / 10) = 99 (fine) or Int(999 / 2) =
                ' 499 (coarse).
                IntChg = Int((GrSampleEnd - GrSampleStart) / Ck)
                If ShiftChg > 0 Then
                    ' Near the start the window is not shifted. Its start is pinned to 0 and its
                    ' end is kept.
                    If GrSampleStart - IntChg >= 0 Then
                        GrSampleEnd = GrSampleEnd - IntChg
                        GrSampleStart = GrSampleStart - IntChg
                    Else
                        GrSampleStart = 0
                    End If
                    ComputeGraph()
                    DrawGraph()
                End If
            Case 7, 9   'X shift pan right
                Dim Ck As Double
                If Operation = 7 Then
                    Ck = 10 'Changed from 100 but less data on graph
                    '      changes made displayed data too jittery
                Else
                    Ck = 2  'Changed from 10
                End If
                IntChg = Int((GrSampleEnd - GrSampleStart) / Ck)
                If IntChg > 0 Then
                    ' Near the last sample the end is pinned to DLNumSamples - 1 and the start is
                    ' kept.
                    If GrSampleEnd + IntChg <= DLNumSamples - 1 Then
                        GrSampleEnd = GrSampleEnd + IntChg
                        GrSampleStart = GrSampleStart + IntChg
                    Else
                        GrSampleEnd = DLNumSamples - 1
                    End If
                    ComputeGraph()
                    DrawGraph()
                End If
        End Select
    End Sub

    Private leftMouseDownX As Integer
    Private leftMouseUpX As Integer
    Private Sub Graph_MouseDownEvent(ByVal sender As Object, ByVal e As AxOscilloChartProject.__OscilloChartPro_MouseDownEvent) Handles Graph.MouseDownEvent
        ' Trap for left click
        If e.button = 1 Then
            ' Both ends are set to the press point so the delta starts at zero.
            leftMouseDownX = Graph.CurrentPoint
            leftMouseUpX = Graph.CurrentPoint
        End If
        ' The move handler is replayed so a plain click shows values without any drag.
        Graph_MouseMoveEvent(Graph, New AxOscilloChartProject.__OscilloChartPro_MouseMoveEvent(e.button, e.shift, e.x, e.y))
    End Sub

    Private Sub Graph_MouseUpEvent(ByVal sender As Object, ByVal e As AxOscilloChartProject.__OscilloChartPro_MouseUpEvent) Handles Graph.MouseUpEvent
        ' Trap for left click
        If e.button = 1 Then
            leftMouseUpX = Graph.CurrentPoint
            Dim X As Double
            ' For example, press at point 100, release at point 350 and interval 0.002 give
            ' "Delta: 0.500000".
            X = (leftMouseUpX - leftMouseDownX) * DLSamplingInterval
            If X = 0 Then
                lblDeltaTime.Text = ""
            Else
                lblDeltaTime.Text = "Delta: " & X.ToString("0.000000")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The middle label is centred between the start and end labels. The hint label is centred with
    ''' a 20 px shift. DrawGraph is skipped while DisableResize is set.
    ''' </summary>
    Private Sub Main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Works to center x-axis labels and "Left Click" message
        'for x-axis range centered under the graph
        Dim TrueXmin, axisWidth, LabelCenter As Integer

        axisWidth = XAxisEndLabel.Location.X - XAxisStartLabel.Location.X
        ' TrueXmin, axisWidth = width to be used to compute the center of x-Axis range
        TrueXmin = XAxisStartLabel.Location.X
        ' True center of graph x-Axis
        XAxisMidLabel.Location = New Point(TrueXmin + axisWidth / 2, XAxisMidLabel.Location.Y)
        LabelCenter = lblLeftClick.Width / 2
        ' LabelCenter = width of centered text strng
        lblLeftClick.Location = New Point(20 + TrueXmin + axisWidth / 2 - LabelCenter, lblLeftClick.Location.Y)
        If Not DisableResize Then DrawGraph()
    End Sub

    Private Sub Graph_ZoomIn(ByVal sender As Object, ByVal e As AxOscilloChartProject.__OscilloChartPro_ZoomInEvent) Handles Graph.ZoomIn
        Dim ymin, ymax As Double
        ' Retrieve boundaries of zoomed area
        ymin = e.ymin
        ymax = e.ymax
        ' Both zoom points are relative to the old GrSampleStart, so the end is computed before
        ' the start is overwritten. For example, start 1000 with points 20 and 120 gives the
        ' window 1020 to 1120.
        GrSampleEnd = GrSampleStart + e.point2
        GrSampleStart = GrSampleStart + e.point1
        ' Re-compute graph for new area
        Graph.Ymin = ymin
        Graph.Ymax = ymax
        ComputeGraph()
        ' The chart's own zoom is cleared once the narrowing has been moved into GrSampleStart and
        ' GrSampleEnd, so the new window is shown through recomputed data.
        Graph.ZoomOut()
        DrawGraph()
    End Sub


#End Region

#Region "Public Subs"
    Public Sub UpdateStatus()
        sbVersion.Text = "Version: " & PdlVersion
        sbBusy.Text = ""
    End Sub

    Private Sub mColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mColor.Click
        Dim CurrentColor As Color
        CurrentColor = Me.BackColor
        ColorDialog1.Color = Me.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            SetApplicationColor(ColorDialog1.Color)
        End If
    End Sub

    Sub ReadDLFile(ByRef FileName As String)
        ' *****************************************************************************
        ' Purpose:
        '      This function reads a data logger file into the internal storage array
        '      DLSamples.  The first index represents the data type, the second
        '      index represents the sample number. This code assumes 
        '      that each array is filled sequentually. If, at some time, different 
        '      sampling rates are used for different data types, then this code 
        '      will fail. For example, if one type was sampled every second and all other
        '      information was sampled every two seconds then this code will not work.
        ' 
        ' Called by: GPL_PlotFile(), Main_Activated() and mLoad_Click()
        '
        ' Calls: GetTokenFld(), GetStringFld(), GetNumberFld(), ComputeGraph(), AutoSizeGraph()
        '
        ' Inputs:   
        '       FileName as string   'full path and file name
        '
        ' Ouputs:
        '       None
        '
        ' Global Variables Read:
        '       DLMaxSamples
        '
        ' Global Variables Set:
        '       DLFileHeader, DLFileData, DLSamples
        '       DLValidData as boolean
        '       DLNumDataTypes as integer
        '       DLNumSamples as integer
        '       DLSamplingInterval as double
        '       DLTriggerStart as double
        '       DLTriggerEnd as double
        '       DLMax, DLMin, DLMaxAbs
        ' ***************************************************************************

        Dim FileLine, TokenField, StringField As String
        Dim DataTypeIndex, TempNumDataTypes, TempNumSamples As Integer
        Dim ValueIn As Double
        Dim vbuf As Integer
        Dim InFile As StreamReader = Nothing
        Dim limit As Integer


        ' Set the status bar to indicate we are busy reading data.
        sbBusy.Text = "Reading File..."

        Try

            ' Open the file in read mode
            InFile = File.OpenText(FileName)

            ' Clear valid data flag
            DLValidData = False
            mSaveAs.Enabled = False

            ' Clear header file area
            For DataTypeIndex = 0 To UBound(DLFileHeader)
                DLFileHeader(DataTypeIndex) = ""
            Next DataTypeIndex

            ' Read the header out of the file from the the string is confirmed.
            vbuf = 0

            ' Skip any blank lines that start the file.
            Do
                ' An empty file makes ReadLine return Nothing, so Length throws and the Catch
                ' below reports the error.
                FileLine = InFile.ReadLine()
            Loop While FileLine.Length = 0

            ' Save this line as a header for future saves.
            DLFileHeader(vbuf) = FileLine
            vbuf = vbuf + 1

            ' Extract the first two fields: Label and title, then confirm that
            ' this file is of version 1.0 and this software can read it.
            TokenField = GetTokenFld(FileLine)
            StringField = GetStringFld(FileLine)
            ' Any title containing this text passes. A missing quoted field yields "", which fails
            ' the test.
            If TokenField <> ".title" OrElse StringField.IndexOf("DataLogger File, Version 1.0") < 0 Then
                FileLine = vbCrLf & "Invalid DataLogger file title string, aborting loading"
                FileLine = FileLine & vbCrLf & vbCrLf & "   " & DLFileHeader(0)
                MsgBox(FileLine, MsgBoxStyle.Exclamation, "File Format Error")
                GoTo DLread2
            End If

            ' Read in header data until we reach the '.data' keyword, then it is time
            ' to start reading the data.
            Dim ReadHeadersNow As Boolean
            ReadHeadersNow = False
            Do
                ' Read a line, if the line is blank then keep reading.
                FileLine = InFile.ReadLine()
                If FileLine Is Nothing Then
                    MsgBox(vbCrLf & "Unexpected end of file, aborting loading", MsgBoxStyle.Exclamation, "File Format Error")
                    GoTo DLread2
                End If
                If FileLine <> "" Then
                    ' Save header file for later use.
                    DLFileHeader(vbuf) = FileLine
                    vbuf = vbuf + 1

                    ' Extract and match commands in the file.
                    TokenField = GetTokenFld(FileLine)
                    ' Tokens are already lower-cased by GetTokenFld. A line not starting with "."
                    ' gives "" and falls to Case Else, which aborts the load.
                    Select Case TokenField
                        Case ".comment"
                            lblComment.Text = GetStringFld(FileLine)
                        Case ".recording_date"
                            lblDateTime.Text = GetStringFld(FileLine)
                        Case ".trigger_start"
                            DLTriggerStart = GetNumberFld(FileLine)
                        Case ".trigger_stop"
                            DLTriggerEnd = GetNumberFld(FileLine)
                        Case ".number_of_data_types"
                            DLNumDataTypes = GetNumberFld(FileLine)
                            ' There are 12 DataType controls and 12 DLColors, so at most 12 types
                            ' are shown. The first N are made visible and checked, and the rest
                            ' are hidden and unchecked.
                            If DLNumDataTypes > DLMaxDataTypes Then DLNumDataTypes = DLMaxDataTypes
                            For DataTypeIndex = 0 To DLNumDataTypes - 1
                                Dim DTempObject As New DataType()
                                Dim Found2 As Boolean = False
                                GetDTreference(DataTypeIndex, DTempObject, Found2)
                                If Found2 Then
                                    DTempObject.Visible = True
                                    DTempObject.CheckBoxState = True
                                End If
                            Next
                            For DataTypeIndex = DLNumDataTypes To DLMaxDataTypes - 1
                                Dim DTempObject As New DataType()
                                Dim Found2 As Boolean = False
                                GetDTreference(DataTypeIndex, DTempObject, Found2)
                                If Found2 Then
                                    DTempObject.Visible = False
                                    DTempObject.CheckBoxState = False
                                End If
                            Next
                        Case ".number_of_samples"
                            DLNumSamples = GetNumberFld(FileLine)
                            If DLNumSamples > DLMaxSamples Then
                                MessageBox.Show("The total number of samples " & DLNumSamples & " is greater then" & vbCrLf & "what can be managed by this utility.  The data has been truncated " & vbCrLf & "to the first " & DLMaxSamples & " data points.", "Too Many Data Points", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                DLNumSamples = DLMaxSamples
                            End If
                            lblNumberOfSamples.Text = Str(DLNumSamples)
                        Case ".sampling_interval"
                            DLSamplingInterval = GetNumberFld(FileLine)
                            lblSamplingInterval.Text = Str(DLSamplingInterval)
                        Case ".data"
                            ' The first quoted field of the .data line is skipped. Each following
                            ' quoted field becomes the description of the next type in order, so
                            ' `"a", "b", "c"` labels type 0 "b" and type 1 "c".
                            StringField = GetStringFld(FileLine)
                            For DataTypeIndex = 0 To DLNumDataTypes - 1
                                Dim DTempObject As New DataType()
                                Dim Found2 As Boolean = False
                                GetDTreference(DataTypeIndex, DTempObject, Found2)
                                If Found2 Then
                                    DTempObject.DataTypeDescription = GetStringFld(FileLine)
                                End If
                            Next
                            ReadHeadersNow = True
                        Case Else
                            FileLine = vbCrLf & "Unknown file header line, aborting loading"
                            FileLine = FileLine & vbCrLf & vbCrLf & "   " & DLFileHeader(vbuf - 1)
                            MsgBox(FileLine, MsgBoxStyle.Exclamation, "File Format Error")
                            GoTo DLread2
                    End Select
                End If
            Loop Until ReadHeadersNow

            ' Check to see if we need to re-build the DLSamples array to handle more
            ' data types or more samples then what has been allocated up to this time.
            If DLNumDataTypes > DLDefDataTypes Or DLNumSamples > DLDefSamples Then
                TempNumDataTypes = DLNumDataTypes
                TempNumSamples = DLNumSamples
                If TempNumDataTypes < DLDefDataTypes Then TempNumDataTypes = DLDefDataTypes
                If TempNumSamples < DLDefSamples Then TempNumSamples = DLDefSamples
                ReDim DLSamples(TempNumDataTypes - 1, TempNumSamples - 1)
            End If

            ' Read in data until the end of file.
            ReDim DLFileData(DLNumSamples - 1)

            'reinit max/min values
            For DataTypeIndex = 0 To DLNumDataTypes - 1
                ' These sentinels make the first sample replace both max and min.
                DLMax(DataTypeIndex) = -1.0E+20
                DLMin(DataTypeIndex) = 1.0E+20
                DLMaxAbs(DataTypeIndex) = 0
            Next

            limit = DLNumSamples - 1

            For vbuf = 0 To limit
                ' Blank lines are skipped. The loop also ends at end of file, where FileLine is
                ' Nothing.
                Do
                    FileLine = InFile.ReadLine
                Loop Until FileLine <> "" Or FileLine Is Nothing
                DLFileData(vbuf) = FileLine
                ' The first two numeric fields of each data line are read and discarded. Only the
                ' fields after them are stored, one per type. For example, "0.001, 17, 1.2, 3.4"
                ' stores 1.2 and 3.4.
                ValueIn = GetNumberFld(FileLine)
                ValueIn = GetNumberFld(FileLine)
                For DataTypeIndex = 0 To DLNumDataTypes - 1
                    ValueIn = GetNumberFld(FileLine)
                    DLSamples(DataTypeIndex, vbuf) = ValueIn
                    ' Keep track of the min and max, these values will be to auto
                    ' normalize when requested.
                    If ValueIn > DLMax(DataTypeIndex) Then DLMax(DataTypeIndex) = ValueIn
                    If ValueIn < DLMin(DataTypeIndex) Then DLMin(DataTypeIndex) = ValueIn
                Next
            Next

            ' Compute the absolute max.  This will maintain the sign of the voltage and
            ' will facilitate normalizing.
            For DataTypeIndex = 0 To DLNumDataTypes - 1
                ' DLMaxAbs is the larger magnitude of max and min. For example, max 3 and min -5
                ' give 5. ComputeGraph uses it to spot all-zero types.
                DLMaxAbs(DataTypeIndex) = Math.Abs(DLMax(DataTypeIndex))
                If DLMaxAbs(DataTypeIndex) < Math.Abs(DLMin(DataTypeIndex)) Then
                    DLMaxAbs(DataTypeIndex) = Math.Abs(DLMin(DataTypeIndex))
                End If
            Next

            ' Close the file
            InFile.Close()

            ' The file has been read, display the file name and other features
            Me.Text = DLTitle & " - " & GetFileName(FileName)

            RaiseEvent GplFileLoadEvent(Me.Text)

            sbFile.Text = "File: " & FileName
            sbFile.ToolTipText = FileName

            ' Initalize sample points
            GrSampleStart = 0
            GrSampleEnd = DLNumSamples - 1

            ' Use all data in twindow
            ComputeGraph()
            AutoSizeGraph()

            mSaveAs.Enabled = True
            ' This is set last, so any exception above leaves the data marked invalid and Save
            ' disabled.
            DLValidData = True

        Catch ex As Exception
            ' Inform operator of error
            System.Windows.Forms.MessageBox.Show(ex.Message & " " & Err.Number, "Read File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            sbBusy.Text = ""
        Finally
            If InFile IsNot Nothing Then InFile.Close()
        End Try
DLread2:
        ' Reset the status bar
        sbBusy.Text = ""
    End Sub

    Private Function GetTokenFld(ByRef Stg As String) As String
        ' *****************************************************************************
        ' Purpose:
        '       This function extract the first token (starting with a . (dot)) from
        '       the input string.  The character following the token can be either a 
        '       comma or a space, but currently it is ignored.  The remainder of the
        '       string is left in the input variable.  If there is not token as the 
        '       next field, then a null string is returned to the calling function and 
        '       the input string is unchanged.
        '
        ' Called by:    ReadDLFile()
        '
        ' Calls:        none.
        '
        ' Inputs:
        '      Stg as string.        source string 
        '
        ' Returns: Stg - string.
        '       If the first chracter is not a dot, then null is return
        '
        ' Global Variables Read:
        '               none.
        '
        ' Global Variables Set:
        '       none.
        ' ***************************************************************************

        Dim PosB As Integer
        ' Stg is ByRef, so the caller's string is left-trimmed even when there is no token.
        Stg = LTrim(Stg)
        GetTokenFld = ""
        If Stg.StartsWith(".") Then
            PosB = InStr(1, Stg, " ", CompareMethod.Text)
            If PosB > 0 Then
                ' InStr is 1-based, so PosB - 1 characters precede the space. For example, ".title
                ' "x"" gives PosB 7 and the token ".title". The rest keeps its leading space,
                ' which the next reader trims.
                GetTokenFld = Stg.Substring(0, PosB - 1).ToLower
                Stg = Mid(Stg, PosB)
            Else
                GetTokenFld = LCase(Stg)
                Stg = ""
            End If
        End If
    End Function

    Private Function GetStringFld(ByRef Stg As String) As String
        ' *****************************************************************************
        ' Purpose:
        '       This function extracts a string variable (string enclosed in double 
        '       quotes   (optionally followed by a comma) from the start of the string.
        '       If there is no string variable as the next item in the string, then the
        '       returned result is null, and the input string is not changed.  The
        '       remaining string is left in the same variable as the input string.
        '
        ' Called by: 
        '       ReadDLFile()
        '
        ' Calls:
        '       none.
        '
        ' Inputs:
        '      Stg as string.        source string 
        '
        ' Returns: Stg - string.
        '       If the first chracter is not a double quotes, then null is return
        '
        ' Global Variables Read:
        '               DLQuote
        '
        ' Global Variables Set:
        '       none.
        ' ***************************************************************************

        Dim PosC As Integer
        Stg = LTrim(Stg)
        GetStringFld = ""
        If Stg.StartsWith(DLQuote) Then
            ' The text between the first two DLQuote characters is returned, with no escaping. For
            ' example, `"ab", "cd"` returns ab and leaves ` "cd"`.
            PosC = InStr(2, Stg, DLQuote, CompareMethod.Text)
            If PosC > 0 Then
                GetStringFld = Mid(Stg, 2, PosC - 2)
                Stg = LTrim(Mid(Stg, PosC + 1))
                If Stg.StartsWith(",") Then
                    Stg = Mid(Stg, 2)
                End If
            Else
                ' Without a closing delimiter, or without an opening one below, Stg is emptied, so
                ' later fields on the line are lost.
                Stg = ""
            End If
        Else
            Stg = ""
        End If
    End Function

    Private Function GetNumberFld(ByRef Stg As String) As Double
        ' *****************************************************************************
        ' Purpose:
        '       This function extracts a number fields (optionally followed by a comma)
        '       from the start of the string (as returned by val()).  If the field does
        '       not start with a digit, return 0 as the number.  The remaining string
        '       from the command is placed in the input string.  If the next charater
        '       after the number is not a comma, then return this number and a null 
        '       string (for remainder of input string parameter after call).
        '
        ' Called by: 
        '       ReadDLFile()
        '
        ' Calls:
        '       none.
        '
        ' Inputs:
        '      Stg as string.        source string 
        '
        ' Returns: 
        '      GetNumberField        as double 
        '      Stg - string.         If the next character after the number is a
        '                            comma, this character is removed.        
        '
        ' Global Variables Read:
        '               none.
        '
        ' Global Variables Set:
        '       none.
        ' ***************************************************************************
        Dim Number As Double
        Dim Posc As Integer
        ' Val reads the leading number and returns 0 for non-numeric text. It accepts only "." as
        ' the decimal separator whatever the culture.
        Number = Val(Stg)
        ' The rest starts after the first comma anywhere in Stg. For example, "1.5, 2.25, 3"
        ' returns 1.5 and leaves " 2.25, 3". A last field with no comma empties Stg.
        Posc = InStr(1, Stg, ",", CompareMethod.Text)
        If Posc > 0 Then
            Stg = Mid(Stg, Posc + 1)
        Else
            Stg = ""
        End If
        GetNumberFld = Number
    End Function

    Private Sub WriteDLFile(ByRef FileName As String)
        ' *****************************************************************************
        ' Purpose:
        '      This function takes the current header lines (DLFileHeader) and data
        '      lines (DLFileData) and writes them to a file.
        ' 
        ' Called by:    mSaveAs_Click()
        '      
        ' Calls:        none.
        '
        ' Inputs:       FileName as string      '   full path and file name
        '
        ' Ouputs:
        '       None
        '
        ' Global Variables Read:
        '      DLFileHeader, DLFileData
        '
        ' Global Variables Set:
        '      none.
        ' ***************************************************************************

        Dim OutFile
        Dim FileNum As Integer
        Dim fs As Object

        On Error GoTo werror      ' Go here on error

        ' Open the file.
        fs = CreateObject("Scripting.FileSystemObject")
        If Dir(FileName, FileAttribute.Normal) <> "" Then     ' Delete old file if previously used
            If MsgBox("The file " & FileName & " already exists." & vbCrLf & vbCrLf & "Do you want to replace this file?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "File Error") = MsgBoxResult.Yes Then
                fs.GetFile(FileName).Delete()
            Else
                ' Answering No skips writing entirely.
                GoTo wexit
            End If
        End If
        ' Overwrite is False, so an existing file must already have been deleted above. Otherwise
        ' the error goes to werror.
        OutFile = fs.CreateTextFile(FileName, False)

        ' Write out the header file.
        For FileNum = 0 To UBound(DLFileHeader)
            If DLFileHeader(FileNum) <> "" Then
                OutFile.write(DLFileHeader(FileNum) + vbLf)
            End If
        Next FileNum

        ' Write out the data
        For FileNum = 0 To UBound(DLFileData)
            OutFile.write(DLFileData(FileNum) + vbLf)
        Next

        ' Write out the end tag and close the file
        OutFile.write(".End" + vbLf)
        OutFile.Close()

        'display name and path of saved file
        sbFile.Text = "File: " & FileName
        sbFile.ToolTipText = FileName

        Exit Sub

werror:
        MsgBox(vbCrLf & "Error code: " & Err.Number & vbCrLf & vbCrLf & "      """ & Err.Description & """", MsgBoxStyle.Exclamation, "Disk Write Error")
        If Not OutFile Is Nothing Then OutFile.Close()
wexit:
        On Error GoTo 0

    End Sub

    Public Sub AutoSizeGraph()
        Dim k, SampleIndex As Integer
        Dim MyString As String = "Do you want to reset graph 'X' range?"
        Dim MyResult As DialogResult
        ' The question is only asked when the time window is not already the whole file.
        If GrSampleStart > 0 Or GrSampleEnd < DLNumSamples - 1 Then
            ' Ask the user if they want to make the change.
            MyResult = MessageBox.Show(MyString, "Reset Range?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If MyResult = Windows.Forms.DialogResult.Yes Then
                GrSampleStart = 0
                GrSampleEnd = DLNumSamples - 1
            End If
        End If

        Dim MaxX As Double = -1.0E+20
        Dim MinX As Double = 1.0E+20
        If chkNormalize.CheckState = 0 Then
            For k = 0 To GrNDataTypes - 1
                SampleIndex = GrDataTypeIdx(k)
                If DLMax(SampleIndex) > MaxX Then MaxX = DLMax(SampleIndex)
                If DLMin(SampleIndex) < MinX Then MinX = DLMin(SampleIndex)
            Next
            ' GrYRange is only updated on the raw path. It also sets the amplitude step size in
            ' ScaleShift.
            GrYRange = MaxX - MinX
            ' There is a 10% margin on each side. For example, min -2 and max 8 give a range of 10
            ' and a Y axis of -3..9.
            Graph.Ymin = MinX - Math.Abs(GrYRange / 10)
            Graph.Ymax = MaxX + Math.Abs(GrYRange / 10)
        Else
            ' The fixed ±100 is replaced by ComputeGraph, which fits the normalized data.
            Graph.Ymax = 100
            Graph.Ymin = -100
        End If
    End Sub

    Public Sub ComputeGraph()
        ' Revised 2002-May-14 to check for validity of data before attempting to process.

        Dim k, SampleIndex, j As Integer
        Dim X, MaxX As Double
        Dim MinX As Double
        Dim DTypeItemObject As DataType
        Dim Found As Boolean

        ' Calculate the number of data types requested.
        GrNDataTypes = 0
        ' Test each item to see if it needs to be plotted.
        For SampleIndex = 0 To DLNumDataTypes - 1
            DTypeItemObject = New DataType()
            Found = False
            GetDTreference(SampleIndex, DTypeItemObject, Found)
            If Found Then
                If DTypeItemObject.CheckBoxState = True Then
                    GrDataTypeIdx(GrNDataTypes) = SampleIndex
                    GrNDataTypes = GrNDataTypes + 1
                End If
            End If
        Next
        ' Quit if there is no more data to process.
        If GrNDataTypes = 0 Or DLValidData = False Then Exit Sub

        ' Resize graph matrix
        ReDim GrGraph(GrNDataTypes - 1, GrSampleEnd - GrSampleStart)
        ReDim GrPlotColors(GrNDataTypes - 1)
        ' Set scale and load data into graph matrix
        MaxX = -100
        MinX = 100

        For k = 0 To GrNDataTypes - 1
            SampleIndex = GrDataTypeIdx(k)
            ' The colour comes from the type's own index, so each trace matches its checkbox
            ' colour. The chart takes OLE colours.
            GrPlotColors(k) = ColorTranslator.ToOle(DLColors(SampleIndex))
            If chkNormalize.CheckState = CheckState.Unchecked Or _
                           DLMaxAbs(SampleIndex) = 0 Then
                ' Either normalization not requested or this data type has no amplitude.
                For j = GrSampleStart To GrSampleEnd
                    GrGraph(k, j - GrSampleStart) = DLSamples(SampleIndex, j)
                Next
            Else
                ' Compute the value relative to the range between its min and max.
                For j = GrSampleStart To GrSampleEnd
                    'normal =100 * (data minus min) divided by (max - min)
                    X = 100 * (DLSamples(SampleIndex, j) - DLMin(SampleIndex)) / (DLMax(SampleIndex) - DLMin(SampleIndex))
                    ' Values outside ±200, and the NaN of a flat series, are drawn at the midline
                    ' value 50 instead.
                    If X > 200 Or X < -200 Or Double.IsNaN(X) Then 'data problem
                        X = 50
                    End If
                    GrGraph(k, j - GrSampleStart) = X
                    If X < MinX Then MinX = X
                    If X > MaxX Then MaxX = X
                Next
            End If
        Next

        ' Force graph into what ever range the data exists, so it just uses the space it needs
        ' Two cases: 1) no data value changed (ie. max and min remain unchanged.)
        ' 2) data is changing.
        If chkNormalize.CheckState = CheckState.Checked Then
            ' Unchanged sentinels mean no series was normalized, for example when every plotted
            ' type is all zeros.
            If (MaxX = -100 And MinX = 100) Then
                MaxX = 0.01 : MinX = -0.01
            Else
                If (MaxX - MinX = 0) Then
                    ' Only the edge values 100 and 0 get a one-unit band. Other flat values fall
                    ' through to the 0.001 guard.
                    If (CInt(MaxX) = 100 Or MaxX = 0) Then
                        MinX = MinX - 1
                    End If
                    If (CInt(MinX) = -100 Or CInt(MinX) = 0) Then
                        MaxX = MaxX + 1
                    End If
                End If
            End If
            ' The margin is 5% of the half-span. For example, 0..100 becomes -2.5..102.5.
            X = (MaxX - MinX) / 2
            MaxX = MaxX + (X * 0.05)
            MinX = MinX - (X * 0.05)
            Graph.Ymax = MaxX
            Graph.Ymin = MinX
        End If
        ' Make sure that graph has some amplitude to stop graph control freeze.
        If (Graph.Ymax - Graph.Ymin) < (0.001) Then
            Graph.Ymax += 0.001
            Graph.Ymin -= 0.001
        End If
    End Sub

    Public Sub DrawGraph()

        ' Nothing is drawn, and the labels are not updated, while the activation state is 0.
        If GDS_Activated = 0 Then Exit Sub

        sbBusy.Text = "Refreshing..."

        ' Send the Ymin and Ymax to the x-axis labeling, Graph.Ymin..max only return zero.
        GrInhibitDraw = True
        Graph.Clear()


        ' Make sure that graph has some amplitude to stop graph control freeze.
        If (Graph.Ymax - Graph.Ymin) < (0.001) Then
            Graph.Ymax += 0.001
            Graph.Ymin -= 0.001
        End If

        If DLValidData And GrNDataTypes <> 0 Then
            Graph.PlotColors = GrPlotColors
            Graph.PlotStyle = OscilloChartProject.PlotStyleEnum.ChartPlotIndividually
            Graph.value = GrGraph
            Dim IntialXscaleValue, MinXgraphValue, MaxXgraphValue, HalfPointGraphValue As Double
            IntialXscaleValue = -DLTriggerStart
            ' Axis time is -DLTriggerStart + sample * interval. For example, trigger 1.0, interval
            ' 0.01 and window 100..300 give 0.000, 1.000 and 2.000.
            MinXgraphValue = IntialXscaleValue + GrSampleStart * DLSamplingInterval
            MaxXgraphValue = IntialXscaleValue + GrSampleEnd * DLSamplingInterval
            HalfPointGraphValue = IntialXscaleValue + (GrSampleEnd + GrSampleStart) / 2 * DLSamplingInterval
            XAxisStartLabel.Text = MinXgraphValue.ToString("0.000")
            XAxisMidLabel.Text = HalfPointGraphValue.ToString("0.000")
            XAxisEndLabel.Text = MaxXgraphValue.ToString("0.000")
            StartTimeTextBox.Text = MinXgraphValue.ToString("0.000")
            EndTimeTextBox.Text = MaxXgraphValue.ToString("0.000")
            VerticalMaxTextBox.Text = FormatNum((Graph.Ymax))
            VerticalMinTextBox.Text = FormatNum((Graph.Ymin))
        End If
        GrInhibitDraw = False
        sbBusy.Text = ""

    End Sub

    Private Function FormatNum(ByRef Num As Double) As String
        Dim Num2 As Double = Math.Abs(Num)
        ' For example, 12.345678 shows as "12.34568" and 5000.123 as "5000.12". Very small and
        ' very large magnitudes use exponent form.
        If Num2 = 0 Then
            FormatNum = Num.ToString("0")
        ElseIf Num2 < 0.001 Then
            FormatNum = Num.ToString("####0E+00")
        ElseIf Num2 < 1000 Then
            FormatNum = Num.ToString("##0.#####")
        ElseIf Num2 < 1000000 Then
            FormatNum = Num.ToString("#####0.##")
        Else
            FormatNum = Num.ToString("####0E+00")
        End If
    End Function
#End Region

#Region "Button Clicks"

    ''' <summary>
    ''' IncreaseAmplitude runs operation 0, which narrows the Y span so the traces look taller.
    ''' </summary>
    Private Sub IncreaseAmplitudeButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IncreaseAmplitudeButton.MouseDown
        ScaleShift(0)
    End Sub

    Private Sub DecreaseAmplitudeButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DecreaseAmplitudeButton.MouseDown
        ScaleShift(1)
    End Sub

    Private Sub IncreaseOffsetButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IncreaseOffsetButton.MouseDown
        ScaleShift(2)
    End Sub

    Private Sub DecreaseOffsetButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DecreaseOffsetButton.MouseDown
        ScaleShift(3)
    End Sub

    ''' <summary>
    ''' IncreaseRange runs operation 4, which narrows the time window.
    ''' </summary>
    Private Sub IncreaseRangeButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IncreaseRangeButton.MouseDown
        ScaleShift(4)
    End Sub

    Private Sub DecreaseRangeButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DecreaseRangeButton.MouseDown
        ScaleShift(5)
    End Sub

    Private Sub FinePanLeftButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FinePanLeftButton.MouseDown
        ScaleShift(6)
    End Sub

    Private Sub FinePanRightButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FinePanRightButton.MouseDown
        ScaleShift(7)
    End Sub

    Private Sub CoarsePanLeftButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CoarsePanLeftButton.MouseDown
        ScaleShift(8)
    End Sub

    Private Sub CoarsePanRightButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CoarsePanRightButton.MouseDown
        ScaleShift(9)
    End Sub

    Private Sub StartTimeTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartTimeTextBox.Leave
        '' New X start range 
        Dim GrSampleNew As Double
        Try
            If Not GrInhibitDraw And DLValidData Then

                ' This inverts the axis formula. For example, 0.5 sec with trigger 1.0 and
                ' interval 0.01 gives sample 150. Out-of-range values are ignored, and the redraw
                ' below puts the old start back into the box.
                GrSampleNew = (CDbl(StartTimeTextBox.Text) + DLTriggerStart) / DLSamplingInterval
                If GrSampleNew >= 0 And GrSampleNew < GrSampleEnd Then
                    GrSampleStart = GrSampleNew
                End If
                ComputeGraph()
                DrawGraph()
            End If
        Catch ex As Exception
            ' Ignore data type mis-matches.
            DrawGraph()     ' put the shown values back, so leaving the box after the message finds a number
            MessageBox.Show(ex.Message, "Invalid data entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub VerticalMinTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles VerticalMinTextBox.Leave
        '' New Y min range (vertical graph start)
        Dim CurrentTextBoxValue As Double
        Try
            If Not GrInhibitDraw And DLValidData Then
                CurrentTextBoxValue = CType(VerticalMinTextBox.Text, Double)
                ' A value not below Ymax is ignored, and the redraw restores the box.
                If CurrentTextBoxValue < Graph.Ymax Then
                    Graph.Ymin = CurrentTextBoxValue
                End If
                ComputeGraph()
                DrawGraph()
            End If
        Catch ex As Exception
            DrawGraph()     ' put the shown values back, so leaving the box after the message finds a number
            MessageBox.Show(ex.Message, "Invalid data entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub VerticalMaxTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles VerticalMaxTextBox.Leave
        '' New Y max range (vertical graph end)
        Dim CurrentTextBoxValue As Double
        Try
            If Not GrInhibitDraw And DLValidData Then
                CurrentTextBoxValue = CType(VerticalMaxTextBox.Text, Double)
                If CurrentTextBoxValue > Graph.Ymin Then
                    Graph.Ymax = CurrentTextBoxValue
                End If
                ComputeGraph()
                DrawGraph()
            End If
        Catch ex As Exception
            DrawGraph()     ' put the shown values back, so leaving the box after the message finds a number
            MessageBox.Show(ex.Message, "Invalid data entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub EndTimeTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndTimeTextBox.Leave
        '' New X end range (horizontal graph end)
        Try
            If Not GrInhibitDraw And DLValidData Then
                Dim GrSampleNew As Integer
                ' The assignment to Integer rounds. The value must lie after the start and no
                ' later than the last sample.
                GrSampleNew = (CDbl(EndTimeTextBox.Text) + DLTriggerStart) / DLSamplingInterval
                If GrSampleNew <= DLNumSamples - 1 And GrSampleNew > GrSampleStart Then
                    GrSampleEnd = GrSampleNew
                End If
                ComputeGraph()
                DrawGraph()
            End If
        Catch ex As Exception
            ' Ignore data type mis-matches.
            DrawGraph()     ' put the shown values back, so leaving the box after the message finds a number
            MessageBox.Show(ex.Message, "Invalid data entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub StartTimeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles StartTimeTextBox.KeyPress
        ' Enter applies the value without leaving the box.
        If e.KeyChar = ControlChars.Cr Then
            StartTimeTextBox_Leave(sender, e)
        End If
    End Sub
    Private Sub EndTimeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles EndTimeTextBox.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            EndTimeTextBox_Leave(sender, e)
        End If
    End Sub
    Private Sub VerticalMinTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles VerticalMinTextBox.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            VerticalMinTextBox_Leave(sender, e)
        End If
    End Sub
    Private Sub VerticalMaxTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles VerticalMaxTextBox.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            VerticalMaxTextBox_Leave(sender, e)
        End If
    End Sub

#End Region

#Region "Menu Clicks and File Dialog"
    Public Sub mLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLoad.Click

        With OpenFileDialog1
            .CheckFileExists = True
            .ShowReadOnly = False
            .Filter = "DataLogger Files (*.pdl)|*.pdl|All Files|*.*"
            .FilterIndex = 1

            ' Determine if user wanted to load something
            If .ShowDialog() = DialogResult.OK Then

                ' The new title is raised before reading, so the host sees it even if the load
                ' fails. ReadDLFile raises it again on success.
                RaiseEvent GplFileLoadEvent(DLTitle & " - " & GetFileName(.FileName))
                ' Call read file function and plot graph
                ReadDLFile(.FileName)
                ' These run even after a failed read. DLValidData is then False and nothing is
                ' plotted.
                ComputeGraph()
                DrawGraph()
            End If
        End With
    End Sub

    Sub mExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mExit.Click
        ' Only this control is disposed, which also clears DLValidData.
        MyBase.Dispose()
    End Sub

    Public Sub mSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mSaveAs.Click
        With SaveFileDialog1

            .CheckFileExists = False            'will create file if name does not exist
            .OverwritePrompt = True             'Verifies overwrite of file if file name already exists
            .Filter = "DataLogger Files (*.pdl)|*.pdl|All Files (*.*)|*.*"
            .FilterIndex = 1
            'ShowDialog Create the dialog. If user presses OK, write the file.
            If .ShowDialog() = DialogResult.OK Then
                'Dialog Save 
                WriteDLFile(.FileName)
                ' This is raised after WriteDLFile returns, whether or not the write succeeded.
                RaiseEvent GplFileLoadEvent(DLTitle & " - " & GetFileName(.FileName))
            End If
        End With
    End Sub

    Public Sub helpProductActivationMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles helpProductActivationMenuItem.Click
        ' Start the registration dialog.
        Dim dlgReg As New dlgRegister
        dlgReg.ShowDialog()
        ' The activation state is re-read after the dialog closes.
        SetActivationState()
    End Sub

    Public Function SetActivationState() As Integer
        Dim MyProduct As Integer = 1
        Dim key As New LKey(MyProduct, New Integer() {MyProduct})
        key.GDS_RemainingTime(GDS_Activated, False)
        ' If the result is 0, disable the app.
        Select Case GDS_Activated
            Case 0
                ' Disable the program and allow access to the registration dialog.
                ' Remove access to most of the menu except for help registration.
                Dim MenuItem As MenuItem
                ' Only the top-level menus are disabled. Submenu items keep their own state, so
                ' re-enabling mHelp also keeps About reachable.
                For Each MenuItem In MainMenu1.MenuItems
                    MenuItem.Enabled = False
                Next
                ' Disable all controls (except for allowing access to the menu)
                Dim ctrlCntrl As Control
                ' Only direct children are disabled. Controls nested inside them are disabled
                ' through their parent.
                For Each ctrlCntrl In Me.Controls
                    ctrlCntrl.Enabled = False
                Next
                ' Allow access to the helpProductActivationMenuItem
                mHelp.Enabled = True
                helpProductActivationMenuItem.Enabled = True
                Exit Select
            ' A non-zero result changes nothing here. Controls disabled by an earlier zero result
            ' are not re-enabled by this method.
            Case 1, Is > 0
                ' Allow access to everything.
                Exit Select
        End Select
        Return GDS_Activated
    End Function

    Private Function GetFileName(ByVal Input As String) As String
        Dim FiltArray(1) As Char
        FiltArray(0) = "\"
        FiltArray(1) = "/"

        Dim my_array() As String
        ' Both separators split the path. For example, "logs\run1.pdl" gives "run1.pdl", and a
        ' trailing separator gives "".
        my_array = Input.Split(FiltArray)
        GetFileName = my_array(my_array.Length - 1)

    End Function

    Public Sub UncheckAll()

        ' noUpdate stops each checkbox event from recomputing. One ComputeGraph and DrawGraph run
        ' at the end instead.
        noUpdate = True
        Dim k As Integer
        Dim found As Boolean
        Dim DTypeItemObject As DataType

        Try
            ' Calculate the number of data types requested.
            GrNDataTypes = 0
            ' Test each item to see if it needs to be plotted.
            For k = 0 To DLNumDataTypes - 1
                DTypeItemObject = New DataType()
                found = False
                GetDTreference(k, DTypeItemObject, found)
                If found Then
                    If DTypeItemObject.CheckBoxState = True Then
                        DTypeItemObject.CheckBoxState = False
                    End If
                End If
            Next
        Catch ex As Exception
            noUpdate = False
        End Try
        noUpdate = False
        ComputeGraph()
        DrawGraph()
    End Sub

    ''' <summary>
    ''' Index is the DataType index raised by that control. A negative index does nothing.
    ''' </summary>
    Private Sub DisplayFftGraph(ByVal Index As Integer)
        Dim FftForm As New FFT()
        Dim dataTypeIndex As Integer
        Dim iStart, X As Integer
        Dim GraphStart As Double
        Dim DTypeItemObject As DataType
        Dim Found As Boolean

        ' Find the data type index
        dataTypeIndex = Index
        Select Case dataTypeIndex
            Case Is >= 0
                X = GrDataTypeIdx(dataTypeIndex)

                ReDim FftForm.fftData(0, GrSampleEnd - GrSampleStart + 1)
                ReDim FftForm.XValues(GrSampleEnd - GrSampleStart)

                ' Only the visible window is copied, so the analysis covers exactly the time span
                ' shown. Its size is GrSampleEnd - GrSampleStart + 1 samples.
                For iStart = GrSampleStart To GrSampleEnd
                    FftForm.XValues(iStart - GrSampleStart) = DLSamples(dataTypeIndex, iStart)
                Next

                FftForm.SamplePeriod = DLSamplingInterval

                ' get description of data
                DTypeItemObject = New DataType()
                Found = False
                GetDTreference(Index, DTypeItemObject, Found)

                ' compute start and end points in seconds
                GraphStart = -DLTriggerStart
                FftForm.lblStartRange.Text = Format(GraphStart + (GrSampleStart * DLSamplingInterval), "0.000") & " sec"
                FftForm.lblEndRange.Text = Format(GraphStart + (GrSampleEnd * DLSamplingInterval), "0.000") & " sec"

                ' set the color of the plot marker
                FftForm.PlotColor = Index

                ' Show data type
                FftForm.lblItem.Text = DTypeItemObject.DataTypeDescription

                'display data form
                FftForm.Show()

                ' Do the Fft plot of data
                FftForm.GplPlotData(False)

        End Select
    End Sub

    Private Sub chkNormalize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNormalize.CheckedChanged

    End Sub

#End Region

End Class
