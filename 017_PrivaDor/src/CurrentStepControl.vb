''' <summary>
''' Guided motor tests for one robot axis. The torque-percent controls, the Check/Abort button and
''' the status label are shared by all three modes in GplOperationMode.
''' </summary>
Public Class CurrentStepControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent because it fills txtPercent and tbPercent from the
        ' controller.
        Updatedisplay()
        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


    '*************************************
    '**** GPL Interfacing Variables   ****
    '*************************************

#Region " GPL Interfacing Variables (Public) "

    ' Declare variables to hold the last GPL command sent
    Public SelectedRobot As Integer              'The currently selected robot
    Public SelectedAxis As Integer               'The currently selected axis
    Public TestStartCount As Long                'Counts measured at start of the current test
    Public TestEndCount As Long                  'Counts measured at end of the current test
    Public TestEncSign As Integer            'Measured encoder sign
    Public TestCntsElect As Single             'Counts in one electrical revolution
    Public TestNumPoles As Single             'Number of Pole Pairs
    Public TestEncCntRev As Integer          'Counts in one mechanical revolution
    Public TestMotorComAxis As Integer           'Axis Comutated by host motor
    Public TestMotorComSign As Integer           'Synthesized commutation sign
    Public TestTorqueSign As Integer = 0         'Sign of commanded torque
    Public TestMode As GplOperationMode = GplOperationMode.CurrentLoopTestMode

#End Region

#Region " GPL Interfacing Variables (Private) "

    ''' <summary>
    ''' True while Updatedisplay sets the controls, so the Scroll and LostFocus handlers don't write
    ''' the same value back.
    ''' </summary>
    Private noUpdate As Boolean = False
    ''' <summary>
    ''' Guards against re-entry. SetStatus calls Application.DoEvents, which can run another timer
    ''' tick or click while a step is still being written.
    ''' </summary>
    Private Testbusy As Boolean = False
    Private TestResponse() As Double
    Private TestAngles() As Single
    Private TestCount As Integer = 0
    ''' <summary>
    ''' Indexed by hall state 1 to 6; index 0 is never reported.
    ''' </summary>
    Private TestHallAngle(6) As Integer
    Private TestHallIndex As Integer = 0
    Private TestLastHallValue As Integer = 0
    Private TestLastAngle As Integer = 0
    Private StartAngle As Integer = 0
    ''' <summary>
    ''' Holds the value read from data ID 10211 before a current step test. A nonzero value counts
    ''' as True and is written back in ClearTest.
    ''' </summary>
    Private isDualLoopEnabled As Integer = 0
    ''' <summary>
    ''' Used only to choose the text and colour shown by SetStatus.
    ''' </summary>
    Enum TestStates
        Idle
        EnableAmp
        EnableCurrent
        ReleaseBrake
        StepMotor
        EngageBrake
        DisableCurrent
        DisableAmplifier
        SearchingTransition
        SteppingMiddle
    End Enum
#End Region

#Region " GPL Operation Mode Variables (Public) "

    Public Enum GplOperationMode
        CurrentLoopTestMode
        PositionLoopTestMode
        HallTestMode
    End Enum

#End Region

#Region " GPL Interfacing Methods / Functions (Public - Properties) "

    ' Call this property first to "Set" the selected robot based on user's input
    Public WriteOnly Property GPLSelectedRobot() As Integer
        Set(ByVal Value As Integer)
            SelectedRobot = Value
        End Set
    End Property

    ' Call this property to "Set" the selected axis based on user's input
    ' This property will then call Updatedisplay() below to update data from GPL.
    ' That is, Updatedisplay() will be updated when this property is called
    Public WriteOnly Property GPLSelectedAxis() As Integer
        Set(ByVal Value As Integer)
            SelectedAxis = Value
            Updatedisplay()
        End Set
    End Property

#End Region

    '*****************************************************
    '**** GPL Interfacing Methods / Functions (Private)***
    '*****************************************************

#Region " Commutation Offset Object Properties (Public) "

    Public Property GplTitle() As String
        Get
            Return Me.gbStepTest.Text
        End Get
        Set(ByVal Value As String)
            Me.gbStepTest.Text = Value
        End Set
    End Property

    Public Property GplMode() As GplOperationMode
        Get
            Return TestMode
        End Get
        Set(ByVal Value As GplOperationMode)
            TestMode = Value
        End Set
    End Property

#End Region

#Region " Commutation Offset User-Defined Event Handlers (Public) "

    'Defifes the user defined HallEffectValuesUpdated() method
    Public Event GplHallEffectValuesUpdated()
    'Defifes the user defined GplValuesUpdated() method
    Public Event GplValuesUpdated()

#End Region

    '****************************
    ' Current Step Scroll Logic
    '****************************
    Private Sub tbPercent_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPercent.Scroll
        ' Skips the write while Updatedisplay is moving the slider.
        If noUpdate Then Return                             'check if event was caused by a program update
        txtPercent.Text = tbPercent.Value                     'safe to update, update enable textbox contents
        writePercent(tbPercent.Value)                       'add new value to GPL
    End Sub

    Private Function ValidateInput(ByVal input As String) As Boolean
        If Not IsNumeric(input) Then
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPercent.LostFocus
        If noUpdate Then Return
        Dim thisTextBox As TextBox = CType(sender, TextBox)
        If thisTextBox.Text.Length = 0 Then Return
        If ValidateInput(thisTextBox.Text) Then
            ' tbPercent accepts only 0 to 200, so an out-of-range entry is refused before
            ' writePercent runs. Text such as "12.5" passes IsNumeric and is rounded by CType.
            Dim v As Double = CType(thisTextBox.Text, Double)
            If v < tbPercent.Minimum OrElse v > tbPercent.Maximum Then
                MessageBox.Show("Value must be between " & tbPercent.Minimum & " and " & tbPercent.Maximum, "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            tbPercent.Value = CType(thisTextBox.Text, Integer)
            writePercent(CType(thisTextBox.Text, Integer))
        End If
    End Sub

    ''' <summary>
    ''' The same data ID is read back by Updatedisplay.
    ''' </summary>
    Private Sub writePercent(ByVal tPercent As Integer)
        WriteDataID(14511, 0, 0, 0, tPercent)
    End Sub


    '***************************
    ' GPL Communication Support
    '***************************

    Private Sub WriteDataID(ByVal DataID As Integer,
                            ByVal Unit1 As Integer,
                            ByVal Unit2 As Integer,
                            ByVal ArrayIdx As Integer,
                            ByVal Value As String)
        ' Nothing is sent while the link is inactive, and any exception from the put is swallowed.
        ' Callers get no failure signal.
        If GPLCOMM.IsActive Then
            Try
                Dim dataObj As New TcpGplEdit.Communications.DataIDObj
                dataObj.objDataID = DataID
                dataObj.objDataUnit1 = Unit1
                dataObj.objDataUnit2 = Unit2
                dataObj.objArrayIdx = ArrayIdx
                dataObj.objDataValue = Value
                GPLCOMM.DataIdPut(dataObj)
            Catch Ex As Exception
            End Try
        End If
    End Sub

    ' Read Int Value, Return Int Value
    Private Function ReadDataIdInt(ByVal DataID As Integer,
                                   ByVal Unit1 As Integer,
                                   ByVal Unit2 As Integer,
                                   ByVal ArrayIdx As Integer,
                                   ByRef Stt As Integer) As Integer
        ' When the link is inactive the function returns 0 and leaves Stt unchanged.
        If GPLCOMM.IsActive Then
            Try
                Dim dataObj As New TcpGplEdit.Communications.DataIDObj
                dataObj.objDataID = DataID
                dataObj.objDataUnit1 = Unit1
                dataObj.objDataUnit2 = Unit2
                ' Always fetches the whole value. A nonzero ArrayIdx then selects element ArrayIdx
                ' - 1 of the comma-separated reply, so ArrayIdx 1 means the first element.
                dataObj.objArrayIdx = 0
                GPLCOMM.DataIdGet(dataObj)
                Stt = dataObj.objStatusCode
                If ArrayIdx = 0 Then
                    Return CType(dataObj.objDataValue, Integer)
                Else
                    Return CType(dataObj.objDataValue.Split(","c)(ArrayIdx - 1), Integer)
                End If
            Catch Ex As Exception
                Stt = -999
                Return 0
            End Try
        End If
    End Function

    ' Read Single Value, Return Single Value
    Private Function ReadDataIdSng(ByVal DataID As Integer,
                                   ByVal Unit1 As Integer,
                                   ByVal Unit2 As Integer,
                                   ByVal ArrayIdx As Integer,
                                   ByRef Stt As Integer) As Single
        If GPLCOMM.IsActive Then
            Try
                Dim dataObj As New TcpGplEdit.Communications.DataIDObj
                dataObj.objDataID = DataID
                dataObj.objDataUnit1 = Unit1
                dataObj.objDataUnit2 = Unit2
                dataObj.objArrayIdx = ArrayIdx
                GPLCOMM.DataIdGet(dataObj)
                ' Stt is 0 after any completed read; only an exception gives -999. ReadDataIdInt
                ' instead passes on the controller's status code.
                Stt = 0
                Return CType(dataObj.objDataValue, Single)
            Catch Ex As Exception
                Stt = -999
                Return 0.0F
            End Try
        End If
    End Function

    ' Read Double Value, Return Double Value
    Private Function ReadDataIdDbl(ByVal DataID As Integer,
                                   ByVal Unit1 As Integer,
                                   ByVal Unit2 As Integer,
                                   ByVal ArrayIdx As Integer,
                                   ByRef Stt As Integer) As Double
        If GPLCOMM.IsActive Then
            Try
                Dim dataObj As New TcpGplEdit.Communications.DataIDObj
                dataObj.objDataID = DataID
                dataObj.objDataUnit1 = Unit1
                dataObj.objDataUnit2 = Unit2
                dataObj.objArrayIdx = ArrayIdx
                GPLCOMM.DataIdGet(dataObj)
                Stt = 0
                Return CType(dataObj.objDataValue, Double)
            Catch Ex As Exception
                Stt = -999
                Return 0.0R
            End Try
        End If
    End Function

    Private Sub txtPercent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPercent.KeyDown
        ' Enter commits the value the same way as leaving the box.
        If e.KeyCode = Keys.Enter Then
            txt_LostFocus(sender, e)
        End If
    End Sub

    Private Sub TimerStepTest_Tick(sender As Object, e As System.EventArgs) Handles TimerStepTest.Tick
        ' Testbusy stays True after the final tick. TestRetrieveStart clears it for the next run.
        If Testbusy Then Return
        Testbusy = True
        ' Samples are taken at 0, 5, ... 720, which is 145 readings over two electrical
        ' revolutions. The last command sent is 725.
        If StartAngle > 720 Then
            TimerStepTest.Enabled = False       ' disable the timer
            ClearTest()                         ' shut off the motor
            TestReportResults()                 ' Report the test results
            Return
        End If
        ' TestResponse and TestAngles grow together, so index i of both belongs to the same step.
        ReDim Preserve TestResponse(TestCount)
        ReDim Preserve TestAngles(TestCount)
        TestResponse(TestCount) = ReadEncoderPosition()
        TestAngles(TestCount) = StartAngle
        TestCount += 1
        SetStatus(TestStates.StepMotor)
        ' The angle is raised before it is written, so each reading shows where the previous
        ' command left the motor.
        StartAngle += 5
        WriteDataID(14504, 0, 0, 0, StartAngle)
        WriteDataID(14050, 0, 0, 0, 1)
        Testbusy = False
    End Sub

#Region " GPL Operation Functions "
    ''' <summary>
    ''' Shutdown reverses the start order: brake on, current off, amplifier off, with 500 ms between
    ''' steps.
    ''' </summary>
    Private Sub ClearTest()
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.EngageBrake)
        WriteDataID(14002, 0, 0, 0, 0)
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.DisableCurrent)
        WriteDataID(14050, 0, 0, 0, 0)
        ' The end count is read after current is off but before the amplifier is disabled.
        ' TestReportResults uses it as the end of the move.
        TestRetrieveEnd()
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.DisableAmplifier)
        WriteDataID(14001, 0, 0, 0, 0)
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.Idle)
        ' Restores the dual-loop setting that btnPerform_Click cleared before the test.
        If isDualLoopEnabled Then
            WriteDataID(10211, SelectedRobot, 0, SelectedAxis, isDualLoopEnabled)
        End If
        Me.updateStatus()
    End Sub

    Private Sub ClearEncTest()
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.EngageBrake)
        WriteDataID(14002, 0, 0, 0, 0)
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.DisableCurrent)
        WriteDataID(14050, 0, 0, 0, 0)
        TestEncRetrieveEnd()
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.DisableAmplifier)
        WriteDataID(14001, 0, 0, 0, 0)
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.Idle)
        Me.updateStatus()
    End Sub

    Private Sub ClearHallTest()
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.EngageBrake)
        WriteDataID(14002, 0, 0, 0, 0)
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.DisableCurrent)
        WriteDataID(14050, 0, 0, 0, 0)
        TestEncRetrieveEnd()
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.DisableAmplifier)
        WriteDataID(14001, 0, 0, 0, 0)
        System.Threading.Thread.Sleep(500)
        SetStatus(TestStates.Idle)
        Me.updateStatus()
    End Sub

    Private Sub btnPerform_Click(sender As System.Object, e As System.EventArgs) Handles btnPerform.Click
        If Not GPLCOMM.IsActive Then Return
        Select Case TestMode
            Case GplOperationMode.CurrentLoopTestMode
                ' Step Test For the current loop display
                If TimerStepTest.Enabled Then
                    ' While the timer runs, the button shows "Abort", and clicking it stops the
                    ' test without a report.
                    TimerStepTest.Enabled = False
                    ClearTest()
                Else
                    ' Check to see if we have bus voltage
                    If ReadDataIdInt(14000, 0, 0, 0, 0) = 1 Then
                        ' The setting is saved before being cleared so ClearTest can put it back.
                        isDualLoopEnabled = ReadDataIdInt(10211, SelectedRobot, 0, SelectedAxis, 0)
                        If Me.isDualLoopEnabled Then
                            WriteDataID(10211, SelectedRobot, 0, SelectedAxis, 0)
                        End If
                        Me.updateStatus()
                        StartAngle = 0
                        SetStatus(TestStates.EnableAmp)
                        ' Start order: amplifier on, commanded angle 0, current on, then brake
                        ' off. The 1 s pauses let each stage settle before the next.
                        WriteDataID(14001, 0, 0, 0, 1)         ' Enable the Amplifier
                        WriteDataID(14504, 0, 0, 0, 0)
                        SetStatus(TestStates.EnableCurrent)
                        WriteDataID(14050, 0, 0, 0, 1)
                        System.Threading.Thread.Sleep(1000)
                        SetStatus(TestStates.ReleaseBrake)
                        WriteDataID(14002, 0, 0, 0, 1)
                        System.Threading.Thread.Sleep(1000)

                        ' A nonzero value is the failing read's status code. The motor is shut
                        ' down before the message is shown.
                        Dim Response As Integer = TestRetrieveStart()
                        If Response <> 0 Then
                            ClearTest()
                            MessageBox.Show(Response & " Test Setup Failure.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            TimerStepTest.Enabled = True
                        End If
                    Else
                        MessageBox.Show("No Bus Voltage.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            Case GplOperationMode.PositionLoopTestMode
                ' Step Test for Encoder Sign Check
                If TimerEncSignTest.Enabled Then
                    TimerEncSignTest.Enabled = False
                    ClearEncTest()
                    Me.updateStatus()
                Else
                    ' Check to see if we have bus voltage
                    If ReadDataIdInt(14000, 0, 0, 0, 0) = 1 Then
                        Me.updateStatus()
                        StartAngle = 0
                        SetStatus(TestStates.EnableAmp)
                        WriteDataID(14001, 0, 0, 0, 1)         ' Enable the Amplifier
                        WriteDataID(14504, 0, 0, 0, 0)
                        SetStatus(TestStates.EnableCurrent)
                        WriteDataID(14050, 0, 0, 0, 1)
                        System.Threading.Thread.Sleep(1000)
                        SetStatus(TestStates.ReleaseBrake)
                        WriteDataID(14002, 0, 0, 0, 1)
                        System.Threading.Thread.Sleep(1000)
                        TestEncRetrieveStart()
                        TimerEncSignTest.Enabled = True
                    End If
                End If
            Case GplOperationMode.HallTestMode
                If Testbusy Then
                    MessageBox.Show("Test In Progress", "Please Wait...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    Testbusy = True
                    If ReadDataIdInt(14000, 0, 0, 0, 0) = 1 Then
                        Me.updateStatus()
                        StartAngle = 0
                        SetStatus(TestStates.EnableAmp)
                        WriteDataID(14001, 0, 0, 0, 1)         ' Enable the Amplifier
                        WriteDataID(14504, 0, 0, 0, 0)
                        SetStatus(TestStates.EnableCurrent)
                        WriteDataID(14050, 0, 0, 0, 1)
                        System.Threading.Thread.Sleep(1000)
                        SetStatus(TestStates.ReleaseBrake)
                        WriteDataID(14002, 0, 0, 0, 1)
                        System.Threading.Thread.Sleep(1000)
                        TestHallRetrieveStart()
                        HallTest()
                    End If
                    Testbusy = False
                End If
        End Select
        Me.updateStatus()
    End Sub


    ''' <summary>
    ''' Returns 0 on success, otherwise the first nonzero read status. Position counts, encoder sign
    ''' and counts per revolution come from the commutating axis. Counts per electrical cycle, pole
    ''' pairs and commutation sign come from the selected axis.
    ''' </summary>
    Private Function TestRetrieveStart() As Integer
        Try
            Dim MotorComAxisSt As Integer
            Dim TestAxis As Integer = SelectedAxis

            ' Determine if another axis commutates the selected axis
            TestMotorComAxis = ReadDataIdInt(10031, SelectedRobot, 0, SelectedAxis, MotorComAxisSt)
            If MotorComAxisSt <> 0 Then Return MotorComAxisSt           ' Abort if status fails
            ' A nonzero value names another axis whose encoder is read in place of the selected
            ' one.
            If TestMotorComAxis Then TestAxis = TestMotorComAxis

            ' Get the current count and encoder sign from the commutating axis
            TestStartCount = ReadDataIdDbl(12202, SelectedRobot, 0, TestAxis, MotorComAxisSt)
            If MotorComAxisSt <> 0 Then Return MotorComAxisSt
            TestEncSign = ReadDataIdInt(10202, SelectedRobot, 0, TestAxis, MotorComAxisSt)
            If MotorComAxisSt <> 0 Then Return MotorComAxisSt

            ' Get the counts in one electrical revolution from the selected axis
            TestCntsElect = ReadDataIdSng(10652, SelectedRobot, 0, SelectedAxis, MotorComAxisSt)
            If MotorComAxisSt <> 0 Then Return MotorComAxisSt
            TestNumPoles = ReadDataIdInt(10651, SelectedRobot, 0, SelectedAxis, MotorComAxisSt)
            If MotorComAxisSt <> 0 Then Return MotorComAxisSt
            TestEncCntRev = ReadDataIdInt(10203, SelectedRobot, 0, TestAxis, MotorComAxisSt)
            If MotorComAxisSt <> 0 Then Return MotorComAxisSt

            TestMotorComSign = ReadDataIdInt(10650, SelectedRobot, 0, SelectedAxis, MotorComAxisSt)
            If MotorComAxisSt <> 0 Then Return MotorComAxisSt
            ' Clears the guard so the first timer tick can run.
            Testbusy = False
            TestCount = 0
            ReDim TestResponse(TestCount)
            Return 0
        Catch ex As Exception

        End Try
    End Function

    Private Sub TestHallRetrieveStart()
        Dim TestMotorComAxisSt As Integer
        Dim TestAxis As Integer = SelectedAxis

        Try
            ' Testbusy stays set by btnPerform_Click, so a click during the test is refused.
            TestHallIndex = 0

            ' Get the current count and encoder sign from the commutating axis
            TestStartCount = ReadDataIdDbl(12202, SelectedRobot, 0, TestAxis, TestMotorComAxisSt)
            TestCntsElect = ReadDataIdSng(10652, SelectedRobot, 0, SelectedAxis, TestMotorComAxisSt)
            TestLastAngle = 0
            TestLastHallValue = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TestEncRetrieveStart()
        Dim TestMotorComAxisSt As Integer
        Dim TestAxis As Integer = SelectedAxis
        Try
            ' Determine if another axis commutates the selected axis
            TestMotorComAxis = ReadDataIdInt(10031, SelectedRobot, 0, SelectedAxis, TestMotorComAxisSt)
            ' Get the current count and encoder sign from the commutating axis
            TestStartCount = ReadDataIdDbl(12202, SelectedRobot, 0, TestAxis, TestMotorComAxisSt)
            TestEncSign = ReadDataIdInt(10202, SelectedRobot, 0, TestAxis, TestMotorComAxisSt)
            TestTorqueSign = ReadDataIdInt(10609, SelectedRobot, 0, TestAxis, TestMotorComAxisSt)
            TestMotorComAxis = ReadDataIdInt(10031, SelectedRobot, 0, SelectedAxis, TestMotorComAxisSt)
            TestMotorComSign = ReadDataIdInt(10650, SelectedRobot, 0, SelectedAxis, TestMotorComAxisSt)

            Testbusy = False
            TestCount = 0
            ReDim TestResponse(TestCount)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TestRetrieveEnd()
        Try
            Dim TestMotorComAxisSt As Integer
            Dim TestAxis As Integer = SelectedAxis
            ' Must match the axis choice in ReadEncoderPosition so the start and end counts come
            ' from the same encoder.
            If TestMotorComAxis Then TestAxis = TestMotorComAxis
            ' Get the current count and encoder sign from the commutating axis
            TestEndCount = ReadDataIdDbl(12202, SelectedRobot, 0, TestAxis, TestMotorComAxisSt)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TestHallRetrieveEnd()
        Try
            Dim TestMotorComAxisSt As Integer
            Dim TestAxis As Integer = SelectedAxis
            ' Get the current count and encoder sign from the commutating axis
            TestEndCount = ReadDataIdDbl(12202, SelectedRobot, 0, TestAxis, TestMotorComAxisSt)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TestEncRetrieveEnd()
        Try
            Dim TestMotorComAxisSt As Integer
            Dim TestAxis As Integer = SelectedAxis
            ' Get the current count and encoder sign from the commutating axis
            TestEndCount = ReadDataIdDbl(12202, SelectedRobot, 0, TestAxis, TestMotorComAxisSt)
        Catch ex As Exception

        End Try
    End Sub

    Private Function ReadEncoderPosition() As Double
        Dim TestMotorComAxisSt As Integer
        Try
            ' Get the current count from the commutating axis
            Dim TestAxis As Integer = SelectedAxis
            ' Returns 0 if the read throws, which would show up as a jump in the plotted step
            ' response.
            If TestMotorComAxis <> 0 Then TestAxis = TestMotorComAxis
            Return (ReadDataIdDbl(12202, SelectedRobot, 0, TestAxis, TestMotorComAxisSt))
        Catch ex As Exception
            Return (0)
        End Try
    End Function

    Private Sub TestReportResults()
        Dim BadEncSign As Boolean = False
        Dim BadPolePairs As Boolean = False
        Dim BadCountesPerCycle As Boolean = False

        ' Determine the actual cycle encoder counts per electrical cycle
        ' We are performing 2 Electrical Revolutions (assume 1 pole pair)
        Dim StepAngle As Integer = 720                      ' Initial assumption (for 1 pole pair motor)
        ' Two electrical revolutions were commanded (720 / 360 = 2). Example: start 1000, end
        ' 9000, sign 1 gives (9000 - 1000) / 2 = 4000 counts. The counts check then allows
        ' TestCntsElect / 720 * 30 = TestCntsElect / 24, so an entered 4000 tolerates about 167
        ' counts.
        Dim ActualCyclePerElectrical As Long = ((TestEndCount * TestEncSign) - (TestStartCount * TestEncSign)) / (StepAngle / 360)
        ' A zero or negative result, after applying the configured encoder sign, marks the
        ' commutation sign as wrong.
        If ActualCyclePerElectrical > 0 Then
            BadEncSign = False
        Else
            BadEncSign = True
        End If

        ' We need to determine if the value of TestCntsElect computes within limits with the actual computed value
        ' Range for Encoder On Motor is 1% from entered of the actual value, measured on stationary axis
        ' Range for Encoder NOT On Motor is 10% from entered of the actual value (Unless Stat Axis is itself)
        If Math.Abs(Math.Abs(ActualCyclePerElectrical) - Math.Abs(TestCntsElect)) > TestCntsElect / (StepAngle) * 30 Then
            ' The motor encoder calculated value is off too
            BadCountesPerCycle = True
        End If

        ' We need to determine if the value for Number of Poles is correct by comparing with the calculated
        ' value of TestEncCntRev / ActualCyclePerElectrical.  We have to make some assumptions.  First
        ' we assume the Pars REV is taken at the motor (without gearing).  Second, we need to assume that
        ' if the value is off by 10% of the Cnts Per Cycle, it is incorrect. (don't forget to take the 
        ' absolute value of the rotation counts by electrical cycle)
        If Math.Abs((TestEncCntRev / TestNumPoles) - Math.Abs(ActualCyclePerElectrical)) > (TestCntsElect * 0.1) Then
            ' Reached when counts-per-revolution / pole pairs is more than 10% of TestCntsElect
            ' away from the measured value. Example: 16000 / 4 = 4000 against a measured 4300,
            ' with a tolerance of 400, passes.
            BadPolePairs = True
        End If

        Dim results As New dlgStepResult.ResultObject
        results.CntsPerCycleEntered = TestCntsElect
        results.CntsPerCycleActual = Math.Abs(ActualCyclePerElectrical)
        results.CntsPerCycleStt = Not (BadCountesPerCycle)
        results.ComSignEntered = TestMotorComSign.ToString
        If BadEncSign Then
            results.ComSignActual = (TestMotorComSign * -1)
            results.ComSignStt = False
        Else
            results.ComSignActual = TestMotorComSign.ToString
            results.ComSignStt = True
        End If
        results.PolePairEntered = TestNumPoles
        ' The division is floating point, so a measured value of 0 gives an infinite result rather
        ' than an exception.
        results.PolePairActual = (Math.Abs(TestEncCntRev / CDbl(ActualCyclePerElectrical)))
        results.PolePairStt = Not (BadPolePairs)
        Dim dialog As New dlgStepResult
        dialog.GPLSetData(results)

        ' Plot the results and show the dialog
        Dim AngleResponseArray(TestResponse.Length - 1) As Single
        ' Each plotted value is the count change of one 5-degree step. The array has one more slot
        ' than there are differences, so its last element stays 0.
        For i As Integer = 1 To TestResponse.Length - 1
            AngleResponseArray(i - 1) = Math.Abs(TestResponse(i) - TestResponse(i - 1))
        Next i
        dialog.GPLSetGraphData(TestAngles, AngleResponseArray)
        dialog.ShowDialog()
    End Sub

    Private Sub TestEncReportResults()
        If Not GPLCOMM.IsActive Then Return
        ' Determine the actual cycle encoder counts per electrical cycle

        If TestEndCount - TestStartCount < 0 Then
            ' Decided from the raw count change only, without TestEncSign.
            Dim result As DialogResult = MessageBox.Show("The encoder sign for this motor is inverted." & Chr(13) & Chr(10) &
                           "If you proceed to the next step and attempt " & Chr(13) & Chr(10) &
                           "placing this motor in position loop mode, the " & Chr(13) & Chr(10) &
                           "motor will run away." & Chr(13) & Chr(10) &
                           "Would you like to fix the encoder sign?", "Encoder Wrong Sign", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If result = DialogResult.Yes Then
                If Not GPLCOMM.IsActive Then Return
                ' Re-reads the current sign from the selected axis, then negates it and writes it
                ' back.
                TestEncSign = ReadDataIdInt(10202, SelectedRobot, 0, SelectedAxis, 0)
                TestEncSign *= -1
                WriteDataID(10202, SelectedRobot, 0, SelectedAxis, TestEncSign)
                RaiseEvent GplValuesUpdated()
            End If
        Else
            MessageBox.Show("Encoder Sign Correct", "Encoder Ok", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub TestHallReportResults()
        Dim dialog As New dlgHallResult
        For i As Integer = 1 To 6
            Dim ResultItem As New dlgHallResult.ResultObject
            ' Hall inputs 1 to 6 map to data IDs 10750 to 10755.
            ResultItem.HallInputEntered = ReadDataIdInt(10750 + i - 1, SelectedRobot, 0, SelectedAxis, 0)
            ResultItem.HallInputActual = TestHallAngle(i)
            If CInt(ResultItem.HallInputActual) <> CInt(ResultItem.HallInputEntered) Then
                ResultItem.HallInputStt = False
            Else
                ResultItem.HallInputStt = True
            End If
            dialog.GPLSetData(i - 1, ResultItem)
        Next i
        dialog.Owner = Me.ParentForm
        ' All six measured angles are written only when the operator confirms with OK.
        If dialog.ShowDialog() = DialogResult.OK Then
            For i As Integer = 1 To 6
                WriteDataID(10750 + i - 1, SelectedRobot, 0, SelectedAxis, TestHallAngle(i))
            Next i
            RaiseEvent GplHallEffectValuesUpdated()
        End If
    End Sub

#End Region

    Private Sub updateStatus()
        ' The button doubles as Abort while any test timer is running.
        If (TimerStepTest.Enabled Or TimerEncSignTest.Enabled Or TimerHallTest.Enabled) Then
            btnPerform.Text = "Abort"
        Else
            btnPerform.Text = "Check"
        End If
    End Sub

    Private Sub SetStatus(ByVal State As TestStates)
        Select Case State
            Case TestStates.Idle
                lblStatus.Text = "Idle"
                lblStatus.BackColor = Color.White
            Case TestStates.EnableAmp
                lblStatus.Text = "Amplifier Enable"
                lblStatus.BackColor = Color.Yellow
            Case TestStates.EnableCurrent
                lblStatus.Text = "Current Enable"
                lblStatus.BackColor = Color.Yellow
            Case TestStates.ReleaseBrake
                lblStatus.Text = "Release Brake"
                lblStatus.BackColor = Color.Yellow
            Case TestStates.StepMotor
                lblStatus.Text = "Stepping Motor " & StartAngle
                lblStatus.BackColor = Color.LightGreen
            Case TestStates.EngageBrake
                lblStatus.Text = "Engage Brake"
                lblStatus.BackColor = Color.Yellow
            Case TestStates.DisableCurrent
                lblStatus.Text = "Current Disable"
                lblStatus.BackColor = Color.Yellow
            Case TestStates.DisableAmplifier
                lblStatus.Text = "Amplifier Disable"
                lblStatus.BackColor = Color.White
            Case TestStates.SearchingTransition
                lblStatus.Text = "Search For Trans"
                lblStatus.BackColor = Color.LightGreen
            Case TestStates.SteppingMiddle
                lblStatus.Text = "Stepping to Mid"
                lblStatus.BackColor = Color.LightGreen
        End Select
        ' Repaints the label during the blocking sleeps, but also lets queued ticks and clicks
        ' run, hence the Testbusy checks.
        Application.DoEvents()
    End Sub

    Private Sub Updatedisplay()
        ' Set noUpdate True to prevent triggers during update of controls
        noUpdate = True

        Try
            txtPercent.Text = ReadDataIdInt(14511, 0, 0, 0, 0)
            ' A value outside 0 to 200 throws and is swallowed, leaving the text box showing the
            ' value read.
            tbPercent.Value = CType(txtPercent.Text, Integer)
        Catch
        End Try
        noUpdate = False
    End Sub

    Private Sub TimerEncSignTest_Tick(sender As Object, e As System.EventArgs) Handles TimerEncSignTest.Tick
        ' With a torque sign of 0 the motor cannot step in either direction, so the test stops
        ' without a report.
        If Me.TestTorqueSign = 0 Then
            Me.TimerEncSignTest.Enabled = False       ' disable the timer
            Me.ClearEncTest()                         ' shut off the motor
            Return
        End If
        If Me.Testbusy Then Return
        Me.Testbusy = True
        ' Ends after 36 steps of 5 degrees in the direction of TestTorqueSign. For example, a sign
        ' of -1 runs to -180.
        If Math.Abs(Me.StartAngle) >= 180 Then
            Me.TimerEncSignTest.Enabled = False       ' disable the timer
            Me.ClearEncTest()                         ' shut off the motor
            Me.TestEncReportResults()                 ' Report the test results
            Return
        End If
        Me.SetStatus(TestStates.StepMotor)
        ' Stepping follows the configured torque sign, so a correct encoder sign always shows a
        ' rising count.
        Me.StartAngle += (5 * Me.TestTorqueSign)
        WriteDataID(14504, 0, 0, 0, StartAngle)
        WriteDataID(14050, 0, 0, 0, 1)
        Me.Testbusy = False
    End Sub

    ''' <summary>Tells the operator that the hall sensor read an illegal state and the test is aborted.</summary>
    Private Sub ShowIllegalHallState(ByVal HallEffect As Integer)
        MessageBox.Show("Hall sensor failure.  There has been an illegal hall-effect" & Chr(13) & Chr(10) &
                        "sensor reading.  Legal values are between 1 and 6." & Chr(13) & Chr(10) &
                        "A value of " & HallEffect.ToString & " has been detected." & Chr(13) & Chr(10) &
                        "Operation Aborted!", "Operation Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub HallTest()
        Dim I As Integer
        Dim J As Integer
        Dim HallEffect As Integer = 0

        Me.StartAngle = 0
        Me.SetStatus(TestStates.SearchingTransition)
        ' Start Moving to find top of a cycle
        ' Get the initial hall state
        Dim StartHallEffect As Integer = (ReadDataIdInt(12600, Me.SelectedRobot, 0, Me.SelectedAxis, 0) And &HE0) / 31
        HallEffect = StartHallEffect

        ' Search for the first transition
        Do While HallEffect = StartHallEffect AndAlso Me.StartAngle < 360
            ' The loop exits when the hall state differs from the state read before it, or after
            ' one electrical revolution without a change.
            Me.StartAngle += 5
            WriteDataID(14504, 0, 0, 0, Me.StartAngle)
            WriteDataID(14050, 0, 0, 0, 1)
            System.Threading.Thread.Sleep(50)
            HallEffect = (ReadDataIdInt(12600, Me.SelectedRobot, 0, Me.SelectedAxis, 0) And &HE0) / 31
            Application.DoEvents()
        Loop
        If HallEffect = StartHallEffect Then
            Me.ClearHallTest()                         ' shut off the motor
            MessageBox.Show("Hall sensor failure.  The hall-effect sensor reading did not" & Chr(13) & Chr(10) &
                            "change over one electrical revolution." & Chr(13) & Chr(10) &
                            "Operation Aborted!", "Operation Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Me.SetStatus(TestStates.SteppingMiddle)

        ' Set this point as the middle of segment 1.  Note we are increasing the command
        ' by 6 steps before we start checking to account for lag/swing back
        For J = 1 To 6
            ' Six more steps (30 degrees) past the transition puts the recorded point mid-segment
            ' and allows for lag or swing back.
            Me.StartAngle += 5
            WriteDataID(14504, 0, 0, 0, Me.StartAngle)
            WriteDataID(14050, 0, 0, 0, 1)
            System.Threading.Thread.Sleep(50)
            Application.DoEvents()
        Next

        HallEffect = (ReadDataIdInt(12600, Me.SelectedRobot, 0, Me.SelectedAxis, 0) And &HE0) / 31
        ' States 0 and 7 are illegal and 7 is past the end of TestHallAngle, so the motor is shut
        ' off and the test aborted before indexing.
        If HallEffect = &H7 Or HallEffect = 0 Then
            Me.ClearHallTest()                         ' shut off the motor
            ShowIllegalHallState(HallEffect)
            Return
        End If
        ' Recorded under whatever hall state is read here, not in the order the segments are
        ' visited.
        Me.TestHallAngle(HallEffect) = Me.StartAngle
        ' Wraps once into 0 to 360. Example: a transition found at 85 gives 115, then 175, 235,
        ' 295, 355 and 415, which wraps to 55.
        If Me.TestHallAngle(HallEffect) > 360 Then Me.TestHallAngle(HallEffect) -= 360
        ' Repeat for the other 5 segments

        For I = 1 To 5
            ' Move to the middle at an interval of 60 degrees (12 steps by 5)
            For J = 1 To 12
                ' Twelve steps of 5 degrees move one 60-degree segment to the next midpoint.
                Me.StartAngle += 5
                WriteDataID(14504, 0, 0, 0, Me.StartAngle)
                WriteDataID(14050, 0, 0, 0, 1)
                System.Threading.Thread.Sleep(50)
                SetStatus(TestStates.StepMotor)
                Application.DoEvents()
            Next
            ' Record the middle point

            HallEffect = (ReadDataIdInt(12600, Me.SelectedRobot, 0, Me.SelectedAxis, 0) And &HE0) / 31
            If HallEffect = &H7 Or HallEffect = 0 Then
                Me.ClearHallTest()                         ' shut off the motor
                ShowIllegalHallState(HallEffect)
                Return
            End If
            Me.TestHallAngle(HallEffect) = Me.StartAngle
            If Me.TestHallAngle(HallEffect) > 360 Then Me.TestHallAngle(HallEffect) -= 360
        Next
        Me.ClearHallTest()
        Me.TestHallReportResults()
    End Sub

    Private Sub TimerHallTest_Tick(sender As Object, e As System.EventArgs) Handles TimerHallTest.Tick
        Dim HallEffect As Integer
        If Me.Testbusy Then Return
        Me.Testbusy = True
        ' This test steps through each commutation value, reading in the hall
        ' effect after each 5 step movement.  It will look for a change in hall-effect and record it in the 
        ' TestHallAngle array at that index. If the hall angle is 0 then it
        ' was not read and we will inform the operator that the sensor is bad.
        If Math.Abs(Me.StartAngle) > 360 Then
            ' Ends once the commanded angle passes one full turn in either direction.
            Me.TimerHallTest.Enabled = False       ' disable the timer
            Me.ClearHallTest()                         ' shut off the motor
            Me.TestHallReportResults()                 ' Report the test results
            Return
        End If
        ' Read the current Hall state
        HallEffect = (ReadDataIdInt(12600, Me.SelectedRobot, 0, Me.SelectedAxis, 0) And &HE0) / 31
        ' If and only if the hall state has changed and is a real value
        If HallEffect <> TestLastHallValue Then
            ' Updated before the legality check, so a bad value is not reported twice.
            TestLastHallValue = HallEffect           ' Record value for next loop
            ' States 0 and 7 are rejected before indexing; 7 would also be past the end of
            ' TestHallAngle.
            If HallEffect = &H7 Or HallEffect = 0 Then
                ShowIllegalHallState(HallEffect)
                TimerHallTest.Enabled = False       ' disable the timer
                Me.ClearHallTest()                         ' shut off the motor
                Return
            Else
                ' Stores the running 0, 60, 120... count of transitions, not the commanded
                ' StartAngle.
                Me.TestHallAngle(HallEffect) = TestLastAngle                    ' record the cmd angle

                Console.WriteLine(Me.StartAngle & " | " & HallEffect & " | " & TestLastAngle)
                Me.TestLastAngle += 60                                          ' Increment by 60 for next test
            End If
        End If
        Me.SetStatus(TestStates.StepMotor)
        Me.StartAngle += 5
        WriteDataID(14504, 0, 0, 0, StartAngle)
        WriteDataID(14050, 0, 0, 0, 1)
        System.Threading.Thread.Sleep(100)
        Me.Testbusy = False
    End Sub

End Class
