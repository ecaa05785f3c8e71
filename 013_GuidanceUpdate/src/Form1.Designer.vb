Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkAppendPath As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnCustomRemove As System.Windows.Forms.Button
    Friend WithEvents btnCustomAdd As System.Windows.Forms.Button
    Friend WithEvents btnCustomEdit As System.Windows.Forms.Button
    Friend WithEvents tabCopy As System.Windows.Forms.TabPage
    Friend WithEvents lbCopy As System.Windows.Forms.ListBox
    Friend WithEvents tabMisc As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkFormat As System.Windows.Forms.CheckBox
    Friend WithEvents chkFormatPrompt As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkFormatPreserve As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetTime As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents rbConsoleStart As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbConsoleEnd As System.Windows.Forms.RadioButton
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents timerSystemTime As System.Windows.Forms.Timer
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkShowResponseOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnViewLog As System.Windows.Forms.Button
    Friend WithEvents chkBackupVis As System.Windows.Forms.CheckBox
    Friend WithEvents timerAutoRun As System.Windows.Forms.Timer
End Class
