' Drives the homing and limit set-up pages of a wizard form against a connected controller.
' initControl reads the robot count and names and fills the per-axis control arrays.
' Wizard1_SelectionChanged then runs on each page change: it activates that page's robot selector,
' copies its selection into SelectedRobot or SelectedAxis, and calls the page's update routine to
' fill controls from controller data IDs. Wizard1_NextButtonClick validates the page being left
' through the Check functions and cancels navigation on failure. The noUpdate flag and
' TimerRefresh are shared state: navigation turns the timer off, only some pages turn it back on,
' and each update routine clears noUpdate when it finishes.
Imports System.Math
Imports TcpGplEdit.Communications
Imports DalreVan
Imports PreciseGraph

Partial Public Class wzdQuickHomeLimit
    Inherits System.Windows.Forms.Form


#Region "HomeLimit"

    ' Home and Limit Set Up routines

    Private Sub initControl()
        ' Only this connected path fills the four per-axis control arrays that updateAxisDirection
        ' and Wizard1_NextButtonClick index by 0 to 3.
        If (IsConnected) Then
            ' OEM logo for welcome page
            If (GDSCommon.GDSIsOEM()) Then
                ' Modify the watermark image for the OEM case -- note the fixed image size on the welcome page will not expand because it's a watermark
                Try
                    ' Any failure to load the image, such as a missing or unreadable file, is
                    ' swallowed, and the default watermark stays.
                    Dim oemLogo As Drawing.Image = Drawing.Image.FromFile(GDSCommon.GDSSharedPath() + "Oem\" + "oem_logo_small.jpg")
                    WizardWelcomePage1.WatermarkImage = oemLogo
                Catch ex As Exception
                End Try
            End If

            Try
                ' A single DataIDObj is reused for every read: set objDataID, and objDataUnit1
                ' where needed, call DataIdGet, then read the answer from objDataValue.
                Dim objDataID As New DataIDObj
                objDataID.objDataID = 111
                GPLCOMM.DataIdGet(objDataID)
                ' Zero robots here makes Wizard1_SelectionChanged return early, so no page is set
                ' up.
                NumberOfRobots = objDataID.objDataValue
                ' ReDim with upper bound NumberOfRobots gives indices 0 to N, with slot 0 unused,
                ' so robot numbers index directly; for example, 2 robots give an array of 3 with
                ' names at 1 and 2.
                ReDim RobotNames(NumberOfRobots)
                For i As Integer = 1 To NumberOfRobots
                    ' The data ID is set again on each pass because the count read above used the
                    ' same object; objDataUnit1 picks robot i.
                    objDataID.objDataID = 2002
                    objDataID.objDataUnit1 = i
                    GPLCOMM.DataIdGet(objDataID)
                    RobotNames(i) = objDataID.objDataValue
                Next

                ' Skipped if any read above throws, because control jumps straight to the Catch.
                SelectedRobot = 1

            Catch ex As Exception
                ' A read error is only reported; the array wiring below still runs.
                MessageBox.Show(ex.Message, "Wizard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' Index 0 to 3 stands for X, Y, Z and T, so loops can reach each axis's panel, refresh
            ' control, label and button by number.
            pnAxisDirArr(0) = pnAxisDirX
            pnAxisDirArr(1) = pnAxisDirY
            pnAxisDirArr(2) = pnAxisDirZ
            pnAxisDirArr(3) = pnAxisDirT

            AxisDirWizDataIDRefreshArr(0) = AxisDirWizDataIDRefreshX
            AxisDirWizDataIDRefreshArr(1) = AxisDirWizDataIDRefreshY
            AxisDirWizDataIDRefreshArr(2) = AxisDirWizDataIDRefreshZ
            AxisDirWizDataIDRefreshArr(3) = AxisDirWizDataIDRefreshT

            lblAxisDirArr(0) = lblAxisDirX
            lblAxisDirArr(1) = lblAxisDirY
            lblAxisDirArr(2) = lblAxisDirZ
            lblAxisDirArr(3) = lblAxisDirT

            btnAxisDirEncDirArr(0) = btnAxisDirEncDirX
            btnAxisDirEncDirArr(1) = btnAxisDirEncDirY
            btnAxisDirEncDirArr(2) = btnAxisDirEncDirZ
            btnAxisDirEncDirArr(3) = btnAxisDirEncDirT

        End If
    End Sub

    ''' <summary>
    ''' Returns the integer in a leading "(n)" of a combo item. For example, "(33) Moving negative,
    ''' first index" gives 33 and "(-9) Unknown" gives -9. Text without that prefix gives 0, and a
    ''' digit run too large for Integer makes CInt throw.
    ''' </summary>
    Private Function decodeHomeMethod(ByVal mStr As String) As Integer
        Dim valStr As String
        Dim strmatch As System.Text.RegularExpressions.Match
        Dim result As Integer = 0
        ' Anchored at the start, the pattern captures an optional minus sign plus digits between
        ' the first pair of parentheses.
        strmatch = System.Text.RegularExpressions.Regex.Match(mStr, "^\((-?\d+)\)")
        If (strmatch.Success) Then
            valStr = strmatch.Groups(1).ToString
            If (valStr.Length > 0) Then
                result = CInt(valStr)
            End If
        End If
        Return (result)
    End Function

    ''' <summary>
    ''' Selects the first combo item whose decoded id equals methodId. If no item matches, it adds
    ''' an "(id) Unknown" item at the top and selects it, so a controller value outside the list
    ''' still shows.
    ''' </summary>
    Private Sub setHomeMethod(ByVal methodId As Integer)
        Dim str As String
        Dim index As Integer = 0

        ' Every item is a string, because updateHomeMethod and this method only ever add string
        ' literals.
        For Each str In cbHomingMethod.Items
            If (decodeHomeMethod(str) = methodId) Then
                cbHomingMethod.SelectedIndex = index
                Exit Sub
            End If

            ' The counter is kept by hand because For Each gives no position, and the counter is
            ' what becomes SelectedIndex.
            index += 1
        Next

        ' Inserting at 0 moves the other items down, so index 0 now points to the new item; items
        ' only stay free of earlier "Unknown" entries if the caller clears the list first.
        cbHomingMethod.Items.Insert(0, "(" & methodId.ToString & ") Unknown")
        cbHomingMethod.SelectedIndex = 0
    End Sub

    Private Sub btnBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackup.Click

        ' Back up the current configuration
        RaiseEvent GplBackupConfiguration()

    End Sub

    ''' <summary>
    ''' Saves the controller's changes to flash. It then marks the save complete and refreshes the
    ''' completion page.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click

        ' Checked before the confirmation prompt, so no dialog and no write happen without a
        ' connection.
        If Not GPLCOMM.IsActive Then
            MessageBox.Show("No connection to controller", "Not Connected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If (MessageBox.Show("Save changes to flash?", "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
            ' The status dialog is shown modeless with Show, so this handler keeps running and can
            ' poll while the dialog stays visible.
            Dim statusDlg As New dlgStatus
            Dim flashBusy As Integer
            Dim saveStatus As Integer

            ' Save all changes
            statusDlg.SetStatus = "Saving changes to flash, please wait." & Chr(13) & Chr(10) & "Do not power down controller!"
            statusDlg.Owner = Me
            statusDlg.Panel1.BackColor = Color.Yellow
            statusDlg.Show()

            ' Do the save to flash
            WriteDataID(901, 0, 0, 0, 1)

            ' Polls every 100 ms. DoEvents keeps the status dialog painting and the form
            ' responsive during the wait.
            Do
                Application.DoEvents()
                Threading.Thread.Sleep(100)

                ' saveStatus is handed to the read so the read can report its status. The loop
                ' ends when data ID 910 reads 0, or when saveStatus goes negative, which counts as
                ' a failure below.
                flashBusy = ReadDataIdInt(910, 0, 0, 0, saveStatus)

            Loop Until ((saveStatus < 0) OrElse (flashBusy = 0))

            statusDlg.Close()

            ' A negative status means the save was not confirmed: the changes stay marked unsaved.
            If saveStatus < 0 Then
                MessageBox.Show("The changes could not be saved to flash memory on the controller.", "Save Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The completion mark and the cleared modified flag are what stop the Cancel/Finish
            ' handler from warning about unsaved data.
            SaveSettingsComplete.Complete = True
            GPLCOMM.DataModified = False

            MessageBox.Show("All changes have been updated to flash memory on the controller.", "Save Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

            'Refresh the wizard page

            noUpdate = True

            ' All changes take effect immediately, and there are several 
            ' UpdatexxxPage functions, so need to run the updateConfigComplete
            ' manually here.  It won't be called during the next page selection.
            updateConfigComplete()
        End If

    End Sub

    ''' <summary>
    ''' Handles both Cancel and Finish. The unsaved-data check can abort the exit, and the form
    ''' closes whatever the answer to the disconnect prompt.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick, Wizard1.FinishButtonClick
        '
        ' Cancel or Finish Button
        '

        ' Check if modified but unsaved to flash
        If GPLCOMM.DataModified Then
            ' Any answer but OK returns at once, so neither the disconnect prompt nor Close runs
            ' and the wizard stays open.
            If MessageBox.Show("Changed data values have not been saved permanently" & Chr(13) & Chr(10) & _
                               "Are you sure you want to exit from this wizard?" & Chr(13) & Chr(10) & _
                               "Press 'OK' to exit, or 'Cancel' to stay on this page.", "Warning!", _
                               MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> DialogResult.OK Then
                Exit Sub
            End If

        End If

        ' Ask if they want to disconnect from controller before closing
        ' the Wizard form
        If MessageBox.Show("Okay to disconnect the controller?", "Disconnect?", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Disconnect is raised only on Yes; Me.Close below runs either way.
            RaiseEvent GpDisconnect()
        End If

        ' Close the wizard
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the page being left. Setting e.Cancel keeps the wizard on that page, and each failed
    ''' check exits so later checks are not run.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles Wizard1.NextButtonClick
        ' Disable the refresh timer for safety
        TimerRefresh.Enabled = False

        ' The four refresh controls stop updating when the page is left; updateAxisDirection turns
        ' them back on when the page is entered again.
        If (Wizard1.SelectedPage Is AxisDirectionPage) Then
            Dim i As Integer

            ' Disable the axis direction Wizard data id refresh
            For i = 0 To 3
                AxisDirWizDataIDRefreshArr(i).GPLDeactivate()
            Next
        End If


        '
        ' Button press on 'Next' from current page
        '
        If (Wizard1.SelectedPage Is HomeMethodPage) Then
            ' With bPopUp True the user can accept each problem with OK; the check returns False
            ' only on Cancel.
            If Not CheckHomingMethod(True) Then
                ' still on same page
                e.Cancel = True
                Exit Sub
            End If
        End If

        If (Wizard1.SelectedPage Is HomeReferencePage) Then
            If Not CheckHomeReference(True) Then
                ' still on same page
                e.Cancel = True
                Exit Sub
            End If
            ' If no axis was zeroed, the user may jump straight to JointLimitsPage and skip the
            ' pages in between.
            If Not bSomeAxisZeroed Then
                If MessageBox.Show("You have not zeroed any encoders, so you can skip the next steps." & Chr(13) & Chr(10) & _
                                   "Click 'Yes' to skip, or 'No' for the next sequential step.", _
                                   "Skip ahead?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' The target page is selected directly, then the Next is cancelled so the
                    ' wizard's own step forward does not override the jump.
                    Wizard1.SelectedIndex = Wizard1.Pages.IndexOf(JointLimitsPage)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        If (Wizard1.SelectedPage Is HomePrelimPage) Then
            ' HomePrelimPage and HomeVerifyPage share this homed check; Wizard1_SelectionChanged
            ' clears the homed flags on entering HomeVerifyPage.
            If Not CheckHomed(True) Then
                ' still on same page
                e.Cancel = True
                Exit Sub
            End If
        End If

        If (Wizard1.SelectedPage Is HomeOffsetPage) Then
            If Not CheckHomeOffset(True) Then
                ' still on same page
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Last check in the chain, so no Exit Sub is needed after setting e.Cancel.
        If (Wizard1.SelectedPage Is HomeVerifyPage) Then
            If Not CheckHomed(True) Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Back only stops the timer; the pages that need it turn it on again in
    ''' Wizard1_SelectionChanged.
    ''' </summary>
    Private Sub Wizard1_BackButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles Wizard1.BackButtonClick
        ' Disable the refresh timer for safety
        TimerRefresh.Enabled = False
    End Sub

    ''' <summary>
    ''' The If blocks are independent and only the selected page matches one. Each block activates
    ''' that page's selector control, takes the robot (and axis) from it, then fills the page.
    ''' </summary>
    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.SelectionChanged
        ' A WizardPage was selected. This event is raised before any other events, including ValidatePage or UpdatePageUI(WizardPage)
        Dim location As String
        ' Every NextButtonClick goes through this event to set up the next Wizard Page
        If Wizard1.SelectedPage Is Nothing OrElse _
            NumberOfRobots = 0 Then
            ' Nothing is set up when no page is selected or no robots were read in initControl.
            Exit Sub
        End If

        ' Cleared first, so a page that sets no topic shows none rather than the previous page's
        ' topic.
        HelpTopic = ""

        '
        ' STEP 1: Axis Direction
        '
        If (Wizard1.SelectedPage Is AxisDirectionPage) Then
            ' The modified flag is cleared on entering this page, so nothing forces a save at this
            ' point.
            GPLCOMM.DataModified = False   ' so manual checkin is not forced
            SaveSettingsComplete.Complete = True

            ' Open all the axes
            location = "ROMDISK/web/Opr/jog/jogfs.html"
            ' Opens the jog page on the controller. The DoEvents and 500 ms sleep give it time to
            ' load before the selector is activated.
            RaiseEvent GPLCreateWebDocument(location)

            ' Give it some time to open
            Application.DoEvents()
            Threading.Thread.Sleep(500)

            ' dataidactivate for this page
            RobotOnlySelectAxisDir.GplActivate()
            ' The robot is read from the selector after GplActivate, so it reflects the activated
            ' control.
            SelectedRobot = RobotOnlySelectAxisDir.GplSelectRobot

            ' noUpdate is set before each page fill and cleared by the update routine at its end;
            ' updateSwitchTest returns at once while it is True.
            noUpdate = True
            updateAxisDirection()

        End If

        If (Wizard1.SelectedPage Is HomeSwitchTypePage) Then
            ' Help file for this page
            HelpTopic = "Controller_Software/Software_Setup/Setup_Check_Lists/first_time_interfacing.htm"

            ' dataidactivate for this page
            RobotOnlySelect1.GplControlID = 2   ' field type group
            ' GplControlID is set before GplActivate on every selector that uses it.
            RobotOnlySelect1.GplActivate()
            SelectedRobot = RobotOnlySelect1.GplSelectRobot
            SelectedAxis = RobotOnlySelect1.GplSelectAxis

            noUpdate = True
            updateHomeSwitch()
        End If

        If (Wizard1.SelectedPage Is HomeOrderPage) Then
            ' Help file for this page
            HelpTopic = "Controller_Software/Software_Reference/PDB/Robot_Cfg/Joint_Cartesian_Control/homing_jogging.htm"

            ' dataidactivate for this page
            RobotOnlySelect3.GplControlID = 3 ' field type root
            RobotOnlySelect3.GplActivate()
            SelectedRobot = RobotOnlySelect3.GplSelectRobot

            ' updateHomeOrder sets noUpdate itself around the fill, so it is not set here.
            updateHomeOrder()
        End If

        If (Wizard1.SelectedPage Is HomeMethodPage) Then
            ' Help file for this page
            HelpTopic = "Controller_Software/Software_Setup/Selected_Setup_Procedures/Robot_Homing_Configuration/Homing_Methods/homingmethodsdetail.htm"

            ' dataidactivate for this page
            RobotAxisSelect4.GplControlID = 4 ' field type axis
            RobotAxisSelect4.GplActivate()

            noUpdate = True
            updateHomeMethod()
        End If

        If (Wizard1.SelectedPage Is HomeReferencePage) Then
            ' Help file for this page
            HelpTopic = "Controller_Software/Software_Reference/PDB/Robot_Cfg/Joint_Cartesian_Control/homing_jogging.htm"

            ' dataidactivate for this page
            RobotOnlySelect5.GplControlID = 5 ' field type root
            RobotOnlySelect5.GplActivate()
            SelectedRobot = RobotOnlySelect5.GplSelectRobot

            updateHomeReference()
        End If

        If (Wizard1.SelectedPage Is HomePrelimPage) Then
            ' Safe to enable refresh
            TimerRefreshBusy = False
            TimerRefresh.Enabled = True
        End If

        '
        ' STEP 7: Home Offset
        '

        If (Wizard1.SelectedPage Is HomeOffsetPage) Then
            ' dataidactivate for this page
            RobotOnlySelectHomeOffset.GplControlID = 65
            RobotOnlySelectHomeOffset.GplActivate()
            SelectedRobot = RobotOnlySelectHomeOffset.GplSelectRobot

            updateHomeOffsetPage()
        End If


        '
        ' STEP 8: Home Verify
        '
        If (Wizard1.SelectedPage Is HomeVerifyPage) Then

            ' Set all homed flags to zero
            Dim i As Integer

            ' Writes "0" to data ID 2800, unit 1, for every robot, the same value CheckHomed
            ' reads. Leaving this page then passes only for robots homed again while on it.
            For i = 1 To NumberOfRobots
                WriteDataID(2800, i, 0, 1, "0")
            Next

            ' Safe to enable refresh
            TimerRefreshBusy = False
            TimerRefresh.Enabled = True
        End If

        '
        ' STEP 9: Switch Test
        '
        If (Wizard1.SelectedPage Is SwitchTestPage) Then
            ' dataidactivate for this page
            RobotOnlySelect6.GplControlID = 6
            RobotOnlySelect6.GplActivate()
            SelectedRobot = RobotOnlySelect6.GplSelectRobot

            ' Used for axes direction
            WizDataID3504b.GPLSetDataID(3504, SelectedRobot, 1)
            WizDataID3504b.GplIsDynamic(True, 200)

            ' Safe to enable refresh
            TimerRefreshBusy = False
            TimerRefresh.Enabled = True

            ' Runs after the binding above; updateSwitchTest rebinds 3504 with NumAxes in place of
            ' the 1 used here.
            updateSwitchTest()
        Else
            ' Runs on every page change that is not the switch test page, so the dynamic refresh
            ' never outlives that page.
            WizDataID3504b.GplIsDynamic(False, 0)
        End If


        '
        ' STEP 10: Joint Limit
        '
        If (Wizard1.SelectedPage Is JointLimitsPage) Then
            ' Help file for this page
            HelpTopic = "Controller_Software/Software_Reference/PDB/Robot_Cfg/Robot_Calibration/servo_calibration.htm"

            RobotOnlySelect9.GplControlID = 9
            RobotOnlySelect9.GplActivate()
            SelectedRobot = RobotOnlySelect9.GplSelectRobot

            ' Safe to enable refresh
            TimerRefreshBusy = False
            TimerRefresh.Enabled = True

            updateJointLimit()

        Else
            ' On any page but JointLimitsPage the dynamic refresh of WizDataID3504 is switched
            ' off.
            WizDataID3504.GplIsDynamic(False, 0)
        End If

        '
        ' STEP 11: Complete
        '
        If (Wizard1.SelectedPage Is ConfigCompletePage) Then
            ' Refreshes the completion page each time it is entered; btnSave_Click calls the same
            ' routine directly.
            updateConfigComplete()
        End If
    End Sub

    ''' <summary>
    ''' Reads the kinematic module (116), the axis count (2000) and the default axis mask (2003).
    ''' For module 2, the X/Y/Z/T panels are enabled by mask bits 1, 2, 4 and 8, and enabled panels
    ''' get consecutive axis numbers; for example, mask 13 maps X to axis 1, disables Y, and maps Z
    ''' to 2 and T to 3. Other modules enable panels 1 to NumAxis.
    ''' </summary>
    Private Sub updateAxisDirection()
        Dim kineModule As Integer
        Dim NumAxis, DefAxis As Integer
        Dim bScaleNegative As Boolean
        Dim i, axisX, axisY, axisZ, axisT As Integer

        SelectedRobot = RobotOnlySelectAxisDir.GplSelectRobot

        kineModule = ReadDataIdInt(116, 1, 0, SelectedRobot)

        ' set num axis with label
        NumAxis = ReadDataIdInt(2000, SelectedRobot, 0, 0)

        DefAxis = ReadDataIdInt(2003, SelectedRobot, 0, 0)

        'initialize the wiz page info each time the page is entered
        For i = 0 To 3
            ' Every refresh control is stopped first, so a panel disabled below keeps no active
            ' binding from an earlier robot.
            AxisDirWizDataIDRefreshArr(i).GPLDeactivate()
        Next

        ' set up for axis direction
        If (kineModule = 2) Then
            ' only update four axes if possible
            i = 0
            ' x label set no enable for all
            lblAxisDirX.Text() = "X"
            ' Each button is preset to "+" and flipped to "-" only if data ID 10202 for that axis
            ' is negative.
            btnAxisDirEncDirX.Text() = "+"
            ' is proximal joint in default path
            If ((DefAxis And 1) <> 0) Then
                ' i counts the axes enabled so far, so each enabled panel takes the next axis
                ' number, and GplActivate uses it plus 1.
                axisX = i
                i = i + 1
                pnAxisDirX.Enabled = True

                AxisDirWizDataIDRefreshX.GplDataID = 3504
                AxisDirWizDataIDRefreshX.GplActivate(SelectedRobot, axisX + 1)

                If (ReadDataIdInt(10202, SelectedRobot, 0, axisX + 1) < 0) Then
                    btnAxisDirEncDirX.Text() = "-"
                End If
            Else
                pnAxisDirX.Enabled = False
            End If

            lblAxisDirY.Text() = "Y"
            btnAxisDirEncDirY.Text() = "+"
            If ((DefAxis And 2) <> 0) Then
                axisY = i
                i = i + 1
                pnAxisDirY.Enabled = True

                AxisDirWizDataIDRefreshY.GplDataID = 3504
                AxisDirWizDataIDRefreshY.GplActivate(SelectedRobot, axisY + 1)

                If (ReadDataIdInt(10202, SelectedRobot, 0, axisY + 1) < 0) Then
                    btnAxisDirEncDirY.Text() = "-"
                End If
            Else
                pnAxisDirY.Enabled = False
            End If

            lblAxisDirZ.Text() = "Z"
            btnAxisDirEncDirZ.Text() = "+"
            If ((DefAxis And 4) <> 0) Then
                axisZ = i
                i = i + 1
                pnAxisDirZ.Enabled = True

                AxisDirWizDataIDRefreshZ.GplDataID = 3504
                AxisDirWizDataIDRefreshZ.GplActivate(SelectedRobot, axisZ + 1)

                If (ReadDataIdInt(10202, SelectedRobot, 0, axisZ + 1) < 0) Then
                    btnAxisDirEncDirZ.Text() = "-"
                End If
            Else
                pnAxisDirZ.Enabled = False
            End If

            lblAxisDirT.Text() = "T"
            btnAxisDirEncDirT.Text() = "+"
            If ((DefAxis And 8) <> 0) Then
                axisT = i
                i = i + 1
                pnAxisDirT.Enabled = True

                AxisDirWizDataIDRefreshT.GplDataID = 3504
                AxisDirWizDataIDRefreshT.GplActivate(SelectedRobot, axisT + 1)

                If (ReadDataIdInt(10202, SelectedRobot, 0, axisT + 1) < 0) Then
                    btnAxisDirEncDirT.Text() = "-"
                End If
            Else
                pnAxisDirT.Enabled = False
            End If
        Else
            ' set label and disable as needed
            For i = 0 To 3
                ' The integer is shown as the 1-based axis number.
                lblAxisDirArr(i).Text() = i + 1

                ' Panels past NumAxis are disabled, and their button text is left as it was.
                If (i < NumAxis) Then
                    pnAxisDirArr(i).Enabled = True
                    AxisDirWizDataIDRefreshArr(i).GplDataID = 3504
                    AxisDirWizDataIDRefreshArr(i).GplActivate(SelectedRobot, i + 1)

                    ' check for negative scale factor
                    If (ReadDataIdInt(10202, SelectedRobot, 0, i + 1) < 0) Then
                        btnAxisDirEncDirArr(i).Text() = "-"
                    Else
                        btnAxisDirEncDirArr(i).Text() = "+"
                    End If
                Else
                    pnAxisDirArr(i).Enabled = False
                End If
            Next
        End If

        ' warn the user that there may be a negative scale factor
        bScaleNegative = False
        ' The scale check covers axes 1 to NumAxis on data ID 2300, whichever branch ran, and
        ' stops at the first negative value. With NumAxis 0 the loop is skipped and the OK label
        ' shows.
        For i = 0 To NumAxis - 1
            If (ReadDataIdInt(2300, SelectedRobot, 0, i + 1) < 0) Then
                bScaleNegative = True
                Exit For
            End If
        Next

        lblAxisDirNegScaleWarn.Visible = bScaleNegative
        lblAxisDirScaleOk.Visible = Not bScaleNegative

        noUpdate = False
    End Sub

    ''' <summary>
    ''' A value of 3 in data ID 10108 for the selected axis shows the limit selector in Dedicated
    ''' mode and checks the Builtin radio; any other value hides it and checks None. On an exception
    ''' the controls keep their previous state.
    ''' </summary>
    Private Sub updateHomeSwitch()
        Dim RegVal As Integer

        SelectedRobot = RobotOnlySelect1.GplSelectRobot
        SelectedAxis = RobotOnlySelect1.GplSelectAxis

        Try
            RegVal = ReadDataIdInt(10108, SelectedRobot, 0, SelectedAxis)
            If (RegVal = 3) Then
                ' Dedicated Reference Limit switch
                LimitMethodSelectQ1.HomeLabel = "Reference"
                LimitMethodSelectQ1.GplActivate(SelectedRobot, SelectedAxis, LimitMethodSelectQ.LimitSelect.Dedicated)
                LimitMethodSelectQ1.Visible = True
                ' Each radio is unchecked before the other is checked.
                rbtnSwitchSelectNone.Checked = False
                rbtnSwitchSelectBuiltin.Checked = True
            Else
                '  No dedicated limit switch
                LimitMethodSelectQ1.Visible = False
                rbtnSwitchSelectBuiltin.Checked = False
                rbtnSwitchSelectNone.Checked = True
            End If
        Catch ex As Exception
            ' do nothing
        End Try

        noUpdate = False
    End Sub

    ''' <summary>
    ''' Uses data ID 2802 directly as the combo index. Value 2 enables the custom order text from
    ''' data ID 2810; any other value clears and disables it.
    ''' </summary>
    Private Sub updateHomeOrder()
        ' refresh the home Order Page
        Dim RegVal As Integer

        SelectedRobot = RobotOnlySelect3.GplSelectRobot

        Try
            ' Set before SelectedIndex changes, because that assignment raises
            ' SelectedIndexChanged while the page is still being filled.
            noUpdate = True
            RegVal = ReadDataIdInt(2802, SelectedRobot, 0, 0)
            ' A value outside the item range throws here; the Catch swallows it, and noUpdate is
            ' still cleared after the Try.
            cbHomeSequence.SelectedIndex = RegVal

            If (RegVal = 2) Then
                lblHomeOrderInfo2.Visible = True
                lblCustom.Enabled = True
                txt2810.Enabled = True
                txt2810.Text = ReadDataIdString(2810, SelectedRobot, 0, 0, 0)
            Else
                txt2810.Text = ""
                txt2810.Enabled = False
                lblHomeOrderInfo2.Visible = False
                lblCustom.Enabled = False
            End If
        Catch ex As Exception

        End Try
        noUpdate = False
    End Sub

    ''' <summary>
    ''' Scans robots 1 to NumberOfRobots and axes 1 to n from data ID 2000 for a homing method
    ''' (2803) of 0. A robot with 0 axes skips the inner loop. With no popup, the first zero returns
    ''' False.
    ''' </summary>
    Private Function CheckHomingMethod(ByVal bPopUp As Boolean) As Boolean
        Dim rc As Boolean = True
        Dim i, n, x As Integer

        For i = 1 To NumberOfRobots
            ' If empty robot, the number of axes is 0
            n = ReadDataIdInt(2000, i, 0, 0)
            For x = 1 To n
                If (ReadDataIdInt(2803, i, 0, x) = 0) Then
                    ' No homing method
                    If bPopUp Then
                        If MessageBox.Show("Robot " & i & " axis " & x & " has no homing method defined." & Chr(13) & Chr(10) & _
                                           "Press 'OK' to ignore, or 'Cancel' to stay on this page.", "Warning!", _
                                           MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
                            ' Continue For continues the inner axis loop, so the next axis of the
                            ' same robot is checked.
                            Continue For
                        Else
                            rc = False
                            ' GoTo leaves both loops at once, which Exit For would not do from the
                            ' inner loop.
                            GoTo lExit
                        End If
                    Else
                        rc = False
                        GoTo lExit
                    End If
                End If
            Next
        Next

lExit:
        Return (rc)
    End Function

    ''' <summary>
    ''' A robot counts as not homed when data ID 2800, unit 1, reads 0. OK ignores that robot;
    ''' Cancel, or any failure without a popup, returns False at once.
    ''' </summary>
    Private Function CheckHomed(ByVal bPopUp As Boolean) As Boolean
        Dim rc As Boolean = True
        Dim i As Integer

        For i = 1 To NumberOfRobots
            If (ReadDataIdInt(2800, i, 0, 1) = 0) Then
                ' Not homed
                If bPopUp Then
                    If MessageBox.Show("Robot " & i & " is not homed." & Chr(13) & Chr(10) & _
                                       "Press 'OK' to ignore, or 'Cancel' to stay on this page.", "Warning!", _
                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
                        Continue For
                    Else
                        rc = False
                        Exit For
                    End If
                Else
                    rc = False
                    Exit For
                End If
            End If
        Next

        Return (rc)
    End Function

    ''' <summary>
    ''' bReferenceSet is zero-based, so robot i is at index i - 1; the popup and return rules match
    ''' CheckHomed.
    ''' </summary>
    Private Function CheckHomeReference(ByVal bPopUp As Boolean) As Boolean
        Dim rc As Boolean = True
        Dim i As Integer

        For i = 1 To NumberOfRobots
            If Not bReferenceSet(i - 1) Then
                ' Reference not set
                If bPopUp Then
                    If MessageBox.Show("You have not set the reference for robot " & i & "." & Chr(13) & Chr(10) & _
                                       "Press 'OK' to ignore, or 'Cancel' to stay on this page.", "Warning!", _
                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
                        Continue For
                    Else
                        rc = False
                        Exit For
                    End If
                Else
                    rc = False
                    Exit For
                End If
            End If
        Next

        Return (rc)
    End Function

    ''' <summary>
    ''' Same rules as CheckHomeReference, using the zero-based bOffsetSet flags.
    ''' </summary>
    Private Function CheckHomeOffset(ByVal bPopUp As Boolean) As Boolean
        Dim rc As Boolean = True
        Dim i As Integer

        For i = 1 To NumberOfRobots
            If Not bOffsetSet(i - 1) Then
                ' Home offset not set
                If bPopUp Then
                    If MessageBox.Show("You have not set the home offset for robot " & i & "." & Chr(13) & Chr(10) & _
                                       "Press 'OK' to ignore, or 'Cancel' to stay on this page.", "Warning!", _
                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
                        Continue For
                    Else
                        rc = False
                        Exit For
                    End If
                Else
                    rc = False
                    Exit For
                End If
            End If
        Next

        Return (rc)
    End Function

    ''' <summary>
    ''' If the selected axis has an absolute encoder, stores -9 and hides the combo. Otherwise it
    ''' rebuilds the list, adding methods 7 to 10 only when data ID 10108 is 3, and selects the
    ''' value of data ID 2803. For example, a stored 7 on an axis without that setting has no match,
    ''' so setHomeMethod adds "(7) Unknown".
    ''' </summary>
    Private Sub updateHomeMethod()
        ' refresh the home Method Page
        Dim RegVal As Integer
        SelectedRobot = RobotAxisSelect4.GplSelectRobot
        SelectedAxis = RobotAxisSelect4.GplSelectAxis

        ' Absolute encoder check
        Calib = New CalRobot(SelectedRobot)


        Try
            ' AndAlso skips the encoder type lookup whenever CalRobot reported an error, and an
            ' error sends the axis to the combo branch.
            If (Calib.ErrorMessage.Length = 0) AndAlso Calib.Enc_Type(SelectedAxis) = CalRobot.EncoderType.ENC_TYPE_ABS Then
                ' For absolute encoders
                RegVal = -9
                cbHomingMethod.Visible = False
                lblHomeMethodInfo1.Text = "Absolute encoder needs no homing method selection."
            Else

                ' The items are cleared only in this branch, so setHomeMethod's "Unknown" entries
                ' do not pile up over repeated visits.
                cbHomingMethod.Items.Clear()

                If (ReadDataIdInt(10108, SelectedRobot, 0, SelectedAxis) = 3) Then
                    cbHomingMethod.Items.AddRange(New Object() {"(7) Moving negative, reference signal goes low, next index", _
                                                                "(8) Moving positive, reference signal goes high, next index", _
                                                                "(9) Moving negative, reference signal goes high, next index", _
                                                                "(10) Moving positive, reference signal goes low, next index"})
                End If

                ' Selectable for all axes
                cbHomingMethod.Items.AddRange(New Object() {"(33) Moving negative, first index", _
                                                            "(34) Moving positive, first index", _
                                                            "(35) Home at current position"})

                RegVal = ReadDataIdInt(2803, SelectedRobot, 0, SelectedAxis)
                cbHomingMethod.Visible = True
                lblHomeMethodInfo1.Text = "Select the homing method to be used for this axis."
            End If

            setHomeMethod(RegVal)

            ' Checked without popups across all robots and axes, so the completion mark shows any
            ' missing method silently.
            HomingMethodComplete.Complete = CheckHomingMethod(False)

        Catch ex As Exception

        End Try
        noUpdate = False
    End Sub

    ''' <summary>
    ''' Resets the calibration controls, then builds a CalRobot for the selected robot. On an error
    ''' it shows the message in yellow and leaves Set Reference disabled. Otherwise it shows the
    ''' absolute-encoder options if any, writes positioning steps from CalPosDesc, and enables the
    ''' button.
    ''' </summary>
    Private Sub updateHomeReference()
        lblCalibrateMessage.Visible = False
        lblCalibrationInfo1.BackColor = SystemColors.Info
        gbCalibrationAbsEnc.Visible = False

        btnCalibrate.Enabled = False
        lblCalibrationInfo1.Text = ""
        'abs encoder specific
        rbtnCalibrateNoZero.Checked = False
        'on setup force onto zeroing abs encoders for first time setup
        rbtnCalibrateZero.Checked = True


        SelectedRobot = RobotOnlySelect5.GplSelectRobot

        ' The Calib field is replaced on every fill, so it always matches the robot selected on
        ' this page.
        Calib = New CalRobot(SelectedRobot)
        If (Calib.ErrorMessage.Length > 0) Then
            lblCalibrateMessage.Text = Calib.ErrorMessage
            lblCalibrateMessage.BackColor = Color.Yellow
            lblCalibrateMessage.Visible = True
        Else

            If (Calib.has_abs_enc) Then
                gbCalibrationAbsEnc.Visible = True
            End If

            Dim calStr As String = "To set the homing reference, position the robot axes as follows:" + vbCrLf + vbCrLf
            calStr += Calib.CalPosDesc
            calStr += vbCrLf + "Then press the 'Set Reference' button."
            lblCalibrationInfo1.Text = calStr
            btnCalibrate.Enabled = True

            ' Updated only when CalRobot reports no error; on an error the completion mark keeps
            ' its earlier value.
            CalibrateComplete.Complete = CheckHomeReference(False)
        End If
        noUpdate = False
    End Sub

    ''' <summary>
    ''' Returns at once while noUpdate is True. Otherwise it sizes the three DIO displays to the
    ''' robot's axis count, binds data ID 3504 for all axes, then reopens the jog page and waits 500
    ''' ms.
    ''' </summary>
    Private Sub updateSwitchTest()
        ' Set up the displayed homing and negative limit switch states
        ' for each axis
        Dim NumAxes As Integer
        Dim limitStates() As Integer ' used temporarily to store DO register indexes
        Dim webFilePath As String

        If noUpdate Then
            Exit Sub
        End If

        Try
            noUpdate = True

            NumAxes = ReadDataIdInt(2000, SelectedRobot, 0, 0)
            ' An upper bound of NumAxes - 1 gives one slot per axis; 0 axes gives an empty array.
            ReDim limitStates(NumAxes - 1)

            dioHome.GPLSetNumOfChannels = NumAxes
            dioNegative.GPLSetNumOfChannels = NumAxes
            dioPositive.GPLSetNumOfChannels = NumAxes

            ' The third argument is NumAxes here, replacing the 1 set in Wizard1_SelectionChanged
            ' for this page.
            WizDataID3504b.GPLSetDataID(3504, SelectedRobot, NumAxes)

            webFilePath = "ROMDISK/web/Opr/jog/jogfs.html"
            RaiseEvent GPLCreateWebDocument(webFilePath)

            ' Give some time for document to load
            Application.DoEvents()
            Threading.Thread.Sleep(500)

        Catch ex As Exception

        End Try
        ' Cleared even when a step above throws, so later calls are not blocked.
        noUpdate = False
    End Sub


#End Region

End Class
