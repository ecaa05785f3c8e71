' Handles the main form's events for connection, layout, project start, debugging and window
' management, and forwards most menu and toolbar clicks to ExecuteAppAction or ExecuteDebugAction.
' The docking manager DWM is the shared hub. Layouts are loaded at start and saved on close, and
' its LayoutLoaded event initializes every tool window. GetToolWindowChild hands back the form's
' panel controls by key, and document keys are told apart by their first character. StartProject
' runs its steps in order: stop idle threads, save edited memory files, compile, then run under
' the debugger or freely. GPLTrackList is shared state: SaveAllMemory clears its modified flags,
' and closing a document removes that document's entry.
Imports System.ComponentModel
Imports System.Threading
Imports DalreVan
Imports TcpGplEdit
Imports Pftp
Imports Pproject
Imports GDSCommon

Partial Public Class pEdit
    Inherits System.Windows.Forms.Form

    'ToolWindow Controls

    Private Sub GPLDebugEvalEvent(ByVal EvalItem As String, ByVal mode As Integer, ByVal SwitchArg As String, ByRef EvalResults As String, ByRef Stt As Integer)

        ' GetSelectedName reduces the combo entry to a bare thread name, and an empty result is
        ' what the check below treats as not being in debug mode.
        Dim ThreadName As String = GetSelectedName(cbThreads.SelectedItem)
        Dim objVar As TcpGplEdit.Communications.VariableObj
        objVar = New TcpGplEdit.Communications.VariableObj
        ' Stt is 0 for success and is set to -1 only when no thread is selected; a failing status
        ' from the controller still leaves it at 0 and returns the status description in
        ' EvalResults instead.
        Stt = 0
        If ThreadName.Length = 0 Then
            EvalResults = "Must be in debug mode with a thread selected before" & vbNewLine
            EvalResults = EvalResults & "evaluations work."
            Stt = -1
        Else

            ' Evaluates the expression in the context of the selected thread; the third argument
            ' is always 0 here and SwitchArg is passed on unchanged.
            objVar = gComm.VariableShow(ThreadName, EvalItem, 0, SwitchArg)
            If objVar.objStatusCode >= 0 Then
                Dim b As Int32
                Dim RetVal As String = ""
                ' The value comes back as an array of pieces that are joined in order, skipping
                ' Nothing entries, and each piece goes through CheckForInvalidChar with the
                ' caller's mode; for pieces "a", Nothing, "b" the result is the checked "a"
                ' followed by the checked "b".
                For b = 0 To objVar.objVariableValue.Length - 1
                    If objVar.objVariableValue(b) Is Nothing Then
                    Else
                        RetVal = RetVal + Me.CheckForInvalidChar(objVar.objVariableValue(b), mode, False)
                    End If
                Next
                EvalResults = RetVal
            Else
                ' A negative status code makes the controller's description the evaluation text.
                EvalResults = objVar.objStatusDesc
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both open-at handlers route to debugOpenDebugger; the thread variant then also selects the
    ''' thread.
    ''' </summary>
    Private Sub plOpenFileAtEvent(ByVal ProjectName As String, ByVal FileName As String, ByVal FileLine As Integer)
        Me.debugOpenDebugger(ProjectName, FileName, FileLine)
    End Sub
    Private Sub plOpenThreadAtEvent(ByVal ProjectName As String, ByVal FileName As String, ByVal FileLine As Integer, ByVal ThreadName As String)
        Me.debugOpenDebugger(ProjectName, FileName, FileLine)

        ' Selection happens after the debugger opens; the name match ignores case, and a name not
        ' in the list selects nothing and leaves the combo white.
        SelectComboBoxName(cbThreads, ThreadName)

    End Sub

    ''' <summary>
    ''' True opens the web dialog through the same handler as its menu item, with Nothing as the
    ''' sender; False closes it only when it reports itself active.
    ''' </summary>
    Private Sub PlPromptActiveEvent(ByVal isActive As Boolean)
        Dim ret As Object = Nothing
        Dim e As New EventArgs
        If isActive = True Then
            WebDialogMenuItem_Click(ret, e)
        Else
            If Me.webDialog.isActive = True Then
                Me.webDialog.dlgWebDialogClose()
            End If
        End If
    End Sub

    Private Sub fileConnectMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fileConnectMenuItem.Click

        ' One dialog instance is reused across loop passes, so it is shown again after preferences
        ' or a failed connect.
        Dim connect As dlgConnect = New dlgConnect
        connect.Owner = Me
        Dim Result As System.Windows.Forms.DialogResult

        ' Loops until the user cancels or a connect succeeds: Yes tries to connect and leaves only
        ' if GPLCOMM is active afterwards, OK opens preferences and then shows the dialog again,
        ' and any other result leaves.
        While True
            ' The connection flag and IP address are refreshed before each showing, so the dialog
            ' reflects a failed connect or an address changed in preferences.
            GDSCommon.IsConnected = GPLCOMM.IsActive
            connect.GPLIpAddress = GDSCommon.IpAddress
            Result = connect.ShowDialog
            Select Case Result
                Case Windows.Forms.DialogResult.Yes
                    ExecuteAppAction(AppAction.FileConnect)
                    If GPLCOMM.IsActive = True Then
                        Exit While
                    End If
                Case Windows.Forms.DialogResult.OK
                    ExecuteAppAction(AppAction.FilePreferences)
                Case Else
                    Exit While
            End Select
        End While
        ' Runs after every exit from the loop, so the debug toolbar matches the final connection
        ' state.
        Me.UpdateDebugToolBar()

    End Sub

    Private Sub fileDisconnectMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fileDisconnectMenuItem.Click
        'Disconnection from the GPL Robot.
        ExecuteAppAction(AppAction.FileDisconnect)
        Me.UpdateDebugToolBar()

    End Sub

    ''' <summary>
    ''' Load errors are shown in a message box rather than thrown to the caller.
    ''' </summary>
    Private Sub LoadLayout(ByVal PathFile As String)
        Try
            Me.DWM.LoadLayoutFromFile(PathFile)
        Catch err As Exception
            MessageBox.Show(err.Message, "Failed Loading Layout", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub pEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' set window size, here after the form's autoscaling, which would scale it again.
        ' A stored width of 300 or less, including 0 when none was saved, falls back to the
        ' default size. The height is never checked on its own.
        If (WinLastWidth > 300) Then
            Width = WinLastWidth
            Height = WinLastHeight
        Else
            Width = WinDefWidth
            Height = WinDefHeight
        End If
        ' WinIgnoreSize stays set during the size assignments above and is cleared only after
        ' them.
        WinIgnoreSize = False

        Me.TimerSplash.Enabled = True  'Splash Delay

        Try

            ' Tries the last saved layout first; if that load throws, the default layout is tried,
            ' and an error is shown only when both fail.
            Dim FileP As String = GPLAppPath & GPLlayoutFolder & GPLLayoutLast
            Me.DWM.LoadLayoutFromFile(FileP)

        Catch err11 As Exception
            Try
                Dim FileP As String = GPLAppPath & GPLlayoutFolder & GPLlayoutDefault
                Me.DWM.LoadLayoutFromFile(FileP)

            Catch err1 As Exception
                ' The message shown comes from the failure to load the last layout, not from the
                ' failure to load the default one.
                MessageBox.Show(err11.Message, "Failed Loading Layout", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Try
    End Sub

    Private Sub pEdit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' Layout and preferences are written only when GDE_Activated is nonzero, the same
            ' value that SetActivationState uses to lock the menus when it is 0.
            If GDE_Activated <> 0 Then
                Dim FileP As String = GPLAppPath & GPLlayoutFolder & GPLLayoutLast
                ' A layout that cannot be saved is reported, and closing goes on to the
                ' preferences and the editors' save check below.
                Try
                    Me.DWM.SaveLayoutToFile(FileP)
                Catch err1 As Exception
                    MessageBox.Show(err1.Message, "Failed Saving Layout", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                SavePreferences(FilePreferences)
            End If

            Dim Results As Boolean = False
            ' ClearAllEditors reports through its ByRef argument whether closing may go on; False
            ' cancels the close, and because the layout and preferences were already saved, only
            ' the disconnect and the thread shutdown are skipped.
            ClearAllEditors(Results)

            If Results = False Then
                e.Cancel = True
                Exit Sub
            End If

            If IsConnected = True Then GPLCOMM.DisConnect()

            ' InQuickInfoCancel is set before the hover thread is stopped and the wait begins.
            InQuickInfoCancel = True
            If EditSearchThread Is Nothing = False Then
                Try
                    ' Waits for EditSearchThread by polling every 100 ms while pumping window
                    ' messages; after more than 50 polls, about five seconds, the thread is
                    ' aborted and the wait ends.
                    Dim cnt As Int32 = 0
                    StopHoverThread()
                    Do Until EditSearchThread.IsAlive = False
                        Application.DoEvents()
                        Thread.Sleep(100)
                        cnt = cnt + 1
                        If cnt > 50 Then
                            EditSearchThread.Abort()
                            Exit Do
                        End If
                    Loop
                Catch ex As Exception

                End Try
            End If
        Catch err As Exception
        End Try
    End Sub

    Private Sub toolConfigMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolConfigMenuItem.Click
        Me.CreateWebBrowserDocument()
    End Sub

    Private Sub fileSetIpMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fileSetIpMenuItem.Click
        ExecuteAppAction(AppAction.FileSetIp)
    End Sub

    Private Sub DWM_DocumentWindowClosed(ByVal sender As Object, ByVal e As ActiproSoftware.DockableWindow.DWDocumentWindowEventArgs) Handles DWM.DocumentWindowClosed


    End Sub

    Private Sub helpContentsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles helpContentsMenuItem.Click
        ExecuteAppAction(AppAction.HelpContents)
    End Sub

    Private Sub FilePreferecesMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferecnesMenuItem.Click
        ExecuteAppAction(AppAction.FilePreferences)
    End Sub

    ''' <summary>
    ''' CompileOnly stops after the compile report, while Break starts the project under the
    ''' debugger and selects its thread; a project's thread carries the project's name, which is how
    ''' the checks below find it.
    ''' </summary>
    Private Sub StartProject(ByVal CompileOnly As Boolean, ByVal Break As Boolean)
        'Starts the project.
        Try
            Dim ThreadName As String
            Dim ProjName As String = GetSelectedName(cbLoadedProject.SelectedItem)
            ' Both a Nothing and an empty project name show the same error and leave without
            ' refreshing the project list.
            If ProjName Is Nothing Then
                MessageBox.Show("No project has been selected", "Project Selection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf ProjName.Length = 0 Then
                MessageBox.Show("No project has been selected", "Project Selection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf ProjName.Length > 0 Then

                ThreadName = GetSelectedName(cbThreads.SelectedItem)
                Dim Proj As String = GetSelectedName(cbLoadedProject.SelectedItem)
                'check first for a thread of this project that is not idle
                If ThreadName.Length > 0 And (ThreadName.ToLower = Proj.ToLower) Then
                    Dim Thread As TcpGplEdit.Communications.ThreadStatusObj = GetThreadObject(False, ThreadName)
                    If Thread.objThreadState <> TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Idle Then
                        ExecuteDebugAction(debugAction.debugContinue)
                        Exit Sub
                    End If
                End If

                'stops all idle
                Dim ThreadName2() As String = Nothing
                Dim State() As TcpGplEdit.Communications.ThreadStatusObj.ThreadState = Nothing
                ' GetThreadList fills two parallel arrays of names and states; a Nothing name
                ' marks the end of the valid entries, and every idle thread before it is stopped.
                Me.GetThreadList(ThreadName2, State)
                Dim x As Int32
                If ThreadName2 Is Nothing = False Then
                    For x = 0 To ThreadName2.Length - 1
                        If ThreadName2(x) Is Nothing Then Exit For
                        If State(x) = TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Idle Then
                            GPLCOMM.ThreadStop(ThreadName2(x))
                        End If
                    Next
                End If
                ' Modified files whose origin is memory are saved before compiling, so the compile
                ' uses the current editor text.
                Me.SaveAllMemory()

                'Compiles the project.
                Dim cmdStat As New TcpGplEdit.Communications.CmdStatus
                cmdStat = GPLCOMM.CompileProject(ProjName)
                Dim Msg As String = "Compile Project: " & ProjName & vbNewLine
                Msg = Msg & cmdStat.objResults & vbNewLine
                Msg = Msg & "Status: " & cmdStat.objStatusCode & ":" & cmdStat.objStatusDesc & vbNewLine

                ' Output events are cleared before the compile report is posted, and the whole
                ' status object is passed to the output panel's GPLCompilerError.
                GPLCOMM.ClearOutputEvents()
                plPostInformationEvent(Msg, True, True)
                Me.plOutput.GPLCompilerError(cmdStat)
                ' DoEvents lets the form repaint the report before the run call.
                Application.DoEvents()

                ' Runs only after a compile with status 0 and never in compile-only mode.
                If cmdStat.objStatusCode = 0 And CompileOnly = False Then
                    If Break = True Then
                        Me.UpdateDebugToolBar()
                        ' The debug run names the thread after the project and passes
                        ' GPLBreakOnException; after it, thread info and the thread list are
                        ' refreshed, and the new thread is selected and shown in the debugger.
                        cmdStat = GPLCOMM.RunProject(ProjName, ProjName, True, True, 0, False, GPLBreakOnException)
                        Me.GetThreadInfo(True)
                        Me.UpdateThreadList(False)
                        SelectComboBoxName(cbThreads, GetSelectedName(cbLoadedProject.SelectedItem))
                        Me.debugUpdateDebugger(GetSelectedName(cbLoadedProject.SelectedItem))
                    Else
                        cmdStat = GPLCOMM.RunProject(ProjName, GPLBreakOnException)
                    End If

                    ' For both run paths the report names the project as the thread.
                    Msg = "Start Project: " & ProjName & vbNewLine
                    Msg = Msg & "Thread: " & ProjName & vbNewLine
                    Msg = Msg & cmdStat.objResults & vbNewLine
                    Msg = Msg & "Status: " & cmdStat.objStatusCode & ":" & cmdStat.objStatusDesc & vbNewLine
                    plPostInformationEvent(Msg, False, True)
                End If

            End If
            ' The project list is refreshed on every path past the selection checks, including a
            ' failed compile; the early exits above skip it.
            Me.UpdateProjectList()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Project Start Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only tracked items that are both modified and of memory origin are saved; each one is
    ''' matched to its open document by key, and after saving, its modified flag and window title
    ''' are reset.
    ''' </summary>
    Private Sub SaveAllMemory()
        Dim trackItem As GPLTrackItem
        Dim doc As ActiproSoftware.DockableWindow.DWDocumentWindow
        For Each trackItem In GPLTrackList
            If trackItem.IsModified = True And trackItem.OriginIs = Resource.CFileMemory Then
                Dim itm As String = trackItem.TagName
                For Each doc In Me.DWM.Documents
                    If doc.Key = itm Then
                        ' The first character of the key decides how the text is read: a "t" key
                        ' holds a motion-object editor indexed by the file name, while editor keys
                        ' yield the syntax editor text and use the UTF-8 BOM preference.
                        Dim docType As String = doc.Key.Substring(0, 1)
                        Dim Buffer As String = ""
                        Dim IsUTF8 As Boolean = False
                        Select Case docType
                            Case "t"
                                Dim oEdit As GplMotionObjectEdit
                                oEdit = doc.Child
                                ' For a file named "abc.gpo" the index is "abc"; with several
                                ' dots, only the text before the first dot is kept.
                                Dim name As String = trackItem.FileName.Split(".")(0)
                                Buffer = oEdit(name)
                            Case EPrefix, EPrefixProtect
                                Dim edit As GEdit
                                edit = doc.Child
                                Buffer = edit.SyntaxEditor1.Document.Text
                                IsUTF8 = SaveWithUTF8BOM
                        End Select
                        ' A key with any other prefix reaches this call with an empty buffer and
                        ' IsUTF8 False.
                        Me.plProject.GPLSaveFiles(trackItem.OriginIs, trackItem.Path, "", Buffer, IsUTF8)
                        trackItem.IsModified = False
                        doc.Text = trackItem.FileName
                        Exit For
                    End If
                Next
            End If
        Next
        Me.UpdateStatusBar()
    End Sub

    ''' <summary>
    ''' Matches entries by bare name without case, then colors the combo by the text after the first
    ''' hyphen; for example, "main - Paused" splits to " Paused" and gives yellow.
    ''' </summary>
    Private Sub SelectComboBoxName(ByVal Combo As ComboBox, ByVal Name As String)
        ' The color is reset first, so no match, or an entry without a hyphen, leaves the combo
        ' white.
        Combo.BackColor = System.Drawing.Color.White
        Dim x As Int32
        For x = 0 To Combo.Items.Count - 1
            Dim Item As String = GetSelectedName(Combo.Items.Item(x))
            If Item.ToLower = Name.ToLower Then
                Combo.SelectedItem = Combo.Items.Item(x)

                Dim vals() As String = Split(Combo.Items.Item(x), "-")
                If vals.Length > 1 Then
                    Select Case vals(1).Trim.ToLower
                        Case "running"
                            Combo.BackColor = System.Drawing.Color.LightGreen
                        Case "threaderror"
                            Combo.BackColor = System.Drawing.Color.Red
                        Case "paused"
                            Combo.BackColor = System.Drawing.Color.Yellow
                        Case "idle"
                            Combo.BackColor = System.Drawing.Color.White
                        Case Else
                            Combo.BackColor = System.Drawing.Color.White
                    End Select
                End If
                Exit For
            End If
        Next
    End Sub

    Private Sub toolThreadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolThreadMenuItem.Click
        twInitialize(twType.Threads, True)
    End Sub

    Private Sub cbLoadedProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLoadedProject.SelectedIndexChanged
        ' Start is enabled only while connected.
        If GDSCommon.IsConnected = True Then

            Dim ProjName As String = cbLoadedProject.SelectedItem
            debugStart.Enabled = True
        Else
            debugStart.Enabled = False

        End If
        UpdateProjectStatus()

    End Sub

    Private Sub UpdateProjectStatus()
    End Sub

    Private Sub cbLoadedProject_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbLoadedProject.MouseDown

    End Sub

    Private Sub cbLoadedProject_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLoadedProject.DropDown

        ' The project list is reloaded each time the drop-down opens, and the highlight color is
        ' cleared.
        Me.UpdateProjectList()
        cbLoadedProject.BackColor = Color.White

    End Sub

    Private Sub tbDebug_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbDebug.ButtonClick
        ' Each toolbar button's Tag holds the name of a debugAction member; Parse throws if a tag
        ' names none.
        Dim tbAction As debugAction = System.Enum.Parse(GetType(debugAction), e.Button.Tag.ToString)
        ExecuteDebugAction(tbAction)
    End Sub

    Private Sub debugToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugToggle.Click, debugToggleBreakMenuItem.Click
        ExecuteAppAction(AppAction.debugToggleBreakpoint)
    End Sub

    Private Sub debugClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugClearAll.Click, debugClearBreakMenuItem.Click
        ExecuteAppAction(AppAction.debugClearAll)
    End Sub

    Private Sub TimerAutoRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAutoRefresh.Tick
        ' Polls only while the debug toolbar is visible and auto refresh is on.
        If Me.tbDebug.Visible = True And GPLDebugRefresh = True Then
            Dim cboVal As String = Me.cbThreads.SelectedItem

            If cboVal IsNot Nothing AndAlso cboVal.Length > 0 Then
                ' The test is on the whole entry text without case, so a running state matches,
                ' and so does a thread name that contains "run".
                If InStr(cboVal.ToLower, "run") > 0 Then
                    Dim ThreadName As String = ""
                    ThreadName = GetSelectedName(cboVal)
                    Me.GetThreadInfo(True)
                    Me.debugUpdateDebugger(ThreadName)
                End If
            End If
        End If

    End Sub

    Private Sub debugStepOutMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugStepOutMenuItem.Click
        ExecuteDebugAction(debugAction.debugStepOut)
    End Sub

    Private Sub toolStackMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolStackMenuItem.Click
        twInitialize(twType.Stack, True)
    End Sub

    Private Sub toolRobotControlMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolRobotControlMenuItem.Click
        twInitialize(twType.Robot, True)
    End Sub

    Private Sub DWM_DocumentWindowClosing(ByVal sender As Object, ByVal e As ActiproSoftware.DockableWindow.DWDocumentWindowEventArgs) Handles DWM.DocumentWindowClosing
        ' The prefix and the tracked item removed are both taken from the closing window.
        Dim docType As String = e.DocumentWindow.Key.Substring(0, 1)
        Select Case docType
            ' Editor and motion-object windows drop their tracking entry; the loop exits right
            ' after Remove, so the For Each never continues over the changed list.
            Case EPrefix, EPrefixProtect
                'let RestoreGPLFromControl routine do other stuff
                fileInfoPanel.Text = ""
                fileInfoPanel.Icon = Nothing
                Dim item As String = e.DocumentWindow.Key
                Dim itm As GPLTrackItem
                For Each itm In GPLTrackList
                    If itm.TagName = item Then
                        GPLTrackList.Remove(itm)
                        Exit For
                    End If
                Next
            Case "t"
                fileInfoPanel.Text = ""
                fileInfoPanel.Icon = Nothing
                Dim item As String = e.DocumentWindow.Key
                Dim itm As GPLTrackItem
                For Each itm In GPLTrackList
                    If itm.TagName = item Then
                        GPLTrackList.Remove(itm)
                        Exit For
                    End If
                Next
            ' For web documents, the first WebBrowser among the child's direct controls is found
            ' by full type name and disposed, and DoEvents lets the disposal be processed.
            Case "w", "h"
                'web document
                Try
                    Dim c As Control
                    For Each c In e.DocumentWindow.Child.Controls
                        If c.GetType().FullName.ToLower = "system.windows.forms.webbrowser" Then
                            c.Dispose()
                            Application.DoEvents()
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    MessageBox.Show("An error occured while trying to close the Web Interface. " & ex.Message, "Error Closing Web Interface", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

        End Select
    End Sub


    Private Sub DWM_DocumentContainerCloseButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DWM.DocumentContainerCloseButtonClicked
        ' The decision uses the active document rather than a specific closing window; for editor
        ' and motion windows it prompts to save when GPLTrackCurrent is modified, and the close is
        ' not cancelled here.
        Dim docType As String = DWM.ActiveDocument.Key.Substring(0, 1)
        Select Case docType
            Case EPrefix, EPrefixProtect, "t"
                'let RestoreGPLFromControl routine do other stuff
                If Globals.GPLTrackCurrent.IsModified = True Then
                    ExecuteAppAction(AppAction.FileSavePrompt)
                End If

            Case "w", "h"
                'web document
        End Select
    End Sub

    Private Sub DWM_ToolWindowDeactivated(ByVal sender As Object, ByVal e As ActiproSoftware.DockableWindow.DWToolWindowEventArgs) Handles DWM.ToolWindowDeactivated
        ' Activation and deactivation both pass the tool window key to PlActivateControl, with
        ' only the flag differing.
        PlActivateControl(e.ToolWindow.Key, False)
    End Sub

    ''' <summary>
    ''' Known keys return the form's existing panel fields, so every layout load gets the same
    ''' instances; an unknown key gets a label that names the key.
    ''' </summary>
    Private Sub DWM_GetToolWindowChild(ByVal sender As Object, ByVal e As ActiproSoftware.DockableWindow.DWGetChildEventArgs) Handles DWM.GetToolWindowChild
        Select Case e.Key
            Case "ControlResource"
                e.Control = Me.plFileManager
            Case "ControlProject"
                e.Control = Me.plProject
            Case "ControlOutput"
                e.Control = Me.plOutput
            Case "ControlThreads"
                e.Control = Me.plThreads
            Case "ControlConsole"
                e.Control = Me.plConsole
            Case "ControlPendant"
                e.Control = Me.plPendant
            Case "ControlObjectBrowser"
                e.Control = plObjectBrowser
            Case "ControlStack"
                e.Control = Me.plStack
            Case "ControlRobot"
                e.Control = Me.plRobotControl
            Case Else
                ' If no child control, generate dummy control.
                Dim label As New Label
                label.BackColor = SystemColors.Window
                label.ForeColor = SystemColors.WindowText
                label.Text = "No child control found for selected toolwindow '" & e.Key & "'."
                e.Control = label
        End Select


    End Sub

    Private Sub DWM_LayoutLoaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles DWM.LayoutLoaded
        ' Runs after every layout load, from start-up or from the default-layout item, with False
        ' as the second argument where the menu items pass True; an exception is written to the
        ' console and skips the remaining initializations.
        Try
            twInitialize(twType.FTP, False)
            twInitialize(twType.Output, False)
            twInitialize(twType.ProjectManager, False)
            twInitialize(twType.Threads, False)
            twInitialize(twType.Console, False)
            twInitialize(twType.Pendant, False)
            twInitialize(twType.ObjectBrowser, False)
            twInitialize(twType.Stack, False)
            twInitialize(twType.Robot, False)
        Catch err As Exception
            System.Console.WriteLine("Layout Loading Error " & err.Message)
        End Try
    End Sub

    Private Sub DWM_ToolWindowActivated(ByVal sender As Object, ByVal e As ActiproSoftware.DockableWindow.DWToolWindowEventArgs) Handles DWM.ToolWindowActivated
        PlActivateControl(e.ToolWindow.Key, True)
    End Sub

    Private Sub toolBar_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolBar.SizeChanged
        ' Resizing or releasing the mouse on the toolbar both re-run InitToolbar(False).
        Call InitToolbar(False)
    End Sub

    Private Sub toolBar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles toolBar.MouseUp
        Call InitToolbar(False)
    End Sub

    Private Sub cmDebugCompileOnlyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDebugCompileOnlyMenuItem.Click
        ExecuteAppAction(AppAction.debugCompile)
    End Sub

    Private Sub cmDebugStopAllMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDebugStopAllMenuItem.Click
        ExecuteDebugAction(debugAction.debugStop)
    End Sub

    Private Sub debugStopAllMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugStopAllMenuItem.Click
        ExecuteDebugAction(debugAction.debugStop)
    End Sub

    Private Sub FileImportProjectMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileImportProjectMenuItem.Click
        ExecuteAppAction(AppAction.FileImportProject)
    End Sub

    Private Sub FileExportProjectMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileExportProjectMenuItem.Click
        ExecuteAppAction(AppAction.FileExportProject)
    End Sub

    Private Sub toolLoadDefaultLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolLoadDefaultLayout.Click
        ' The form size is reset to the defaults before the default layout loads.
        Me.Width = WinDefWidth
        Me.Height = WinDefHeight
        LoadLayout(GPLAppPath & GPLlayoutFolder & GPLlayoutDefault)
    End Sub

    Private Sub helpProductActivationMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles helpProductActivationMenuItem.Click
        ' dlgRegister and LKey receive the same arguments, and SetActivationState runs after the
        ' dialog closes, so the menus follow the new state.
        Dim Lock() As Integer = {1}
        Dim frmNtfrm As New License.dlgRegister(1, Lock)
        frmNtfrm.ShowDialog()
        SetActivationState()
    End Sub

    Private Sub SetActivationState()
        Dim Lock() As Integer = {1}
        Dim objLic As New License.LKey(1, Lock)
        ' GDS_RemainingTime sets GDE_Activated through its ByRef argument.
        objLic.GDS_RemainingTime(GDE_Activated, False)
        Select Case GDE_Activated
            Case -1
            Case 0
                ' At 0, every top menu and the toolbar are disabled and all tool windows are
                ' hidden, then only the help menu and the activation item are re-enabled; -1 and
                ' other values change nothing here.
                For Each mnu As MenuItem In mainMenu.MenuItems
                    mnu.Enabled = False
                Next
                toolBar.Enabled = False
                'Lets try shut them down.
                For Each twn As ActiproSoftware.DockableWindow.DWToolWindow In Me.DWM.ToolWindows
                    twn.Hide()
                Next
                helpMenuItem.Enabled = True
                helpProductActivationMenuItem.Enabled = True
            Case Else
                'There is remainning time left.
        End Select

    End Sub

    Private Sub gComm_GplLogRecieveMessage(ByVal Message As String) Handles gComm.GplLogRecieveMessage
        Try
            ' Received messages are logged with a "<-, " prefix and sent ones with "->, "; a write
            ' failure is reported and sets LogComEnabled to False.
            LogMessageToFile(LogFileName, "<-, " & Message)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "Logging Disabled", "Error logging data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogComEnabled = False
        End Try
    End Sub

    Private Sub gComm_GplLogSendMessage(ByVal Message As String) Handles gComm.GplLogSendMessage
        Try
            LogMessageToFile(LogFileName, "->, " & Message)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "Logging Disabled", "Error logging data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogComEnabled = False
        End Try
    End Sub


End Class
