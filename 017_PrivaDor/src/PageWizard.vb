Imports ActiproSoftware.Wizard

''' <summary>
''' What the wizards that Wizard Select opens share (wzdHallSensor, wzdJointCartesian,
''' wzJointLimitStops): a welcome page, a backup page, the pages each adds, and a page that saves
''' the settings to flash; power goes off when a page is left and when the wizard closes. The
''' pages hide the wizard's Help button; a wizard that names a help topic shows it.
''' </summary>
Public Class PageWizard
    Inherits Form

    Public Event GplBackupConfiguration()
    Public Event GpDisconnect()
    Public Event GPLCreateWebDocument(ByVal URL As String)

    Friend WithEvents Wizard1 As New Wizard
    Friend ReadOnly SavePage As WizardPage
    Public NumberOfRobots As Integer

    Public Sub New()
        Me.New("Wizard", "")
    End Sub

    Protected Sub New(ByVal Title As String, ByVal Welcome As String)
        Text = Title
        ClientSize = New Size(674, 480)
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        Wizard1.Dock = DockStyle.Fill
        Controls.Add(Wizard1)
        Dim welcomePage As New WizardWelcomePage With {.HelpButtonVisible = False}
        welcomePage.Controls.Add(New Label With {.Bounds = New Rectangle(180, 24, 460, 300), .Font = New Font(Font.FontFamily, 10),
            .Text = "Welcome to the " & Title & "." & vbCrLf & vbCrLf & Welcome & vbCrLf & vbCrLf & "To continue, click Next."})
        Dim btnBackup As New Button With {.Text = "Backup", .Bounds = New Rectangle(16, 56, 90, 26)}
        AddHandler btnBackup.Click, Sub() RaiseEvent GplBackupConfiguration()
        Dim btnSave As New Button With {.Text = "Save Settings", .Bounds = New Rectangle(16, 40, 110, 26)}
        AddHandler btnSave.Click, Sub() CurrentLoopWizard.SaveSettings(Me)
        Wizard1.Pages.Add(welcomePage)
        AddPage("Backup", "Back up the configuration before changing it.",
                New Label With {.Bounds = New Rectangle(16, 0, 600, 48), .Text = "Click [Backup] to select a folder on your PC where the current configuration will be saved."}, btnBackup)
        SavePage = New WizardPage With {.HelpButtonVisible = False, .PageCaption = "Save Settings", .PageDescription = "Click 'Save Settings' to commit the values to flash."}
        SavePage.Controls.AddRange(New Control() {New Label With {.Bounds = New Rectangle(16, 0, 600, 32), .Text = "For the settings to stay permanent you must save them to flash."}, btnSave})
        If IsConnected Then NumberOfRobots = ReadDataIdInt(111, 0, 0, 0, 0)
    End Sub

    ''' <summary>Adds a page before the save page, which stays last.</summary>
    Protected Function AddPage(ByVal Caption As String, ByVal Description As String, ByVal ParamArray Items() As Control) As WizardPage
        Dim page As New WizardPage With {.HelpButtonVisible = False, .PageCaption = Caption, .PageDescription = Description}
        page.Controls.AddRange(Items)
        If SavePage IsNot Nothing AndAlso Wizard1.Pages.Contains(SavePage) Then Wizard1.Pages.Remove(SavePage)
        Wizard1.Pages.Add(page)
        If SavePage IsNot Nothing Then Wizard1.Pages.Add(SavePage)
        Return page
    End Function

    Protected Sub Disconnect()
        RaiseEvent GpDisconnect()
    End Sub

    Private Sub Wizard1_NextBackButtonClick(ByVal sender As Object, ByVal e As WizardPageCancelEventArgs) Handles Wizard1.NextButtonClick, Wizard1.BackButtonClick
        If GPLCOMM.IsActive AndAlso Not PowerOffToContinue() Then e.Cancel = True
    End Sub

    Private Sub Wizard1_FinishCancel(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.FinishButtonClick, Wizard1.CancelButtonClick
        Close()
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If GPLCOMM.IsActive Then DisableHighPower(False)
        MyBase.OnClosing(e)
    End Sub
End Class
