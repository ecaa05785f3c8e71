Imports System.IO
Imports System.IO.Compression
Imports GDSCommon

Partial Public Class PrecisePacManager

    ''' <summary>
    ''' Runs a toolbar, menu or key action on the selected node (the PC tree's selection first).
    ''' Actions with no work of their own here do nothing.
    ''' </summary>
    Private Sub ExecuteAppAction(ByVal action As AppAction)
        ' The PC tree's selection wins; the flash tree's selection is used only when the PC tree
        ' has none, and either may leave selNode as Nothing.
        Dim selNode As TreeNode = tvPcConfig.SelectedNode
        If selNode Is Nothing Then selNode = tvFlashConfig.SelectedNode

        Select Case action
            Case AppAction.FileRefresh
                InitTreeview()
                setConditionals(Nothing, True)

            Case AppAction.FileRemove
                GplRemoveConfiguration()
                ' The selection is read again after the removal instead of reusing selNode, which
                ' may point at the removed node.
                setConditionals(tvPcConfig.SelectedNode, True)

            Case AppAction.FileDownload
                DownloadConfigurations()

            Case AppAction.FileUpdatePadDef
                GPLUpdateDefinitions()

            Case AppAction.FileSetProjectPath
                FolderBrowserDialog1.Description = "Select new project path"
                FolderBrowserDialog1.SelectedPath = PCProjectPath
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    PCProjectPath = FolderBrowserDialog1.SelectedPath
                    ' The new path goes into the history before the tree is rebuilt, and listeners
                    ' get the updated history only after the rebuild.
                    UpdateHistoryIndex(PCProjectPath)
                    InitTreeview()
                    RaiseEvent PlHistory(PCProjectPath, PcProjectHistory)
                End If

            Case AppAction.FileSetProjectPathHistory
                ' The history item has already set PCProjectPath.
                InitTreeview()

            Case AppAction.FileImportMotor
                ImportMotor(selNode)

            Case AppAction.FileExportMotor
                ExportMotor(selNode)

            Case AppAction.FileSaveConfiguration
                If selNode IsNot Nothing AndAlso TypeOf selNode.Tag Is TvTagID Then
                    GPLSaveConfiguration(selNode)
                    ' After saving, every node under the same root is refreshed so the saved state
                    ' shows throughout that branch.
                    UpdateAllFromRootOf(selNode)
                End If

            ' One branch serves three actions. A RemoteConfig controller is copied from flash
            ' unless the action is MemorySaveFlash, and any other controller is copied from the PC
            ' unless the action is MemorySavePC. For example, MemorySavePC on a PC controller does
            ' nothing, while FileCopyConfiguration copies in whichever direction the source calls
            ' for.
            Case AppAction.FileCopyConfiguration, AppAction.MemorySaveFlash, AppAction.MemorySavePC
                If selNode Is Nothing OrElse Not TypeOf selNode.Tag Is TvTagID Then Exit Sub
                Dim TagObject As TvTagID = CType(selNode.Tag, TvTagID)
                If TagObject.NodeType <> NodeType.Controller Then Exit Sub
                If TagObject.ResourceType = ProjectModuleMain.Resource.RemoteConfig Then
                    If action <> AppAction.MemorySaveFlash Then copyConfigFromFlash(TagObject)
                ElseIf action <> AppAction.MemorySavePC Then
                    copyConfigFromPC(TagObject)
                End If

        End Select
    End Sub

    ''' <summary>The motor of a motor node, or Nothing.</summary>
    Private Function NodeMotor(ByVal node As TreeNode) As MotorDef
        ' Robots are matched by RobotNum and then motors by MotorNumber. The first match is
        ' returned.
        If node Is Nothing OrElse Not TypeOf node.Tag Is TvTagID Then Return Nothing
        Dim TagObject As TvTagID = CType(node.Tag, TvTagID)
        If TagObject.NodeType <> NodeType.Motor Then Return Nothing
        For Each oRobot As RobotDef In TagObject.Controller.RobotPacArray
            If oRobot.RobotNum = TagObject.RobNum Then
                For Each oMotor As MotorDef In oRobot.MotorPacArray
                    If oMotor.MotorNumber = TagObject.MotorNum Then Return oMotor
                Next
            End If
        Next
        Return Nothing
    End Function

    Private Function MotorLibraryPath() As String
        ' PcAppLibDir is joined without a separator, so it must already end with one.
        Return PcAppLibDir & "Library\MotorDefinitions\"
    End Function

    ''' <summary>Takes the values of a motor definition file (.mdef) into the selected motor.</summary>
    Private Sub ImportMotor(ByVal node As TreeNode)
        Dim motor As MotorDef = NodeMotor(node)
        If motor Is Nothing Then Exit Sub
        OpenFileDialog1.Filter = "Motor Definition (*.mdef)|*.mdef|All Documents (*.*)|*.*"
        OpenFileDialog1.InitialDirectory = MotorLibraryPath()
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim data As String = ""
        ' If the file text is empty or holds no entry, DecodeData returns False and the error
        ' below is shown.
        GetFile(ProjectModuleMain.Resource.PClocal, OpenFileDialog1.FileName, data)
        Dim mdef As New PacFileObject
        If Not mdef.DecodeData(data) Then
            MessageBox.Show("The file is not a motor definition.", "Import Motor Definition", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Only the IDs the motor holds are taken; the file's other IDs are left out.
        For Each did As DataID In motor.MotorPAC.DataIDs
            Dim code As Integer
            ' GetPdbNumS yields only value 0 of the file's ID. code stays non-negative only when
            ' that ID exists there and has a value 0, and in that case the motor's whole IdData is
            ' replaced by that single value.
            Dim value As String = mdef.GetPdbNumS(did.DataID, 0, code)
            If code >= 0 Then did.IdData = value
        Next
        ' The motor is flagged as changed, its tree branch is refreshed, and listeners are handed
        ' the motor so they can show the imported values.
        motor.IsModified = True
        UpdateAllFromRootOf(node)
        RaiseEvent PlObjectSelected(motor)
    End Sub

    ''' <summary>Writes the selected motor, with a description the user gives, to a .mdef file.</summary>
    Private Sub ExportMotor(ByVal node As TreeNode)
        Dim motor As MotorDef = NodeMotor(node)
        If motor Is Nothing Then Exit Sub
        Dim code As Integer
        Dim dlg As New dlgInputDesc
        ' ID -1000 holds the description, and its "|" separators are shown in the dialog as line
        ' breaks. If the motor has no -1000 entry, the dialog starts empty and SetPdbNumS stores
        ' nothing.
        dlg.GplMotorInformation = motor.MotorPAC.GetPdbNumSArray(-1000, 0, code).Replace("|", vbCrLf)
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        motor.MotorPAC.SetPdbNumS(-1000, 0, dlg.GplMotorInformation)
        dlg.Dispose()

        SaveFileDialog1.Filter = "Motor Definition (*.mdef)|*.mdef"
        SaveFileDialog1.InitialDirectory = MotorLibraryPath()
        SaveFileDialog1.FileName = motor.MotorName & ".mdef"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim sFile As String = SaveFileDialog1.FileName
        ' The folder is passed with a trailing separator and the file name separately. A motor
        ' file is no robot file, so EncodeData gets Nothing.
        GPLSaveFiles(ProjectModuleMain.Resource.PClocal, Path.GetDirectoryName(sFile) & Path.DirectorySeparatorChar, _
            Path.GetFileName(sFile), motor.MotorPAC.EncodeData(Nothing))
    End Sub

    ''' <summary>
    ''' Lists the configuration archives (pac_*.zip) of the download site, and unpacks each one
    ''' chosen into a folder of the same name under the PC library path. The site is the
    ''' preference RemoteFtpLibrary when set.
    ''' </summary>
    Private Sub DownloadConfigurations()
        ' Only names that start with "pac_" and end in ".zip" are offered, for example
        ' pac_arm.zip.
        Dim dlg As New dlgFtpDirectory("/", "^pac_.*\.zip$")
        If GCUPreferences.RemoteFtpLibrary.Length > 0 Then dlg.address = GCUPreferences.RemoteFtpLibrary
        If dlg.ShowDialog(Me) = DialogResult.OK AndAlso dlg.Result IsNot Nothing Then
            For Each name As String In dlg.Result
                ' Each archive is downloaded into the project folder and unpacked into a sibling
                ' folder named without ".zip", so pac_arm.zip becomes pac_arm.
                Dim zipPath As String = Path.Combine(PCProjectPath, name)
                dlg.GetFile(zipPath, name)
                ' If a download leaves no file, that archive is skipped without a message.
                If Not File.Exists(zipPath) Then Continue For
                Try
                    ' ExtractToDirectory throws when a file it would write already exists. The
                    ' archive is then kept because the delete is skipped, the error is shown, and
                    ' the loop goes on to the next archive.
                    ZipFile.ExtractToDirectory(zipPath, Path.Combine(PCProjectPath, Path.GetFileNameWithoutExtension(name)))
                    File.Delete(zipPath)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Download Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
            ' The tree is rebuilt once, after all chosen archives have been handled.
            InitTreeview()
        End If
        dlg.Dispose()
    End Sub

End Class
