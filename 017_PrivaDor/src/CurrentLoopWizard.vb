''' <summary>
''' What the buttons of the current-loop wizard do, shared by wzdCurrentLoop and its older form
''' wzdCurrentLoopBak: the counts per electrical cycle, the help topics, the twang test with its
''' data log, and the save to flash.
''' </summary>
Public Module CurrentLoopWizard

    Public Const HelpCurrentLoop As String = "Controller_Software/Software_Setup/Setup_Check_Lists/first_time_interfacing.htm"
    Public Const HelpCurrentTune As String = "Controller_Software/Software_Reference/PDB/Robot_Cfg/Servo_Parameters/s_current_parm.htm"
    Public Const LogFile As String = "CurrentLoop.pdl"

    ''' <summary>Encoder counts per motor revolution divided by the pole pairs.</summary>
    Public Function CountsPerElectricalCycle(ByVal CountsPerRev As Double, ByVal PolePairs As Double) As Double
        If PolePairs <= 0 Then Throw New ArgumentException("The number of pole pairs must be above 0.")
        Return Math.Abs(CountsPerRev) / PolePairs
    End Function

    ''' <summary>
    ''' Reads the encoder counts per revolution (10203) and the pole pairs (10651) of one axis,
    ''' writes their quotient to 10652 and returns it; 0 with a message when it cannot.
    ''' </summary>
    Public Function ComputeCountsPerCycle(ByVal Robot As Integer, ByVal Axis As Integer) As Double
        If Not GPLCOMM.IsActive Then
            MessageBox.Show("No connection to controller", "Not Connected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End If
        Dim stt As Integer
        Dim counts As Integer = ReadDataIdInt(10203, Robot, 0, Axis, stt)
        Dim poles As Integer = ReadDataIdInt(10651, Robot, 0, Axis, stt)
        Try
            Dim result As Double = CountsPerElectricalCycle(counts, poles)
            WriteDataID(10652, Robot, 0, Axis, CStr(result))
            Return result
        Catch ex As ArgumentException
            MessageBox.Show("Axis " & Axis & ": " & ex.Message & vbCrLf & "Set the # of pole pairs first.", "Pole Pairs", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return 0
        End Try
    End Function

    ''' <summary>Save Settings: asks, then writes the data IDs to flash (901).</summary>
    Public Sub SaveSettings(ByVal Owner As Form)
        If GPLCOMM.IsActive = False Then
            MessageBox.Show("No connection to controller", "Not Connected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If MessageBox.Show("Save changes to flash?", "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        Dim MyDlgStatus As New dlgStatus
        MyDlgStatus.SetStatus = "Save data to flash." & vbCrLf & "Please Stand By ..."
        MyDlgStatus.Owner = Owner
        MyDlgStatus.Show()
        Application.DoEvents()
        WriteDataID(901, 0, 0, 0, 1)
        MyDlgStatus.Close()
        MessageBox.Show("All changes have been updated to flash memory on the controller.", "Save Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Copy Graph: a viewer of its own over the last results.</summary>
    Public Sub CopyGraph()
        Dim MyDlgView As New dlgDataLogView
        MyDlgView.GplTitle("Copy of Results (Datalog Viewer)")
        MyDlgView.Show()
        MyDlgView.GplPlotFile(PcuAppPath & LogFile)
    End Sub

    ''' <summary>Plots the log that the twang wrote, fetched to the PC, in the one viewer of the results.</summary>
    Public Sub PlotTwangLog(ByVal Owner As Form)
        If dlgView Is Nothing OrElse dlgView.IsDisposed Then dlgView = New dlgDataLogView
        dlgView.Owner = Owner
        dlgView.Show()
        dlgView.GplPlotFile(PcuAppPath & LogFile)
    End Sub

    ''' <summary>
    ''' One twang of the current loop, logged: posts the log items (checked, then custom IDs), sets the sample rate (751), starts the log (752, 753), sets
    ''' the twang percent (14511) and angle (14504), turns the current on (14050) for a short pulse,
    ''' stops the log and asks for the file. Needs high power (14000). False when it did not run.
    ''' </summary>
    Public Function RunTwang(ByVal Robot As Integer, ByVal Axis As Integer, ByVal TwangPercent As String, ByVal Angle As String,
                             ByVal LogFlags() As Boolean, ByVal LogIds() As Integer, ByVal Kp As String, ByVal Kv As String, ByVal SampleRate As String,
                             Optional ByVal Custom As String = "") As Boolean
        If Not GPLCOMM.IsActive Then Return False
        If Not IsNumeric(TwangPercent) OrElse CSng(TwangPercent) <= 0 OrElse CSng(TwangPercent) > 100 Then
            MessageBox.Show("The twang current % must be a number from 1 to 100.", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Dim stt As Integer
        If ReadDataIdInt(14000, 0, 0, 0, stt) <> 1 Then
            MessageBox.Show("Enable high power before running the test.", "High Power Off", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Dim items As New List(Of String)
        For x As Integer = 0 To LogFlags.Length - 1
            If LogFlags(x) AndAlso x < LogIds.Length AndAlso LogIds(x) > 0 Then items.Add(CStr(LogIds(x)))
        Next
        items.AddRange(Custom.Split(","c).Where(Function(Item) Item.Length > 0))
        For cnt As Integer = 0 To items.Count - 1
            WriteDataID(701 + cnt, 1, 0, 0, items(cnt) & "," & Robot & ",0," & Axis)
        Next
        WriteDataID(701 + items.Count, 1, 0, 0, "0")
        WriteDataID(755, 1, 0, 0, """Current Loop: Kp=" & Kp & " Kv=" & Kv & """")
        WriteDataID(751, 1, 0, 0, SampleRate)
        WriteDataID(752, 1, 0, 0, 1)
        WriteDataID(753, 1, 0, 0, 1)
        WriteDataID(14511, 0, 0, 0, TwangPercent)
        WriteDataID(14504, 0, 0, 0, If(Angle = "", "0", Angle))
        WriteDataID(14050, 0, 0, 0, 1)
        Wait(0.1)
        WriteDataID(14050, 0, 0, 0, 0)
        Wait(0.1)
        WriteDataID(753, 1, 0, 0, 0)
        GPLCOMM.SendCmd("datalog 0,ROMDISK/" & LogFile)
        Return True
    End Function

    Private Sub Wait(ByVal Seconds As Double)
        Dim t As Double = DateAndTime.Timer
        While DateAndTime.Timer - t < Seconds
            Application.DoEvents()
        End While
    End Sub
    ''' <summary>Turns high power off before a wizard leaves a page, once the user agrees; False
    ''' when the user answers No and the page must stay.</summary>
    Public Function PowerOffToContinue() As Boolean
        If ReadDataIdInt(14000, 0, 0, 0, 0) = 0 Then Return True
        If MessageBox.Show("Power must be disabled before continuing.", "Disable High Power?", MessageBoxButtons.YesNo) = DialogResult.No Then Return False
        WriteDataID(14000, 0, 0, 0, 0)
        Return True
    End Function
End Module
