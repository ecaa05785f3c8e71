Imports System.Threading
Imports ActiproSoftware.Wizard
Imports DatalogControl
Imports PacManager

Partial Public Class wzdCurrentLoop
    Inherits System.Windows.Forms.Form

#Region "GplProCommand Events"

    ''' <summary>
    ''' These events are raised for the host to carry out. With no handler attached, RaiseEvent does
    ''' nothing, so the host has to subscribe before the matching wizard steps run.
    ''' </summary>
    Event GplBackupConfiguration As GplBackupConfigurationEventHandler 'Command - ConfigStix 4.0
    Event GpDisconnect As GpDisconnectEventHandler 'Command - ConfigStix 4.0
    Event GplGetFtpFile As GplGetFtpFileEventHandler 'Command - ConfigStix 4.0
    Public Delegate Sub GplBackupConfigurationEventHandler()
    Public Delegate Sub GpDisconnectEventHandler()
    Public Delegate Sub GplGetFtpFileEventHandler(ByVal FromFtpFile As String, ByVal ToPcFile As String)
    Public Delegate Sub GPLCreateWebDocumentEventHandler(ByVal URL As String)

#End Region
#Region "Public Variables"

    ''' <summary>
    ''' NumberOfRobots starts at 0 and RobotNames at Nothing until the host assigns them. Indexing
    ''' RobotNames before that throws NullReferenceException.
    ''' </summary>
    Public NumberOfRobots As Integer
    ''' <summary>
    ''' Filled only by the constructor, which ReDims it to NumberOfRobots and writes slots 1 to
    ''' NumberOfRobots, so slot 0 stays Nothing. For example, two robots give three slots, and only
    ''' slots 1 and 2 hold names.
    ''' </summary>
    Public RobotNames() As String
    ''' <summary>
    ''' Holds a 1-based robot number. The constructor sets it to 1, and the combo handlers and
    ''' selector events overwrite it. The encoder write handler, the encoder timer and the twang
    ''' timer all read whatever it holds at that moment.
    ''' </summary>
    Public SelectedRobot As Integer
    ''' <summary>
    ''' SelectedRobot and SelectedAxis start at 0, which cannot be told apart from a chosen index 0.
    ''' SelectedAxisIsValid, which starts False, is what separates the two cases.
    ''' </summary>
    Public SelectedAxis As Integer
    ''' <summary>
    ''' Set from SelectedAxis &gt; 0 in the commutation/open-loop handler, and from
    ''' RobotAxisSelect1.GplAxisIsValid on the current-loop page. On that page it also enables or
    ''' disables the I-loop controls.
    ''' </summary>
    Public SelectedAxisIsValid As Boolean
    Public MinorAxis As Integer
    ''' <summary>
    ''' Starts False, like every Boolean field here, until code sets it.
    ''' </summary>
    Public noUpdate As Boolean

    ''' <summary>
    ''' Declared apart from the other command events but follows the same rule: with no subscriber,
    ''' raising it is silently dropped.
    ''' </summary>
    Event GPLCreateWebDocument As GPLCreateWebDocumentEventHandler 'Command - ConfigStix 4.0

#End Region

#Region "Public Attributes"

    'This attribute indicates that a download to PAC is occurring
    Public readBusy As Boolean 'Command - ConfigStix 4.0

#End Region

#Region "Private Variables"

    'This variable is used to indicate that a download to PAC is occurring
    Private isBusy As Boolean

    'This variable is used to indicate that an Abort is being processed
    Private isRequestStop As Boolean

    'This variable indicates the max I-LOOP
    Public iLoopSample As Single

    'This variable indicates the first PWM reading
    Private isFirstTimePWM As Boolean

    'Set the Datalog Ids
    Private LoopLog() As Boolean
    ''' <summary>
    ''' Declared without bounds, LoopIds and LoopLog stay Nothing until ReDim or assignment.
    ''' Indexing them earlier throws NullReferenceException, and a ReDim without Preserve clears
    ''' entries already stored.
    ''' </summary>
    Private LoopIds() As Integer
    ''' <summary>
    ''' Starts as Nothing, so calling an instance method on it before assignment throws.
    ''' </summary>
    Private LoopCustom As String

#End Region

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields. Assigning a new object to one moves
    ''' those handlers off the old object and onto the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents lblBackup2 As System.Windows.Forms.Label
    Friend WithEvents Backup As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblComplete As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ConfigComplete As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblEncoderResolution As System.Windows.Forms.Label
    Friend WithEvents EncoderConfig As ActiproSoftware.Wizard.WizardPage
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can update controls
    ''' directly, but a long-running handler stalls the whole wizard until it returns.
    ''' </summary>
    Friend WithEvents TimerEncoder As System.Windows.Forms.Timer
    Friend WithEvents MotorCurrent As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblCurrentRating As System.Windows.Forms.Label
    Friend WithEvents lblCurrentPeak As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbRobotSel3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCh1 As System.Windows.Forms.Label
    Friend WithEvents lblCh2 As System.Windows.Forms.Label
    Friend WithEvents lblCh3 As System.Windows.Forms.Label
    Friend WithEvents lblCh4 As System.Windows.Forms.Label
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents MotorPolePairs As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents WizardPage1 As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbRobotSel4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCh1_s4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Ch2_s4 As System.Windows.Forms.Label
    Friend WithEvents btnCalc10652_1 As System.Windows.Forms.Button
    Friend WithEvents CurrentLoopTune As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblCurrentLoop As System.Windows.Forms.Label
    Friend WithEvents OpenLoopTorque As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CommutationSign As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents cbAxisSelect7 As System.Windows.Forms.ComboBox
    Friend WithEvents cbRobotSel7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbRobotSel6 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Ch4_s4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Ch3_s4 As System.Windows.Forms.Label
    Friend WithEvents lblSelAxis As System.Windows.Forms.Label
    Friend WithEvents cbAxisSel6 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Each of the three HighPowerControl fields belongs to one page. 1 is for CommutationSign, 2
    ''' for OpenLoopTorque and 3 for CurrentLoopTuneMain. Wizard1_SelectionChanged calls
    ''' GplActivate(0, 0, False) on the ones whose page is not shown.
    ''' </summary>
    Friend WithEvents HighPowerControl1 As HighPowerControl
    ''' <summary>
    ''' Bound together with WizDataID10651_s6 and WizDataID10652_s6 on the commutation page, each
    ''' time the robot or axis changes there.
    ''' </summary>
    Friend WithEvents WizDataID10650 As WizDataID
    Friend WithEvents CurrentStepControl1 As CurrentStepControl
    Friend WithEvents gbRobotAxis As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a WizDataID, while WizDataID10651 further down is a WizDataID12. The two fields are
    ''' separate controls of different types, and the same holds for WizDataID10652_s6 and
    ''' WizDataID10652.
    ''' </summary>
    Friend WithEvents WizDataID10651_s6 As WizDataID
    Friend WithEvents WizDataID10652_s6 As WizDataID
    Friend WithEvents lblManualAdjustS6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents HighPowerControl2 As HighPowerControl
    Friend WithEvents TwangRefControl1 As TwangRefControl
    Friend WithEvents OpenLoopControl1 As OpenLoopControl
    Friend WithEvents DescribeOpenLoop As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnHelpCurrentTune As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents btnMotorPoles As System.Windows.Forms.Button
    Friend WithEvents btnMotorCurrent As System.Windows.Forms.Button
    Friend WithEvents btnEncoderRes As System.Windows.Forms.Button
    Friend WithEvents btnCommSign As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents HighPowerControl3 As HighPowerControl
    ''' <summary>
    ''' Its Iloop_Proportional and Iloop_Damping values are read on every twang tick and passed to
    ''' RunTwang, so edits take effect from the next tick on.
    ''' </summary>
    Friend WithEvents IloopControl1 As IloopControl
    ''' <summary>
    ''' The three RobotAxisSelect controls map to pages. 1 is for CurrentLoopTuneMain, 2 for
    ''' EncoderConfig and 3 for EncoderDiagnostics. Their GPLSelectionChanged events are wired to
    ''' robotAxisSelectEvent only when their page is shown.
    ''' </summary>
    Friend WithEvents RobotAxisSelect1 As RobotAxisSelect
    Friend WithEvents gbIloop As System.Windows.Forms.GroupBox
    Friend WithEvents lblTwang As System.Windows.Forms.Label
    Friend WithEvents btnRunOnce As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    ''' <summary>
    ''' Its text goes to RunTwang unparsed on every tick, together with cbAngle.Text and
    ''' cbSample.Text.
    ''' </summary>
    Friend WithEvents txtTwang As System.Windows.Forms.TextBox
    Friend WithEvents lblAngle As System.Windows.Forms.Label
    Friend WithEvents CurrentLoopTuneMain As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' Ticks on the UI thread like TimerEncoder, with the same limit on slow handlers.
    ''' </summary>
    Friend WithEvents TimerCurrentLoop As System.Windows.Forms.Timer
    Friend WithEvents cbAngle As System.Windows.Forms.ComboBox
    Friend WithEvents lbliLoop As System.Windows.Forms.Label
    Friend WithEvents lblSample As System.Windows.Forms.Label
    ''' <summary>
    ''' cbSample.Text is also passed to the log setup dialog and overwritten by the rate that dialog
    ''' returns.
    ''' </summary>
    Friend WithEvents cbSample As System.Windows.Forms.ComboBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDisk As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents RobotAxisSelect2 As PrivaDor.RobotAxisSelect
    Friend WithEvents lblMajor As System.Windows.Forms.Label
    Friend WithEvents lblMinor As System.Windows.Forms.Label
    Friend WithEvents WizDataID10611 As WizDataID12
    Friend WithEvents WizDataID10613 As WizDataID12
    Friend WithEvents lblCh5 As System.Windows.Forms.Label
    Friend WithEvents lblCh6 As System.Windows.Forms.Label
    Friend WithEvents WizDataID10651 As WizDataID12
    Friend WithEvents WizDataID10652 As WizDataID12
    Friend WithEvents lbl_Ch5_s4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Ch6_s4 As System.Windows.Forms.Label
    Friend WithEvents WizDataID10610 As WizDataID12
    Friend WithEvents BrakeConfig As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' RobotOnlySelect1 serves BrakeConfig and RobotOnlySelect2 serves DualLoopSlip. Both feed
    ''' robotOnlySelectEvent once their page has been visited.
    ''' </summary>
    Friend WithEvents RobotOnlySelect1 As RobotOnlySelect
    Friend WithEvents WizDataID10625 As WizDataID12
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRelease As System.Windows.Forms.Button
    Friend WithEvents btnEnguage As System.Windows.Forms.Button
    Friend WithEvents pnlBreak As System.Windows.Forms.Panel
    Friend WithEvents lblBrake As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents lblAxisState6 As System.Windows.Forms.Label
    Friend WithEvents lblAxisState7 As System.Windows.Forms.Label
    Friend WithEvents chkSlipDetect As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSlipDetect As System.Windows.Forms.Panel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents DualLoopSlip As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents WizDataID10211 As WizDataID12
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents WizDataID10216 As WizDataID12
    Friend WithEvents WizDataID10212 As WizDataID12
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents RobotOnlySelect2 As PrivaDor.RobotOnlySelect
    Friend WithEvents WizDataID10213 As WizDataID12
    Friend WithEvents btnDualLoopHelp As System.Windows.Forms.Button
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents lblAutoDetect As System.Windows.Forms.Label
    Friend WithEvents EncoderDiagnostics As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents RobotAxisSelect3 As PrivaDor.RobotAxisSelect
    Friend WithEvents BreakRelease1 As BreakRelease
    Friend WithEvents pnlEncDiag As System.Windows.Forms.Panel
    ''' <summary>
    ''' These four refresh controls are activated only while EncoderDiagnostics is shown, and
    ''' deactivated on every other page change.
    ''' </summary>
    Friend WithEvents WizDataIDRefresh12202 As WizDataIDRefresh
    Friend WithEvents WizDataIDRefresh12253 As WizDataIDRefresh
    Friend WithEvents WizDataIDRefresh12254 As WizDataIDRefresh
    Friend WithEvents WizDataIDRefresh12267 As WizDataIDRefresh
    Friend WithEvents EncoderStatus1 As EncoderStatus
    Friend WithEvents WizDataID10251 As WizDataIDSingle2
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents EncoderSetup1 As EncoderSetup
    Friend WithEvents EncoderSetup2 As EncoderSetup
    Friend WithEvents btnSetDatalog As System.Windows.Forms.Button

    ''' <summary>
    ''' Builds the controls first, then reads robot data only when connected. When it is not
    ''' connected it returns with NumberOfRobots still 0, which makes Wizard1_SelectionChanged skip
    ''' all page setup later.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Both combos need at least one item from the designer, because setting SelectedIndex to 0
        ' on an empty ComboBox throws ArgumentOutOfRangeException.
        cbSample.SelectedIndex = 0
        cbAngle.SelectedIndex = 0
        If Not IsConnected Then Exit Sub
        Try
            ' The dialog is created only to fetch the default log selection and its id map.
            ' LoopLog and LoopIds are used as a pair in every RunTwang call.
            Dim MyDlgLog As New dlgLogSetup
            LoopLog = MyDlgLog.SetDefaultLog()
            LoopIds = MyDlgLog.GetIdMap
            ' Gives LoopCustom a string value, so that SetLog and RunTwang never receive Nothing
            ' from this field.
            LoopCustom = ""
            NumberOfRobots = ReadDataIdInt(111, 0, 0, 0, 0)
            ' ReDim without Preserve makes NumberOfRobots + 1 empty slots. Index 0 is left unused,
            ' which keeps robot numbers and array indexes equal.
            ReDim RobotNames(NumberOfRobots)
            ' All four robot combos get the same list in the same order. Item index i in any of
            ' them therefore means robot i + 1, which the handlers below rely on.
            Dim combos() As ComboBox = {cbRobotSel3, cbRobotSel4, cbRobotSel6, cbRobotSel7}
            For Each cb As ComboBox In combos
                cb.Items.Clear()
            Next
            ' With zero robots the loop body never runs, and the combos stay empty.
            For x As Integer = 1 To NumberOfRobots
                RobotNames(x) = ReadDataIdStr(2002, x, 0, 0, 0)
                For Each cb As ComboBox In combos
                    cb.Items.Add(RobotNames(x))
                Next
            Next
            ' Robot 1 is the default until a combo or selector event picks another robot.
            SelectedRobot = 1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Wizard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnBackup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBackup.Click
        ' Nothing happens unless the host has subscribed to GplBackupConfiguration.
        RaiseEvent GplBackupConfiguration()
    End Sub

    ''' <summary>
    ''' Five help buttons on different pages all open the same help target.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCommSign.Click, btnEncoderRes.Click, btnMotorCurrent.Click, btnMotorPoles.Click, Button1.Click
        HelpOpenLink(HelpCurrentLoop)
    End Sub

    ''' <summary>
    ''' The current-loop tuning page and the dual-loop slip page share this help target.
    ''' </summary>
    Private Sub btnHelpCurrentTune_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelpCurrentTune.Click, btnDualLoopHelp.Click
        HelpOpenLink(HelpCurrentTune)
    End Sub

    Private Sub btnSaveSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveSettings.Click
        SaveSettings(Me)
    End Sub

    Private Sub btnDisk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDisk.Click
        CopyGraph()
    End Sub

    ''' <summary>Counts per electrical cycle for every axis of the robot chosen on the page.</summary>
    Private Sub btnCalc10652_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalc10652_1.Click
        ' Converts the combo index to a 1-based robot number and clamps it. With nothing selected,
        ' SelectedIndex is -1, so -1 + 1 = 0, which Math.Max turns into robot 1.
        Dim robot As Integer = Math.Max(1, cbRobotSel4.SelectedIndex + 1)
        ' The value read here is used as the robot's axis count. Every handler in this form uses
        ' it both as a loop bound and as the third argument to GPLSetDataID.
        Dim axes As Integer = ReadDataIdInt(2000, robot, 0, 0, 0)
        For axis As Integer = 1 To axes
            ' Axes are processed in order, and a zero result ends the loop. For example, with 4
            ' axes and a 0 returned for axis 2, axes 3 and 4 are not computed.
            If ComputeCountsPerCycle(robot, axis) = 0 Then Exit For
        Next
        ' Rebinds the pole-pair display after the computation, so it shows the values for this
        ' robot's axes.
        WizDataID10652.GPLSetDataID(10652, robot, axes)
    End Sub

    Private Sub cbRobotSel3_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbRobotSel3.SelectedIndexChanged
        ' Relies on the shared item order, so index 0 means robot 1. With no selection this gives
        ' robot 0. Wizard1_SelectionChanged avoids that by selecting index 0 first whenever the
        ' combo has items.
        Dim robot As Integer = cbRobotSel3.SelectedIndex + 1
        Dim axes As Integer = ReadDataIdInt(2000, robot, 0, 0, 0)
        ' Each display is bound to its own data ID for this robot, across all of the robot's axes.
        WizDataID10610.GPLSetDataID(10610, robot, axes)
        WizDataID10611.GPLSetDataID(10611, robot, axes)
        WizDataID10613.GPLSetDataID(10613, robot, axes)
    End Sub

    Private Sub cbRobotSel4_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbRobotSel4.SelectedIndexChanged
        Dim robot As Integer = cbRobotSel4.SelectedIndex + 1
        Dim axes As Integer = ReadDataIdInt(2000, robot, 0, 0, 0)
        ' The same robot binding as on the motor-current page, but for the two pole-pair IDs.
        WizDataID10651.GPLSetDataID(10651, robot, axes)
        WizDataID10652.GPLSetDataID(10652, robot, axes)
    End Sub

    ''' <summary>Robot and axis combo pairs of the commutation and open-loop pages.</summary>
    Private Sub cbRobotAxis_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbRobotSel6.SelectedIndexChanged, cbRobotSel7.SelectedIndexChanged, cbAxisSel6.SelectedIndexChanged, cbAxisSelect7.SelectedIndexChanged
        ' While the axis list is being rebuilt, setting its SelectedIndex raises this same handler
        ' again. The flag makes that nested call return, so the work is done once, by the outer
        ' call.
        If noUpdate Then Exit Sub
        ' Any combo from pair 6 selects the commutation pair, and anything else selects the
        ' open-loop pair 7.
        Dim cbRobot As ComboBox = If(sender Is cbRobotSel6 OrElse sender Is cbAxisSel6, cbRobotSel6, cbRobotSel7)
        Dim cbAxis As ComboBox = If(cbRobot Is cbRobotSel6, cbAxisSel6, cbAxisSelect7)
        SelectedRobot = cbRobot.SelectedIndex + 1
        ' Only a robot change rebuilds the axis list. An axis change keeps the list and just
        ' re-reads the chosen index.
        If sender Is cbRobot Then
            noUpdate = True
            cbAxis.Items.Clear()
            For a As Integer = 1 To ReadDataIdInt(2000, SelectedRobot, 0, 0, 0)
                cbAxis.Items.Add("Axis " & a)
            Next
            ' A robot with zero axes leaves the axis combo at -1. Then SelectedAxis becomes 0 and
            ' SelectedAxisIsValid becomes False.
            If cbAxis.Items.Count > 0 Then cbAxis.SelectedIndex = 0
            noUpdate = False
        End If
        ' The index is 0-based and the axis number 1-based. For example, "Axis 3" at index 2 gives
        ' SelectedAxis 3.
        SelectedAxis = cbAxis.SelectedIndex + 1
        SelectedAxisIsValid = SelectedAxis > 0
        If cbRobot Is cbRobotSel6 Then
            CurrentStepControl1.GPLSelectedRobot = SelectedRobot
            CurrentStepControl1.GPLSelectedAxis = SelectedAxis
            HighPowerControl1.GplActivate(SelectedRobot, SelectedAxis, True)
            ' All three displays get the selected axis through GplAxesSelect. They are then bound
            ' with 1 as the third argument, where other pages pass the robot's axis count.
            For Each w As WizDataID In New WizDataID() {WizDataID10650, WizDataID10651_s6, WizDataID10652_s6}
                w.GplAxesSelect = SelectedAxis
            Next
            WizDataID10650.GPLSetDataID(10650, SelectedRobot, 1)
            WizDataID10651_s6.GPLSetDataID(10651, SelectedRobot, 1)
            WizDataID10652_s6.GPLSetDataID(10652, SelectedRobot, 1)
        Else
            ' The open-loop page turns on its own power control and points the twang-reference and
            ' open-loop controls at the same robot and axis. Only the twang-reference display is
            ' refreshed right away.
            HighPowerControl2.GplActivate(SelectedRobot, SelectedAxis, True)
            TwangRefControl1.GPLSelectedRobot = SelectedRobot
            TwangRefControl1.GPLSelectedAxis = SelectedAxis
            TwangRefControl1.GPLupdateDisplay()
            OpenLoopControl1.GPLSelectedRobot = SelectedRobot
            OpenLoopControl1.GPLSelectedAxis = SelectedAxis
        End If
    End Sub

    Private Sub CurrentStepControl1_GplValuesUpdated() Handles CurrentStepControl1.GplValuesUpdated
        ' Re-runs the page-6 handler with the axis combo as sender. That keeps the axis list as it
        ' is, but rebinds and refreshes every display on the commutation page. It is skipped when
        ' no axis is chosen.
        If cbAxisSel6.SelectedIndex >= 0 Then cbRobotAxis_SelectedIndexChanged(cbAxisSel6, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Attached to whichever RobotAxisSelect belongs to the visible page, and also called directly
    ''' on page entry. It stores the selection, then updates only the controls of the current page.
    ''' </summary>
    Private Sub robotAxisSelectEvent(ByVal Robot As Integer, ByVal Axis As Integer, ByVal Id As Integer)
        SelectedRobot = Robot
        SelectedAxis = Axis
        If Wizard1.SelectedPage Is EncoderDiagnostics Then
            BreakRelease1.Robot = Robot
            BreakRelease1.Axis = Axis
            EncoderStatus1.GplSetRobotAxis(Robot, Axis)
            For Each w As WizDataIDRefresh In New WizDataIDRefresh() {WizDataIDRefresh12202, WizDataIDRefresh12253, WizDataIDRefresh12254, WizDataIDRefresh12267}
                w.GplActivate(Robot, Axis)
            Next
        ElseIf Wizard1.SelectedPage Is CurrentLoopTuneMain Then
            ' The validity flag comes from RobotAxisSelect1 itself, not from the Axis argument. It
            ' then gates both the I-loop control and its group box.
            SelectedAxisIsValid = RobotAxisSelect1.GplAxisIsValid
            IloopControl1.Enabled = SelectedAxisIsValid
            gbIloop.Enabled = SelectedAxisIsValid
            HighPowerControl3.GplActivate(Robot, Axis, True)
            IloopControl1.GPLSelectedRobot = Robot
            IloopControl1.GPLSelectedAxis = Axis
            IloopControl1.UpdateDisplay()
        ElseIf Wizard1.SelectedPage Is EncoderConfig Then
            ' Loads the axis's stored counts per rev and revs per index into the setup control. It
            ' then starts polling, which Wizard1_SelectionChanged stops when the page is left.
            EncoderSetup1.GPLUpdateSettings(ReadDataIdInt(10203, Robot, 0, Axis, 0), ReadDataIdInt(10204, Robot, 0, Axis, 0), 0)
            TimerEncoder.Enabled = True
        End If
    End Sub

    ''' <summary>Encoder resolution step: counts per rev (10203) and revs per index (10204) of the
    ''' selected axis; its position (12202) and latched index (12220) are read while the page shows.</summary>
    Private Sub EncoderSetup1_GPLSettingsChanges(ByVal EncRev As Integer, ByVal RevIdx As Integer, ByVal EncCof As Integer) Handles EncoderSetup1.GPLSettingsChanges
        ' Writes to the robot and axis last stored by robotAxisSelectEvent. Both values are
        ' converted with CStr, because WriteDataID takes the value as a string.
        WriteDataID(10203, SelectedRobot, 0, SelectedAxis, CStr(EncRev))
        WriteDataID(10204, SelectedRobot, 0, SelectedAxis, CStr(RevIdx))
    End Sub

    Private Sub TimerEncoder_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerEncoder.Tick
        ' When the link is inactive the tick does nothing, but the timer keeps running, so polling
        ' resumes by itself.
        If Not GPLCOMM.IsActive Then Exit Sub
        ' Position and latched index are read on every tick, for the robot and axis current at
        ' that moment.
        EncoderSetup1.GPLUpdatePosition(ReadDataIdInt(12202, SelectedRobot, 0, SelectedAxis, 0), ReadDataIdInt(12220, SelectedRobot, 0, SelectedAxis, 0))
    End Sub

    ''' <summary>
    ''' Shared by the brake page and the dual-loop page. Only the robot is used, and each display is
    ''' bound across all axes of that robot.
    ''' </summary>
    Private Sub robotOnlySelectEvent(ByVal Robot As Integer, ByVal Axis As Integer, ByVal Id As Integer)
        SelectedRobot = Robot
        Dim axes As Integer = ReadDataIdInt(2000, Robot, 0, 0, 0)
        If Wizard1.SelectedPage Is BrakeConfig Then
            WizDataID10625.GPLSetDataID(10625, Robot, axes)
        Else
            For Each w As WizDataID12 In New WizDataID12() {WizDataID10211, WizDataID10212, WizDataID10213, WizDataID10216}
                ' Derives each data ID from the control name. "WizDataID" is 9 characters, so
                ' "WizDataID10211".Substring(9) gives "10211". Renaming one of these controls
                ' changes the ID, or makes CInt throw.
                w.GPLSetDataID(CInt(w.Name.Substring(9)), Robot, axes)
            Next
        End If
    End Sub

    ''' <summary>Each page readies its controls when it is shown; the power controls of the others stop.</summary>
    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.SelectionChanged
        ' Page setup needs robots. Without them, for example after an unconnected start, every
        ' page is left as the designer built it.
        If Wizard1.SelectedPage Is Nothing OrElse NumberOfRobots = 0 Then Exit Sub
        Dim page As WizardPage = Wizard1.SelectedPage
        ' Shutdown of the other pages' polling, timers and power runs before the new page starts
        ' its own. Leaving a page therefore always stops what it started.
        If page IsNot EncoderDiagnostics Then
            EncoderStatus1.GplDeactivate()
            For Each w As WizDataIDRefresh In New WizDataIDRefresh() {WizDataIDRefresh12202, WizDataIDRefresh12253, WizDataIDRefresh12254, WizDataIDRefresh12267}
                w.GPLDeactivate()
            Next
        End If
        If page IsNot EncoderConfig Then TimerEncoder.Enabled = False
        ' Each power control is switched off on every page change except to its own page. Going
        ' from CommutationSign to OpenLoopTorque, for example, turns off HighPowerControl1.
        If page IsNot CommutationSign Then HighPowerControl1.GplActivate(0, 0, False)
        If page IsNot OpenLoopTorque Then HighPowerControl2.GplActivate(0, 0, False)
        If page IsNot CurrentLoopTuneMain Then HighPowerControl3.GplActivate(0, 0, False)
        If page Is BrakeConfig OrElse page Is DualLoopSlip Then
            Dim sel As RobotOnlySelect = If(page Is BrakeConfig, RobotOnlySelect1, RobotOnlySelect2)
            ' RemoveHandler followed by AddHandler keeps exactly one subscription across repeated
            ' visits. Without the removal, each visit would add another one, and the handler would
            ' run several times per selection.
            RemoveHandler sel.GPLSelectionChanged, AddressOf robotOnlySelectEvent
            AddHandler sel.GPLSelectionChanged, AddressOf robotOnlySelectEvent
            sel.GplActivate()
            ' Fires the handler once on entry, so the displays are bound before the user picks
            ' anything. A SelectedRobot of 0 is raised to 1.
            robotOnlySelectEvent(Math.Max(1, SelectedRobot), 1, 0)
        ElseIf page Is EncoderDiagnostics OrElse page Is EncoderConfig OrElse page Is CurrentLoopTuneMain Then
            Dim sel As RobotAxisSelect = If(page Is EncoderDiagnostics, RobotAxisSelect3, If(page Is EncoderConfig, RobotAxisSelect2, RobotAxisSelect1))
            RemoveHandler sel.GPLSelectionChanged, AddressOf robotAxisSelectEvent
            AddHandler sel.GPLSelectionChanged, AddressOf robotAxisSelectEvent
            sel.GplActivate()
            ' Uses the selector's own current robot, axis and ID, so the page shows that selection
            ' right away.
            robotAxisSelectEvent(sel.GplSelectRobot, sel.GplSelectAxis, sel.GplControlID)
        ElseIf page Is MotorCurrent AndAlso cbRobotSel3.Items.Count > 0 Then
            ' Setting SelectedIndex from -1 to 0 raises SelectedIndexChanged, which binds the
            ' page. If an item is already selected, assigning it again would not raise the event,
            ' so the handler is called directly instead.
            If cbRobotSel3.SelectedIndex < 0 Then cbRobotSel3.SelectedIndex = 0 Else cbRobotSel3_SelectedIndexChanged(cbRobotSel3, EventArgs.Empty)
        ElseIf page Is MotorPolePairs AndAlso cbRobotSel4.Items.Count > 0 Then
            If cbRobotSel4.SelectedIndex < 0 Then cbRobotSel4.SelectedIndex = 0 Else cbRobotSel4_SelectedIndexChanged(cbRobotSel4, EventArgs.Empty)
        ElseIf page Is CommutationSign AndAlso cbRobotSel6.Items.Count > 0 Then
            ' Passing the robot combo as sender makes the handler rebuild the axis list and select
            ' axis 1. Revisiting the page therefore resets the axis choice.
            If cbRobotSel6.SelectedIndex < 0 Then cbRobotSel6.SelectedIndex = 0 Else cbRobotAxis_SelectedIndexChanged(cbRobotSel6, EventArgs.Empty)
        ElseIf page Is OpenLoopTorque AndAlso cbRobotSel7.Items.Count > 0 Then
            If cbRobotSel7.SelectedIndex < 0 Then cbRobotSel7.SelectedIndex = 0 Else cbRobotAxis_SelectedIndexChanged(cbRobotSel7, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>Power must be off before leaving a page that turns it on; No keeps the page.</summary>
    Private Sub Wizard1_NextBackButtonClick(ByVal sender As Object, ByVal e As WizardPageCancelEventArgs) Handles Wizard1.NextButtonClick, Wizard1.BackButtonClick
        ' Runs before navigation. SelectedPage is still the page being left, and setting e.Cancel
        ' keeps it.
        Dim page As WizardPage = Wizard1.SelectedPage
        If (page Is CommutationSign OrElse page Is OpenLoopTorque OrElse page Is CurrentLoopTuneMain) AndAlso GPLCOMM.IsActive Then
            ' A running twang loop gets a stop request, so the timer ends after its current tick.
            If TimerCurrentLoop.Enabled Then isRequestStop = True
            ' Power-off is asked for only on the three pages that can turn power on, and only
            ' while the link is active.
            If Not PowerOffToContinue() Then e.Cancel = True
        End If
    End Sub

    Private Sub Wizard1_FinishCancel(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.FinishButtonClick, Wizard1.CancelButtonClick
        ' Both Finish and Cancel close the form, so the Closing handler below does the shutdown in
        ' both cases.
        Close()
    End Sub

    Private Sub wzdCurrentLoop_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Disabling both timers means no further tick can start a read or a twang while the form
        ' is closing. After that, high power is switched off if the link is still active.
        TimerCurrentLoop.Enabled = False : TimerEncoder.Enabled = False
        If GPLCOMM.IsActive Then DisableHighPower(True)
    End Sub

    Private Sub btnSetDatalog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetDatalog.Click
        Dim MyDlgLog As New dlgLogSetup
        ' The dialog starts from the current selection, custom string and sample rate. After it
        ' closes, the selection and rate are read back from it.
        MyDlgLog.SetLog(LoopLog, LoopCustom)
        MyDlgLog.GplSetDescription("Current Loop Data Log Values")
        MyDlgLog.GplSetSampleRate(cbSample.Text)
        MyDlgLog.ShowDialog()
        LoopLog = MyDlgLog.GetLog(LoopCustom)
        cbSample.Text = MyDlgLog.GplGetSampleRate()
    End Sub

    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRun.Click
        ' The button toggles the test. While it runs, a click only requests the stop and shows
        ' "Stand by...". The tick that sees the request restores the captions and colors.
        If TimerCurrentLoop.Enabled Then
            isRequestStop = True
            btnRun.Text = "Stand by..."
        Else
            btnRun.Text = "Stop Test"
            btnRun.BackColor = Color.Yellow
            isRequestStop = False
            ' The first twang runs on the timer's first tick, not during this click.
            TimerCurrentLoop.Enabled = True
        End If
    End Sub

    Private Sub btnRunOnce_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRunOnce.Click
        ' If a continuous run is already going, this button only requests a stop, just as btnRun
        ' does.
        If TimerCurrentLoop.Enabled Then
            isRequestStop = True
            btnRunOnce.Text = "Stand by..."
        Else
            btnRunOnce.BackColor = Color.Yellow
            btnRunOnce.Text = "Stand by ..."
            ' Set before the timer starts, so the first tick runs one twang and stops.
            isRequestStop = True
            TimerCurrentLoop.Enabled = True
        End If
    End Sub

    ''' <summary>One twang a tick: run, fetch the log and plot it; stops when asked or when it cannot run.</summary>
    Private Sub TimerCurrentLoop_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerCurrentLoop.Tick
        ' Skips a tick that arrives while an earlier one is still running, so two twangs never
        ' overlap.
        If isBusy Then Exit Sub
        isBusy = True
        Try
            ' One twang for the currently selected robot and axis, using the log selection, I-loop
            ' gains and text settings as they are now. A False result ends the run.
            If Not RunTwang(SelectedRobot, SelectedAxis, txtTwang.Text, cbAngle.Text, LoopLog, LoopIds, IloopControl1.Iloop_Proportional, IloopControl1.Iloop_Damping, cbSample.Text, LoopCustom) Then
                isRequestStop = True
            Else
                ' The host is expected to copy the log file from the controller path to the PC
                ' path. RaiseEvent returns only after the handlers finish, so a synchronous copy
                ' is complete before the plot.
                RaiseEvent GplGetFtpFile("ROMDISK/" & LogFile, PcuAppPath & LogFile)
                ' The plot goes to the form that owns this wizard.
                PlotTwangLog(Me.Owner)
            End If
        Catch ex As Exception
            isRequestStop = True
        End Try
        ' The stop request is checked only after the twang. A stop during a continuous run
        ' therefore takes effect at the end of the current tick, and a Run Once ends after its
        ' single tick.
        If isRequestStop Then
            TimerCurrentLoop.Enabled = False
            btnRun.Text = "Run Continous"
            btnRunOnce.Text = "Run Once"
            btnRun.BackColor = Color.LightGray
            btnRunOnce.BackColor = Color.LightGray
        End If
        ' Cleared at the end. Exceptions from the twang are caught above, so an error does not
        ' leave later ticks blocked.
        isBusy = False
    End Sub

End Class
