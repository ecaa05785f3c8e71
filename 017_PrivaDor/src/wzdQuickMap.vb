' Drives a setup wizard that loads a motion controller configuration, lets the user assign servo
' nodes and map each robot axis to a node, encoder channel and amplifier channel, then writes the
' result to the controller flash or to a local folder. Pressing Next on the option page fills the
' shared CdObject through GPLGetConfiguration. The node setup, axis map and store pages read and
' edit CdObject, and CheckNodes and CheckAxisMap decide whether each page may be left. The
' NoUpdate flag stops grid and combo change handlers from re-entering the page refresh routines
' while those routines repopulate the controls. Connect, disconnect and backup requests go out as
' events for the host to handle.
Option Strict Off
Option Explicit On
Imports PacManager
Public Class wzdQuickMap

    ''' <summary>
    ''' Raised when the user asks for a backup. The host is expected to carry it out before the
    ''' wizard moves back to the option page.
    ''' </summary>
    Public Event GplBackupConfiguration()
    Public Event GpDisconnect()
    ''' <summary>
    ''' Raised both from the option page and from the node setup prompt. After it is raised, the
    ''' code checks GPLCOMM.IsActive to see whether a connection now exists.
    ''' </summary>
    Public Event GpConnect()
    Public Event GplGetMotorList(ByRef MotorList() As String, ByRef MotorPath() As String, ByRef MotorDesc() As String)
    ''' <summary>
    ''' Selects where GPLGetConfiguration reads the .pac files from. Nop is set when the folder
    ''' dialog is cancelled and matches no load case.
    ''' </summary>
    Public Enum OperationMode
        Nop = 0
        NewConfiguration
        ExistingConfiguration
        SpecifiedConfiguration
    End Enum
    Dim assemblyVersion As String
    Public WizMode As OperationMode = OperationMode.NewConfiguration
    Public SpecifiedLoadFilePath As String
    Public NumberOfRobots As Integer = 1
    Public NumberOfNodes As Integer = 1
    Public SelectedRobot As Integer = 1
    Public SelectedAxis(11) As Integer
    Dim axisNumNumberOfAxes(11) As Integer
    Public CdObject As ControllerDef
    Public motorNames(6, 12) As String
    ''' <summary>
    ''' Re-entrancy guard. Handlers set it True before calling updateNodeSetupPage or
    ''' updateAxisMapPage, and those routines clear it at the end, so change events fired by the
    ''' refreshed controls return immediately.
    ''' </summary>
    Public NoUpdate As Boolean = False
    Public AutoMapped As Boolean = False
    Public NodeForm As dlgNodeDisplay
    Public HoverForm As dlgHoverInfo
    ''' <summary>
    ''' Set only after every install upload succeeds. The ConfigComplete page uses it to decide
    ''' which completion labels and the disconnect button to show.
    ''' </summary>
    Private bConfigSavedToController As Boolean
    ''' <summary>
    ''' These bounds limit node numbers, encoder channels and amplifier channels in CheckAxisMap,
    ''' and they size NodeInfoArr.
    ''' </summary>
    Const MaxNode As Integer = 6
    Const MaxEnc As Integer = 10
    Const MaxAmp As Integer = 4
    ''' <summary>
    ''' Maps node index 0..5 to the six designer controls, so node N is shown by NodeInfoArr(N - 1).
    ''' </summary>
    Dim NodeInfoArr(MaxNode - 1) As NodeInfoControl
    ''' <summary>
    ''' Makes the connect prompt on the node setup page appear only on the first visit per wizard
    ''' instance.
    ''' </summary>
    Dim bFirstNodeSetup As Boolean = True

    Public Sub New()
        MyBase.New()
        ' Held True while the designer builds the controls, so change events raised during
        ' InitializeComponent do nothing.
        NoUpdate = True
        'This call is required by the Windows Form Designer
        InitializeComponent()

        Dim ai As New AssemblyInfo
        assemblyVersion = ai.Version
        ' For OEM installs the interior pages receive the small logo first and then the icon. When
        ' both files load, the icon wins because it is assigned last. Each load sits in its own
        ' Try, so a missing file leaves that step's images unchanged.
        If GDSCommon.GDSIsOEM() Then
            Try
                Dim watermark As Image = Image.FromFile(GDSCommon.GDSSharedPath() & "Oem\oem_logo_small.jpg")
                WizardWelcomePage1.WatermarkImage = watermark
                For Each page As ActiproSoftware.Wizard.WizardPage In Wizard1.Pages
                    If page IsNot WizardWelcomePage1 Then
                        page.InteriorPageHeaderImage = watermark
                    End If
                Next
            Catch ex As Exception
            End Try
            Try
                Dim icon As Image = Image.FromFile(GDSCommon.GDSSharedPath() & "Oem\oem_controller.ico")
                For Each page As ActiproSoftware.Wizard.WizardPage In Wizard1.Pages
                    If page IsNot WizardWelcomePage1 Then
                        page.InteriorPageHeaderImage = icon
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
        ftp = GPLFTP
        NoUpdate = False
        ' Created once and reused. SelectionChanged shows it on the axis map page and hides it on
        ' every other page.
        NodeForm = New dlgNodeDisplay
        ' clear the control
        NodeForm.NodeList.GplResetControls(True)
        fbFolder.RootFolder = System.Environment.SpecialFolder.MyComputer
        ' Filled after InitializeComponent because the designer controls do not exist before that
        ' call.
        NodeInfoArr(0) = NodeInfoControl1
        NodeInfoArr(1) = NodeInfoControl2
        NodeInfoArr(2) = NodeInfoControl3
        NodeInfoArr(3) = NodeInfoControl4
        NodeInfoArr(4) = NodeInfoControl5
        NodeInfoArr(5) = NodeInfoControl6
    End Sub

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        RaiseEvent GplBackupConfiguration()
        ' Sends the wizard back to the option page so the user can choose a source after the
        ' backup.
        Wizard1.SelectedPage = SelectOptionPage
    End Sub

    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click
        Dim s As String
        Dim ans As DialogResult
        Dim fStatus As dlgStatus

        ans = MessageBox.Show("This process will replace the existing " & vbCrLf & _
                      "configuration on the controller!" & vbCrLf & vbCrLf & _
                      "Okay to continue?", _
                      "Replace Configuration?", _
                      MessageBoxButtons.YesNo, _
                      MessageBoxIcon.Warning, _
                      MessageBoxDefaultButton.Button2)
        ' The default button is No, so pressing Enter cancels the overwrite.
        If ans = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        fStatus = New dlgStatus
        fStatus.SetStatus = "Saving changes to flash, please wait." & vbCrLf & "Do not power down controller!"
        fStatus.Owner = Me
        fStatus.Panel1.BackColor = Color.Yellow
        fStatus.Show()
        ' Lets the status window paint before the blocking uploads start.
        Application.DoEvents()

        s = CdObject.controllerPAC.EncodeData(Nothing)
        ' Uploads controller.pac first and then a robot0N.pac and calib0N.pac pair per robot,
        ' numbered from 1. For two robots the files are robot01, calib01, robot02 and calib02. Any
        ' failed PutFile jumps to SkipSave, which leaves Next disabled and the saved flag False.
        If PutFile(Resource.RemoteConfig, "\flash\config\", "controller.pac", s) Then

            For nRobots As Integer = 0 To CdObject.NumOfRobots - 1
                Dim rd As RobotDef = CdObject.RobotPacArray(nRobots)
                s = rd.RobotPAC.EncodeData(rd)
                If Not PutFile(Resource.RemoteConfig, "\flash\config\", _
                               "robot" & "0" & (nRobots + 1).ToString & ".pac", s) Then
                    GoTo SkipSave
                End If
                s = rd.CalibPAC.EncodeData(rd)
                If Not PutFile(Resource.RemoteConfig, "\flash\config\", _
                               "calib" & "0" & (nRobots + 1).ToString & ".pac", s) Then
                    GoTo SkipSave
                End If
            Next

            ' A new configuration also needs the default diomotion01.pac and gpl_vars.pac. They
            ' are copied unchanged from the local default folder to the controller.
            If WizMode = OperationMode.NewConfiguration Then
                Dim FileLoadPath As String = GDSCommon.GDSLibPath() & "QuickDefaultConfig\"
                GetFile(Resource.PClocal, FileLoadPath & "diomotion01.pac", s)
                If Not PutFile(Resource.RemoteConfig, "\flash\config\", "diomotion01.pac", s) Then GoTo SkipSave
                GetFile(Resource.PClocal, FileLoadPath & "gpl_vars.pac", s)
                If Not PutFile(Resource.RemoteConfig, "\flash\config\", "gpl_vars.pac", s) Then GoTo SkipSave
            End If

            ' Waits about ten seconds, 100 passes of 100 ms, while still pumping messages so the
            ' window stays responsive before Next is enabled.
            For ctr As Integer = 1 To 100
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(100)
            Next ctr

            Wizard1.NextButtonEnabled = True
            bConfigSavedToController = True
        End If
SkipSave:
        ' Both the success path and every GoTo reach this point, so the status window is closed in
        ' all cases.
        If Not fStatus Is Nothing Then
            fStatus.Close()
        End If
    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        Dim ans As DialogResult
        Dim msg As String
        ' The host performs the actual disconnect. This handler only tells the user a reboot is
        ' now possible.
        RaiseEvent GpDisconnect()
        msg = "You may now re-boot the controller."
        ans = MessageBox.Show(Me, msg, _
                      "Disconnect", _
                      MessageBoxButtons.OK, _
                      MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Builds a new CdObject from controller.pac and the robotNN/calibNN.pac files in the source
    ''' chosen by Mode. Errors are swallowed and a decode failure returns early, so callers detect
    ''' failure by a Nothing CdObject or an empty controllerPAC.DataIDs.
    ''' </summary>
    Public Sub GPLGetConfiguration(ByVal Mode As OperationMode, _
                                   ByVal filePath As String)

        Try
            Dim FileLoadPath As String = ""
            Dim LoadResource As Resource
            Dim s As String
            Dim n As Integer

            ' A specified folder path must already end in a separator, because file names are
            ' appended to it directly. SelectOptionNextBtn adds the trailing backslash.
            Select Case Mode
                Case OperationMode.ExistingConfiguration
                    FileLoadPath = "/flash/config/"
                    LoadResource = Resource.RemoteConfig
                Case OperationMode.NewConfiguration
                    FileLoadPath = GDSCommon.GDSLibPath() & "QuickDefaultConfig\"
                    LoadResource = Resource.PClocal
                Case OperationMode.SpecifiedConfiguration
                    FileLoadPath = filePath
                    LoadResource = Resource.PClocal
            End Select

            CdObject = New ControllerDef
            s = ""
            GetFile(LoadResource, FileLoadPath & "controller.pac", s)
            If s.Length() > 0 Then
                If Not CdObject.controllerPAC.DecodeData(s) Then
                    Exit Sub
                End If
                ' Only files taken from the default template are stamped with this utility's
                ' version and the current time. Existing and user-chosen files keep their headers.
                If Mode = OperationMode.NewConfiguration Then
                    CdObject.controllerPAC.SetHeaderField("System software", "Guidance Configuration Utility.  Version " & assemblyVersion)
                    CdObject.controllerPAC.SetHeaderField("File creation date", Now)
                End If

            End If
            NumberOfRobots = CdObject.NumOfRobots
            ' Robots are only added to RobotPacArray when their robot file decodes. The count
            ' check after the loop then rejects the whole load if any robot file came back empty.
            For n = 0 To CdObject.NumOfRobots - 1
                Dim rd As New RobotDef(n + 1, CdObject.RobotType(n + 1))
                Dim califile As String = ""
                GetFile(LoadResource, FileLoadPath & "robot" & "0" & (n + 1).ToString & ".pac", s)
                GetFile(LoadResource, FileLoadPath & "calib" & "0" & (n + 1).ToString & ".pac", califile)
                If califile.Length() > 0 Then
                    If Not rd.CalibPAC.DecodeData(califile) Then
                        CdObject = Nothing
                        Exit Sub
                    End If
                    If Mode = OperationMode.NewConfiguration Then
                        rd.CalibPAC.SetHeaderField("System software", "Guidance Configuration Utility.  Version " & assemblyVersion)
                        rd.CalibPAC.SetHeaderField("File creation date", Now)
                    End If
                End If
                If s.Length() > 0 Then
                    If Not rd.RobotPAC.DecodeData(s) Then
                        CdObject = Nothing
                        Exit Sub
                    End If
                    If Mode = OperationMode.NewConfiguration Then
                        rd.RobotPAC.SetHeaderField("System software", "Guidance Configuration Utility.  Version " & assemblyVersion)
                        rd.RobotPAC.SetHeaderField("File creation date", Now)
                    End If
                    CdObject.RobotPacArray.Add(rd)
                End If
                ' Runs for every robot, including one whose robot file was empty and so was not
                ' added.
                rd.AddDataID2009()
            Next n
            If CdObject.RobotPacArray.Count < CdObject.NumOfRobots Then
                CdObject = Nothing
            End If

        Catch ex As Exception
            CdObject = Nothing
        End Try

    End Sub


    Private Sub Wizard1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.SelectionChanged
        If Not Me.Wizard1.SelectedPage Is Nothing Then

            ' NumberOfNodes is reset from the loaded configuration each time this page is entered,
            ' which discards any earlier combo choice that was not stored in CdObject.
            If Me.Wizard1.SelectedPage Is NodeSetupPage Then
                NumberOfNodes = CdObject.NumOfNodes
                cbNumNodes.SelectedIndex = NumberOfNodes - 1
                updateNodeSetupPage()
            End If
            If Wizard1.SelectedPage Is AxisMapPage Then
                Try
                    ' Any exception while showing the node window is ignored, so the page still
                    ' opens.
                    NodeForm.Owner = Me
                    ' clear node listings
                    NodeForm.NodeList.GplResetControls(True)
                    NodeForm.Show()
                    SelectedRobot = 1
                    updateAxisMapPage()
                Catch ex As Exception
                End Try
            ElseIf Not NodeForm Is Nothing Then
                NodeForm.Hide()
            End If
            If Me.Wizard1.SelectedPage Is StoreConfigPage Then
                updateStoreConfigPage()
            ElseIf Me.Wizard1.SelectedPage Is ConfigComplete Then
                lblConfigComplete1.Visible = bConfigSavedToController
                ' The second label and the disconnect button also need a live connection, so a
                ' save followed by a disconnect hides them.
                lblConfigComplete2.Visible = bConfigSavedToController AndAlso IsConnected
                btnDisconnect.Visible = bConfigSavedToController AndAlso IsConnected
            End If
        End If

    End Sub
    Private Sub autoMapNodes()
        ' Fills axes into 32 fixed slots in order: node 1 channels 1 to 4, then node 2, and so on
        ' up to node 8. Robot 1 with 4 axes gets nodes "1,1,1,1" and channels "1,2,3,4". A
        ' following robot with 5 axes continues at "2,2,2,2,3" and "1,2,3,4,1".
        Dim nRobots As Integer = CdObject.NumOfRobots
        Dim nAxes As Integer = NumberOfNodes * 4
        Dim rd As RobotDef
        Dim s As Integer
        Dim e As Integer
        Dim sCategory(32) As Integer
        Dim eCategory(32) As Integer
        ' With no robots there is nothing to map, and the AxisFlagIsMapped write at the end is
        ' skipped.
        If nRobots = 0 Then Exit Sub
        Dim ct As Integer = 0
        ' Slot ct holds node ct \ 4 + 1 and channel ct Mod 4 + 1.
        For s = 1 To 8
            For e = 1 To 4
                sCategory(ct) = s
                eCategory(ct) = e
                ct += 1
            Next e
        Next s

        ct = 0
        For r As Integer = 1 To nRobots
            rd = CdObject.RobotPacArray(r - 1)
            Dim axes As Integer = rd.NumberOfAxes
            Dim sStr As String = ""
            Dim eStr As String = ""
            ' Slots are consumed across robots, so the second robot starts where the first one
            ' ended. With more than 24 axes in total, nodes 7 and 8 appear, and CheckAxisMap
            ' treats those as out of range.
            For a As Integer = 1 To axes
                sStr &= sCategory(ct).ToString & ","
                eStr &= eCategory(ct).ToString & ","
                ct += 1
            Next a
            rd.RobotPAC.SetPdb(PacManager.pdb.AxisMapNodes, sStr.Trim(","c))
            ' The encoder and amplifier lists receive the same string, so each axis uses the same
            ' channel number for both.
            rd.RobotPAC.SetPdb(PacManager.pdb.EncoderChannelNumber, eStr.Trim(","c))
            rd.RobotPAC.SetPdb(PacManager.pdb.AmplifierChannel, eStr.Trim(","c))
        Next r
        ' Records that the map was filled in, which btnAutoMap_Click later uses to ask before
        ' overwriting it.
        CdObject.RobotPacArray(0).AxisFlagIsMapped(0) = True

    End Sub

    ''' <summary>
    ''' Returns False when a node from 2 to NumberOfNodes has an empty serial number in data ID 151.
    ''' Node 1 is skipped because updateNodeSetupPage can read its serial from the controller. With
    ''' bPopUp True, OK skips that node and Cancel stops the check with False. With bPopUp False,
    ''' the first empty serial fails it.
    ''' </summary>
    Private Function CheckNodes(ByVal bPopUp As Boolean) As Boolean
        Dim okSoFar As Boolean = True
        Dim d As DialogResult
        For NodeCtr As Integer = 2 To NumberOfNodes
            If CdObject.controllerPAC.GetPdbNumSArray(151, NodeCtr - 1, 0).Length = 0 Then
                If bPopUp Then
                    d = MessageBox.Show("Node " & NodeCtr & " has no serial number defined." & vbCrLf & _
                                   "Press 'OK' to ignore, or 'Cancel' to stay on this page.", _
                                    "Warning!", _
                                    MessageBoxButtons.OKCancel, _
                                    MessageBoxIcon.Warning)
                    If d = DialogResult.OK Then
                        Continue For
                    End If
                    okSoFar = False
                    Exit For
                Else
                    okSoFar = False
                    Exit For
                End If
            End If
        Next NodeCtr
        Return okSoFar
    End Function
    Private Function CheckAxisMap(ByVal bPopUp As Boolean) As Boolean
        Dim okSoFar As Boolean = True
        Dim bOK As Boolean
        Dim rd As RobotDef
        Dim AxisCtr As Integer
        Dim nodeNum As Integer
        Dim encChannel As Integer
        Dim ampChannel As Integer
        Dim error_message As String
        ' Occupancy tables shared by every robot. Two axes that use the same node and encoder
        ' channel, or the same node and amplifier channel, collide even when they belong to
        ' different robots.
        Dim tableAxis2010(MaxNode, MaxEnc) As Boolean
        Dim tableAxis10026(MaxNode, MaxAmp) As Boolean

        If Not CdObject Is Nothing Then
            For Each rd In CdObject.RobotPacArray
                For AxisCtr = 0 To rd.NumberOfAxes - 1
                    bOK = True
                    ' The three per-axis lists come from the robot's own pdb entries, indexed by
                    ' zero-based axis.
                    nodeNum = CType(rd.RobotPAC.GetPdbNum(PacManager.pdb.AxisMapNodes, AxisCtr, 0), Integer)
                    encChannel = CType(rd.RobotPAC.GetPdbNum(PacManager.pdb.EncoderChannelNumber, AxisCtr, 0), Integer)
                    ampChannel = CType(rd.RobotPAC.GetPdbNum(PacManager.pdb.AmplifierChannel, AxisCtr, 0), Integer)
                    ' The range test must run before the table lookups. The tables are sized
                    ' 0..MaxNode by 0..MaxEnc and 0..MaxNode by 0..MaxAmp, so an out-of-range value
                    ' would index past them.
                    If nodeNum >= 1 AndAlso nodeNum <= MaxNode AndAlso _
                       encChannel >= 1 AndAlso encChannel <= MaxEnc AndAlso _
                       ampChannel >= 1 AndAlso ampChannel <= MaxAmp Then
                        If tableAxis2010(nodeNum, encChannel) Then
                            'Error, duplicate encoder channel assignment among robots
                            GoTo DuplicateEntryError2010
                        Else
                            tableAxis2010(nodeNum, encChannel) = True
                        End If
                        If tableAxis10026(nodeNum, ampChannel) Then
                            'Error, duplicate amplifier channel assignment among robots
                            GoTo DuplicateEntryError10026
                        Else
                            tableAxis10026(nodeNum, ampChannel) = True
                        End If

                    Else
                        error_message = "Invalid map entry for robot " & rd.RobotNum & _
                                        " axis " & (AxisCtr + 1)
                        GoTo PopupWarning
                    End If
                    ' Valid entries are marked configured and skip the error labels below; only
                    ' the GoTo paths fall into them.
                    rd.AxisIsConfigured(AxisCtr) = True
                    Continue For
DuplicateEntryError2010:
                    error_message = "Duplicate map entry for robot " & rd.RobotNum & _
                                        " axis " & (AxisCtr + 1)
                    GoTo PopupWarning
DuplicateEntryError10026:
                    error_message = "Duplicate map entry for robot " & rd.RobotNum & _
                                        " axis " & (AxisCtr + 1)
PopupWarning:
                    ' Only the first error while okSoFar is still True produces a popup. After OK
                    ' the check goes on and may ask again. After Cancel, okSoFar becomes False, so
                    ' later errors mark their axes without asking. When bPopUp is False, any error
                    ' makes the result False.
                    If bPopUp And okSoFar Then
                        error_message &= vbCrLf & "Press 'OK' to ignore, or 'Cancel' to stay on this page."
                        If MessageBox.Show(error_message, _
                                           "Warning!", _
                                           MessageBoxButtons.OKCancel, _
                                           MessageBoxIcon.Exclamation) <> DialogResult.OK Then
                            bOK = False
                        End If
                    Else
                        bOK = False
                    End If
                    okSoFar = okSoFar And bOK
                    ' With the assignment before Continue For, every axis is written, so each
                    ' check rewrites AxisIsConfigured for the whole map, including the calls
                    ' made with bPopUp False.
                    rd.AxisIsConfigured(AxisCtr) = bOK
                Next
            Next
        End If
        Return okSoFar

    End Function

    ''' <summary>
    ''' Shows only the first NumberOfNodes node controls. It fills each with the stored serial
    ''' number, plus IP address and model when connected, and records the models in GPLModel for the
    ''' node window.
    ''' </summary>
    Private Sub updateNodeSetupPage()
        Dim nodeCtr As Integer
        For nodeCtr = 1 To MaxNode
            NodeInfoArr(nodeCtr - 1).Visible = (nodeCtr <= NumberOfNodes)
        Next nodeCtr

        Dim discover As New DalreVan.GuidanceDiscover
        For nodeCtr = 1 To NumberOfNodes
            Dim NodeControl As NodeInfoControl = NodeInfoArr(nodeCtr - 1)
            Dim sn As String = CdObject.controllerPAC.GetPdbNumSArray(151, nodeCtr - 1, 0)
            Dim ip As String = ""
            Dim model As String = ""
            If nodeCtr = 1 Then
                ' master node is variable 110 on all boards
                If Not GPLCOMM.IsActive AndAlso bFirstNodeSetup Then
                    bFirstNodeSetup = False
                    Dim ans As DialogResult
                    ans = MessageBox.Show("Additional information could be displayed if connected." & vbCrLf & _
                                  "Would you like to connect to the controller now?", _
                                  "Connect to controller?", _
                                  MessageBoxButtons.YesNo, _
                                  MessageBoxIcon.Question)
                    If ans = DialogResult.Yes Then
                        RaiseEvent GpConnect()
                    End If

                End If
                ' When the controller is connected, node 1's serial is taken from the controller
                ' if none is stored. It is also written back into data ID 151 index 0, so later
                ' checks and saves use it.
                If GPLCOMM.IsActive Then
                    If sn.Length = 0 Then
                        sn = ReadDataIdStr(110, 0, 0, 1, 0)
                        CdObject.controllerPAC.SetPdbNumS(151, 0, sn)
                    End If
                    ip = ReadDataIdStr(420, 0, 0, 1, 0)
                    model = ReadDataIdStr(101, 0, 0, 1, 0)

                End If
            Else
                ' Other nodes are looked up by serial number through the discovery object, so
                ' without a serial or a connection their IP and model stay empty.
                If Not sn.Length = 0 Then
                    If GPLCOMM.IsActive Then
                        Dim nodeInfo As DalreVan.NodeID
                        nodeInfo = discover.GD_FindNode(sn)
                        ip = nodeInfo.IPAddress
                        model = nodeInfo.ModelNumber
                    End If
                End If
            End If
            NodeControl.GPLNodeSerialNumber = sn
            NodeControl.GPLNodeIPAddress = ip
            GPLModel(nodeCtr - 1) = model
        Next nodeCtr

        ' The silent check only enables Next. The popup check runs again when Next is pressed.
        NodeSetupComplete.Complete = CheckNodes(False)

        ' Ends the guard that cbNumNodes_SelectedIndexChanged set before calling this routine.
        NoUpdate = False
    End Sub
    Private Sub updateAxisMapPage()

        ' The silent check also rewrites AxisIsConfigured for every axis before the grids are
        ' refreshed.
        AxisMapComplete.Complete = CheckAxisMap(False)

        Dim s() As String
        Dim axes As Integer
        Dim rd As RobotDef
        ' Refilling the combo and setting its index fire SelectedIndexChanged. When a handler has
        ' already set NoUpdate, that event returns without recursing here.
        s = CdObject.RobotNameArray(False)
        cbRobotAxisMap.Items.Clear()
        cbRobotAxisMap.Items.AddRange(s)
        cbRobotAxisMap.SelectedIndex = SelectedRobot - 1

        rd = CdObject.RobotPacArray(SelectedRobot - 1)
        axes = rd.NumberOfAxes
        ' Only the selected robot is shown in the grids. Edits come back through the DataGrid
        ' handlers, which replace the whole list for that robot.
        DataGrid2010.GPLSetData(axes, rd.RobotPAC.pdbNumS(PacManager.pdb.AxisMapNodes))
        DataGrid10026.GPLSetData(axes, rd.RobotPAC.pdbNumS(PacManager.pdb.EncoderChannelNumber))
        DataGrid10028.GPLSetData(axes, rd.RobotPAC.pdbNumS(PacManager.pdb.AmplifierChannel))
        RefreshNodeDisplay(True)
        NoUpdate = False

    End Sub
    ''' <summary>
    ''' Rebuilds the node window from CdObject: first each node's serial number and model, then one
    ''' entry per axis, tagged with its node, its robot ordinal in RobotPacArray order, its 1-based
    ''' axis number, and its amplifier and encoder channels.
    ''' </summary>
    Private Sub RefreshNodeDisplay(ByVal ResetControl As Boolean)

        If ResetControl Then
            NodeForm.NodeList.GplResetControls(False)
        End If

        Dim s As String
        Dim n As Integer
        For n = 1 To NumberOfNodes
            s = CdObject.controllerPAC.GetPdbNumSArray(151, n - 1, 0)
            NodeForm.NodeList.GplSetNodeSerial(n, s, GPLModel(n - 1))
        Next n

        n = 1
        Dim rd As RobotDef
        Dim i As Integer
        Dim nodeNum As Integer
        Dim encChannel As Integer
        Dim ampChannel As Integer
        For Each rd In CdObject.RobotPacArray
            For i = 1 To rd.NumberOfAxes
                nodeNum = CType(rd.RobotPAC.GetPdbNum(PacManager.pdb.AxisMapNodes, i - 1, 0), Integer)
                encChannel = CType(rd.RobotPAC.GetPdbNum(PacManager.pdb.EncoderChannelNumber, i - 1, 0), Integer)
                ampChannel = CType(rd.RobotPAC.GetPdbNum(PacManager.pdb.AmplifierChannel, i - 1, 0), Integer)
                NodeForm.NodeList.GplSetNode(nodeNum, n, i, ampChannel, encChannel)
            Next i
            n += 1
        Next rd

    End Sub

    Private Sub updateStoreConfigPage()
        ' AndAlso skips CheckAxisMap when the node check fails, so in that case AxisIsConfigured
        ' is not refreshed here.
        If Me.CheckNodes(False) AndAlso Me.CheckAxisMap(False) Then
            Me.lblStoreConfigWarning.Visible = False
            Me.lblStoreConfigWarning2.Visible = False
        Else
            Me.lblStoreConfigWarning.Visible = True
            Me.lblStoreConfigWarning2.Visible = True
        End If
    End Sub

    Private Sub SelectOptionNextBtn(ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs)
        ' Existing mode asks the host to connect first, because its files are read from the
        ' controller flash.
        If rbExistingConfig.Checked Then
            RaiseEvent GpConnect()
            WizMode = OperationMode.ExistingConfiguration
        Else
            If rbLoadFiles.Checked Then
                fbFolder.Description = "Select the folder where the configuration files are found."
                fbFolder.ShowNewFolderButton = False

                If fbFolder.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    WizMode = OperationMode.Nop
                Else
                    WizMode = OperationMode.SpecifiedConfiguration
                    ' The trailing backslash is needed because GPLGetConfiguration appends file
                    ' names directly to this path.
                    SpecifiedLoadFilePath = fbFolder.SelectedPath() & "\"
                End If
            Else
                WizMode = OperationMode.NewConfiguration
            End If
        End If
        ' This also runs with Nop after a cancelled folder dialog, and the failure check below
        ' handles the result.
        GPLGetConfiguration(WizMode, SpecifiedLoadFilePath)

        ' GPLGetConfiguration swallows its errors, so a Nothing CdObject or an empty DataIDs
        ' collection is the only sign the load failed. Cancelling keeps the wizard on this page.
        If CdObject Is Nothing OrElse CdObject.controllerPAC.DataIDs.Count = 0 Then
            MessageBox.Show("Failed to load configuration files.", _
                            "Warning!", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
            e.Cancel = True
        End If
    End Sub

    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles Wizard1.NextButtonClick

        ' SelectOptionNextBtn may set e.Cancel. The page checks below still run, but they only
        ' match their own pages.
        If Wizard1.SelectedPage Is SelectOptionPage Then
            SelectOptionNextBtn(e)
        End If
        If Wizard1.SelectedPage Is NodeSetupPage AndAlso Not CheckNodes(True) Then
            e.Cancel = True
            Exit Sub
        ElseIf Wizard1.SelectedPage Is AxisMapPage Then
            If Not CheckAxisMap(True) Then
                e.Cancel = True
                Exit Sub
            End If
            ' Passing the popup check may just mean the user ignored errors, so the silent result
            ' is what gets recorded as the mapped flag.
            CdObject.RobotPacArray(0).AxisFlagIsMapped(0) = CheckAxisMap(False)
        End If

    End Sub

    Private Sub Wizard1_BackButtonClick(ByVal sender As Object, ByVal e As ActiproSoftware.Wizard.WizardPageCancelEventArgs) Handles Wizard1.BackButtonClick

    End Sub


    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.FinishButtonClick
        Me.Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.Close()
    End Sub

    Private Sub btnSaveToFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveToFolder.Click
        Dim s As String

        Dim nRobots As Integer
        fbFolder.Description = "Select the folder where the configuration files will be written."
        fbFolder.ShowNewFolderButton = True
        ' Uses PClocalPrompt rather than the PClocal resource that is used for reads. Each robot's
        ' name is written into the Controller header field of both its files before encoding.
        If fbFolder.ShowDialog = Windows.Forms.DialogResult.OK Then

            s = CdObject.controllerPAC.EncodeData(Nothing)
            PutFile(Resource.PClocalPrompt, fbFolder.SelectedPath & "\", "controller.pac", s)

            For nRobots = 0 To CdObject.NumOfRobots - 1
                Dim rd As RobotDef = CdObject.RobotPacArray(nRobots)
                rd.RobotPAC.SetHeaderField("Controller", rd.RobotName)
                s = rd.RobotPAC.EncodeData(rd)
                If Not PutFile(Resource.PClocalPrompt, fbFolder.SelectedPath & "\", "robot" & "0" & (nRobots + 1).ToString & ".pac", s) Then
                    GoTo SkipSave
                End If
                rd.CalibPAC.SetHeaderField("Controller", rd.RobotName)
                s = rd.CalibPAC.EncodeData(rd)
                If Not PutFile(Resource.PClocalPrompt, fbFolder.SelectedPath & "\", "calib" & "0" & (nRobots + 1).ToString & ".pac", s) Then
                    GoTo SkipSave
                End If
            Next
            Dim srcPath As String = ""
            ' Existing mode has no local source for diomotion01.pac and gpl_vars.pac, so only the
            ' controller, robot and calibration files are written.
            If WizMode = OperationMode.NewConfiguration Then
                srcPath = GDSCommon.GDSLibPath() & "QuickDefaultConfig\"
            ElseIf WizMode = OperationMode.SpecifiedConfiguration Then
                srcPath = SpecifiedLoadFilePath
            End If
            If srcPath.Length > 0 Then
                GetFile(Resource.PClocal, srcPath & "diomotion01.pac", s)
                If Not PutFile(Resource.PClocalPrompt, fbFolder.SelectedPath & "\", "diomotion01.pac", s) Then GoTo SkipSave
                GetFile(Resource.PClocal, srcPath & "gpl_vars.pac", s)
                If Not PutFile(Resource.PClocalPrompt, fbFolder.SelectedPath & "\", "gpl_vars.pac", s) Then GoTo SkipSave
            End If
            ' Saving to a folder enables Next but does not set bConfigSavedToController, so the
            ' completion page hides the controller-saved labels.
            Wizard1.NextButtonEnabled = True
        End If
SkipSave:
    End Sub
    Private Sub NodeInfoControl1_GPLDataChanged(ByVal ID As Integer, ByVal SerialNumber As String, ByVal IPAddress As String, ByRef Model As String) Handles NodeInfoControl6.GPLDataChanged, NodeInfoControl5.GPLDataChanged, NodeInfoControl4.GPLDataChanged, NodeInfoControl3.GPLDataChanged, NodeInfoControl2.GPLDataChanged, NodeInfoControl1.GPLDataChanged

        ' ID is the 1-based node number. An empty serial number leaves both the stored serial and
        ' the model unchanged.
        If SerialNumber.Length <> 0 Then
            CdObject.controllerPAC.SetPdbNumS(151, ID - 1, SerialNumber)
            GPLModel(ID - 1) = Model
        End If

    End Sub

    Private Sub cbNumNodes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNumNodes.SelectedIndexChanged
        ' Ignored while a refresh is under way, including when SelectionChanged sets the index
        ' from the loaded node count.
        If NoUpdate Then Exit Sub
        NumberOfNodes = cbNumNodes.SelectedIndex + 1
        NoUpdate = True
        updateNodeSetupPage()
    End Sub

    Private Sub cbRobotAxisMap_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRobotAxisMap.SelectedIndexChanged
        If NoUpdate Then Exit Sub
        SelectedRobot = cbRobotAxisMap.SelectedIndex + 1
        NoUpdate = True
        updateAxisMapPage()
    End Sub

    Private Sub DataGrid2010_GplDataChanged(ByVal Data As String, ByVal Channel As Integer) Handles DataGrid2010.GplDataChanged
        If NoUpdate Then Exit Sub
        ' Data replaces the selected robot's whole node list as one comma-separated string. The
        ' page refresh then re-validates the map and redraws the grids and node window.
        Dim rd As RobotDef = CdObject.RobotPacArray(SelectedRobot - 1)
        rd.RobotPAC.SetPdb(PacManager.pdb.AxisMapNodes, Data)
        NoUpdate = True
        updateAxisMapPage()

    End Sub

    Private Sub DataGrid10026_GplDataChanged(ByVal Data As String, ByVal Channel As Integer) Handles DataGrid10026.GplDataChanged
        If NoUpdate Then Exit Sub
        Dim rd As RobotDef = CdObject.RobotPacArray(SelectedRobot - 1)
        rd.RobotPAC.SetPdb(PacManager.pdb.EncoderChannelNumber, Data)
        NoUpdate = True
        updateAxisMapPage()

    End Sub

    Private Sub DataGrid10028_GplDataChanged(ByVal Data As String, ByVal Channel As Integer) Handles DataGrid10028.GplDataChanged
        If NoUpdate Then Exit Sub
        Dim rd As RobotDef = CdObject.RobotPacArray(SelectedRobot - 1)
        rd.RobotPAC.SetPdb(PacManager.pdb.AmplifierChannel, Data)
        NoUpdate = True
        updateAxisMapPage()

    End Sub

    Private Sub btnAutoMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoMap.Click
        ' Asks before overwriting only when the current map passes the silent check and was marked
        ' as mapped. An invalid or unmarked map is replaced without asking.
        If CheckAxisMap(False) AndAlso CdObject.RobotPacArray(0).AxisFlagIsMapped(0) Then
            Dim d As DialogResult
            d = MessageBox.Show("The axis map has already been configured." & vbCrLf & _
                                   "Are you sure you want to change it?" & vbCrLf & _
                                   "Press 'OK' to change, or 'Cancel' to not change", _
                                    "Warning!", _
                                    MessageBoxButtons.OKCancel, _
                                    MessageBoxIcon.Warning)
            If d <> DialogResult.OK Then Exit Sub

        End If
        autoMapNodes()
        NoUpdate = True
        updateAxisMapPage()
        CdObject.RobotPacArray(0).AxisFlagIsMapped(0) = True

    End Sub

    Private Sub btnHelpNodeSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpNodeSetup.Click
        ' The argument is a path relative to the help content that HelpOpenLink opens.
        HelpOpenLink("Controller_Software\Software_Setup\Setup_Check_Lists\Special_Features_Setup\networked_servos_setup.htm")
    End Sub

    Private Sub btnHelpAxisMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpAxisMap.Click
        HelpOpenLink("Controller_Software\Software_Setup\Selected_Setup_Procedures\Servo_Network\SrvNet_Config.htm")
    End Sub
End Class
