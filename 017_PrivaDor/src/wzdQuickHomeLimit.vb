Partial Public Class wzdQuickHomeLimit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RaiseEvent on any of these with no handler attached does nothing in VB, and the caller gets
    ''' no error or result.
    ''' </summary>
    Event GplBackupConfiguration As GplBackupConfigurationEventHandler
    ''' <summary>
    ''' Each event uses a named delegate type, so any handler attached with AddHandler or a Handles
    ''' clause must match that delegate's parameter list exactly.
    ''' </summary>
    Event GpDisconnect As GpDisconnectEventHandler
    Event GPLCreateWebDocument As GPLCreateWebDocumentEventHandler

    ''' <summary>
    ''' Public array field that starts as Nothing, so reading Length or indexing it before an array
    ''' is assigned throws NullReferenceException; its size is whatever array is assigned.
    ''' </summary>
    Public RobotNames() As String

    ''' <summary>
    ''' Calib is Nothing until assigned, so any member access before then throws
    ''' NullReferenceException.
    ''' </summary>
    Public Calib As CalRobot

    ''' <summary>
    ''' The container starts as Nothing, so disposing it before it is created throws
    ''' NullReferenceException.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance moves every Handles-clause
    ''' handler to the new object. Assigning Nothing detaches those handlers.
    ''' </summary>
    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents lblBackup2 As System.Windows.Forms.Label
    Friend WithEvents BackupPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents ConfigCompletePage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents lblIntro1 As System.Windows.Forms.Label
    Friend WithEvents HomeSwitchTypePage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblStep2a As System.Windows.Forms.Label
    Friend WithEvents LimitMethodSelectQ1 As PrivaDor.LimitMethodSelectQ
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox reports SelectedIndex as -1 while no item is chosen, so code reading this
    ''' selection must handle that value.
    ''' </summary>
    Friend WithEvents cbHomeSequence As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt2810 As System.Windows.Forms.TextBox
    Friend WithEvents lblCustom As System.Windows.Forms.Label
    Friend WithEvents HomeOrderPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents RobotOnlySelect3 As PrivaDor.RobotOnlySelect
    Friend WithEvents HomeMethodPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents JointLimitsPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents RobotOnlySelect5 As PrivaDor.RobotOnlySelect
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RobotOnlySelect9 As PrivaDor.RobotOnlySelect
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents RobotOnlySelect6 As PrivaDor.RobotOnlySelect
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnHomeMethod As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnJoint As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Declared as RobotAxisSelect, not RobotOnlySelect like the similarly named fields, so only
    ''' RobotAxisSelect members are reachable through it.
    ''' </summary>
    Friend WithEvents RobotOnlySelect1 As PrivaDor.RobotAxisSelect
    ''' <summary>
    ''' WizDataID16077 is a WizDataIDLabeled12 while WizDataID16078 is a WizDataID12, so code
    ''' handling the pair cannot assume the same members on both.
    ''' </summary>
    Friend WithEvents WizDataID16077 As PrivaDor.WizDataIDLabeled12
    Friend WithEvents WizDataID16078 As PrivaDor.WizDataID12
    Friend WithEvents WizDataID3504 As PrivaDor.WizDataIDLabeled12
    ''' <summary>
    ''' A separate instance of the same type as WizDataID3504, so a Handles clause must name each
    ''' field to receive events from both.
    ''' </summary>
    Friend WithEvents WizDataID3504b As PrivaDor.WizDataIDLabeled12
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnHomingMethod As System.Windows.Forms.Button
    Friend WithEvents dioHome As PrivaDor.BooleanArray
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread and only while Enabled is True, so Tick
    ''' handlers may update the controls above directly without Invoke.
    ''' </summary>
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
    Friend WithEvents dioPositive As PrivaDor.BooleanArray
    Friend WithEvents dioNegative As PrivaDor.BooleanArray
    Friend WithEvents pnSwitchSelect As System.Windows.Forms.Panel
    ''' <summary>
    ''' AutoCheck radio buttons clear their siblings only within the same parent container, so which
    ''' of these options exclude each other depends on the panel or group box that holds each
    ''' button.
    ''' </summary>
    Friend WithEvents rbtnSwitchSelectNone As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSwitchSelectBuiltin As System.Windows.Forms.RadioButton
    Friend WithEvents cbHomingMethod As System.Windows.Forms.ComboBox
    Friend WithEvents RobotAxisSelect4 As PrivaDor.RobotAxisSelect
    Friend WithEvents gbCalibrationAbsEnc As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnCalibrateNoZero As System.Windows.Forms.RadioButton
End Class
