Partial Class wzdRobotConfig
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents MotorSelectControl7 As MotorSelectControl
    Friend WithEvents MotorSelectControl8 As MotorSelectControl
    Friend WithEvents MotorSelectControl9 As MotorSelectControl
    Friend WithEvents MotorSelectControl10 As MotorSelectControl
    Friend WithEvents MotorSelectControl11 As MotorSelectControl
    Friend WithEvents MotorSelectControl12 As MotorSelectControl
    Friend WithEvents RobotDefinition5 As RobotDefinition
    Friend WithEvents RobotDefinition6 As RobotDefinition
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents lblNodeInfo As System.Windows.Forms.Label
    Friend WithEvents gbNumNodes As System.Windows.Forms.GroupBox
    Friend WithEvents NodeInfoControl1 As NodeInfoControl
    Friend WithEvents NodeInfoControl2 As NodeInfoControl
    Friend WithEvents NodeInfoControl3 As NodeInfoControl
    Friend WithEvents NodeInfoControl4 As NodeInfoControl
    Friend WithEvents NodeInfoControl5 As NodeInfoControl
    Friend WithEvents NodeInfoControl6 As NodeInfoControl
    Friend WithEvents NodeSetup As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents cbNumNodes As System.Windows.Forms.ComboBox
    Friend WithEvents NodeMapping As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DataGrid10026 As DataGrid12
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents DataGrid2010 As DataGrid12
    Friend WithEvents DataGrid10028 As DataGrid12
    Friend WithEvents gbRobotS7 As System.Windows.Forms.GroupBox
    Friend WithEvents cbRobotSelect6 As System.Windows.Forms.ComboBox
    Friend WithEvents SelectOption As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents gbMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbNewConfig As System.Windows.Forms.RadioButton
    Friend WithEvents rbExistingConfig As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents EncoderSelect As ActiproSoftware.Wizard.WizardPage
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents gbRobotEncoderType As GroupBox
    Friend WithEvents cbRobotSelectEncoderType As ComboBox
    Friend WithEvents DataGrid10030 As DataGrid12

#End Region

End Class
