' Declares the shared members of a robot configuration wizard form: three public events for
' outside handlers, a controller definition field, two public dialog references and the controls
' held by the form. The controls belong to an ActiproSoftware Wizard whose pages cover a welcome
' step, backup, robot definition, motor selection, controller naming, storing the configuration
' and completion. Every member is only declared, so nothing here assigns a value or raises an
' event.
Partial Public Class wzdRobotConfig
    Inherits System.Windows.Forms.Form

#Region " Local Declarations "
    ''' <summary>
    ''' These are events rather than method calls, so the form asks its owner to back up, disconnect
    ''' or fetch a motor list without holding a reference to that owner. If no handler is attached,
    ''' RaiseEvent does nothing.
    ''' </summary>
    Public Event GplBackupConfiguration As GplBackupConfigurationEventHandler
    Public Event GpDisconnect As GpDisconnectEventHandler
    Public Event GplGetMotorList As GplGetMotorListEventHandler
    ''' <summary>
    ''' As a public field rather than a property, outside code can read or replace the controller
    ''' definition without the form being told.
    ''' </summary>
    Public CdObject As PacManager.ControllerDef
    ' Used to store motor names for robots
    ' Used to flag a name change, but no factory update
    ' Used to flag auto detection
    ' Used to display node information
    Public NodeForm As dlgNodeDisplay
    ' Used to display hover information
    Public HoverForm As dlgHoverInfo
#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Local Winform Declarations "
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this wizard's events, and assigning a new object to
    ''' the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Wizard1 As ActiproSoftware.Wizard.Wizard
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
    ''' <summary>
    ''' RobotDefinition1 through RobotDefinition4 give four robot definition controls, the same
    ''' count as btn1 through btn4.
    ''' </summary>
    Friend WithEvents RobotDefinition1 As RobotDefinition
    Friend WithEvents RobotDefinition2 As RobotDefinition
    Friend WithEvents RobotDefinition3 As RobotDefinition
    Friend WithEvents RobotDefinition4 As RobotDefinition
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents btnInstall As System.Windows.Forms.Button
    ''' <summary>
    ''' Declaration order of these WizardPage fields does not set the order in which the wizard
    ''' shows its pages.
    ''' </summary>
    Friend WithEvents Backup As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents RobotDef As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents StoreConfig As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents ControllerName As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents lblControllerName As System.Windows.Forms.Label
    Friend WithEvents txtControllerName As System.Windows.Forms.TextBox
    Friend WithEvents lblComplete As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents ConfigComplete As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents MotorSelect As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents gbRobotS4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbRobotSelect4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblMotorType As System.Windows.Forms.Label
    Friend WithEvents MotorSelectControl1 As MotorSelectControl
    Friend WithEvents MotorSelectControl2 As MotorSelectControl
    Friend WithEvents MotorSelectControl3 As MotorSelectControl
    Friend WithEvents MotorSelectControl4 As MotorSelectControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnNumRob As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' MotorSelectControl5 and MotorSelectControl6 bring the motor selection controls to six in
    ''' total, against four robot definition controls.
    ''' </summary>
    Friend WithEvents MotorSelectControl5 As MotorSelectControl
    Friend WithEvents MotorSelectControl6 As MotorSelectControl
#End Region

End Class
