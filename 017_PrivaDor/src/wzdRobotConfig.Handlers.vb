' Event handlers and refresh routines for a multi-page robot configuration wizard. Page changes
' copy values from CdObject (the controller PAC and one RobotDef per robot in RobotPacArray) into
' the page's controls. Control events write the user's edits back into those PAC objects, and the
' install button encodes them and writes PAC files to the controller's config folder. The routines
' share form state: NumberOfRobots, NumberOfNodes, AutoMapped, the GPLModel array, the NoUpdate
' flag that makes data-changed handlers ignore changes made by code, and SelectedRobot.
' SelectedRobot is a 1-based index, so it must be set before any refresh routine reads
' RobotPacArray(SelectedRobot - 1).
Imports ActiproSoftware.Wizard.WinForms
Imports ActiproSoftware.Wizard
Imports PacManager
Imports PacManager.ProjectModuleMain
Imports DalreVan
Imports TcpGplEdit
Imports System.IO
Imports System.Math
Imports GDSCommon


Partial Public Class wzdRobotConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hands the backup work to whoever handles GplBackupConfiguration, then moves the wizard to
    ''' the SelectOption page.
    ''' </summary>
    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click

        RaiseEvent GplBackupConfiguration()
        Wizard1.SelectedPage = SelectOption
    End Sub


    Private Sub btn1_Click(sender As Object, e As EventArgs) Handles btn1.Click

        ' Each count button stores its own robot count and calls updaterobotSelect4, which enables
        ' that many RobotDefinition panels; btn1 through btn6 differ only in the number stored.
        NumberOfRobots = 1

        updaterobotSelect4()

    End Sub

    Private Sub btn2_Click(sender As Object, e As EventArgs) Handles btn2.Click

        NumberOfRobots = 2
        updaterobotSelect4()
    End Sub

    Private Sub btn3_Click(sender As Object, e As EventArgs) Handles btn3.Click

        NumberOfRobots = 3
        updaterobotSelect4()

    End Sub

    Private Sub btn4_Click(sender As Object, e As EventArgs) Handles btn4.Click

        NumberOfRobots = 4
        updaterobotSelect4()
    End Sub

    Private Sub btn5_Click(sender As Object, e As EventArgs) Handles btn5.Click

        NumberOfRobots = 5
        updaterobotSelect4()
    End Sub

    Private Sub btn6_Click(sender As Object, e As EventArgs) Handles btn6.Click

        NumberOfRobots = 6
        updaterobotSelect4()
    End Sub


    ''' <summary>
    ''' Writes the edited configuration to the controller, but only after the user confirms, because
    ''' it overwrites the files already on the controller.
    ''' </summary>
    Private Sub btnInstall_Click(sender As Object, e As EventArgs) Handles btnInstall.Click
        Dim answ As DialogResult
        Dim Message As String
        Dim i As Integer
        Dim theDef As RobotDef
        Dim retText As String

        Message = "This process will replace the existing configuration" & vbNewLine &
                "on the controller!" & vbNewLine &
                "Okay to continue?"
        answ = MessageBox.Show(Message, "Replace Configuration?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        ' Answering No leaves the method before any file is written, so the controller is not
        ' touched.
        If (answ = Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If

        'Save the controller and robot information to the controller
        retText = CdObject.controllerPAC.EncodeData(Nothing)
        ' The controller PAC is encoded with no RobotDef, while each robot and calibration PAC
        ' below is encoded with its own RobotDef passed in.
        PutFile(Resource.RemoteConfig, "\flash\config\", "controller.pac", retText)
        ' Loops over CdObject.NumOfRobots, not NumberOfRobots. File names are built from the
        ' 1-based robot number, so robot index 0 writes robot01.pac and calib01.pac, and index 2
        ' writes robot03.pac and calib03.pac.
        For i = 0 To CdObject.NumOfRobots - 1
            theDef = CdObject.RobotPacArray(i)
            retText = theDef.RobotPAC.EncodeData(theDef)
            PutFile(Resource.RemoteConfig, "\flash\config\", "robot0" & (i + 1) & ".pac", retText)
            retText = theDef.CalibPAC.EncodeData(theDef)
            PutFile(Resource.RemoteConfig, "\flash\config\", "calib0" & (i + 1) & ".pac", retText)
        Next

        ' Only a new configuration gets the default diomotion01.pac and gpl_vars.pac. An edited
        ' configuration keeps the copies already on the controller.
        If WizMode = OperationMode.NewConfiguration Then 'Only copy these over for a new configuration?
            Dim baseName As String
            baseName = GDSCommon.GDSCommon.GDSLibPath() & "DefaultConfig\"

            'Save the controller and robot information to the controller and rename
            GetFile(Resource.PClocal, baseName & "diomotion01.pac", retText)
            ' retText is reused as a buffer: GetFile places the local default file's text in it,
            ' and PutFile then writes that text under the same name in \flash\config\.
            PutFile(Resource.RemoteConfig, "\flash\config\", "diomotion01.pac", retText)
            GetFile(Resource.PClocal, baseName & "gpl_vars.pac", retText)
            PutFile(Resource.RemoteConfig, "\flash\config\", "gpl_vars.pac", retText)
        End If
        ' Next is enabled before the wizard jumps to ConfigComplete, so the user can continue from
        ' the completion page.
        Wizard1.NextButtonEnabled = True
        Wizard1.SelectedPage = ConfigComplete
    End Sub

    ''' <summary>
    ''' Raises GpDisconnect, tells the user the controller may now be rebooted, and then closes the
    ''' wizard.
    ''' </summary>
    Private Sub btnDisconnect_Click(sender As Object, e As EventArgs) Handles btnDisconnect.Click
        RaiseEvent GpDisconnect()
        MessageBox.Show(Me, "You may now re-boot the controller.", "Disconnect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Close()
    End Sub

    ''' <summary>
    ''' Finish and Cancel both just close the form. Nothing is saved to the controller unless
    ''' btnInstall ran first.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.FinishButtonClick
        Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(sender As Object, e As EventArgs) Handles Wizard1.CancelButtonClick
        Close()
    End Sub

    ''' <summary>
    ''' All twelve motor selectors share this handler. It forwards their ByRef arrays to the
    ''' GplGetMotorList event, so the names, paths and descriptions filled in by that event's
    ''' handler are what the selector sees.
    ''' </summary>
    Private Sub MotorSelectControl1_GplGetMotorDefList(ByRef MotorNames() As String, ByRef MotorPaths() As String, ByRef MotorDescs() As String) Handles MotorSelectControl1.GplGetMotorDefList, MotorSelectControl2.GplGetMotorDefList, MotorSelectControl3.GplGetMotorDefList, MotorSelectControl4.GplGetMotorDefList, MotorSelectControl5.GplGetMotorDefList, MotorSelectControl6.GplGetMotorDefList, MotorSelectControl7.GplGetMotorDefList, MotorSelectControl8.GplGetMotorDefList, MotorSelectControl9.GplGetMotorDefList, MotorSelectControl10.GplGetMotorDefList, MotorSelectControl11.GplGetMotorDefList, MotorSelectControl12.GplGetMotorDefList
        RaiseEvent GplGetMotorList(MotorNames, MotorPaths, MotorDescs)
    End Sub

    ''' <summary>
    ''' Applies a chosen motor definition file to one axis of the robot picked by SelectedRobot. It
    ''' reads the file at motorPath from the PC, decodes it, and copies its values into that axis's
    ''' slot in the robot PAC.
    ''' </summary>
    Private Sub MotorSelectControl1_GplSelectionChanged(motorIdx As Integer, motorName As String, motorPath As String) Handles MotorSelectControl1.GplSelectionChanged, MotorSelectControl2.GplSelectionChanged, MotorSelectControl3.GplSelectionChanged, MotorSelectControl4.GplSelectionChanged, MotorSelectControl5.GplSelectionChanged, MotorSelectControl6.GplSelectionChanged, MotorSelectControl7.GplSelectionChanged, MotorSelectControl8.GplSelectionChanged, MotorSelectControl9.GplSelectionChanged, MotorSelectControl10.GplSelectionChanged, MotorSelectControl11.GplSelectionChanged, MotorSelectControl12.GplSelectionChanged
        'Load the motor PAC file
        Dim motorPacText As String = ""
        ' A fresh PacFileObject is made on every call, so nothing decoded from an earlier motor
        ' choice carries over.
        Dim motorPacFile As New PacManager.PacFileObject

        'get the contents of the Config/motorName file from the PC file system
        GetFile(Resource.PClocal, motorPath, motorPacText)

        'convert file contents into PacDefs
        motorPacFile.DecodeData(motorPacText)

        Dim item As DataID


        'Take data arrays from the motorPacDefList, combine with current axis number and from appropriate arrays in the robot pac and store them into the PAC array
        'Only transfer the motor PDBs values

        Dim theDef As RobotDef = CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef)
        ' Every DataID in the motor file is looked at once. The listed IDs are skipped, so the
        ' robot PAC keeps its own values for them and a motor change cannot overwrite them.
        For Each item In motorPacFile.DataIDs
            Select Case item.DataID
                ' Skipped IDs need no action because only the Case Else branch writes anything.
                Case 2009, 2010
                    'Do nothing
                Case 2305 '= "defaultenable"
                    'Do nothing
                Case 2803 '= "stparamfile"
                    'Do nothing
                Case 2804
                    'Do nothing
                Case 2805 '= "stposindex"
                    'Do nothing
                Case 2807
                    'Do nothing
                Case 10021
                    'Do nothing
                Case 10025
                    'Do nothing
                Case 10026
                    'Do nothing
                Case 10028
                    'Do nothing
                Case 10029
                    'Do nothing
                Case 10031
                    'Do nothing
                Case 10105 '= "forwinlimpos"
                    'Do nothing
                Case 10106 '= "forwinlimneg"
                    'Do nothing
                Case 10107 '= "rotwinlimpos"
                    'Do nothing
                Case 10122
                    'Do nothing
                Case 10123
                    'Do nothing
                Case 10124
                    'Do nothing
                Case 10211
                    'Do nothing
                Case 10212
                    'Do nothing
                Case 10213
                    'Do nothing
                Case 10216
                    'Do nothing
                Case 10610
                    'Do nothing
                Case 10625
                    'Do nothing
                Case 10675
                    'Do nothing
                Case Else
                    ' DataIDs of zero or below are ignored as well.
                    If item.DataID > 0 Then
                        If (item.DataType = DataIDDef.PType.pstring) Then
                            ' motorIdx is 1-based and the PDB element index is 0-based. For
                            ' example, the third selector (motorIdx 3) writes element 2 of each
                            ' PDB. String values go through SetPdbNumS; every other type is
                            ' converted to Single for SetPdbNum.
                            theDef.RobotPAC.SetPdbNumS(item.DataID, motorIdx - 1, CStr(item.IdData))
                        Else
                            theDef.RobotPAC.SetPdbNum(item.DataID, motorIdx - 1, CSng(item.IdData))
                        End If
                    End If

            End Select

        Next

    End Sub


    ''' <summary>
    ''' Runs on every page change and fills the newly shown page from CdObject. Each page has its
    ''' own block below, and the NodeMapping block also decides whether the floating NodeForm is
    ''' shown or hidden.
    ''' </summary>
    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.SelectionChanged
        Dim loopIdx As Integer

        ' Nothing is filled until a page is selected and a robot count has been chosen with one of
        ' the count buttons.
        If Wizard1.SelectedPage Is Nothing Then Return
        If NumberOfRobots = 0 Then Return

        Dim CurPage As WizardPage = Wizard1.SelectedPage

        If Wizard1.SelectedPage Is ControllerName Then
            ' txtControllerName is filled while NoUpdate is True, so any handler that tests
            ' NoUpdate ignores this change made by code.
            NoUpdate = True ' disable event handlers

            txtControllerName.Text = CdObject.ControllerName

            NoUpdate = False ' enable Event handlers
        End If

        ' Coming back to the RobotDef page refreshes the enabled panels and their values from
        ' CdObject.
        If Wizard1.SelectedPage Is RobotDef Then
            updaterobotSelect4()
        End If

        If Wizard1.SelectedPage Is EncoderSelect Then
            Dim NoOfRobots1 As Integer
            NoOfRobots1 = CdObject.NumOfRobots

            ' The robot list is rebuilt on each visit. With zero robots in CdObject the user is
            ' sent back to the RobotDef page before the list is filled.
            cbRobotSelectEncoderType.Items.Clear()
            If NoOfRobots1 = 0 Then
                MessageBox.Show("There must be at least one robot defined with valid Kinematics." & vbNewLine &
                                "Please verify robot configuration and try again.", "Invalid Robot Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Wizard1.SelectedPage = RobotDef
                Return
            End If
            ' Entries read like "Robot 2: " followed by that robot's RobotName, in RobotPacArray
            ' order, so list index n-1 is robot n.
            For loopIdx = 1 To NoOfRobots1
                Dim theDef As RobotDef
                Dim robString As String
                theDef = CType(CdObject.RobotPacArray(loopIdx - 1), RobotDef)
                robString = "Robot " & CStr(loopIdx) & ": " & theDef.RobotName
                cbRobotSelectEncoderType.Items.Add(robString)
            Next
            ' SelectedRobot is set here because the update call that follows reads it to show
            ' robot 1. The zero-robot check above leaves at least one robot in the list when
            ' SelectedIndex is set to 0.
            SelectedRobot = 1
            cbRobotSelectEncoderType.SelectedIndex = 0

            ' Fills the encoder, amplifier and commutation grids for robot 1.
            updaterobotselectEncoderType()
        End If

        ' Same rebuild as the encoder page, but for the amplifier robot list and its refresh
        ' routine.
        If Wizard1.SelectedPage Is AmplifierSelect Then
            Dim NoOfRobots1 As Integer
            NoOfRobots1 = CdObject.NumOfRobots

            cbRobotSelectAmplifierType.Items.Clear()
            If NoOfRobots1 = 0 Then
                MessageBox.Show("There must be at least one robot defined with valid Kinematics." & vbNewLine &
                                "Please verify robot configuration and try again.", "Invalid Robot Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Wizard1.SelectedPage = RobotDef
                Return
            End If
            For loopIdx = 1 To NoOfRobots1
                Dim theDef As RobotDef
                Dim robString As String
                theDef = CType(CdObject.RobotPacArray(loopIdx - 1), RobotDef)
                robString = "Robot " & CStr(loopIdx) & ": " & theDef.RobotName
                cbRobotSelectAmplifierType.Items.Add(robString)
            Next
            ' SelectedRobot is set before updateRobotSelectAmpType runs, because that routine
            ' reads RobotPacArray(SelectedRobot - 1).
            SelectedRobot = 1
            cbRobotSelectAmplifierType.SelectedIndex = 0

            updateRobotSelectAmpType()
        End If

        If Wizard1.SelectedPage Is MotorSelect Then
            Dim NoOfRobots1 As Integer
            NoOfRobots1 = CdObject.NumOfRobots

            cbRobotSelect4.Items.Clear()
            ' With zero robots, the user is sent back to robot definition.
            If NoOfRobots1 = 0 Then
                MessageBox.Show("There must be at least one robot defined with valid Kinematics." & vbNewLine &
                                "Please verify robot configuration and try again.", "Invalid Robot Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Wizard1.SelectedPage = RobotDef
                Return
            End If
            ' Same list format as the encoder page, here used for motor selection.
            For loopIdx = 1 To NoOfRobots1
                Dim theDef As RobotDef
                Dim robString As String
                theDef = CType(CdObject.RobotPacArray(loopIdx - 1), RobotDef)
                robString = "Robot " & CStr(loopIdx) & ": " & theDef.RobotName
                cbRobotSelect4.Items.Add(robString)
            Next
            SelectedRobot = 1
            ' Setting the index can raise cbRobotSelect4_SelectedIndexChanged, which sets
            ' SelectedRobot from the index and refreshes too. The direct call below still makes
            ' sure the motor controls show robot 1.
            cbRobotSelect4.SelectedIndex = 0

            updateRobotSelect2()
        End If

        ' Loads the node count from CdObject. cbNumNodes is 0-based, so 2 nodes selects index 1,
        ' which can raise cbNumNodes_SelectedIndexChanged before updateRobotSelect3 runs here.
        If Wizard1.SelectedPage Is NodeSetup Then
            NumberOfNodes = CdObject.NumOfNodes
            cbNumNodes.SelectedIndex = NumberOfNodes - 1
            updateRobotSelect3()
        End If


        If Wizard1.SelectedPage Is NodeMapping Then
            Try
                NodeForm.Owner = Me
                ' Resets the node list with True before showing NodeForm; RefreshNodeDisplay later
                ' resets it with False before redrawing.
                NodeForm.NodeList.GplResetControls(True)

                NodeForm.Show()

                cbRobotSelect6.Items.Clear()

                ' This list is built from NumberOfRobots, the count chosen on the buttons, and its
                ' entries carry no robot names.
                For loopIdx = 1 To NumberOfRobots
                    cbRobotSelect6.Items.Add("Robot " & CStr(loopIdx))
                Next
                cbRobotSelect6.SelectedIndex = 0
                ' Selecting index 0 makes robot 1 current before updaterobotselect6, which indexes
                ' RobotPacArray with SelectedRobot.
                SelectedRobot = cbRobotSelect6.SelectedIndex + 1
                updaterobotselect6()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Node Mapping", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            ' NodeForm stays on screen only while the NodeMapping page is shown; any other page
            ' hides it if it exists.
            If NodeForm IsNot Nothing Then
                NodeForm.Hide()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Loads the node, encoder-channel and amplifier-channel grids for the selected robot and
    ''' redraws the node display. The first time it runs in NewConfiguration mode, it also offers to
    ''' fill those three PDBs for every robot automatically.
    ''' </summary>
    Private Sub updaterobotselect6()
        Dim NoOfAxis As Integer

        ' AutoMapped is set after the question whatever the answer, so the question is asked once
        ' per wizard session and never when editing an existing configuration.
        If AutoMapped = False And WizMode = OperationMode.NewConfiguration Then
            'What mode are we in?
            Dim answ = MessageBox.Show("Auto map nodes for each robot?", "Auto Map Nodes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If answ = DialogResult.Yes Then

                'Rework to support auto mapping for robots with varying number of axis
                Dim totalAxis As Integer = NumberOfNodes * 4
                Dim nodeIdx As Integer
                Dim i, j, nodeNum, servoAxis As Integer
                Dim nodeList As String
                Dim channelList As String
                ' Builds a lookup of consecutive axis slots. Slot k holds node (k \ 4) + 1 and
                ' servo axis (k Mod 4) + 1, so slots 0 to 3 are node 1 axes 1 to 4, and slot 4 is
                ' node 2 axis 1.
                Dim nodeArray() As Integer = New Integer(32) {}
                Dim servoAxisArray() As Integer = New Integer(32) {}
                nodeIdx = 0
                For nodeNum = 1 To 8
                    For servoAxis = 1 To 4
                        nodeArray(nodeIdx) = nodeNum
                        servoAxisArray(nodeIdx) = servoAxis
                        nodeIdx += 1
                    Next
                Next

                Dim tempDef As RobotDef
                Dim robotCnt As Integer
                robotCnt = CdObject.NumOfRobots
                'For each robot
                nodeIdx = 0
                ' nodeIdx is not reset between robots, so each robot takes the next free slots.
                ' Example: robot 1 with 4 axes gets nodes "1,1,1,1" and channels "1,2,3,4"; robot
                ' 2 with 3 axes then gets nodes "2,2,2" and channels "1,2,3".
                For i = 1 To robotCnt
                    tempDef = CType(CdObject.RobotPacArray(i - 1), RobotDef)
                    'For each axis
                    NoOfAxis = tempDef.NumberOfAxes
                    nodeList = "" : channelList = ""
                    For j = 1 To NoOfAxis
                        nodeList = nodeList & nodeArray(nodeIdx) & ","
                        channelList = channelList & servoAxisArray(nodeIdx) & ","
                        nodeIdx += 1
                    Next
                    ' Trim(",") removes the trailing comma left by the loop. The same channel list
                    ' goes into both the encoder-channel and amplifier-channel PDBs, so each axis
                    ' uses the same channel number for both.
                    tempDef.RobotPAC.SetPdb(PacManager.pdb.AxisMapNodes, nodeList.Trim(","))
                    tempDef.RobotPAC.SetPdb(PacManager.pdb.EncoderChannelNumber, channelList.Trim(","))
                    tempDef.RobotPAC.SetPdb(PacManager.pdb.AmplifierChannel, channelList.Trim(","))

                Next

            End If
            AutoMapped = True
        End If

        Dim theDef As RobotDef
        ' SelectedRobot must already point at a valid robot; the callers set it from a combo box
        ' index just before calling.
        theDef = CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef)

        NoOfAxis = theDef.NumberOfAxes
        ' Each grid is given the axis count and the whole comma-separated PDB string for the
        ' current robot.
        DataGrid2010.GPLSetData(NoOfAxis, theDef.RobotPAC.pdbNumS(PacManager.pdb.AxisMapNodes))
        DataGrid10026.GPLSetData(NoOfAxis, theDef.RobotPAC.pdbNumS(PacManager.pdb.EncoderChannelNumber))
        DataGrid10028.GPLSetData(NoOfAxis, theDef.RobotPAC.pdbNumS(PacManager.pdb.AmplifierChannel))

        ' True makes RefreshNodeDisplay reset the node list controls before redrawing every
        ' robot's mapping.
        RefreshNodeDisplay(True)

        ' NoUpdate is cleared here so that later edits in the grids reach their handlers, such as
        ' DataGrid10026_GplDataChanged.
        NoUpdate = False          '  enable event handlers
    End Sub

    ''' <summary>
    ''' Fills the encoder type, amplifier type and commutation method grids from the current robot's
    ''' PAC, sized by its axis count.
    ''' </summary>
    Private Sub updaterobotselectEncoderType()
        Dim NoOfAxis As Integer

        Dim theDef As RobotDef
        theDef = CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef)

        NoOfAxis = theDef.NumberOfAxes
        DataGrid10027.GPLSetData(NoOfAxis, theDef.RobotPAC.pdbNumS(PacManager.pdb.EncoderType))
        DataGrid10029.GPLSetData(NoOfAxis, theDef.RobotPAC.pdbNumS(PacManager.pdb.AmplifierType))
        DataGrid10030.GPLSetData(NoOfAxis, theDef.RobotPAC.pdbNumS(PacManager.pdb.MotorCommutationMethod))
    End Sub

    ''' <summary>
    ''' Fills the amplifier type grid for the current robot and sets the auto controls from PDB
    ''' 10012.
    ''' </summary>
    Private Sub updateRobotSelectAmpType()
        Dim NoOfAxis As Integer


        Dim theDef As RobotDef
        theDef = CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef)

        NoOfAxis = theDef.NumberOfAxes

        DataGrid10029.GPLSetData(NoOfAxis, theDef.RobotPAC.pdbNumS(PacManager.pdb.AmplifierType))

        ' The radio buttons are set while NoUpdate is True, so handlers that test NoUpdate ignore
        ' these changes made by code.
        NoUpdate = True

        ' When PDB 10012 reads as the string "0", the auto-on radio is checked and the amplifier
        ' type grid and type lists are disabled or hidden; any other value checks auto-off and
        ' turns them back on.
        If theDef.RobotPAC.pdbNumS(10012) = "0" Then
            DataGrid10029.Enabled = False
            lbTypes.Visible = False
            lvTypes.Visible = False
            rbAutoOn.Checked = True
            rbAutoOff.Checked = False
        Else
            DataGrid10029.Enabled = True
            lbTypes.Visible = True
            lvTypes.Visible = True
            rbAutoOn.Checked = False
            rbAutoOff.Checked = True
        End If

        NoUpdate = False          '  enable event handlers
    End Sub

    ''' <summary>
    ''' Redraws NodeForm from the PACs: first each node's serial number and model, then where every
    ''' axis of every robot is mapped.
    ''' </summary>
    Private Sub RefreshNodeDisplay(ByVal ResetControl As Boolean)
        Dim tempString As String
        Dim i As Integer
        Dim dummyInt As Integer
        Dim NoOfAxis As Integer
        Dim tempDef As RobotDef
        Dim nodeRobotIdx As Integer
        Dim j As Integer
        Dim nodeNum As Integer
        ' Resetting is optional, so a caller can choose not to clear the node list before the
        ' redraw.
        If ResetControl = True Then
            NodeForm.NodeList.GplResetControls(False)
        End If


        'First poll the controller for the serial numbers assigned to each node
        For i = 1 To NumberOfNodes
            ' Node i's serial is element i-1 of controller PDB 151, and its model comes from
            ' GPLModel(i-1), which updateRobotSelect3 and the node info handler fill in.
            tempString = CdObject.controllerPAC.GetPdbNumSArray(151, i - 1, dummyInt)
            NodeForm.NodeList.GplSetNodeSerial(i, tempString, GPLModel(i - 1))
        Next

        'Then Check the axis map for each robot.
        'For each robot
        nodeRobotIdx = 1

        ' Walks every entry of RobotPacArray in order. nodeRobotIdx is 1 for the first entry, 2
        ' for the second, and so on, and is used as the robot number on the node form.
        For Each tempDef In CdObject.RobotPacArray
            'For each axis
            NoOfAxis = tempDef.NumberOfAxes
            For j = 1 To NoOfAxis
                Dim encChannel As Integer
                Dim ampChannel As Integer
                ' Reads the j-th element of each comma-separated mapping PDB, for example the
                ' node, encoder channel and amplifier channel of axis 2 from element 1, and places
                ' that axis on its node.
                nodeNum = CInt(tempDef.RobotPAC.GetPdbNum(PacManager.pdb.AxisMapNodes, j - 1, dummyInt))
                encChannel = CInt(tempDef.RobotPAC.GetPdbNum(PacManager.pdb.EncoderChannelNumber, j - 1, dummyInt))
                ampChannel = CInt(tempDef.RobotPAC.GetPdbNum(PacManager.pdb.AmplifierChannel, j - 1, dummyInt))
                NodeForm.NodeList.GplSetNode(nodeNum, nodeRobotIdx, j, ampChannel, encChannel)

            Next

            nodeRobotIdx += 1
        Next


    End Sub

    ''' <summary>
    ''' Enables the first NumberOfRobots RobotDefinition panels and disables the rest, then fills
    ''' the panels from CdObject. A count outside 1 to 6 matches no Case and leaves the enabled
    ''' states as they were.
    ''' </summary>
    Private Sub updaterobotSelect4()
        Dim dummyInt As Integer
        Dim i As Integer
        Select Case NumberOfRobots
            Case 1
                RobotDefinition1.Enabled = True
                RobotDefinition2.Enabled = False
                RobotDefinition3.Enabled = False
                RobotDefinition4.Enabled = False
                RobotDefinition5.Enabled = False
                RobotDefinition6.Enabled = False

            Case 2
                RobotDefinition1.Enabled = True
                RobotDefinition2.Enabled = True
                RobotDefinition3.Enabled = False
                RobotDefinition4.Enabled = False
                RobotDefinition5.Enabled = False
                RobotDefinition6.Enabled = False

            Case 3
                RobotDefinition1.Enabled = True
                RobotDefinition2.Enabled = True
                RobotDefinition3.Enabled = True
                RobotDefinition4.Enabled = False
                RobotDefinition5.Enabled = False
                RobotDefinition6.Enabled = False

            Case 4
                RobotDefinition1.Enabled = True
                RobotDefinition2.Enabled = True
                RobotDefinition3.Enabled = True
                RobotDefinition4.Enabled = True
                RobotDefinition5.Enabled = False
                RobotDefinition6.Enabled = False

            Case 5
                RobotDefinition1.Enabled = True
                RobotDefinition2.Enabled = True
                RobotDefinition3.Enabled = True
                RobotDefinition4.Enabled = True
                RobotDefinition5.Enabled = True
                RobotDefinition6.Enabled = False

            Case 6
                RobotDefinition1.Enabled = True
                RobotDefinition2.Enabled = True
                RobotDefinition3.Enabled = True
                RobotDefinition4.Enabled = True
                RobotDefinition5.Enabled = True
                RobotDefinition6.Enabled = True

        End Select
        ' NoUpdate stays True while the panel properties are set, so handlers that test NoUpdate
        ' ignore these writes.
        NoUpdate = True ' disable event handlers


        ' Filling follows CdObject.NumOfRobots, not NumberOfRobots, so a panel can be filled even
        ' when it is disabled.
        For i = 1 To CdObject.NumOfRobots
            Dim theDef As RobotDef
            theDef = CType(CdObject.RobotPacArray(i - 1), RobotDef)

            Select Case i
                Case 1
                    ' RobotKModule for robot n is element n-1 of controller PDB 116; the axis
                    ' count and name come from that robot's RobotDef.
                    RobotDefinition1.RobotKModule = CdObject.controllerPAC.GetPdbNum(116, 0, dummyInt)
                    RobotDefinition1.NumAxis = theDef.NumberOfAxes
                    RobotDefinition1.RobName = theDef.RobotName
                Case 2
                    RobotDefinition2.RobotKModule = CdObject.controllerPAC.GetPdbNum(116, 1, dummyInt)
                    RobotDefinition2.NumAxis = theDef.NumberOfAxes
                    RobotDefinition2.RobName = theDef.RobotName
                Case 3
                    RobotDefinition3.RobotKModule = CdObject.controllerPAC.GetPdbNum(116, 2, dummyInt)
                    RobotDefinition3.NumAxis = theDef.NumberOfAxes
                    RobotDefinition3.RobName = theDef.RobotName
                Case 4
                    RobotDefinition4.RobotKModule = CdObject.controllerPAC.GetPdbNum(116, 3, dummyInt)
                    RobotDefinition4.NumAxis = theDef.NumberOfAxes
                    RobotDefinition4.RobName = theDef.RobotName
                Case 5
                    RobotDefinition5.RobotKModule = CdObject.controllerPAC.GetPdbNum(116, 4, dummyInt)
                    RobotDefinition5.NumAxis = theDef.NumberOfAxes
                    RobotDefinition5.RobName = theDef.RobotName
                Case 6
                    RobotDefinition6.RobotKModule = CdObject.controllerPAC.GetPdbNum(116, 5, dummyInt)
                    RobotDefinition6.NumAxis = theDef.NumberOfAxes
                    RobotDefinition6.RobName = theDef.RobotName
            End Select
        Next

        NoUpdate = False          '  enable event handlers
    End Sub


    ''' <summary>
    ''' Fills the node setup controls. Nothing happens unless GPLCOMM is active, because the first
    ''' node's serial and model are read from the connected controller.
    ''' </summary>
    Private Sub updateRobotSelect3()
        Dim SerNum As String
        Dim dummyInt As Integer
        'Only want to run if GPLComm is active
        If GPLCOMM.IsActive Then
            'Need to find the serial number of the current node and programatically place it in the PDBs
            'The second Node needs to be 0 for the Gd_FindNode method to work, but the first node is self discovered.
            'This is just a work around until I figure out the method of resetting the GD libraries variables.
            SerNum = ReadDataIdStr(110, 0, 0, 0, dummyInt)
            ' Node 1 is stored as element 0: its serial in PDB 151 and the connection's ipAddress
            ' in PDB 152.
            CdObject.controllerPAC.SetPdbNumS(151, 0, SerNum)
            CdObject.controllerPAC.SetPdbNumS(152, 0, ipAddress)

            'Ensuring that only visible node controls with non blank IP's will actually populate fields
            'when click Next in config and Node Block on far left-hand side will turn Green.

            NodeInfoControl1.Enabled = False
            ' Node control 1 is always shown but disabled. Controls 2 to 6 are hidden first and
            ' then shown one per extra node, so 3 nodes shows controls 2 and 3.
            NodeInfoControl2.Visible = False
            NodeInfoControl3.Visible = False
            NodeInfoControl4.Visible = False
            NodeInfoControl5.Visible = False
            NodeInfoControl6.Visible = False

            'Reflect hide/view of the node controls in config
            If NumberOfNodes > 1 Then
                NodeInfoControl2.Visible = True
            End If
            If NumberOfNodes > 2 Then
                NodeInfoControl3.Visible = True
            End If
            If NumberOfNodes > 3 Then
                NodeInfoControl4.Visible = True
            End If
            If NumberOfNodes > 4 Then
                NodeInfoControl5.Visible = True
            End If
            If NumberOfNodes > 5 Then
                NodeInfoControl6.Visible = True
            End If

            ' A GuidanceDiscover is used to find each extra node's IP address and model from its
            ' serial number.
            Dim GD As New DalreVan.GuidanceDiscover
            Dim thisNode As DalreVan.NodeID
            NodeInfoControl1.GPLNodeIPAddress = ipAddress
            NodeInfoControl1.GPLNodeSerialNumber = SerNum
            ' GPLModel(0) is filled from a controller read; GPLModel(1) to GPLModel(5) are filled
            ' from GD_FindNode below or set to "".
            GPLModel(0) = ReadDataIdStr(101, 1, 0, 0, 0)
            NodeInfoControl2.GPLNodeSerialNumber = CdObject.controllerPAC.GetPdbNumSArray(151, 1, dummyInt)
            ' Length is used as a Boolean, so any non-empty serial from PDB 151 element 1 triggers
            ' a lookup, and an empty one clears that node's IP address and model.
            If NodeInfoControl2.GPLNodeSerialNumber.Length Then
                thisNode = GD.GD_FindNode(NodeInfoControl2.GPLNodeSerialNumber)
                NodeInfoControl2.GPLNodeIPAddress = thisNode.IPAddress
                GPLModel(1) = thisNode.ModelNumber
            Else
                NodeInfoControl2.GPLNodeIPAddress = ""
                GPLModel(1) = ""
            End If
            NodeInfoControl3.GPLNodeSerialNumber = CdObject.controllerPAC.GetPdbNumSArray(151, 2, dummyInt)
            If NodeInfoControl3.GPLNodeSerialNumber.Length Then
                thisNode = GD.GD_FindNode(NodeInfoControl3.GPLNodeSerialNumber)
                NodeInfoControl3.GPLNodeIPAddress = thisNode.IPAddress
                GPLModel(2) = thisNode.ModelNumber
            Else
                NodeInfoControl3.GPLNodeIPAddress = ""
                GPLModel(2) = ""
            End If
            NodeInfoControl4.GPLNodeSerialNumber = CdObject.controllerPAC.GetPdbNumSArray(151, 3, dummyInt)
            If NodeInfoControl4.GPLNodeSerialNumber.Length Then
                thisNode = GD.GD_FindNode(NodeInfoControl4.GPLNodeSerialNumber)
                NodeInfoControl4.GPLNodeIPAddress = thisNode.IPAddress
                GPLModel(3) = thisNode.ModelNumber
            Else
                NodeInfoControl4.GPLNodeIPAddress = ""
                GPLModel(3) = ""
            End If
            NodeInfoControl5.GPLNodeSerialNumber = CdObject.controllerPAC.GetPdbNumSArray(151, 4, dummyInt)
            If NodeInfoControl5.GPLNodeSerialNumber.Length Then
                thisNode = GD.GD_FindNode(NodeInfoControl5.GPLNodeSerialNumber)
                NodeInfoControl5.GPLNodeIPAddress = thisNode.IPAddress
                GPLModel(4) = thisNode.ModelNumber
            Else
                NodeInfoControl5.GPLNodeIPAddress = ""
                GPLModel(4) = ""
            End If
            NodeInfoControl6.GPLNodeSerialNumber = CdObject.controllerPAC.GetPdbNumSArray(151, 5, dummyInt)
            If NodeInfoControl6.GPLNodeSerialNumber.Length Then
                thisNode = GD.GD_FindNode(NodeInfoControl6.GPLNodeSerialNumber)
                NodeInfoControl6.GPLNodeIPAddress = thisNode.IPAddress
                GPLModel(5) = thisNode.ModelNumber
            Else
                NodeInfoControl6.GPLNodeIPAddress = ""
                GPLModel(5) = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows one motor selector per axis of the current robot, up to twelve, and fills each with
    ''' that axis's name from the robot PAC.
    ''' </summary>
    Private Sub updateRobotSelect2()
        Dim code As Integer
        Dim j As Integer

        Dim theDef As RobotDef

        ' SelectedRobot 0 means no robot is chosen yet, and returning here avoids indexing
        ' RobotPacArray with -1.
        If SelectedRobot = 0 Then Return
        theDef = CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef)

        ' The first selector stays visible even before the axis loop, and selectors 2 to 12 are
        ' hidden first so that a robot with fewer axes hides the extra ones.
        MotorSelectControl1.Visible = True
        MotorSelectControl2.Visible = False
        MotorSelectControl3.Visible = False
        MotorSelectControl4.Visible = False
        MotorSelectControl5.Visible = False
        MotorSelectControl6.Visible = False
        MotorSelectControl7.Visible = False
        MotorSelectControl8.Visible = False
        MotorSelectControl9.Visible = False
        MotorSelectControl10.Visible = False
        MotorSelectControl11.Visible = False
        MotorSelectControl12.Visible = False
        ' Axis j feeds selector j+1. Axes past the twelfth match no Case and get no selector.
        For j = 0 To theDef.NumberOfAxes - 1
            Select Case j
                Case 0
                    MotorSelectControl1.Visible = True
                    ' Quotes and spaces are trimmed from both ends of the stored name, so a value
                    ' stored as " "Axis1" " is shown as Axis1.
                    MotorSelectControl1.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 1
                    MotorSelectControl2.Visible = True
                    MotorSelectControl2.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 2
                    MotorSelectControl3.Visible = True
                    MotorSelectControl3.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 3
                    MotorSelectControl4.Visible = True
                    MotorSelectControl4.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 4
                    MotorSelectControl5.Visible = True
                    MotorSelectControl5.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 5
                    MotorSelectControl6.Visible = True
                    MotorSelectControl6.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 6
                    MotorSelectControl7.Visible = True
                    MotorSelectControl7.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 7
                    MotorSelectControl8.Visible = True
                    MotorSelectControl8.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 8
                    MotorSelectControl9.Visible = True
                    MotorSelectControl9.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 9
                    MotorSelectControl10.Visible = True
                    MotorSelectControl10.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 10
                    MotorSelectControl11.Visible = True
                    MotorSelectControl11.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
                Case 11
                    MotorSelectControl12.Visible = True
                    MotorSelectControl12.GPLMotorName = theDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, j, code).Trim("""", " ")
            End Select
        Next


    End Sub

    ''' <summary>
    ''' The combo index is 0-based and SelectedRobot is 1-based, so index 0 shows robot 1's motors.
    ''' </summary>
    Private Sub cbRobotSelect4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRobotSelect4.SelectedIndexChanged
        SelectedRobot = cbRobotSelect4.SelectedIndex + 1
        updateRobotSelect2()
    End Sub

    ''' <summary>
    ''' Displays help text in the web browser.
    ''' </summary>
    Private Sub btnNumRob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumRob.Click

        ' The help page path is relative and is passed to HelpOpenLink.
        HelpOpenLink("Controller_Software/Software_Setup/Setup_Check_Lists/first_time_interfacing.htm")

    End Sub


    ''' <summary>
    ''' All six node info controls share this handler. ID is 1-based, so node 3's data goes to
    ''' element 2 of PDBs 151 and 152 and to GPLModel(2).
    ''' </summary>
    Private Sub NodeInfoControl1_GPLDataChanged(ByVal ID As Integer, ByVal SerialNumber As String, ByVal IPAddress As String, ByRef Model As String) Handles NodeInfoControl1.GPLDataChanged, NodeInfoControl2.GPLDataChanged, NodeInfoControl3.GPLDataChanged, NodeInfoControl4.GPLDataChanged, NodeInfoControl5.GPLDataChanged, NodeInfoControl6.GPLDataChanged
        Dim lNodeID As Integer

        'Only save the data if the serial number is non-null
        If SerialNumber.Length = 0 Then Exit Sub
        'Store the serial number in the Node Serial PDB for the referenced node
        lNodeID = ID - 1
        ' An empty serial returns before this point, so clearing a serial leaves the values stored
        ' earlier in place.
        CdObject.controllerPAC.SetPdbNumS(151, lNodeID, SerialNumber)
        CdObject.controllerPAC.SetPdbNumS(152, lNodeID, IPAddress)
        GPLModel(lNodeID) = Model
    End Sub

    Private Sub cbNumNodes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNumNodes.SelectedIndexChanged

        ' Index 0 means one node. The node controls are refreshed at once so the visible count
        ' follows the choice.
        NumberOfNodes = cbNumNodes.SelectedIndex + 1
        updateRobotSelect3()
    End Sub

    ''' <summary>
    ''' Makes the chosen robot current for node mapping and reloads its grids and the node display.
    ''' </summary>
    Private Sub cbRobotSelect6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRobotSelect6.SelectedIndexChanged
        SelectedRobot = cbRobotSelect6.SelectedIndex + 1

        updaterobotselect6()

    End Sub

    Private Sub DataGrid10026_GplDataChanged(ByVal Data As String, ByVal Channel As Integer) Handles DataGrid10026.GplDataChanged
        ' Changes made by code while NoUpdate is True are ignored, so filling the grid does not
        ' write it back to the PAC.
        If NoUpdate = True Then Exit Sub

        Dim theDef As RobotDef
        theDef = CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef)
        ' The grid's whole Data string replaces the current robot's encoder channel PDB, the same
        ' comma-separated form that auto mapping writes.
        theDef.RobotPAC.SetPdb(PacManager.pdb.EncoderChannelNumber, Data)

        ' The node display is redrawn straight away so NodeForm shows the new encoder channels.
        RefreshNodeDisplay(True)


    End Sub

End Class
