''' <summary>
''' The Hall sensor commutation wizard that Wizard Select opens: per axis, the Hall sensor test
''' (CurrentStepControl in its Hall mode, whose result dlgHallResult shows and saves), the Hall
''' angles (HallConfigControl), the refinement by turning the motor by hand with the brake
''' released (dlgHallRefine), and the twang reference with its binary search effort.
''' </summary>
Public Class wzdHallSensor
    Inherits PageWizard

    ''' <summary>
    ''' Control ID 1 marks the Hall page's selector. SelectionChanged passes Id 1 for it explicitly.
    ''' </summary>
    Friend WithEvents RobotAxisSelect1 As New RobotAxisSelect With {.Location = New Point(8, 0), .GplControlID = 1}
    Friend ReadOnly HighPowerControl1 As New HighPowerControl With {.Location = New Point(8, 120)}
    ''' <summary>
    ''' Runs in Hall test mode. Its GplHallEffectValuesUpdated event refreshes the Hall angles.
    ''' </summary>
    Friend WithEvents CurrentStepControl1 As New CurrentStepControl With {.Location = New Point(256, 0), .GplMode = CurrentStepControl.GplOperationMode.HallTestMode}
    Friend ReadOnly HallConfigControl1 As New HallConfigControl With {.Location = New Point(256, 124)}
    Friend WithEvents btnRefine As New Button With {.Text = "Refine ...", .Bounds = New Rectangle(512, 124, 90, 26)}
    Friend ReadOnly TwangSetup1 As New TwangSetup With {.Location = New Point(256, 0)}
    Friend ReadOnly BinarySearchControl1 As New BinarySearchControl With {.Location = New Point(256, 140)}
    ''' <summary>
    ''' Control ID 2 marks the twang page's selector, and SelectionChanged passes Id 2 for it.
    ''' </summary>
    Friend WithEvents RobotAxisSelect2 As New RobotAxisSelect With {.Location = New Point(8, 0), .GplControlID = 2}
    Private ReadOnly HallPage, TwangPage As ActiproSoftware.Wizard.WizardPage
    ''' <summary>
    ''' A new dialog is created on each Refine click and assigned here.
    ''' </summary>
    Private WithEvents dlgRefine As dlgHallRefine

    Public Sub New()
        MyBase.New("Hall Sensor Wizard", "This wizard sets up the commutation of brushless motors with Hall sensors: it tests the Hall sensors of each axis, sets their angles and the twang reference.")
        HallPage = AddPage("Hall Sensor Test", "Select each axis, enable power and run the Hall test; its result sets the Hall angles.", RobotAxisSelect1, HighPowerControl1, CurrentStepControl1, HallConfigControl1, btnRefine)
        TwangPage = AddPage("Twang Reference", "Set the twang reference current and the binary search effort for each axis.", RobotAxisSelect2, TwangSetup1, BinarySearchControl1)
    End Sub

    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Wizard1.SelectionChanged
        ' With no robots, neither page is set up and power is not switched off.
        If NumberOfRobots = 0 Then Exit Sub
        If Wizard1.SelectedPage Is HallPage Then
            RobotAxisSelect1.GplActivate()
            SelectAxis(RobotAxisSelect1.GplSelectRobot, RobotAxisSelect1.GplSelectAxis, 1)
        Else
            ' Any page other than the Hall page turns the power control off with (0, 0, False).
            HighPowerControl1.GplActivate(0, 0, False)
        End If
        If Wizard1.SelectedPage Is TwangPage Then
            RobotAxisSelect2.GplActivate()
            SelectAxis(RobotAxisSelect2.GplSelectRobot, RobotAxisSelect2.GplSelectAxis, 2)
        End If
    End Sub

    Private Sub SelectAxis(ByVal Robot As Integer, ByVal Axis As Integer, ByVal Id As Integer) Handles RobotAxisSelect1.GPLSelectionChanged, RobotAxisSelect2.GPLSelectionChanged
        ' Id 1 sets up the Hall page's controls. Any other Id sets up the twang page's controls.
        If Id = 1 Then
            HighPowerControl1.GplActivate(Robot, Axis, True)
            ' The Hall test and the angle display are enabled only when the selector reports a
            ' valid axis.
            CurrentStepControl1.Enabled = RobotAxisSelect1.GplAxisIsValid
            CurrentStepControl1.GPLSelectedRobot = Robot
            CurrentStepControl1.GPLSelectedAxis = Axis
            HallConfigControl1.GplActivate(RobotAxisSelect1.GplAxisIsValid, Robot, Axis)
        Else
            TwangSetup1.GPLSelectedRobot = Robot
            TwangSetup1.GPLSelectedAxis = Axis
            TwangSetup1.UpdateDisplay()
            BinarySearchControl1.GPLSelectedRobot = Robot
            BinarySearchControl1.GPLSelectedAxis = Axis
            BinarySearchControl1.GplUpdateDisplay()
        End If
    End Sub

    ''' <summary>The Hall test's result was saved: show the new angles.</summary>
    Private Sub CurrentStepControl1_GplHallEffectValuesUpdated() Handles CurrentStepControl1.GplHallEffectValuesUpdated
        ' Reloads the angles for the axis currently selected on the Hall page.
        HallConfigControl1.GplActivate(True, RobotAxisSelect1.GplSelectRobot, RobotAxisSelect1.GplSelectAxis)
    End Sub

    Private Sub btnRefine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefine.Click
        dlgRefine = New dlgHallRefine
        ' While the dialog is open, On writes 1 and Off writes 0 to data ID 14002.
        AddHandler dlgRefine.btnOn.Click, Sub() WriteDataID(14002, 0, 0, 0, "1")
        AddHandler dlgRefine.btnOff.Click, Sub() WriteDataID(14002, 0, 0, 0, "0")
        ' The dialog is modal, so the lines below run only after it closes.
        dlgRefine.ShowDialog(Me)
        ' The brake is engaged again when the refinement closes.
        WriteDataID(14002, 0, 0, 0, "0")
        ' Reloads the Hall angles so any values changed during refinement are shown.
        HallConfigControl1.GplActivate(True, RobotAxisSelect1.GplSelectRobot, RobotAxisSelect1.GplSelectAxis)
    End Sub
End Class
