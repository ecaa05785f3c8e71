''' <summary>
''' The joint zero and limit stops wizard that Wizard Select opens: per axis, the limit switch
''' method and inputs (LimitMethodSelect) with their live state (DioArray), then the joint soft
''' stop limits; a minimum at or above the maximum is refused.
''' </summary>
Public Class wzJointLimitStops
    Inherits PageWizard

    ''' <summary>
    ''' Raised with HelpTopic by btnHelp_Click, which handles both the stops page's Help button and
    ''' the wizard's own Help button.
    ''' </summary>
    Public Event GPLOpenHelpLink(ByVal Topic As String)
    ''' <summary>
    ''' Declared WithEvents because its GPLSelectionChanged event is what drives ShowAxis.
    ''' </summary>
    Friend WithEvents AxesOnlySelect1 As New AxesOnlySelect With {.Location = New Point(8, 0)}
    Friend ReadOnly LimitMethodSelect1 As New LimitMethodSelect With {.Location = New Point(8, 56)}
    ''' <summary>
    ''' ShowAxis passes this control three input addresses, read from data IDs 10105, 10106 and
    ''' 10107 in that order.
    ''' </summary>
    Friend ReadOnly DioArray1 As New DioArray With {.Location = New Point(8, 104), .GPLSetDescription = "Home, positive and negative limit inputs", .GPLLabel1 = "Home", .GPLLabel2 = "Positive", .GPLLabel3 = "Negative"}
    ''' <summary>
    ''' Data ID 16077 holds the maximum soft stop. Wizard1_NextButtonClick reads the same ID as a
    ''' Single for its check.
    ''' </summary>
    Friend ReadOnly WizDataID16077 As New WizDataIDLabeled With {.Location = New Point(8, 0), .GPLSetDescription = "Joint max soft stop limit", .GPLDataIsSingle = True}
    ''' <summary>
    ''' Data ID 16078 holds the minimum soft stop, compared against 16077 for each axis before Next
    ''' is allowed.
    ''' </summary>
    Friend ReadOnly WizDataID16078 As New WizDataIDLabeled With {.Location = New Point(8, 40), .GPLSetDescription = "Joint min soft stop limit", .GPLDataIsSingle = True}
    Friend WithEvents btnHelp As New Button With {.Text = "Help", .Bounds = New Rectangle(8, 180, 75, 26)}
    ''' <summary>
    ''' The two pages are kept so that SelectionChanged and NextButtonClick can tell which page is
    ''' shown by comparing references.
    ''' </summary>
    Private ReadOnly LimitPage, StopsPage As ActiproSoftware.Wizard.WizardPage
    ''' <summary>
    ''' Starts at 1 and is changed only by ShowAxis when it gets a robot number above 0. The stops
    ''' page and the Next check both use it.
    ''' </summary>
    Private SelectedRobot As Integer = 1
    Private Const HelpTopic As String = "Controller_Software/Software_Reference/PDB/Robot_Cfg/Joint_Limits/joint_limits.htm"

    Public Sub New()
        MyBase.New("Joint Zero and Limits Wizard", "This wizard sets how each axis senses its limits (dedicated inputs, general inputs or hard stops) and the joint soft stop limits.")
        LimitPage = AddPage("Limit Method", "Select each axis and set its limit switch method and inputs; the inputs' state is shown live.", AxesOnlySelect1, LimitMethodSelect1, DioArray1)
        StopsPage = AddPage("Soft Stop Limits", "Set the joint soft stop limits of each axis (mm or degrees).", WizDataID16077, WizDataID16078, btnHelp)
        ' With the Help button shown on every page, Wizard1.HelpButtonClick reaches btnHelp_Click
        ' from either page.
        For Each page As ActiproSoftware.Wizard.WizardPage In Wizard1.Pages
            page.HelpButtonVisible = True
        Next
    End Sub

    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.SelectionChanged
        ' With no robots, no page is set up and DioArray1 is not deactivated.
        If NumberOfRobots = 0 Then Exit Sub
        If Wizard1.SelectedPage Is LimitPage Then
            AxesOnlySelect1.GplActivate(SelectedRobot)
            ' The selector's current robot and axis are read after GplActivate, and Id 0 is passed
            ' because ShowAxis ignores it.
            ShowAxis(AxesOnlySelect1.GplSelectRobot, AxesOnlySelect1.GplSelectAxis, 0)
        Else
            ' Leaving the limit page turns off the live display of the input states.
            DioArray1.GplDeactivate()
        End If
        If Wizard1.SelectedPage Is StopsPage Then
            ' At most 4 fields are shown: a 6-axis robot shows axes 1 to 4. The Next check still
            ' covers all 6.
            Dim axes As Integer = Math.Min(4, ReadDataIdInt(2000, SelectedRobot, 0, 0, 0))
            WizDataID16077.GPLSetDataID(16077, SelectedRobot, axes)
            WizDataID16078.GPLSetDataID(16078, SelectedRobot, axes)
        End If
    End Sub

    Private Sub ShowAxis(ByVal Robot As Integer, ByVal Axis As Integer, ByVal Id As Integer) Handles AxesOnlySelect1.GPLSelectionChanged
        If Robot > 0 Then SelectedRobot = Robot
        ' An axis below 1 leaves the method selector and inputs showing the previous axis.
        If Axis < 1 Then Exit Sub
        LimitMethodSelect1.GplAxisLabel = "Axis " & Axis
        LimitMethodSelect1.GplActivate(SelectedRobot, Axis)
        Dim inputs(2) As Integer
        For i As Integer = 0 To 2
            ' i = 0, 1, 2 reads data IDs 10105, 10106 and 10107 for this axis.
            inputs(i) = ReadDataIdInt(10105 + i, SelectedRobot, 0, Axis, 0)
        Next
        DioArray1.GPLSetIOAddr(SelectedRobot, inputs, 3)
    End Sub

    ''' <summary>Leaving the soft stops page with a minimum at or above the maximum is refused.</summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles Wizard1.NextButtonClick
        ' Next is checked only on the stops page and only while connected. Otherwise it proceeds
        ' unchecked.
        If Wizard1.SelectedPage IsNot StopsPage OrElse Not GPLCOMM.IsActive Then Exit Sub
        For axis As Integer = 1 To ReadDataIdInt(2000, SelectedRobot, 0, 0, 0)
            ' Values are read back from the controller, not from the fields. Equal limits are
            ' refused too: min 10 with max 10 fails.
            If ReadDataIdSng(16078, SelectedRobot, 0, axis, 0) >= ReadDataIdSng(16077, SelectedRobot, 0, axis, 0) Then
                MessageBox.Show("Axis " & axis & ": the minimum soft stop limit must be below the maximum.", "Soft Stop Limits", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
                ' Stopping at the first bad axis shows only one message per click.
                Exit Sub
            End If
        Next
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click, Wizard1.HelpButtonClick
        RaiseEvent GPLOpenHelpLink(HelpTopic)
    End Sub
End Class
