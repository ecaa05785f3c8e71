' Declares the state of a Windows Forms wizard built on Actipro wizard pages. The state covers a
' public event, a load-file path, controller-definition and model-number parsing objects, two
' dialog forms, a saved-to-controller flag, and WithEvents fields for the pages and controls.
' Because the class is Partial, every other declaration of wzdQuickRobot shares these fields, and
' no field here has an initializer.
Imports ActiproSoftware.Wizard
Imports PacManager
Imports TcpGplEdit
Imports DatalogControl
Imports GDSCommon

Partial Public Class wzdQuickRobot
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only code inside the class can raise this event. Handlers attach with AddHandler, or with a
    ''' Handles clause on a WithEvents reference to the form, and must match the
    ''' GplBackupConfigurationEventHandler signature.
    ''' </summary>
    Public Event GplBackupConfiguration As GplBackupConfigurationEventHandler


    ''' <summary>
    ''' This field is public and has no initializer, so it is Nothing until something assigns it.
    ''' Code that reads it must allow for Nothing as well as an empty string.
    ''' </summary>
    Public SpecifiedLoadFilePath As String

    '*********************************
    '*     Configuration Version     *
    '*********************************
    ''' <summary>
    ''' This string and the array above it are Nothing until they are assigned.
    ''' </summary>
    Private assemblyVersion As String

    '********************************************
    '*        Configuration Objects             *
    '********************************************

    Public CdObject As ControllerDef
    ''' <summary>
    ''' Like CdObject, these fields are public and start as Nothing, so callers outside the form can
    ''' read or replace them at any time.
    ''' </summary>
    Public Parser As ModelNumberParser
    Public ParseData As ModelParserData

    '********************************************
    '*              Forms                       *
    '********************************************

    Public NodeForm As dlgNodeDisplay
    ''' <summary>
    ''' Both dialog references start as Nothing until the class assigns them.
    ''' </summary>
    Public HoverForm As dlgHoverInfo

    ''' <summary>
    ''' Like every Boolean field in Visual Basic, this flag starts as False until the class sets it.
    ''' </summary>
    Private bConfigSavedToController As Boolean

    ''' <summary>
    ''' This container for designer components stays Nothing until it is assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Methods that use Handles with these field names receive their events. Assigning a new
    ''' control to one of these fields moves those handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents WizardWelcomePage1 As ActiproSoftware.Wizard.WizardWelcomePage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents lblBackup2 As System.Windows.Forms.Label
    Friend WithEvents lblNumRob As System.Windows.Forms.Label
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents btnInstall As System.Windows.Forms.Button
    Friend WithEvents Backup As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents RobotDef As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents StoreConfigPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents ControllerName As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblControllerName As System.Windows.Forms.Label
    Friend WithEvents txtControllerName As System.Windows.Forms.TextBox
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents ConfigComplete As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents SelectOptionPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents gbMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbNewConfig As System.Windows.Forms.RadioButton
    Friend WithEvents rbExistingConfig As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' The two numbered families come from the PrivaDor namespace. Only numbers 3 and 4 exist for
    ''' RobotOnlySelect, and 1 through 6 for RobotKineSelect.
    ''' </summary>
    Friend WithEvents RobotOnlySelect3 As PrivaDor.RobotOnlySelect
    Friend WithEvents RobotOnlySelect4 As PrivaDor.RobotOnlySelect
    Friend WithEvents RobotKineSelect1 As PrivaDor.RobotKineSelect
    Friend WithEvents RobotKineSelect2 As PrivaDor.RobotKineSelect
    Friend WithEvents RobotKineSelect3 As PrivaDor.RobotKineSelect
    Friend WithEvents RobotKineSelect4 As PrivaDor.RobotKineSelect
    Friend WithEvents RobotKineSelect5 As PrivaDor.RobotKineSelect
    Friend WithEvents RobotKineSelect6 As PrivaDor.RobotKineSelect
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ModDefPage As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents gbAxisNumRobot As System.Windows.Forms.GroupBox
    Friend WithEvents cbAxisNumRobot As System.Windows.Forms.ComboBox
    Friend WithEvents lbAxisNumRobot As System.Windows.Forms.Label

End Class
