''' <summary>
''' The joint and Cartesian motion wizard that Wizard Select opens: per robot, the joint positions
''' read live while each axis is moved (to check its direction and scale), and the axes' digital
''' inputs; then the settings are saved.
''' </summary>
Public Class wzdJointCartesian
    Inherits PageWizard

    ''' <summary>
    ''' Declared WithEvents because its GPLSelectionChanged event drives ShowRobot.
    ''' </summary>
    Friend WithEvents RobotOnlySelect1 As New RobotOnlySelect With {.Location = New Point(8, 0)}
    Friend ReadOnly WizDataID3504 As New WizDataIDLabeled With {.Location = New Point(8, 60), .GPLSetDescription = "Joint position"}
    Friend ReadOnly WizDataID2000 As New WizDataIDLabeled With {.Location = New Point(8, 100), .GPLSetDescription = "Number of axes"}
    Friend ReadOnly WizDataID116 As New WizDataIDLabeled With {.Location = New Point(8, 140), .GPLSetDescription = "Robot kinematic module"}
    Private ReadOnly JointPage As ActiproSoftware.Wizard.WizardPage

    Public Sub New()
        MyBase.New("Joint and Cartesian Wizard", "This wizard checks the joints of a robot: move each axis and see that its joint position follows in the right direction and scale, and that the robot's kinematic module is set.")
        JointPage = AddPage("Joint Motion", "Select the robot and move each axis; the joint positions are read as they change.", RobotOnlySelect1, WizDataID3504, WizDataID2000, WizDataID116,
                            New Label With {.Bounds = New Rectangle(8, 190, 600, 40), .Text = "A joint that moves the wrong way needs its encoder or motor sign changed (Position Loop wizard); one that moves the wrong distance needs its scale factor changed."})
    End Sub

    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.SelectionChanged
        ' With no robots, the page is not set up and the joint polling is not stopped.
        If NumberOfRobots = 0 Then Exit Sub
        If Wizard1.SelectedPage Is JointPage Then
            RobotOnlySelect1.GplActivate()
            ' ShowRobot ignores its Axis and Id arguments, so 1 and 0 are placeholders.
            ShowRobot(RobotOnlySelect1.GplSelectRobot, 1, 0)
        Else
            ' Leaving the page stops the live reading of joint positions.
            WizDataID3504.GplIsDynamic(False, 0)
        End If
    End Sub

    Private Sub ShowRobot(ByVal Robot As Integer, ByVal Axis As Integer, ByVal Id As Integer) Handles RobotOnlySelect1.GPLSelectionChanged
        ' The axis count is read only to limit how many joint positions are shown.
        Dim axes As Integer = ReadDataIdInt(2000, Robot, 0, 0, 0)
        WizDataID2000.GPLSetDataID(2000, Robot, 1)
        ' Data ID 116 is read with unit 0, and the robot is chosen through GplAxesSelect instead.
        WizDataID116.GplAxesSelect = Robot
        WizDataID116.GPLSetDataID(116, 0, 1)
        ' At most 4 positions are shown: a 6-axis robot shows joints 1 to 4.
        WizDataID3504.GPLSetDataID(3504, Robot, Math.Min(4, axes))
        ' Starts live refreshing of the joint positions, with 200 as the interval argument.
        WizDataID3504.GplIsDynamic(True, 200)
    End Sub
End Class
