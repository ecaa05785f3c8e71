' Runs a multi-page setup wizard for a robot controller configuration. It loads the configuration
' from the controller, from default files on the PC or from a chosen folder, lets the user edit
' the controller name, robot count and kinematic modules, axis counts and per-axis models and
' motors, then writes the files to the controller's flash or to a folder. The pages share CdObject
' (a ControllerDef holding one RobotDef per robot, each with a robot PAC and a calib PAC),
' SelectedRobot, SelectedAxis, axisNumNumberOfAxes and the NoUpdate flag. The Next handler commits
' the page being left and derives data such as node maps, scale factors and limits, in page order.
' SelectionChanged then refills the page being shown; each update method runs with NoUpdate set
' and clears it when done, so control events raised during the refill are ignored.
Imports System.Threading
Imports GDSCommon.GDSCommon
Imports PacManager
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports PrivaDor.ProjectModuleMain
Imports ActiproSoftware.Wizard
Imports System.IO

Partial Public Class wzdQuickRobot
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised by btnDisconnect so that subscribers can end the controller connection; the backup
    ''' delegate below likewise carries no data.
    ''' </summary>
    Public Delegate Sub GpDisconnectEventHandler()
    Public Delegate Sub GplBackupConfigurationEventHandler()
    ''' <summary>
    ''' Subscribers fill the three ByRef arrays in parallel, one entry per motor definition: name,
    ''' full file path and description, all at the same index.
    ''' </summary>
    Public Delegate Sub GplGetMotorListEventHandler(ByRef MotorList() As String, ByRef MotorPath() As String, ByRef MotorDesc() As String)

    ''' <summary>
    ''' Subscribers perform the backup itself; the wizard then returns to the option page.
    ''' </summary>
    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        RaiseEvent GplBackupConfiguration()
        Wizard1.SelectedPage = SelectOptionPage
    End Sub

    ''' <summary>
    ''' Buttons 1 to 6 only set the wanted robot count and refresh the selectors; the robot list in
    ''' CdObject is resized by SetRobotCount when Next leaves that page.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        NumberOfRobots = 1
        updaterobotSelect4()
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        NumberOfRobots = 2
        updaterobotSelect4()
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        NumberOfRobots = 3
        updaterobotSelect4()
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        NumberOfRobots = 4
        updaterobotSelect4()
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        NumberOfRobots = 5
        updaterobotSelect4()
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        NumberOfRobots = 6
        updaterobotSelect4()
    End Sub

    ''' <summary>
    ''' Writes the edited configuration to the controller's flash after the user confirms:
    ''' controller.pac, then robot0N.pac and calib0N.pac for each robot with N = index + 1 (the
    ''' third robot gives robot03.pac). On success Next is enabled and bConfigSavedToController is
    ''' set for the later pages.
    ''' </summary>
    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click
        Dim confirmText As String
        Dim rDef As RobotDef
        Dim patFileContent As String
        Dim ii As Integer
        Dim sLibPath As String

        confirmText = "This process will replace the existing " & vbCrLf
        confirmText = confirmText & "configuration on the controller!" & vbCrLf & vbCrLf
        confirmText = confirmText & "Okay to continue?"
        ' No is the default button, so pressing Enter does not overwrite the controller.
        If MessageBox.Show(confirmText, "Replace Configuration?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Exit Sub
        End If

        ' The status dialog is modeless; DoEvents lets it paint before the blocking file writes
        ' start.
        Dim statusDlg As New dlgStatus
        statusDlg.SetStatus = "Saving changes to flash, please wait." & vbCrLf & "Do not power down controller!"
        statusDlg.Owner = Me
        statusDlg.Panel1.BackColor = System.Drawing.Color.Yellow
        statusDlg.Show()
        Application.DoEvents()

        ' The controller file is encoded with no RobotDef, while each robot and calib file below
        ' is encoded with its own RobotDef.
        patFileContent = CdObject.controllerPAC.EncodeData(Nothing)
        ' Any failed write jumps to Error1, which skips enabling Next and setting the saved flag,
        ' so the user stays on this page.
        If Not PutFile(Resource.RemoteConfig, "\flash\config\", "controller.pac", patFileContent) Then
            GoTo Error1
        End If

        For ii = 0 To CdObject.NumOfRobots - 1
            rDef = CType(CdObject.RobotPacArray(ii), RobotDef)
            patFileContent = rDef.RobotPAC.EncodeData(rDef)
            If Not PutFile(Resource.RemoteConfig, "\flash\config\", "robot0" & CStr(ii + 1) & ".pac", patFileContent) Then
                GoTo Error1
            End If
            patFileContent = rDef.CalibPAC.EncodeData(rDef)
            If Not PutFile(Resource.RemoteConfig, "\flash\config\", "calib0" & CStr(ii + 1) & ".pac", patFileContent) Then
                GoTo Error1
            End If
        Next

        ' Only a new configuration writes the default DIO motion and global variable files from
        ' the PC library; in the other modes the controller's copies of these two files are left
        ' as they are.
        If WizMode = OperationMode.NewConfiguration Then
            sLibPath = GDSLibPath() & "QuickDefaultConfig\"
            'Read, then write dio motion config file to flash
            GetFile(Resource.PClocal, sLibPath & "diomotion01.pac", patFileContent)
            If Not PutFile(Resource.RemoteConfig, "\flash\config\", "diomotion01.pac", patFileContent) Then
                GoTo Error1
            End If
            'Read, then write global configuration variables file to flash
            GetFile(Resource.PClocal, sLibPath & "gpl_vars.pac", patFileContent)
            If Not PutFile(Resource.RemoteConfig, "\flash\config\", "gpl_vars.pac", patFileContent) Then
                GoTo Error1
            End If
        End If

        'Delay for 10 seconds, to allow infrequent update of flash parameter values.
        For ii = 1 To 100
            ' 100 passes of 100 ms give the wait; DoEvents between sleeps keeps the status dialog
            ' painted and the window responding.
            Application.DoEvents()
            Thread.Sleep(100)
        Next
        ' updateStoreConfigPage and the ConfigComplete page both read bConfigSavedToController.
        Wizard1.NextButtonEnabled = True
        bConfigSavedToController = True

' Reached after a failure and after success alike, so the status dialog is closed on both paths.
Error1:
        If Not statusDlg Is Nothing Then
            statusDlg.Close()
        End If
    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        'Send a disconnect event, this will close PrivaDor's communication
        'to the controller, and DalreVan will release the discover communication
        RaiseEvent GpDisconnect()
        ' The owner argument keeps the message box in front of this wizard.
        MessageBox.Show(Me, "You may now re-boot the controller.", "Disconnect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Forwards the motor selector's list request to this form's subscribers, so the selector and
    ''' GetMotorFileInfo see the same motor list.
    ''' </summary>
    Private Sub MotorSelectControl2_GplGetMotorDefList(ByRef MotorNames() As String, ByRef MotorPaths() As String, ByRef MotorDescs() As String) Handles ModDefMotorSelect.GplGetMotorDefList
        RaiseEvent GplGetMotorList(MotorNames, MotorPaths, MotorDescs)
    End Sub

    Private Sub MotorSelectControl2_GplSelectionChanged(ByVal motorIdx As Integer, ByVal motorName As String, ByVal motorPath As String) Handles ModDefMotorSelect.GplSelectionChanged
        ' Changes are ignored while a page is refilling, or when no robot or axis is selected;
        ' both selections are 1-based.
        If NoUpdate Then Exit Sub
        If SelectedRobot < 1 Then Exit Sub
        Dim axis As Integer = SelectedAxis(SelectedRobot - 1)
        If axis < 1 Then Exit Sub
        Dim rDef As RobotDef = CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef)
        ' Only the file name without extension is stored, for example "C:\lib\M1.mdef" becomes
        ' "M1"; GetMotorFileInfo appends ".mdef" again to find the path.
        rDef.AxisMotorFile(axis - 1) = System.IO.Path.GetFileNameWithoutExtension(motorPath)
        ' ImportMotorDef takes the 1-based axis and writes at index axis - 1.
        ImportMotorDef(rDef, axis, motorPath)
        ' NoUpdate is set before the refill so the controls being reloaded do not call back into
        ' these handlers.
        NoUpdate = True
        updateModDefPage()
    End Sub

    'Import the PDB data from the motor definition file
    'Used to auto-fill values in the main list
    Private Sub ImportMotorDef(ByVal nRobDef As RobotDef, ByVal axis As Integer, ByVal motorPath As String)
        ' Reads the motor definition file from the PC into a fresh PacFileObject and copies each
        ' of its data IDs into this axis's slot of the robot file.
        Dim idx As Integer
        Dim fileData As String = ""
        Dim PacObj As New PacFileObject

        GetFile(Resource.PClocal, motorPath, fileData)
        idx = CInt(PacObj.DecodeData(fileData))
        Dim id As DataID
        For Each id In PacObj.DataIDs
            'Do not update some PDBs
            Select Case id.DataID
                ' Each ID or range listed here falls into an empty case and is never copied, so
                ' the robot file keeps its own value for it. The range &H278A To &H278C includes
                ' the two IDs that computeScaleFactors writes, so an import does not replace them.
                Case &H7D9, &H7DA
                Case &H7DC
                Case &H901
                Case &HAF3, &HAF4, &HAF5
                Case &HAF7
                Case &H2725
                Case &H2729
                Case &H272A
                Case &H272C
                Case &H272D
                Case &H272F
                Case &H2779 To &H277B
                Case &H278A To &H278C
                Case &H27E3 To &H27E5
                Case &H27E8
                Case &H2972
                Case &H2981
                Case &H29B3
                Case Else
                    ' IDs of zero or less are skipped as well.
                    If id.DataID > 0 Then
                        ' String-typed values go through SetPdbNumS; every other type is converted
                        ' with CDbl and stored through SetPdbNum.
                        If id.DataType = DataIDDef.PType.String Then
                            nRobDef.RobotPAC.SetPdbNumS(id.DataID, axis - 1, CStr(id.IdData))
                        Else
                            nRobDef.RobotPAC.SetPdbNum(id.DataID, axis - 1, CDbl(id.IdData))
                        End If
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Builds a fresh CdObject from controller.pac and the robot0N.pac and calib0N.pac files, taken
    ''' from the source that Mode selects. The caller treats a Nothing CdObject, or a controller
    ''' file with no data IDs, as a failed load.
    ''' </summary>
    Public Sub GPLGetConfiguration(ByVal Mode As OperationMode, ByVal filePath As String)
        'Read configuration from the controller
        Try
            Dim baseDir As String = ""
            Dim sFileContents As String
            Dim source As ProjectModuleMain.Resource

            ' filePath is used only for SpecifiedConfiguration and must end in a separator,
            ' because file names are appended to it directly.
            Select Case Mode
                Case OperationMode.ExistingConfiguration
                    baseDir = "/flash/config/"
                    source = Resource.RemoteConfig
                Case OperationMode.NewConfiguration
                    baseDir = GDSLibPath() & "QuickDefaultConfig\"
                    source = Resource.PClocal
                Case OperationMode.SpecifiedConfiguration
                    baseDir = filePath
                    source = Resource.PClocal
            End Select

            ' Each load replaces the previous ControllerDef, so edits made before returning to the
            ' option page are discarded.
            CdObject = New ControllerDef()
            sFileContents = ""
            GetFile(source, baseDir & "controller.pac", sFileContents)
            ' An empty controller file is not decoded; the caller's DataIDs count check then
            ' reports the failure.
            If sFileContents.Length > 0 Then
                ' Unlike a robot or calib failure, this exit leaves CdObject in place, so the
                ' caller relies on its DataIDs count.
                If Not CdObject.controllerPAC.DecodeData(sFileContents) Then
                    Exit Sub
                End If
                ' In a new configuration the header shows this program's version and the load time
                ' instead of the fields from the default files.
                If Mode = OperationMode.NewConfiguration Then
                    CdObject.controllerPAC.SetHeaderField("System software", "Guidance Configuration Utility.  Version " & assemblyVersion)
                    CdObject.controllerPAC.SetHeaderField("File creation date", Now)
                End If
            End If

            ' NumberOfRobots starts at the loaded count; btn1 to btn6 change it later.
            NumberOfRobots = CdObject.NumOfRobots

            Dim ii As Integer
            For ii = 0 To CdObject.NumOfRobots - 1
                Dim rDef As RobotDef
                ' Robot numbers are 1-based, and CdObject.RobotType takes the 1-based robot
                ' number.
                rDef = New RobotDef(ii + 1, CdObject.RobotType(ii + 1))
                sFileContents = ""
                Dim sCalib As String = ""
                GetFile(source, baseDir & "robot0" & CStr(ii + 1) & ".pac", sFileContents)
                GetFile(source, baseDir & "calib0" & CStr(ii + 1) & ".pac", sCalib)
                ' The calib file is decoded before the robot file; a decode failure in either
                ' clears CdObject. An empty file is simply left undecoded.
                If sCalib.Length > 0 Then
                    If Not rDef.CalibPAC.DecodeData(sCalib) Then
                        CdObject = Nothing
                        Exit Sub
                    End If
                    If Mode = OperationMode.NewConfiguration Then
                        rDef.CalibPAC.SetHeaderField("System software", "Guidance Configuration Utility.  Version " & assemblyVersion)
                        rDef.CalibPAC.SetHeaderField("File creation date", Now)
                    End If
                End If
                If sFileContents.Length > 0 Then
                    If Not rDef.RobotPAC.DecodeData(sFileContents) Then
                        CdObject = Nothing
                        Exit Sub
                    End If
                    If Mode = OperationMode.NewConfiguration Then
                        rDef.RobotPAC.SetHeaderField("System software", "Guidance Configuration Utility.  Version " & assemblyVersion)
                        rDef.RobotPAC.SetHeaderField("File creation date", Now)
                    End If
                End If
                ' Every robot is added, even with an empty robot file. Later code indexes
                ' RobotPacArray by robot number minus one.
                CdObject.RobotPacArray.Add(rDef)
                rDef.AddDataID2009() 'Initialize robot encoder type
            Next
        Catch excp As Exception
            ' Any exception ends loading. CdObject is cleared, as on a robot or calib decode
            ' failure, so the caller reports the failed load.
            CdObject = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Refills the page that has just become visible from CdObject; the Next and Back handlers have
    ''' already set NoUpdate for this refill.
    ''' </summary>
    Private Sub Wizard1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wizard1.SelectionChanged
        If Wizard1.SelectedPage Is Nothing Then Exit Sub
        Dim page As WizardPage
        page = Wizard1.SelectedPage
        Dim firstPage As WizardPage = SelectOptionPage
        ' One of the options is always checked, so Next may go on from the option page.
        If page Is SelectOptionPage Then Wizard1.NextButtonEnabled = True
        If Wizard1.SelectedPage Is ControllerName Then
            updateControllerNamePage()
        End If
        If Wizard1.SelectedPage Is RobotDef Then
            updaterobotSelect4()
        End If
        If Wizard1.SelectedPage Is AxisNumPage Then updateAxisNumPage()
        If Wizard1.SelectedPage Is ModDefPage Then updateModDefPage()
        If Wizard1.SelectedPage Is ScaFacPage Then updateScaFacPage()
        If Wizard1.SelectedPage Is SpeedPage Then updateSpeedPage()
        If Wizard1.SelectedPage Is StoreConfigPage Then updateStoreConfigPage()
        ' After a save to a folder the saved flag is False, so both controller labels and the
        ' Disconnect button stay hidden; after an install they also need a live connection.
        If Wizard1.SelectedPage Is ConfigComplete Then
            lblConfigComplete1.Visible = bConfigSavedToController
            lblConfigComplete2.Visible = bConfigSavedToController AndAlso Globals.IsConnected
            btnDisconnect.Visible = bConfigSavedToController AndAlso Globals.IsConnected
        End If
    End Sub

    ''' <summary>
    ''' Gives every axis of every robot its own (node, channel) pair in table order and writes the
    ''' node list and channel list into each robot file. Example: robots with 4 and 2 axes get nodes
    ''' "1,1,1,1" and channels "1,2,3,4", then nodes "2,2" and channels "1,2".
    ''' </summary>
    Private Sub autoMapNodes()
        Dim nRobots As Integer
        Dim nNodes As Integer
        Dim rDef As RobotDef
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim baseNode As Integer
        Dim hostNode As Integer
        Dim axisNum As Integer
        Dim nodeString As String
        Dim hostString As String

        nRobots = CdObject.NumOfRobots
        nNodes = NumberOfNodes * 4 'A total of 4*8=32 nodes.

        Dim nodeTable(32) As Integer
        Dim channelTable(32) As Integer
        If nRobots = 0 Then
            Exit Sub
        End If
        kk = 0
        ' Table order is node 1 channels 1-4, then node 2 channels 1-4 and so on up to node 8,
        ' which fills indexes 0 to 31.
        For baseNode = 1 To 8
            For hostNode = 1 To 4
                nodeTable(kk) = baseNode
                channelTable(kk) = hostNode
                kk = kk + 1
            Next
        Next

        ' kk is not reset per robot, so each robot continues from the pair after the last one the
        ' previous robot used.
        kk = 0
        For ii = 1 To nRobots
            rDef = CType(CdObject.RobotPacArray(ii - 1), RobotDef)
            axisNum = CInt(rDef.NumberOfAxes)
            nodeString = ""
            hostString = ""
            For jj = 1 To axisNum
                nodeString = nodeString & CStr(nodeTable(kk)) & ","
                hostString = hostString & CStr(channelTable(kk)) & ","
                kk = kk + 1
            Next
            ' Trim removes the trailing comma; the channel list is written as both the encoder
            ' channel and the amplifier channel.
            rDef.RobotPAC.SetPdb(PacManager.pdb.AxisMapNodes, nodeString.Trim(","c))
            rDef.RobotPAC.SetPdb(PacManager.pdb.EncoderChannelNumber, hostString.Trim(","c))
            rDef.RobotPAC.SetPdb(PacManager.pdb.AmplifierChannel, hostString.Trim(","c))
        Next

    End Sub

    ''' <summary>
    ''' Sets four calib limits for each axis whose limits are not yet set and whose model parses
    ''' with a positive stroke, using a margin of 1% of the stroke. Example: stroke 200 gives margin
    ''' 2, so the values are 198, -2, 196 and 0. The limits flag then stops later passes from
    ''' overwriting them until SetModel or SetStroke clears it.
    ''' </summary>
    Private Sub setupLimits()
        If CdObject Is Nothing Then Exit Sub
        For Each rDef As RobotDef In CdObject.RobotPacArray
            For ii As Integer = 0 To CInt(rDef.NumberOfAxes) - 1
                If Not rDef.AxisFlagLimits(ii) Then
                    If DoParse(rDef, ii) Then
                        Dim stroke As Single = ParseData.Stroke
                        If stroke > 0 Then
                            Dim margin As Double = stroke / 100.0F

                            rDef.CalibPAC.SetPdbNum(&H3ECB, ii, stroke - margin)
                            rDef.CalibPAC.SetPdbNum(&H3ECC, ii, -margin)
                            rDef.CalibPAC.SetPdbNum(&H3ECD, ii, stroke - 2.0F * margin)
                            rDef.CalibPAC.SetPdbNum(&H3ECE, ii, 0)
                            rDef.AxisFlagLimits(ii) = True
                        End If
                    End If
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' OK lets the page change go on; Cancel or closing the box sets e.Cancel and keeps the current
    ''' page.
    ''' </summary>
    Private Sub warnMissingValue(ByVal e As WizardPageCancelEventArgs)
        Dim msg As String = "An optional data value on this page has not been specified." & vbCrLf
        msg = msg & "Click 'OK' to continue to the next page, 'Cancel' to stay on this page."
        If MessageBox.Show(msg, "Warning!", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Enables the first NumberOfRobots of the six selectors and loads the module and name of each
    ''' robot in CdObject into them. The page is complete only when every enabled selector has a
    ''' nonzero module and a non-empty name; with zero robots it is never complete.
    ''' </summary>
    Private Sub updaterobotSelect4()
        'Select Robot Type page
        Dim ii As Integer
        Dim bComplete As Boolean = False
        For ii = 0 To 5
            If ii < NumberOfRobots Then
                RobotKineSelectArr(ii).Enabled = True
            Else
                RobotKineSelectArr(ii).Enabled = False
            End If
        Next
        ' NoUpdate keeps the selector writes below from firing GPLControlChanged back into
        ' CdObject.
        NoUpdate = True
        ' This loops over the robots loaded in CdObject, which can exceed NumberOfRobots until
        ' SetRobotCount drops the extra ones.
        For ii = 0 To CdObject.NumOfRobots - 1
            Dim rDef As RobotDef = CType(CdObject.RobotPacArray(ii), RobotDef)
            RobotKineSelectArr(ii).RobotKModule = CdObject.RobotType(ii + 1)
            RobotKineSelectArr(ii).RobName = rDef.RobotName
        Next
        If NumberOfRobots > 0 Then
            bComplete = True
            For ii = 0 To NumberOfRobots - 1
                If RobotKineSelectArr(ii).RobotKModule = 0 OrElse RobotKineSelectArr(ii).RobName.Length = 0 Then bComplete = False
            Next
        End If
        KineSelCompleteFlag.Complete = bComplete
        NoUpdate = False
    End Sub

    ''' <summary>
    ''' Finds the motor whose file name equals file &amp; ".mdef" in the subscribers' list and
    ''' returns its name and full path. Example: "M1" matches "C:\lib\M1.mdef". The first match
    ''' wins; with no match both outputs stay empty.
    ''' </summary>
    Private Sub GetMotorFileInfo(ByVal file As String, ByRef mname As String, ByRef fullPath As String)
        ' One-element arrays are passed in and are replaced through ByRef by the subscriber.
        Dim mNames(0) As String
        Dim mPaths(0) As String
        Dim mDescs(0) As String
        Dim ii As Integer

        RaiseEvent GplGetMotorList(mNames, mPaths, mDescs)
        mname = ""
        fullPath = ""
        file = file & ".mdef"

        For ii = 0 To mPaths.Length - 1
            If file = System.IO.Path.GetFileName(mPaths(ii)) Then
                mname = mNames(ii)
                fullPath = mPaths(ii)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Parses the axis's model name, pitch and stroke strings into the shared ParseData and returns
    ''' its success flag, or False when there is no Parser. Every call overwrites ParseData, so
    ''' callers read it right after the call.
    ''' </summary>
    Private Function DoParse(ByVal rDef As RobotDef, ByVal iiAxis As Integer) As Boolean
        DoParse = False
        If Not Parser Is Nothing Then
            Dim Modelname As String
            Dim AxisPitch As String
            Dim AxisStroke As String
            Modelname = rDef.AxisModelName(iiAxis)
            AxisPitch = rDef.AxisPitch(iiAxis)
            AxisStroke = rDef.AxisStroke(iiAxis)
            Parser.Parse(15, Modelname, AxisPitch, AxisStroke, ParseData)
            DoParse = ParseData.bSuccess
        End If
    End Function

    ''' <summary>
    ''' An axis counts as configured only when its model parses and it has a motor file name.
    ''' Returns True only when every axis of every robot qualifies, and True when there is no
    ''' CdObject.
    ''' </summary>
    Private Function updateModDefConfigFlags() As Boolean
        Dim rDef As RobotDef
        Dim ii As Integer
        Dim bOK As Boolean = True
        If CdObject Is Nothing Then Return bOK
        For Each rDef In CdObject.RobotPacArray
            For ii = 0 To CInt(rDef.NumberOfAxes) - 1
                If DoParse(rDef, ii) AndAlso rDef.AxisMotorFile(ii).Length > 0 Then
                    rDef.AxisIsConfigured(ii) = True
                Else
                    rDef.AxisIsConfigured(ii) = False
                    bOK = False
                End If
            Next
        Next
        Return bOK
    End Function

    ''' <summary>
    ''' Builds one label per robot for the robot combo box and returns True only when every robot
    ''' has at least one axis. Robots with no axes get a "* " prefix, for example "* Robot 2: Arm";
    ''' the others are indented with two spaces to match.
    ''' </summary>
    Private Function updateAxisNumConfigFlags(ByRef nameArray() As String) As Boolean
        Dim rDef As RobotDef
        Dim bOK As Boolean = False
        Dim ii As Integer
        Dim robotLabel As String
        Dim robname(0) As String
        Dim kk As Integer

        If Not CdObject Is Nothing Then
            bOK = True
            For ii = 0 To NumberOfRobots - 1
                ' robname starts with one slot, so with no robots the returned array keeps a
                ' single empty entry.
                ReDim Preserve robname(kk)
                rDef = CType(CdObject.RobotPacArray(ii), RobotDef)
                robotLabel = "Robot " & CStr(rDef.RobotNum) & ": " & rDef.RobotName
                If axisNumNumberOfAxes(ii) < 1 Then
                    bOK = False
                    robotLabel = "* " & robotLabel
                Else
                    robotLabel = "  " & robotLabel
                End If
                robname(kk) = robotLabel
                kk = kk + 1
            Next
        End If
        nameArray = robname
        Return bOK
    End Function

    ''' <summary>
    ''' The page is complete when the controller name is not empty.
    ''' </summary>
    Private Sub updateControllerNamePage()
        txtControllerName.Text = CdObject.ControllerName
        ControlSelectCompleteFlag.Complete = (CdObject.ControllerName.Length > 0)
        NoUpdate = False
    End Sub

    ''' <summary>
    ''' For kinematic module 2 it shows the X, Y, Z and Theta check boxes from bits 0 to 3 of the
    ''' axis mask and counts the checked ones as the robot's axis count. For any other module it
    ''' shows the joint-count combo box, whose index equals the axis count.
    ''' </summary>
    Private Sub updateAxisNumPage()
        Dim robStr(0) As String
        Dim axisMask As Integer = CInt(CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef).AxisMask)
        Dim kineModule As Integer = CdObject.RobotType(SelectedRobot)
        If kineModule = 2 Then
            'Cartesian robot
            Dim numaxes As Integer = 0
            gbJointOnlyKine.Visible = False
            gbXYZTKine.Visible = True
            ' A nonzero And result converts to True; mask 13 (1+4+8) checks X, Z and Theta and
            ' gives 3 axes. NoUpdate keeps CheckedChanged from calling SetAxes here.
            chbXYZT_X.Checked = (axisMask And 1)
            chbXYZT_Y.Checked = (axisMask And 2)
            chbXYZT_Z.Checked = (axisMask And 4)
            chbXYZT_Theta.Checked = (axisMask And 8)
            If chbXYZT_X.Checked Then numaxes = numaxes + 1
            If chbXYZT_Y.Checked Then numaxes = numaxes + 1
            If chbXYZT_Z.Checked Then numaxes = numaxes + 1
            If chbXYZT_Theta.Checked Then numaxes = numaxes + 1
            axisNumNumberOfAxes(SelectedRobot - 1) = numaxes
        Else
            gbXYZTKine.Visible = False
            gbJointOnlyKine.Visible = True
            cbJointOnlyNumber.SelectedIndex = axisNumNumberOfAxes(SelectedRobot - 1)
        End If
        ' The robot combo box is rebuilt while NoUpdate is still set, so setting SelectedIndex
        ' does not reach cbRobot_SelectedIndexChanged.
        AxisSelCompleteFlag.Complete = updateAxisNumConfigFlags(robStr)
        cbAxisNumRobot.Items.Clear()
        cbAxisNumRobot.Items.AddRange(robStr)
        cbAxisNumRobot.SelectedIndex = SelectedRobot - 1
        NoUpdate = False
    End Sub

    ''' <summary>
    ''' Refills the module-definition page for the selected robot and axis and writes the parser's
    ''' results back into the RobotDef. A parsed motor model fixes the motor file from the model's
    ''' product and imports it; other parsed models leave the motor for the user to pick. It also
    ''' sets the linear flag, the page's complete flag and the robot and axis combo boxes.
    ''' </summary>
    Private Sub updateModDefPage()
        Dim robnames() As String
        Dim rIdx As Integer
        Dim ii As Integer
        Dim rDef As RobotDef

        rIdx = SelectedRobot - 1
        ' An axis selection below 1 is treated as axis 1.
        If SelectedAxis(rIdx) < 1 Then SelectedAxis(rIdx) = 1
        ii = SelectedAxis(rIdx)
        rDef = CType(CdObject.RobotPacArray(rIdx), RobotDef)
        cbModDefModel.Text = rDef.AxisModelName(ii - 1)
        If DoParse(rDef, ii - 1) Then
            cbModDefModel.ForeColor = System.Drawing.SystemColors.WindowText
            txtModDefScale.Text = CStr(ParseData.Scale)
            txtModDefLimit.Text = CStr(ParseData.Stroke)
            ' Pitch and stroke are stored as the parser reports them, so later parses get the same
            ' values back.
            rDef.AxisPitch(ii - 1) = CStr(ParseData.Scale)
            rDef.AxisStroke(ii - 1) = CStr(ParseData.Stroke)
            ' For a motor model the product string names the motor file, so the motor selector and
            ' the scale box are locked.
            If ParseData.Type = ModelNumberParser.ParseType.RotaryMotor OrElse _
               ParseData.Type = ModelNumberParser.ParseType.LinearMotor Then
                Dim fullPath As String = ""
                Dim mname As String = ""
                rDef.AxisFlagHasMotor(ii - 1) = True
                rDef.AxisMotorFile(ii - 1) = ParseData.Product
                ModDefMotorSelect.Enabled = False
                txtModDefScale.Enabled = False
                lblModDefScale.Enabled = False
                txtModDefLimit.Enabled = True
                lblModDefLimit.Enabled = True
                GetMotorFileInfo(ParseData.Product, mname, fullPath)
                ImportMotorDef(rDef, ii, fullPath)
            Else
                rDef.AxisFlagHasMotor(ii - 1) = False
                ModDefMotorSelect.Enabled = True
                txtModDefScale.Enabled = True
                lblModDefScale.Enabled = True
                txtModDefLimit.Enabled = True
                lblModDefLimit.Enabled = True
            End If
            ' The linear flag is set only for a linear module or a linear motor; it picks pitch 1
            ' instead of 360 in computeScaleFactors.
            If ParseData.Type = ModelNumberParser.ParseType.LinearModule OrElse _
               ParseData.Type = ModelNumberParser.ParseType.LinearMotor Then
                rDef.AxisFlagLinear(ii - 1) = True
                lblModDefLinRot.Text = "Linear"
            Else
                rDef.AxisFlagLinear(ii - 1) = False
                lblModDefLinRot.Text = "Rotary"
            End If
        Else
            cbModDefModel.ForeColor = System.Drawing.Color.Red
            txtModDefScale.Text = ""
            txtModDefLimit.Text = ""
            ModDefMotorSelect.Enabled = True
            txtModDefScale.Enabled = True
            lblModDefScale.Enabled = True
            txtModDefLimit.Enabled = True
            lblModDefLimit.Enabled = True
            ' An unparsed model is marked linear, so its default pitch in computeScaleFactors is
            ' 1.
            rDef.AxisFlagLinear(ii - 1) = True
            lblModDefLinRot.Text = ""
        End If

        Dim file As String = rDef.AxisMotorFile(ii - 1)
        txtModDefMotorFile.Text = file
        If file.Length > 0 Then
            Dim mname As String = ""
            Dim fullPath As String = ""
            GetMotorFileInfo(file, mname, fullPath)
            ModDefMotorSelect.txtMotor1.Text = mname
        Else
            ModDefMotorSelect.txtMotor1.Text = ""
        End If
        txtModDefGearRatio.Text = rDef.AxisGearRatio(ii - 1)
        ' The complete flag covers every axis of every robot, not only the one shown.
        ModDefCompleteFlag.Complete = updateModDefConfigFlags()

        robnames = CdObject.RobotNameArray(True)
        cbModDefRobot.Items.Clear()
        cbModDefRobot.Items.AddRange(robnames)
        cbModDefRobot.SelectedIndex = rIdx

        robnames = rDef.AxisNameArray(True)
        cbModDefAxis.Items.Clear()
        cbModDefAxis.Items.AddRange(robnames)
        cbModDefAxis.SelectedIndex = ii - 1

        NoUpdate = False
    End Sub

    ''' <summary>
    ''' For every axis: counts per motor rev = (&amp;H27DB / &amp;H27DC) * &amp;H27DE, saved as
    ''' EncCountPerRev; that is then multiplied by the converted gear ratio and divided by the
    ''' pitch, and written to &amp;H8FC. Example: 10000 counts, gear factor 1, linear with a parsed
    ''' scale of 10 gives 1000.
    ''' </summary>
    Private Sub computeScaleFactors()
        Dim robot As RobotDef
        Dim gearratio As String
        Dim axiscount As Integer
        Dim ii As Integer
        Dim scaleFacCounts As Double
        Dim scaleFacDistance As Double
        Dim axis_idx As Integer
        Dim nInt As Integer

        For Each robot In CdObject.RobotPacArray
            axiscount = CType(robot.NumberOfAxes, Integer)
            ' Robots with no axes are skipped.
            If axiscount <= 0 Then Continue For
            For ii = 0 To axiscount - 1
                'Scale factor (counts/distance) is:
                '=GIHS*(360/GIR)*OIPMR*EIPR/POD
                'GIHS = Gear InHand Spacing in linear units
                'GIR = Gear inHand Ratio = 1
                'OIPMR = Output Increments per Motor Rev
                'EIPR = Encoder Increments per Rev of encoder
                'POD = Pitch Of SSDrive
                scaleFacCounts = CDbl(robot.RobotPAC.GetPdbNumS(&H27DB, ii, nInt))
                scaleFacCounts = scaleFacCounts / CDbl(robot.RobotPAC.GetPdbNumS(&H27DC, ii, nInt))
                scaleFacCounts = scaleFacCounts * CDbl(robot.RobotPAC.GetPdbNumS(&H27DE, ii, nInt))
                robot.EncCountPerRev(ii) = scaleFacCounts
                gearratio = robot.AxisGearRatio(ii)
                scaleFacCounts = scaleFacCounts * PacManager.RobotDef.GearRatioConvert(gearratio)
                Dim scaleFacPitch As Double
                ' The pitch is 1 for linear axes and 360 for rotary ones unless the model parses
                ' with a nonzero scale.
                If robot.AxisFlagLinear(ii) Then
                    scaleFacPitch = 1.0
                Else
                    scaleFacPitch = 360.0
                End If
                If DoParse(robot, ii) Then
                    If ParseData.Scale <> 0.0 Then
                        scaleFacPitch = ParseData.Scale
                    End If
                End If
                scaleFacCounts = scaleFacCounts / scaleFacPitch
                robot.RobotPAC.SetPdbNum(&H8FC, ii, scaleFacCounts)
                scaleFacDistance = robot.EncCountPerRev(ii)
                ' Absolute encoders divide EncCountPerRev by 2, others by 10. Example: 10000 gives
                ' 5000 (absolute) or 1000, and &H278C gets double that.
                If CalRobot.GetEncoderType(CInt(robot.RobotPAC.GetPdbNumS(&H272B, ii, nInt))) = CalRobot.EncoderType.ENC_TYPE_ABS Then
                    scaleFacDistance = scaleFacDistance / 2.0
                Else
                    scaleFacDistance = scaleFacDistance / 10.0
                End If
                robot.RobotPAC.SetPdbNum(&H278A, ii, scaleFacDistance)
                robot.RobotPAC.SetPdbNum(&H278C, ii, 2.0 * scaleFacDistance)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds one comma-separated string per grid with one value per axis of the selected robot:
    ''' counts per rev, gear ratio, pitch and the stored scale factor. The pitch uses the same rule
    ''' as computeScaleFactors.
    ''' </summary>
    Private Sub updateScaFacPage()
        Dim robnames() As String
        Dim ii As Integer
        Dim rIdx As Integer

        Dim enc As String = ""
        Dim gearRatio As String = ""
        Dim RotPitch As String = ""
        Dim scaleFactor As String = ""
        Dim axiscount As Integer
        Dim rDef As RobotDef
        Dim nInt As Integer

        rIdx = SelectedRobot - 1

        robnames = CdObject.RobotNameArray(True)
        cbScaFacRobot.Items.Clear()
        cbScaFacRobot.Items.AddRange(robnames)
        cbScaFacRobot.SelectedIndex = rIdx

        rDef = CType(CdObject.RobotPacArray(rIdx), RobotDef)

        axiscount = CInt(rDef.NumberOfAxes)
        If axiscount > 0 Then
            For ii = 0 To axiscount - 1
                enc = enc & CStr(rDef.EncCountPerRev(ii)) & ","
                Dim tmpStr As String
                tmpStr = rDef.AxisGearRatio(ii)
                gearRatio = gearRatio & tmpStr & ","
                If rDef.AxisFlagLinear(ii) Then
                    tmpStr = "1"
                Else
                    tmpStr = "360"
                End If
                If DoParse(rDef, ii) Then
                    If ParseData.Scale <> 0.0 Then
                        tmpStr = CStr(ParseData.Scale)
                    End If
                End If
                RotPitch = RotPitch & tmpStr & ","
                ' "0.###" keeps at most three decimals, so 1234.56789 is shown as "1234.568".
                tmpStr = Format(rDef.RobotPAC.GetPdbNum(&H8FC, ii, nInt), "0.###")
                scaleFactor = scaleFactor & tmpStr & ","
            Next
        End If

        gridScaFacEnc.GPLSetData(axiscount, enc)
        gridScaFacGearRatio.GPLSetData(axiscount, gearRatio)
        gridScaFacPitch.GPLSetData(axiscount, RotPitch)
        gridScaFacScale.GPLSetData(axiscount, scaleFactor)

        ' The scale factors derive from the module definitions, so this page is complete exactly
        ' when that page is.
        ScaFacCompleteFlag.Complete = ModDefCompleteFlag.Complete
        NoUpdate = False
    End Sub

    Private Sub updateSpeedPage()
        cbSpeedRobot.Items.Clear()
        cbSpeedRobot.Items.AddRange(CdObject.RobotNameArray(True))
        cbSpeedRobot.SelectedIndex = SelectedRobot - 1
        ' Each grid shows one value per axis: the robot file's maximum speed (2700) and maximum
        ' acceleration (2701), which the motor definitions fill in.
        Dim rDef As RobotDef = CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef)
        ' Val returns 0 for a non-numeric axis count, which leaves the grids with no rows.
        Dim axiscount As Integer = CInt(Val(rDef.NumberOfAxes))
        Dim speeds As String = ""
        Dim accels As String = ""
        Dim nInt As Integer
        For ii As Integer = 0 To axiscount - 1
            speeds &= rDef.RobotPAC.GetPdbNumS(2700, ii, nInt) & ","
            accels &= rDef.RobotPAC.GetPdbNumS(2701, ii, nInt) & ","
        Next
        gridSpeedAxisSpeed.GPLSetData(axiscount, speeds)
        gridSpeedAxisAccel.GPLSetData(axiscount, accels)
        ' The speeds follow from the modules, so this page is complete when the scale factors are.
        SpeedCompleteFlag.Complete = ScaFacCompleteFlag.Complete
        NoUpdate = False
    End Sub

    Private Sub updateStoreConfigPage()
        ' The warning stays up until every earlier page is complete.
        Dim allConfigured As Boolean = ControlSelectCompleteFlag.Complete AndAlso KineSelCompleteFlag.Complete AndAlso _
            AxisSelCompleteFlag.Complete AndAlso ModDefCompleteFlag.Complete AndAlso ScaFacCompleteFlag.Complete
        lblStoreConfigWarning.Visible = Not allConfigured
        lblStoreConfigWarning2.Visible = Not allConfigured
        ' Next leads to the last page once the configuration is installed or saved to a folder.
        Wizard1.NextButtonEnabled = bConfigSavedToController
        NoUpdate = False
    End Sub

    ''' <summary>
    ''' SelectedRobot is 1-based, and RobotPacArray is indexed from 0.
    ''' </summary>
    Private Function CurrentRobot() As RobotDef
        Return CType(CdObject.RobotPacArray(SelectedRobot - 1), RobotDef)
    End Function

    ''' <summary>
    ''' ID is the 1-based selector number. The name and module are written into the loaded robot,
    ''' and the module also goes into controller ID 116 at index ID - 1, then the selectors are
    ''' refreshed.
    ''' </summary>
    Private Sub RobotKineSelect_GPLControlChanged(ByVal ID As Integer, ByVal RobotName As String, ByVal RobotKModule As Integer) Handles RobotKineSelect1.GPLControlChanged, RobotKineSelect2.GPLControlChanged, RobotKineSelect3.GPLControlChanged, RobotKineSelect4.GPLControlChanged, RobotKineSelect5.GPLControlChanged, RobotKineSelect6.GPLControlChanged
        If NoUpdate OrElse CdObject Is Nothing Then Exit Sub
        ' Robots past those loaded get their name and module when Next creates them.
        If ID <= CdObject.RobotPacArray.Count Then
            Dim rDef As RobotDef = CType(CdObject.RobotPacArray(ID - 1), RobotDef)
            ' A Nothing name or a negative module means that part did not change.
            If RobotName IsNot Nothing Then rDef.RobotPAC.SetPdbNumS(PacManager.pdb.RobotName, 0, RobotName)
            If RobotKModule >= 0 Then
                CdObject.controllerPAC.SetPdbNum(116, ID - 1, RobotKModule)
                rDef.KineType = RobotKModule
            End If
        End If
        updaterobotSelect4()
        ' updaterobotSelect4 reads the names back from CdObject, so keep what was typed.
        If RobotName IsNot Nothing Then RobotKineSelectArr(ID - 1).RobName = RobotName
    End Sub

    ''' <summary>Adds robots from the default robot files, or drops them, to match NumberOfRobots.</summary>
    Private Sub SetRobotCount()
        Dim ii As Integer
        For ii = CdObject.RobotPacArray.Count + 1 To NumberOfRobots
            ' Each new robot takes its number and the module chosen in its selector, and is filled
            ' from the default robot01 and calib01 files whatever its number.
            Dim rDef As New RobotDef(ii, RobotKineSelectArr(ii - 1).RobotKModule)
            Dim sRobot As String = ""
            Dim sCalib As String = ""
            GetFile(Resource.PClocal, GDSLibPath() & "QuickDefaultConfig\robot01.pac", sRobot)
            GetFile(Resource.PClocal, GDSLibPath() & "QuickDefaultConfig\calib01.pac", sCalib)
            rDef.RobotPAC.DecodeData(sRobot)
            rDef.CalibPAC.DecodeData(sCalib)
            rDef.AddDataID2009()
            rDef.RobotPAC.SetPdbNumS(PacManager.pdb.RobotName, 0, RobotKineSelectArr(ii - 1).RobName)
            CdObject.RobotPacArray.Add(rDef)
            ' The new robot's axis count comes from the default robot file.
            axisNumNumberOfAxes(ii - 1) = CInt(Val(rDef.NumberOfAxes))
        Next
        ' Robots are removed from the end, so the remaining robot numbers stay contiguous from 1.
        While CdObject.RobotPacArray.Count > NumberOfRobots
            CdObject.RobotPacArray.RemoveAt(CdObject.RobotPacArray.Count - 1)
        End While
        ' 116 holds one module per robot; the list ends at the first 0.
        For ii = 0 To 5
            If ii < NumberOfRobots Then
                CdObject.controllerPAC.SetPdbNum(116, ii, RobotKineSelectArr(ii).RobotKModule)
            ElseIf ii <= CdObject.NumOfRobots Then
                CdObject.controllerPAC.SetPdbNum(116, ii, 0)
            End If
        Next
        ' If the selected robot was removed, the selection moves back to robot 1.
        If SelectedRobot > NumberOfRobots Then SelectedRobot = 1
    End Sub

    ''' <summary>
    ''' Commits the page being left and computes what the next pages need; setting e.Cancel keeps
    ''' the wizard on the current page.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As WizardPageCancelEventArgs) Handles Wizard1.NextButtonClick
        If Wizard1.SelectedPage Is SelectOptionPage Then
            If rbExistingConfig.Checked Then
                If Not Globals.IsConnected Then
                    MessageBox.Show("No connection to the controller.", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Cancel = True
                    Exit Sub
                End If
                WizMode = OperationMode.ExistingConfiguration
            ElseIf rbLoadFiles.Checked Then
                fbFolder.Description = "Select the folder where the configuration files are found."
                fbFolder.ShowNewFolderButton = False
                If fbFolder.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    e.Cancel = True
                    Exit Sub
                End If
                WizMode = OperationMode.SpecifiedConfiguration
                SpecifiedLoadFilePath = fbFolder.SelectedPath & "\"
            Else
                WizMode = OperationMode.NewConfiguration
            End If
            ' SpecifiedLoadFilePath is passed in every mode but used only in
            ' SpecifiedConfiguration.
            GPLGetConfiguration(WizMode, SpecifiedLoadFilePath)
            If CdObject Is Nothing OrElse CdObject.controllerPAC.DataIDs.Count = 0 Then
                MessageBox.Show("Failed to load configuration files.", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
                Exit Sub
            End If
            ' After a load, each robot starts at axis 1 with its axis count taken from its robot
            ' file, and nothing counts as saved yet.
            SelectedRobot = 1
            For ii As Integer = 0 To CdObject.RobotPacArray.Count - 1
                axisNumNumberOfAxes(ii) = CInt(Val(CType(CdObject.RobotPacArray(ii), RobotDef).NumberOfAxes))
                SelectedAxis(ii) = 1
            Next
            bConfigSavedToController = False
        ElseIf Wizard1.SelectedPage Is ControllerName Then
            CdObject.ControllerName = txtControllerName.Text
            If txtControllerName.Text.Length = 0 Then warnMissingValue(e)
        ElseIf Wizard1.SelectedPage Is RobotDef Then
            If Not KineSelCompleteFlag.Complete Then
                MessageBox.Show("Each robot needs a name and a kinematic module.", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
                Exit Sub
            End If
            ' SetRobotCount runs only after every selector is complete, so new robots get a name
            ' and module.
            SetRobotCount()
        ElseIf Wizard1.SelectedPage Is AxisNumPage Then
            Dim names() As String = Nothing
            If Not updateAxisNumConfigFlags(names) Then warnMissingValue(e)
            ' Nodes are mapped only when the page change goes ahead, and always across all robots.
            If Not e.Cancel Then autoMapNodes()
        ElseIf Wizard1.SelectedPage Is ModDefPage Then
            If Not updateModDefConfigFlags() Then warnMissingValue(e)
            If Not e.Cancel Then
                ' Scale factors come first; setupLimits then runs its own parse for each axis.
                computeScaleFactors()
                setupLimits()
            End If
        End If
        ' NoUpdate stays set for the refill that SelectionChanged runs on the next page.
        If Not e.Cancel Then NoUpdate = True
    End Sub

    Private Sub Wizard1_BackButtonClick(ByVal sender As Object, ByVal e As WizardPageCancelEventArgs) Handles Wizard1.BackButtonClick
        ' The page that shows next refills its controls; their change events wait until it is done.
        NoUpdate = True
    End Sub

    ''' <summary>
    ''' Finish and Cancel both just close the form; any save must already have been done with
    ''' Install or Save to Folder.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.FinishButtonClick
        Me.Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.Close()
    End Sub

    ''' <summary>Writes the configuration files into Folder (ending in a separator); False when one fails.</summary>
    Friend Function SaveConfigToFolder(ByVal Folder As String) As Boolean
        ' Writes the same file names as btnInstall_Click, through PClocalPrompt.
        Dim s As String = CdObject.controllerPAC.EncodeData(Nothing)
        If Not PutFile(Resource.PClocalPrompt, Folder, "controller.pac", s) Then Return False
        For ii As Integer = 0 To CdObject.NumOfRobots - 1
            Dim rd As RobotDef = CType(CdObject.RobotPacArray(ii), RobotDef)
            ' The header field is set on the in-memory PAC, so it is also present in any later
            ' install.
            rd.RobotPAC.SetHeaderField("Controller", rd.RobotName)
            If Not PutFile(Resource.PClocalPrompt, Folder, "robot0" & CStr(ii + 1) & ".pac", rd.RobotPAC.EncodeData(rd)) Then Return False
            rd.CalibPAC.SetHeaderField("Controller", rd.RobotName)
            If Not PutFile(Resource.PClocalPrompt, Folder, "calib0" & CStr(ii + 1) & ".pac", rd.CalibPAC.EncodeData(rd)) Then Return False
        Next
        ' Only new and folder-loaded configurations have a PC copy of these two files.
        Dim srcPath As String = ""
        If WizMode = OperationMode.NewConfiguration Then
            srcPath = GDSLibPath() & "QuickDefaultConfig\"
        ElseIf WizMode = OperationMode.SpecifiedConfiguration Then
            srcPath = SpecifiedLoadFilePath
        End If
        If srcPath.Length > 0 Then
            ' s is cleared before each read so a failed read does not write the previous file's
            ' content.
            For Each f As String In New String() {"diomotion01.pac", "gpl_vars.pac"}
                s = ""
                GetFile(Resource.PClocal, srcPath & f, s)
                If Not PutFile(Resource.PClocalPrompt, Folder, f, s) Then Return False
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' After a successful folder save, the saved flag is cleared so the last page hides the
    ''' controller labels, and Next is enabled.
    ''' </summary>
    Private Sub btnSaveToFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveToFolder.Click
        fbFolder.Description = "Select the folder where the configuration files will be written."
        fbFolder.ShowNewFolderButton = True
        If fbFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            If SaveConfigToFolder(fbFolder.SelectedPath & "\") Then
                bConfigSavedToController = False
                Wizard1.NextButtonEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for a new name for the selected axis, with the current name (surrounding quotes
    ''' trimmed) as the default. An empty answer, which is also what InputBox returns on Cancel,
    ''' keeps the old name.
    ''' </summary>
    Private Sub btnModDefRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModDefRename.Click
        Dim rDef As RobotDef = CurrentRobot()
        Dim ax As Integer = SelectedAxis(SelectedRobot - 1)
        Dim code As Integer
        Dim name As String = InputBox("New name for axis " & ax & ":", "Rename Axis", rDef.RobotPAC.GetPdbNumS(PacManager.pdb.AxisName, ax - 1, code).Trim(""""c))
        If name.Length = 0 Then Exit Sub
        rDef.RobotPAC.SetPdbNumS(PacManager.pdb.AxisName, ax - 1, name)
        NoUpdate = True
        updateModDefPage()
    End Sub

    ''' <summary>
    ''' Shared by the robot combo boxes on four pages: it sets SelectedRobot and refills only the
    ''' page that owns the sender.
    ''' </summary>
    Private Sub cbRobot_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAxisNumRobot.SelectedIndexChanged, cbModDefRobot.SelectedIndexChanged, cbScaFacRobot.SelectedIndexChanged, cbSpeedRobot.SelectedIndexChanged
        If NoUpdate Then Exit Sub
        Dim cb As ComboBox = CType(sender, ComboBox)
        If cb.SelectedIndex < 0 Then Exit Sub
        SelectedRobot = cb.SelectedIndex + 1
        NoUpdate = True
        If sender Is cbAxisNumRobot Then updateAxisNumPage()
        If sender Is cbModDefRobot Then updateModDefPage()
        If sender Is cbScaFacRobot Then updateScaFacPage()
        If sender Is cbSpeedRobot Then updateSpeedPage()
    End Sub

    ''' <summary>Stores the selected robot's axis count (2000) and axis mask (2003).</summary>
    Private Sub SetAxes(ByVal mask As Integer)
        ' Counts the set bits among the low 12; mask 13 gives 3 axes.
        Dim n As Integer = 0
        For bit As Integer = 0 To 11
            If (mask And (1 << bit)) <> 0 Then n += 1
        Next
        Dim rDef As RobotDef = CurrentRobot()
        ' Each per-axis value list grows to n values by repeating its last value.
        For Each pac As PacFileObject In New PacFileObject() {rDef.RobotPAC, rDef.CalibPAC}
            For Each did As DataID In pac.DataIDs
                ' Only data IDs whose depth key starts with "motor" are per-axis lists. Example:
                ' "5,6" with n = 4 becomes "5,6,6,6"; longer lists are not shortened.
                If did.DataDepthKey.StartsWith("motor") Then
                    Dim vals As New List(Of String)(did.IdData.Split(","c))
                    While vals.Count < n
                        vals.Add(vals(vals.Count - 1))
                    End While
                    did.IdData = String.Join(",", vals)
                End If
            Next
        Next
        rDef.RobotPAC.SetPdbNum(PacManager.pdb.NumberOfAxes, 0, n)
        rDef.RobotPAC.SetPdbNum(PacManager.pdb.AxisMask, 0, mask)
        axisNumNumberOfAxes(SelectedRobot - 1) = n
        ' An axis selection beyond the new count moves back to axis 1.
        If SelectedAxis(SelectedRobot - 1) > n Then SelectedAxis(SelectedRobot - 1) = 1
        NoUpdate = True
        updateAxisNumPage()
    End Sub

    ''' <summary>
    ''' Combo index k becomes a mask of the k low bits: index 3 gives (1 &lt;&lt; 3) - 1 = 7, axes 1
    ''' to 3, and index 0 gives no axes.
    ''' </summary>
    Private Sub cbJointOnlyNumber_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbJointOnlyNumber.SelectedIndexChanged
        If NoUpdate OrElse cbJointOnlyNumber.SelectedIndex < 0 Then Exit Sub
        SetAxes((1 << cbJointOnlyNumber.SelectedIndex) - 1)
    End Sub

    Private Sub chbXYZT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbXYZT_X.CheckedChanged, chbXYZT_Y.CheckedChanged, chbXYZT_Z.CheckedChanged, chbXYZT_Theta.CheckedChanged
        If NoUpdate Then Exit Sub
        ' X, Y, Z and Theta map to bits 1, 2, 4 and 8, the same bits updateAxisNumPage reads.
        SetAxes(If(chbXYZT_X.Checked, 1, 0) Or If(chbXYZT_Y.Checked, 2, 0) Or If(chbXYZT_Z.Checked, 4, 0) Or If(chbXYZT_Theta.Checked, 8, 0))
    End Sub

    Private Sub cbModDefAxis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbModDefAxis.SelectedIndexChanged
        If NoUpdate OrElse cbModDefAxis.SelectedIndex < 0 Then Exit Sub
        ' SelectedAxis is 1-based, while the combo index starts at 0.
        SelectedAxis(SelectedRobot - 1) = cbModDefAxis.SelectedIndex + 1
        NoUpdate = True
        updateModDefPage()
    End Sub

    ''' <summary>Stores the model number typed or chosen; a new model takes its own pitch and stroke.</summary>
    Private Sub SetModel()
        ' Enter, leaving the box and picking from the list all call this, so unchanged text
        ' returns early instead of clearing pitch and stroke again. A new model clears them so the
        ' parser supplies its own, and clears the limits flag so setupLimits sets limits again.
        If NoUpdate Then Exit Sub
        Dim rDef As RobotDef = CurrentRobot()
        Dim ax As Integer = SelectedAxis(SelectedRobot - 1) - 1
        If rDef.AxisModelName(ax) = cbModDefModel.Text Then Exit Sub
        rDef.AxisModelName(ax) = cbModDefModel.Text
        rDef.AxisPitch(ax) = ""
        rDef.AxisStroke(ax) = ""
        rDef.AxisFlagLimits(ax) = False
        NoUpdate = True
        updateModDefPage()
    End Sub

    Private Sub cbModDefModel_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModDefModel.DropDown
        ' The model list is loaded from the pattern file on the first drop-down only.
        If cbModDefModel.Items.Count = 0 Then Parser.LoadPatternFile("Models.pat", cbModDefModel.Items)
    End Sub

    Private Sub cbModDefModel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbModDefModel.KeyDown
        If e.KeyCode = Keys.Return Then SetModel()
    End Sub

    Private Sub cbModDefModel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModDefModel.Leave
        SetModel()
    End Sub

    Private Sub cbModDefModel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModDefModel.SelectedIndexChanged
        If cbModDefModel.SelectedIndex >= 0 Then SetModel()
    End Sub

    Private Sub cbModDefModel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbModDefModel.TextChanged
        If NoUpdate OrElse Parser Is Nothing Then Exit Sub
        ' Red until the text is a model number that the pattern file knows.
        Dim data As New ModelParserData
        ' Parses into a local ModelParserData with empty pitch and stroke, so the shared ParseData
        ' is left as it is.
        Parser.Parse(15, cbModDefModel.Text, "", "", data)
        cbModDefModel.ForeColor = If(data.bSuccess, System.Drawing.SystemColors.WindowText, System.Drawing.Color.Red)
    End Sub

    ''' <summary>
    ''' Runs on Enter or on leaving the box, storing the name and updating the complete flag the
    ''' same way the Next handler does.
    ''' </summary>
    Private Sub SetControllerName()
        If NoUpdate OrElse CdObject Is Nothing Then Exit Sub
        CdObject.ControllerName = txtControllerName.Text
        ControlSelectCompleteFlag.Complete = (txtControllerName.Text.Length > 0)
    End Sub

    Private Sub txtControllerName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtControllerName.KeyDown
        If e.KeyCode = Keys.Return Then SetControllerName()
    End Sub

    Private Sub txtControllerName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtControllerName.Leave
        SetControllerName()
    End Sub

    ''' <summary>
    ''' The gear ratio text is stored as typed; the scale factors that use it are recomputed only
    ''' when Next leaves the module-definition page.
    ''' </summary>
    Private Sub txtModDefGearRatio_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModDefGearRatio.Leave
        If NoUpdate Then Exit Sub
        CurrentRobot().AxisGearRatio(SelectedAxis(SelectedRobot - 1) - 1) = txtModDefGearRatio.Text
        NoUpdate = True
        updateModDefPage()
    End Sub

    ''' <summary>
    ''' The limit box holds the axis stroke, which DoParse passes to the parser on the refill.
    ''' </summary>
    Private Sub SetStroke()
        If NoUpdate Then Exit Sub
        Dim ax As Integer = SelectedAxis(SelectedRobot - 1) - 1
        CurrentRobot().AxisStroke(ax) = txtModDefLimit.Text
        ' The limits follow the new stroke.
        CurrentRobot().AxisFlagLimits(ax) = False
        NoUpdate = True
        updateModDefPage()
    End Sub

    Private Sub txtModDefLimit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtModDefLimit.KeyDown
        If e.KeyCode = Keys.Return Then SetStroke()
    End Sub

    Private Sub txtModDefLimit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModDefLimit.Leave
        SetStroke()
    End Sub

    ''' <summary>
    ''' The scale box holds the axis pitch, which DoParse passes to the parser; the box is locked
    ''' for motor models.
    ''' </summary>
    Private Sub SetPitch()
        If NoUpdate Then Exit Sub
        CurrentRobot().AxisPitch(SelectedAxis(SelectedRobot - 1) - 1) = txtModDefScale.Text
        NoUpdate = True
        updateModDefPage()
    End Sub

    Private Sub txtModDefScale_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtModDefScale.KeyDown
        If e.KeyCode = Keys.Return Then SetPitch()
    End Sub

    Private Sub txtModDefScale_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModDefScale.Leave
        SetPitch()
    End Sub

End Class
