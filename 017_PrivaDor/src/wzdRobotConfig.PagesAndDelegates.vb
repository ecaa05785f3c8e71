' Partial form class for a robot configuration wizard. It loads a controller definition into
' CdObject, either from local default templates or from a remote config folder, and keeps it in
' step with the wizard pages. The Next handler grows or shrinks CdObject.RobotPacArray to match
' the robot count chosen on the robot page and then pushes axis counts into each robot. Grid and
' control change handlers write edited values into the robot picked by SelectedRobot, a 1-based
' robot number, and all of them skip writing while NoUpdate is True. Most handlers dereference
' CdObject, so GPLGetConfiguration must succeed on the first page before they can act.
Imports GDSCommon
Imports System.Windows.Forms.ListView
Imports System.Drawing
Imports System
Partial Public Class wzdRobotConfig
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Picks the source GPLGetConfiguration reads from: NewConfiguration uses the local
    ''' DefaultConfig templates, ExistingConfiguration uses the remote "/flash/config/" folder.
    ''' </summary>
    Public Enum OperationMode
        NewConfiguration = 0
        ExistingConfiguration = 1
    End Enum

    Public Delegate Sub GpDisconnectEventHandler()
    Public Delegate Sub GplBackupConfigurationEventHandler()
    ''' <summary>
    ''' The three arrays are passed ByRef, so a handler can replace the arrays themselves and not
    ''' just fill existing elements.
    ''' </summary>
    Public Delegate Sub GplGetMotorListEventHandler(ByRef MotorList() As String, ByRef MotorPath() As String, ByRef MotorDesc() As String)

    ''' <summary>
    ''' The grid's string goes into the AmplifierChannel data of the selected robot; the Channel
    ''' argument is not used. The node display is then redrawn.
    ''' </summary>
    Private Sub DataGrid10028_GplDataChanged(ByVal Data As String, ByVal Channel As Integer) Handles DataGrid10028.GplDataChanged
        'send data to pds
        If Not NoUpdate Then
            ' SelectedRobot is 1-based and RobotPacArray is 0-based, so robot 1 is entry 0.
            CType(CdObject.RobotPacArray(SelectedRobot - 1), PacManager.RobotDef).RobotPAC.SetPdb(PacManager.pdb.AmplifierChannel, Data)
            RefreshNodeDisplay(True)
        End If
    End Sub

    ''' <summary>
    ''' Writes the grid's axis-to-node map into the selected robot's AxisMapNodes data. It then
    ''' redraws the node display, so the display follows the edited map.
    ''' </summary>
    Private Sub DataGrid2010_GplDataChanged(ByVal Data As String, ByVal Channel As Integer) Handles DataGrid2010.GplDataChanged
        If Not NoUpdate Then
            CType(CdObject.RobotPacArray(SelectedRobot - 1), PacManager.RobotDef).RobotPAC.SetPdb(PacManager.pdb.AxisMapNodes, Data)
            RefreshNodeDisplay(True)
        End If
    End Sub

    ''' <summary>
    ''' Acts on the page being left. Setting e.Cancel keeps the wizard on that page, so each failure
    ''' path below sets it and returns.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As System.Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles Wizard1.NextButtonClick
        ' If neither option button is checked, WizMode keeps whatever value it already had.
        If Wizard1.SelectedPage Is SelectOption Then
            If rbNewConfig.Checked Then
                WizMode = OperationMode.NewConfiguration
            End If
            If rbExistingConfig.Checked Then
                WizMode = OperationMode.ExistingConfiguration
            End If
            GPLGetConfiguration(WizMode) 'get configuration information
            ' A configuration that could not be read is reported there, and the wizard stays here.
            If CdObject Is Nothing Then e.Cancel = True
        End If
        ' On leaving the robot page, the number of robot entries is reconciled with
        ' NumberOfRobots, and then every robot's axis count is checked.
        If Wizard1.SelectedPage Is RobotDef Then
            Dim i As Integer
            'Create/remove robots as necessary
            Dim ModuleKMOD As Integer

            ' For example, a definition with 2 robots and a choice of 4 runs the expand loop for i
            ' = 3 and 4, building each new robot from the templates.
            If NumberOfRobots <> CdObject.NumOfRobots Then
                If NumberOfRobots > CdObject.NumOfRobots Then
                    'Expand robot definitions
                    Dim MainPath As String = GDSLibPath() & "DefaultConfig\"
                    Dim MainRes As Resource = Resource.PClocal
                    Dim TfileData As String = ""
                    Dim TfileDataCalib As String = ""

                    For i = CdObject.NumOfRobots + 1 To NumberOfRobots
                        Dim Rd As New PacManager.RobotDef(i, CdObject.RobotType(i))
                        ' The kinematic module comes from that robot's definition control. A value
                        ' of 7 selects the robot02/calib02 templates, and any other value selects
                        ' robot01/calib01.
                        Select Case i
                            Case 1
                                ModuleKMOD = RobotDefinition1.RobotKModule
                            Case 2
                                ModuleKMOD = RobotDefinition2.RobotKModule
                            Case 3
                                ModuleKMOD = RobotDefinition3.RobotKModule
                            Case 4
                                ModuleKMOD = RobotDefinition4.RobotKModule
                            Case 5
                                ModuleKMOD = RobotDefinition5.RobotKModule
                            Case 6
                                ModuleKMOD = RobotDefinition6.RobotKModule
                        End Select
                        If ModuleKMOD <> 7 Then
                            GetFile(MainRes, MainPath & "robot01.pac", TfileData)
                            GetFile(MainRes, MainPath & "calib01.pac", TfileDataCalib)
                        Else
                            GetFile(MainRes, MainPath & "robot02.pac", TfileData)
                            GetFile(MainRes, MainPath & "calib02.pac", TfileDataCalib)
                        End If

                        ' An empty calibration template is skipped. An empty robot template or a
                        ' failed decode leaves the robots already added in RobotPacArray, creates no
                        ' further ones and keeps the wizard on this page.
                        If TfileDataCalib.Length > 0 Then
                            If Rd.CalibPAC.DecodeData(TfileDataCalib) = False Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If

                        If TfileData.Length > 0 Then
                            If Rd.RobotPAC.DecodeData(TfileData) = False Then
                                e.Cancel = True
                                Exit Sub
                            Else
                                ' Robot 1 only gets its name. Robots 2 to 6 also get their axis
                                ' count, their KModule in controller element i - 1 of data 116,
                                ' and KineType.
                                Select Case i
                                    Case 1
                                        Rd.RobotPAC.SetPdbNumS(PacManager.pdb.RobotName, 0, Me.RobotDefinition1.RobName)
                                    Case 2
                                        Rd.RobotPAC.SetPdbNumS(PacManager.pdb.RobotName, 0, Me.RobotDefinition2.RobName)
                                        Rd.RobotPAC.SetPdbNum(PacManager.pdb.NumberOfAxes, 0, Me.RobotDefinition2.NumAxis)
                                        ' Element index is the 0-based robot slot, so robot 3
                                        ' writes element 2. RobotDefinition_GPLControlChanged uses
                                        ' the same mapping.
                                        CdObject.controllerPAC.SetPdbNum(116, i - 1, Me.RobotDefinition2.RobotKModule)
                                        Rd.KineType = Me.RobotDefinition2.RobotKModule
                                    Case 3
                                        Rd.RobotPAC.SetPdbNumS(PacManager.pdb.RobotName, 0, Me.RobotDefinition3.RobName)
                                        Rd.RobotPAC.SetPdbNum(PacManager.pdb.NumberOfAxes, 0, Me.RobotDefinition3.NumAxis)
                                        CdObject.controllerPAC.SetPdbNum(116, i - 1, Me.RobotDefinition3.RobotKModule)
                                        Rd.KineType = Me.RobotDefinition3.RobotKModule
                                    Case 4
                                        Rd.RobotPAC.SetPdbNumS(PacManager.pdb.RobotName, 0, Me.RobotDefinition4.RobName)
                                        Rd.RobotPAC.SetPdbNum(PacManager.pdb.NumberOfAxes, 0, Me.RobotDefinition4.NumAxis)
                                        CdObject.controllerPAC.SetPdbNum(116, i - 1, Me.RobotDefinition4.RobotKModule)
                                        Rd.KineType = Me.RobotDefinition4.RobotKModule
                                    Case 5
                                        Rd.RobotPAC.SetPdbNumS(PacManager.pdb.RobotName, 0, Me.RobotDefinition5.RobName)
                                        Rd.RobotPAC.SetPdbNum(PacManager.pdb.NumberOfAxes, 0, Me.RobotDefinition5.NumAxis)
                                        CdObject.controllerPAC.SetPdbNum(116, i - 1, Me.RobotDefinition5.RobotKModule)
                                        Rd.KineType = Me.RobotDefinition5.RobotKModule
                                    Case 6
                                        Rd.RobotPAC.SetPdbNumS(PacManager.pdb.RobotName, 0, Me.RobotDefinition6.RobName)
                                        Rd.RobotPAC.SetPdbNum(PacManager.pdb.NumberOfAxes, 0, Me.RobotDefinition6.NumAxis)
                                        CdObject.controllerPAC.SetPdbNum(116, i - 1, Me.RobotDefinition6.RobotKModule)
                                        Rd.KineType = Me.RobotDefinition6.RobotKModule
                                End Select

                                ' A robot is added only when its robot template is non-empty and
                                ' decodes. The loop below, reached only when every robot was
                                ' added, reads RobotPacArray(i - 1) for every robot up to
                                ' NumberOfRobots.
                                CdObject.RobotPacArray.Add(Rd)
                            End If

                        Else
                            e.Cancel = True
                            Exit Sub
                        End If
                    Next 'next robot definition to create

                ElseIf NumberOfRobots < CdObject.NumOfRobots Then
                    '(remove) Reduced robot definitions
                    If MessageBox.Show("Warning, one or more robot definitions have been removed." & vbNewLine & _
                                       "Okay to continue?", "Warning!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = _
                                       DialogResult.Yes Then
                        ' Removes robots from the end. For example, going from 5 robots to 3 runs
                        ' twice and removes entries 4 and then 3.
                        For i = CdObject.NumOfRobots - NumberOfRobots To 1 Step -1
                            ' Element 116 is zeroed before RemoveAt because both lines index by
                            ' Count - 1. The order makes each pass clear the slot of the entry it
                            ' is about to drop.
                            CdObject.controllerPAC.SetPdbNum(116, CdObject.RobotPacArray.Count - 1, 0)
                            CdObject.RobotPacArray.RemoveAt(CdObject.RobotPacArray.Count - 1)
                        Next
                        ' Resets NumberOfRobots to the count CdObject now reports after the
                        ' removals.
                        NumberOfRobots = CdObject.NumOfRobots
                    Else
                        ' Answering No leaves every robot in place and keeps the wizard on this
                        ' page.
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            End If
            Dim ModuleNumAxs As Integer

            ' Runs on every Next from the robot page, even when the count did not change. Each
            ' control's axis count is written only where it differs from the robot's current
            ' NumberOfAxes.
            For i = 1 To NumberOfRobots
                Select Case i
                    Case 1
                        ModuleNumAxs = RobotDefinition1.NumAxis
                    Case 2
                        ModuleNumAxs = RobotDefinition2.NumAxis
                    Case 3
                        ModuleNumAxs = RobotDefinition3.NumAxis
                    Case 4
                        ModuleNumAxs = RobotDefinition4.NumAxis
                    Case 5
                        ModuleNumAxs = RobotDefinition5.NumAxis
                    Case 6
                        ModuleNumAxs = RobotDefinition6.NumAxis
                End Select
                Dim rd As PacManager.RobotDef = CdObject.RobotPacArray(i - 1)
                If ModuleNumAxs <> rd.NumberOfAxes Then
                    rd.RobotPAC.SetPdbNum(PacManager.pdb.NumberOfAxes, 0, ModuleNumAxs)

                End If
            Next

        End If
        ' Leaving the node page sets NoUpdate, after which every handler here that checks it stops
        ' writing to CdObject.
        If (Wizard1.SelectedPage Is NodeSetup) Then
            NoUpdate = True
        End If
        'Network configuration
        If (Wizard1.SelectedPage Is NodeSetup) Then

            ' Copies the node count chosen in the wizard into the controller definition only when
            ' the two differ.
            If NumberOfNodes <> CdObject.NumOfNodes Then
                CdObject.NumOfNodes = NumberOfNodes
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reads controller.pac from the chosen source and decodes it. It then reads robot0N.pac and
    ''' calib0N.pac for each robot the controller data reports. For example, 2 robots reads
    ''' robot01.pac, calib01.pac, robot02.pac and calib02.pac. An empty controller.pac is not
    ''' decoded, which leaves a freshly constructed ControllerDef.
    ''' </summary>
    Public Sub GPLGetConfiguration(ByVal Mode As OperationMode)
        'Will gather the configuration information from the res. specified
        Try
            Dim Path As String = ""
            Dim Res As Resource
            Dim TFileData As String

            Select Case Mode
                Case OperationMode.NewConfiguration
                    'Path should default to the local PC full path 
                    Path = GDSLibPath() & "DefaultConfig\"
                    Res = Resource.PClocal
                Case OperationMode.ExistingConfiguration
                    'Path should default to the remote default configuration path
                    Path = "/flash/config/"
                    Res = ProjectModuleMain.Resource.RemoteConfig
            End Select


            ' Replaces the whole definition, so edits made earlier in the wizard are dropped. A
            ' decode failure or any other error is reported and clears it.
            CdObject = New PacManager.ControllerDef()
            'Collect separate file info for each robot definition
            TFileData = ""
            GetFile(Res, Path & "controller.pac", TFileData)

            If TFileData.Length > 0 Then
                ' Failures are turned into exceptions so that the single Catch below handles the
                ' reporting and clears CdObject.
                If CdObject.controllerPAC.DecodeData(TFileData) = False Then Throw New Exception("controller.pac could not be decoded.")                'decode controller.pac files
            End If
            ' The robot count comes from controller.pac before any robot file is read, so it can
            ' exceed the number of entries added when a robot file fails to decode.
            Me.NumberOfRobots = CdObject.NumOfRobots
            Dim i As Integer
            For i = 0 To CdObject.NumOfRobots - 1
                Dim Rd As New PacManager.RobotDef(i + 1, CdObject.RobotType(i + 1))
                Dim TfileDataCalib As String = ""
                GetFile(Res, Path & "robot0" & i + 1 & ".pac", TFileData)
                GetFile(Res, Path & "calib0" & i + 1 & ".pac", TfileDataCalib)

                If TfileDataCalib.Length > 0 Then
                    If Rd.CalibPAC.DecodeData(TfileDataCalib) = False Then
                        Throw New Exception("calib0" & i + 1 & ".pac could not be decoded.")
                    End If
                End If

                If TFileData.Length > 0 Then
                    If Rd.RobotPAC.DecodeData(TFileData) = False Then Throw New Exception("robot0" & i + 1 & ".pac could not be decoded.")
                End If
                ' Every robot is added, even with an empty robot file, so RobotPacArray(ID - 1)
                ' matches robot ID.
                CdObject.RobotPacArray.Add(Rd)
             
            Next
  

        Catch ex As Exception
            ' The user sees the exception text. CdObject is then set to Nothing, which the Next
            ' handler checks to keep the wizard on the first page.
            MessageBox.Show(ex.Message, "Configuration Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CdObject = Nothing
        End Try
    End Sub

    Private Sub Wizard1_BackButtonClick(ByVal sender As System.Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles Wizard1.BackButtonClick


    End Sub

    ''' <summary>
    ''' Writes the typed name into the definition and flags it as modified. The change is ignored
    ''' while NoUpdate is set or before a configuration is loaded.
    ''' </summary>
    Private Sub txtControllerName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtControllerName.TextChanged
        If NoUpdate = True Then Exit Sub
        'Update ControllerName in Controllerdef
        If Not CdObject Is Nothing Then
            CdObject.ControllerName = txtControllerName.Text
            CdObject.isModified = True
        End If
    End Sub

    Private Sub RobotDefinition1_BackgroundImageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RobotDefinition1.BackgroundImageChanged

    End Sub
    ''' <summary>
    ''' One handler serves all six robot definition controls, and ID is the 1-based robot number.
    ''' Controls beyond the loaded robot count are ignored, so robots that the Next handler has not
    ''' created yet are left alone. NumAxes is not used here; axis counts are applied on Next.
    ''' </summary>
    Private Sub RobotDefinition_GPLControlChanged(ByVal ID As Integer, ByVal Name As String, ByVal KModule As Integer, ByVal NumAxes As Integer) Handles RobotDefinition1.GPLControlChanged, RobotDefinition2.GPLControlChanged, RobotDefinition3.GPLControlChanged, RobotDefinition4.GPLControlChanged, RobotDefinition5.GPLControlChanged, RobotDefinition6.GPLControlChanged
        If CdObject Is Nothing Then Exit Sub
        If NoUpdate = True Then Exit Sub
        If ID > CdObject.NumOfRobots Then Exit Sub
        Dim i As Integer = ID - 1
        Dim Rd As PacManager.RobotDef = CdObject.RobotPacArray(i)
        'Update values in ControllerDef to pass the new information 
        Rd.RobotPAC.SetPdbNumS(PacManager.pdb.RobotName, 0, Name)
        ' Stores the kinematic module in controller data 116 at the robot's 0-based slot, and
        ' mirrors it in KineType.
        CdObject.controllerPAC.SetPdbNum(116, ID - 1, KModule)
        Rd.KineType = KModule

    End Sub

    ''' <summary>
    ''' Writes the grid's value as the selected robot's EncoderType data.
    ''' </summary>
    Private Sub DataGrid10027_GplDataChanged(ByVal Data As String, ByVal Channel As Integer) Handles DataGrid10027.GplDataChanged
        If Not NoUpdate Then CType(CdObject.RobotPacArray(SelectedRobot - 1), PacManager.RobotDef).RobotPAC.SetPdb(PacManager.pdb.EncoderType, Data)
    End Sub

    Private Sub DataGrid10029_GplDataChanged(ByVal Data As String, ByVal Channel As Integer) Handles DataGrid10029.GplDataChanged
        ' Writes the grid's value as the selected robot's AmplifierType data.
        If Not NoUpdate Then CType(CdObject.RobotPacArray(SelectedRobot - 1), PacManager.RobotDef).RobotPAC.SetPdb(PacManager.pdb.AmplifierType, Data)
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is wired up elsewhere. It writes to data ID
    ''' 10012 by number.
    ''' </summary>
    Private Sub DataGrid10012_GplDataChanged(ByVal Data As String, ByVal Channel As Integer)
        If Not NoUpdate Then CType(CdObject.RobotPacArray(SelectedRobot - 1), PacManager.RobotDef).RobotPAC.SetPdb(10012, Data)
    End Sub

    Private Sub DataGrid10030_GplDataChanged(ByVal Data As String, ByVal Channel As Integer) Handles DataGrid10030.GplDataChanged
        If Not NoUpdate Then
            ' Writes the grid's value as the selected robot's MotorCommutationMethod data.
            CType(CdObject.RobotPacArray(SelectedRobot - 1), PacManager.RobotDef).RobotPAC.SetPdb(PacManager.pdb.MotorCommutationMethod, Data)
        End If
    End Sub

    Private Sub btnHelpEncoder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpEncoder.Click
        ' Opens the help topic for the general servo parameters.
        ProjectModuleMain.HelpOpenLink("Controller_Software/Software_Reference/PDB/Robot_Cfg/Servo_Parameters/s_gen_parm.htm")
    End Sub

    Private Sub cbRobotSelectEncoderType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRobotSelectEncoderType.SelectedIndexChanged
        ' The combo's 0-based index becomes the 1-based robot number used by the grid handlers.
        ' The encoder page is then refilled for that robot.
        SelectedRobot = cbRobotSelectEncoderType.SelectedIndex + 1
        updaterobotselectEncoderType()
    End Sub

    Private Sub MotorSelectControl1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MotorSelectControl1.Load

    End Sub

    ''' <summary>
    ''' Each hover creates a new dlgHoverInfo. It is placed just right of the grid by adding the
    ''' grid's position within the form to the form's screen location.
    ''' </summary>
    Private Sub DataGrid10029_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid10029.MouseHover
        'show hover form 
        HoverForm = New dlgHoverInfo()
        'place it at the position of te gpldatagrid
        Dim xLoc As Integer = Me.Location.X + Me.DataGrid10029.Location.X + DataGrid10029.Width
        Dim YLoc As Integer = Me.Location.Y + Me.DataGrid10029.Location.Y
        HoverForm.Location = New Point(xLoc, YLoc)
        HoverForm.Show()
    End Sub

    Private Sub DataGrid10029_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid10029.MouseLeave
        ' Closes only the form held in HoverForm, which is the one from the most recent hover.
        If Not HoverForm Is Nothing Then
            HoverForm.Close()
        End If
    End Sub

    Private Sub cbRobotSelectAmplifierType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRobotSelectAmplifierType.SelectedIndexChanged
        ' Same 1-based conversion as the encoder selector, then the amplifier page is refilled for
        ' the chosen robot.
        SelectedRobot = cbRobotSelectAmplifierType.SelectedIndex + 1
        updateRobotSelectAmpType()
    End Sub

    ''' <summary>
    ''' The clicked row picks an axis of the selected robot. Its node number is read from data 2010
    ''' and used to look up the node's model string in GPLModel. List entries whose text contains
    ''' the model's two-letter code are highlighted and scrolled into view, and all others are
    ''' greyed.
    ''' </summary>
    Private Sub DataGrid10029_GplDataItemClicked(ByVal Index As Integer) Handles DataGrid10029.GplDataItemClicked
        'get the index 2010
        Dim code As Integer
        ' Grid Index is 1-based while the element of 2010 is 0-based. The stored node number is
        ' 1-based against GPLModel, hence the - 1.
        Dim nodeNum As Integer = CType(CdObject.RobotPacArray(SelectedRobot - 1), PacManager.RobotDef).RobotPAC.GetPdbNum(PacManager.pdb.AxisMapNodes, Index - 1, code)
        Console.WriteLine("controller = " & GPLModel(nodeNum - 1))
        Dim modelCode As String = GPLModel(nodeNum - 1)
        If modelCode.Length = 0 Then modelCode = "unknown"
        ' Takes the two characters starting at index 1. The fallback "unknown" gives "nk".
        modelCode = modelCode.Substring(1, 2)  'get 2 letter code
        For Each tItem As ListViewItem In lvTypes.Items
            ' InStr returns the 1-based position of the match or 0, and a nonzero position counts
            ' as True here.
            If InStr(tItem.Text, modelCode) Then
                tItem.BackColor = Color.LightGreen
                tItem.ForeColor = Color.Black
                tItem.EnsureVisible()
            Else
                tItem.ForeColor = Color.Gray
                tItem.BackColor = Color.White
            End If
        Next
    End Sub

    ''' <summary>
    ''' Bound to both radio buttons, so a single switch raises the event on each of them. Each run
    ''' rewrites the value from rbAutoOn's current state.
    ''' </summary>
    Private Sub rbAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAutoOn.CheckedChanged, rbAutoOff.CheckedChanged
        If NoUpdate Then Exit Sub

        Dim pm As PacManager.RobotDef = CType(CdObject.RobotPacArray(SelectedRobot - 1), PacManager.RobotDef)
        Dim result As Integer
        '[0] is the channel
        If rbAutoOn.Checked = True Then
            result = pm.RobotPAC.SetPdbNum(10012, 0, 0)
        Else
            result = pm.RobotPAC.SetPdbNumS(10012, 0, 1)
        End If

        ' A negative result from the setter is taken to mean the data ID is absent from the loaded
        ' PAC data, and the user is warned.
        If result < 0 Then
            MessageBox.Show("DataID 10012 may not be part of the .PAC files.  Please manually save and restart process.", "DataID Not Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' The amplifier page is refreshed in every case, including after the warning.
        updateRobotSelectAmpType()

    End Sub
End Class
