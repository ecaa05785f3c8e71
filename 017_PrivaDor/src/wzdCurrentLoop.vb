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
    Public RobotNames() As String
    Public SelectedRobot As Integer
    ''' <summary>
    ''' SelectedRobot and SelectedAxis start at 0, which cannot be told apart from a chosen index 0.
    ''' SelectedAxisIsValid, which starts False, is what separates the two cases.
    ''' </summary>
    Public SelectedAxis As Integer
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
    Friend WithEvents HighPowerControl1 As HighPowerControl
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
    Friend WithEvents IloopControl1 As IloopControl
    Friend WithEvents RobotAxisSelect1 As RobotAxisSelect
    Friend WithEvents gbIloop As System.Windows.Forms.GroupBox
    Friend WithEvents lblTwang As System.Windows.Forms.Label
    Friend WithEvents btnRunOnce As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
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

End Class
