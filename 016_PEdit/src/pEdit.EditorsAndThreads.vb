' Connects to and disconnects from the controller, closes or saves the editor windows listed in
' GPLTrackList, and keeps the project and thread drop-downs and the debug toolbar in step with the
' controller's threads. InitConnections reads the controller version first and then refills the
' shared thread cache, because GetThreadInfo chooses its query by that version. UpdateProjectList,
' UpdateThreadList and GetSelectedState only read that cache, so they show thread states from the
' last refresh. UpdateProjectList ends by calling UpdateThreadList, which ends by calling
' UpdateDebugToolBar. The IsConnected flag decides what each routine does.
Imports EnterpriseDT.Net.Ftp
Imports TcpGplEdit
Imports GDSCommon
Imports ActiproSoftware.DockableWindow

''' <summary>
''' Main class for PEdit
''' </summary>
''' <remarks></remarks>
Partial Public Class pEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works from the IsConnected value already set by the caller: True means connect, False means
    ''' disconnect. If a connect attempt fails, IsConnected is set back to False. If the user
    ''' cancels the disconnect, it is set back to True.
    ''' </summary>
    Private Sub InitConnections()

        ' Initiate an actual connection to the controller.
        '
        ' If form level global connected is true
        '   then create connection and bind events
        '   else close the online editors and close down the connection
        '

        Dim DisconnectOkay As Boolean
        ' Always True, so the ElseIf below is the same as testing that the connection is up.
        Dim ConnectedFlag As Boolean = True
        Dim dlgS As New DalreVan.dlgStatus
        Dim aTool As ActiproSoftware.DockableWindow.DWToolWindow

        If IsConnected = True Then
            Try
                plOutput.GPLOutputAppend("Attempting to connect to controller: " & IpAddress & vbCrLf)

                dlgS.SetStatus = "Establishing connection to GPL." & vbCrLf & _
                    "Please Stand By ..."
                dlgS.Owner = Me
                dlgS.Show()
                ' Lets the status dialog paint before the blocking connect call runs.
                Application.DoEvents()

                ' The command channel must connect before anything else. If it does not, neither
                ' the FTP session nor the version and thread reads are attempted.
                If GPLCOMM.Connect(IpAddress, "1402") = True Then

                    evComm = GPLCOMM.ConnectEvent(IpAddress, Me)
                    GPLCOMM.KeepAlive = True

                    If UsePassiveFTP = True Then
                        GPLFTP.ConnectMode = FTPConnectMode.PASV
                    Else
                        GPLFTP.ConnectMode = FTPConnectMode.ACTIVE
                    End If

                    GPLFTP.RemoteHost = IpAddress
                    GPLFTP.Connect()
                    GPLFTP.Login("ftpuser", "<FTP_PASSWORD>")

                    ' GetThreadInfo branches on GPLControllerVersion, so the version is read
                    ' before the thread cache is refilled.
                    GetControllerVersion()
                    GetThreadInfo(True)

                    plOutput.GPLOutputAppend("Connected" & vbCrLf)

                    InitializeDialog()
                Else
                    'connect failure
                    plOutput.GPLOutputAppend("Connection Failed" & vbCrLf)
                    MessageBox.Show("The connection attempt has failed.  Please check the IP address and cable connection.", _
                        "Connection Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Resetting the flag makes the tool-window step below deactivate the active
                    ' online tools.
                    IsConnected = False
                End If 'connect

            Catch eX As Exception
                MessageBox.Show(eX.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                IsConnected = False
                Try
                    GPLCOMM.DisConnect()
                    GPLFTP.QuitImmediately()
                Catch
                End Try
            End Try
            ' Closes the status dialog on success, on a refused connection and after an exception.
            dlgS.Close()
        Else
            'disconnect
            Try
                ' DisconnectOkay is False only when the user pressed Cancel in a save prompt; in
                ' that case both connections stay open.
                ClearOnlineEditors(DisconnectOkay)
                If DisconnectOkay = True Then ' editors closed successfully
                    GPLCOMM.DisConnect()
                    GPLFTP.QuitImmediately()
                Else
                    MessageBox.Show("Disconnect Cancelled.", "Operation Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    IsConnected = True
                    ' Skips the tool-window loops, so the online tools keep their state, and goes
                    ' straight to the toolbar update.
                    GoTo UpdateTools
                End If
            Catch
                ' Reached if closing the editors throws. Both connections are then closed anyway,
                ' with any error ignored, while IsConnected stays False.
                MessageBox.Show("Critical Disconnect Error.", "Failure to properly close open editors.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Try
                    GPLCOMM.DisConnect()
                    GPLFTP.QuitImmediately()
                Catch ex As Exception

                End Try

            End Try
        End If ' connect / disconnect

        ' Only tool windows already marked Active are toggled. PlActivateControl receives each
        ' one's key with the new enabled state.
        If Not IsConnected Then ' disable all online window tools
            For Each aTool In DWM.ToolWindows
                If aTool.Active Then
                    PlActivateControl(aTool.Key, False)
                End If
            Next aTool
        ElseIf IsConnected = ConnectedFlag Then 'enable all toolwindows set active true
            For Each aTool In DWM.ToolWindows
                If aTool.Active Then
                    PlActivateControl(aTool.Key, True)
                End If
            Next aTool
        End If

' Every path ends here, so the Panic button always matches the final IsConnected value.
UpdateTools:
        UpdateToolbar()
    End Sub 'InitConnections

    ''' <summary>
    ''' Removes from GPLTrackList every item whose origin is controller memory or flash, and hides
    ''' its document window. Okay is True when the list is empty at the end of the walk. Okay is
    ''' False only if the user cancels a save prompt; items handled before the cancel are already
    ''' removed.
    ''' </summary>
    Private Sub ClearOnlineEditors(ByRef Okay As Boolean)

        ' go through list of open items stored on the controller and close them.

        Dim i As Integer = 0
        Dim GPLTrack As GPLTrackItem
        Dim done As Boolean
        Dim ThisDoc As DWDocumentWindow

        ' Starts pessimistic, so an exit on Cancel reports failure without a separate assignment.
        Okay = False
        done = False

        While Not done
            If GPLTrackList Is Nothing Then
                ' Nothing tracked - exit sub with Flag true
                Okay = True
                Exit Sub
            End If
            If GPLTrackList.Count = 0 Then
                ' Nothing tracked - exit sub with Flag true
                Okay = True
                Exit Sub
            End If

            ' After each removal, i returns to 0, so the list is scanned from the start again. For
            ' example, with [local A, flash B]: A is skipped (i becomes 1), B is removed, then the
            ' next pass skips A and ends with i equal to the count of 1.
            GPLTrack = CType(GPLTrackList.Item(0 + i), GPLTrackItem)

            ' Items from other origins stay in the list and are skipped by advancing i.
            If GPLTrack.OriginIs = Resource.CFileMemory Or GPLTrack.OriginIs = Resource.CFileFlash Then
                ' close editor , check to see if its modified and present a messagebox question to save changes ?
                '
                ' find the editor
                '   TRACK KEY
                Dim strKey As String = GPLTrack.TagName
                ' The tracked item's TagName is matched against each document window's Key. If no
                ' window matches, the loop runs out and the item is still removed at Exiter.
                For Each ThisDoc In DWM.Documents

                    If ThisDoc.Key = strKey Then ' its a match

                        If GPLTrack.IsModified = True Then ' display message box to file not saved and allow a save ?

                            Dim DR As DialogResult = MessageBox.Show("File: " & GPLTrack.FileName & " is not saved.  Would you like to save this first ?", _
                                    "Save File ?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If DR = Windows.Forms.DialogResult.Yes Then

                                Dim Dest As String
                                Dim objName As String
                                Dim objdot() As String
                                Dim utf8 As Boolean

                                ' The first character of the window key picks the editor type. "t"
                                ' is a motion object editor; EPrefix and EPrefixProtect are text
                                ' editors. Any other prefix saves an empty text.
                                Dest = ThisDoc.Key.Substring(0, 1)
                                objName = ""
                                utf8 = False

                                Select Case Dest

                                    Case "t"
                                        objectEditor = CType(ThisDoc.Child, GplMotionObjectEdit)
                                        objdot = GPLTrack.FileName.Split(CType(".", Char))
                                        ' The file name is cut at its first dot. For "arm.gpo" the
                                        ' default member is indexed with "arm", and the result is
                                        ' the text to save.
                                        objName = objectEditor(objdot(0))

                                    Case EPrefix, EPrefixProtect
                                        Dim e As GEdit = CType(ThisDoc.Child, GEdit)
                                        objName = e.SyntaxEditor1.Document.Text
                                        utf8 = SaveWithUTF8BOM
                                End Select
                                ' Saves with the item's origin code and path. For text editors,
                                ' the UTF-8 flag follows SaveWithUTF8BOM.
                                plProject.GPLSaveFiles(CInt(GPLTrack.OriginIs), GPLTrack.Path, "", objName, utf8)

                            End If ' yes
                            ' Choosing No skips the save and falls through, so the changes are
                            ' dropped when the window is hidden.
                            If DR = Windows.Forms.DialogResult.Cancel Then
                                Okay = False
                                Exit Sub
                            End If ' cancel
                        End If ' is modified

                        ' The modified flag is cleared after Yes or No, so the item is not
                        ' prompted about again.
                        GPLTrack.IsModified = False
                        ThisDoc.Hide()
                        GoTo Exiter
                    End If
                Next ThisDoc ' end for each item in open windows
' Reached both from a matched window and when no window matched.
Exiter:
                GPLTrackList.Remove(GPLTrack)

                ' GoTo NextPass skips the i += 1 below, so the next pass starts at index 0. If the
                ' list has just emptied, the increment runs and ends the loop.
                i = 0 ' start over from the beginning
                If GPLTrackList.Count > 0 Then
                    GoTo NextPass
                End If
            End If

            ' Only reached for an item that was not removed. The walk ends once i passes the last
            ' index.
            i += 1
            If i >= GPLTrackList.Count Then done = True
NextPass:
        End While
        Okay = True
    End Sub 'ClearOnlineEditors

    ''' <summary>
    ''' Works the same way as ClearOnlineEditors, but for tracked items of every origin. Each pass
    ''' removes the item at index 0, so the list empties one item at a time unless the user cancels.
    ''' The prompt shows the path instead of the file name.
    ''' </summary>
    Private Sub ClearAllEditors(ByRef Okay As Boolean)
        Dim i As Integer = 0
        Dim GPLTrack As GPLTrackItem
        Dim done As Boolean
        Dim ThisDoc As DWDocumentWindow

        Okay = False
        done = False

        While Not done
            If GPLTrackList Is Nothing Then
                ' Nothing tracked - exit sub with Flag true
                Okay = True
                Exit Sub
            End If
            If GPLTrackList.Count = 0 Then
                ' Nothing tracked - exit sub with Flag true
                Okay = True
                Exit Sub
            End If

            GPLTrack = CType(GPLTrackList.Item(0 + i), GPLTrackItem)

            ' Always true, so the origin filter used in ClearOnlineEditors does not apply here.
            If True Then
                ' close editor , check to see if its modified and present a messagebox question to save changes ?
                '
                ' find the editor
                '   TRACK KEY
                Dim strKey As String = GPLTrack.TagName
                For Each ThisDoc In DWM.Documents

                    If ThisDoc.Key = strKey Then ' its a match

                        If GPLTrack.IsModified = True Then ' display message box to file not saved and allow a save ?

                            Dim DR As DialogResult = MessageBox.Show("File: " & GPLTrack.Path & " is not saved.  Would you like to save this first ?", _
                                    "Save File ?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If DR = Windows.Forms.DialogResult.Yes Then

                                Dim Dest As String
                                Dim objName As String
                                Dim objdot() As String
                                Dim utf8 As Boolean

                                Dest = ThisDoc.Key.Substring(0, 1)
                                objName = ""
                                utf8 = False

                                Select Case Dest
                                    Case "t"
                                        objectEditor = CType(ThisDoc.Child, GplMotionObjectEdit)
                                        objdot = GPLTrack.FileName.Split(CType(".", Char))
                                        objName = objectEditor(objdot(0))
                                    Case EPrefix, EPrefixProtect
                                        Dim e As GEdit = CType(ThisDoc.Child, GEdit)
                                        objName = e.SyntaxEditor1.Document.Text
                                        utf8 = SaveWithUTF8BOM

                                End Select
                                plProject.GPLSaveFiles(CInt(GPLTrack.OriginIs), GPLTrack.Path, "", objName, utf8)

                            End If ' yes
                            If DR = Windows.Forms.DialogResult.Cancel Then
                                Okay = False
                                Exit Sub
                            End If ' cancel
                        End If ' is modified

                        GPLTrack.IsModified = False
                        ThisDoc.Hide()
                        GoTo Exiter
                    End If
                Next ThisDoc ' end for each item in open windows
Exiter:
                GPLTrackList.Remove(GPLTrack)

                i = 0 ' start over from the beginning
                If GPLTrackList.Count > 0 Then
                    GoTo NextPass
                End If
            End If

            i += 1
            ' Only reached after the list has emptied. i is then 1 and the count is 0, so the loop
            ' ends.
            If i > GPLTrackList.Count Then done = True
NextPass:
        End While
        Okay = True

    End Sub 'ClearAllEditors


    ''' <summary>
    ''' Offers to save each modified tracked window without closing it or removing it from
    ''' GPLTrackList. Cancel stops the walk and returns Okay False. A No answer leaves the item
    ''' marked modified.
    ''' </summary>
    Private Sub SaveAllEditors(ByRef Okay As Boolean)

        Dim i As Integer = 0
        Dim GPLTrack As GPLTrackItem
        Dim done As Boolean
        Dim ThisDoc As DWDocumentWindow

        Okay = False
        done = False

        If GPLTrackList Is Nothing Then
            ' Nothing tracked - exit sub with Flag true
            Okay = True
            Exit Sub
        End If
        If GPLTrackList.Count = 0 Then
            ' Nothing tracked - exit sub with Flag true
            Okay = True
            Exit Sub
        End If

        ' step thru the trackList 

        For Each GPLTrack In GPLTrackList
            ' check to see if the editor is modified and present a messagebox question to save changes ?
            '
            ' find the editor
            '   TRACK KEY
            Dim strKey As String = GPLTrack.TagName
            ' Only the first window whose key matches is handled; Exit For then moves on to the
            ' next tracked item.
            For Each ThisDoc In DWM.Documents

                If ThisDoc.Key = strKey Then ' its a match

                    If GPLTrack.IsModified = True Then ' display message box to file not saved and allow a save ?

                        Dim DR As DialogResult = MessageBox.Show("File: " & GPLTrack.Path & " is not saved.  Would you like to save this first ?", _
                                "Save File ?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If DR = Windows.Forms.DialogResult.Yes Then

                            Dim Dest As String
                            Dim objName As String
                            Dim objdot() As String
                            Dim utf8 As Boolean

                            Dest = ThisDoc.Key.Substring(0, 1)
                            objName = ""
                            utf8 = False

                            Select Case Dest
                                Case "t"
                                    objectEditor = CType(ThisDoc.Child, GplMotionObjectEdit)
                                    objdot = GPLTrack.FileName.Split(CType(".", Char))
                                    objName = objectEditor(objdot(0))
                                Case EPrefix, EPrefixProtect
                                    Dim e As GEdit = CType(ThisDoc.Child, GEdit)
                                    objName = e.SyntaxEditor1.Document.Text
                                    utf8 = SaveWithUTF8BOM
                            End Select
                            plProject.GPLSaveFiles(CInt(GPLTrack.OriginIs), GPLTrack.Path, "", objName, utf8)
                            ' After a save, the window title is reset to the bare file name.
                            ThisDoc.Text = GPLTrack.FileName ' reset the windows title now its been saved

                            GPLTrack.IsModified = False
                        End If ' yes
                        ' Returns at once. Items not yet visited are not prompted.
                        If DR = Windows.Forms.DialogResult.Cancel Then
                            Okay = False
                            Exit Sub
                        End If ' cancel
                    End If ' is modified

                    Exit For
                End If
            Next ThisDoc ' end for each item in open windows
        Next GPLTrack 'step through tracklist
        Okay = True

    End Sub 'SaveAllEditors

    ''' <summary>
    ''' When offline, it empties and disables the project and thread combos and returns before
    ''' UpdateProjectStatus and UpdateThreadList run. When connected, it rebuilds the project combo
    ''' and then refreshes the project status and the thread list.
    ''' </summary>
    Private Sub UpdateProjectList()
        ' On startup and after updates to the project list in stage 

        If IsConnected Then
            cbLoadedProject.Enabled = True
            lblProject.Enabled = True
            cbThreads.Enabled = True
            debugStart.Enabled = True
        Else
            cbLoadedProject.Items.Clear()
            cbLoadedProject.Enabled = False
            cbLoadedProject.BackColor = Color.White
            lblProject.Enabled = False
            debugStart.Enabled = False
            cbThreads.Items.Clear()
            cbThreads.Enabled = False
            cbThreads.BackColor = Color.White
            Exit Sub
        End If

        ' The project tool window is activated before its combo is filled.
        If twProject.Active = False Then twProject.Activate()

        ' Retain combobox    
        Dim strProjectItem As String

        ' Get list of loaded project names to add to drop down with thread info       
        Dim projectNames() As String = plProject.GPLGetLoadedProjects

        ' Keeps the name of the current selection without the " - state" suffix, so it can be
        ' selected again after the list is rebuilt.
        Dim selectedThread As String = GetSelectedName(CType(cbLoadedProject.SelectedItem, String))

        cbLoadedProject.BeginUpdate()
        cbLoadedProject.Items.Clear() 'clear project names from combobox

        If projectNames Is Nothing Then
            '  all threads are idle, therefore no loaded project
        Else

            ' Get thread info for each project name
            Dim projectThreadInfo As New ArrayList
            ' Reads the cached thread list without querying the controller, so the states shown
            ' are those from the last refresh.
            projectThreadInfo = GetThreadInfo(False)
            Dim testProjectName As String = ""
            strProjectItem = ""

            For Each testProjectName In projectNames
                Dim goodThread As Boolean = False
                ' A project is paired with the first thread whose project name matches ignoring
                ' case. The item then becomes, for example, "Demo - THREAD_EX_FG". A project with
                ' no such thread shows its bare name.
                For Each thread As TcpGplEdit.Communications.ThreadStatusObj In projectThreadInfo
                    If Not thread.objProjectName Is Nothing AndAlso _
                      thread.objProjectName.ToLower = testProjectName.ToLower Then
                        strProjectItem = testProjectName & " - " & thread.objThreadState.ToString
                        goodThread = True
                        Exit For
                    End If
                Next

                If goodThread Then
                    cbLoadedProject.Items.Add(strProjectItem)
                Else
                    cbLoadedProject.Items.Add(testProjectName)
                End If
            Next testProjectName


            ' GetSelectedName never returns Nothing, so only the empty-name case falls through to
            ' the automatic choice.
            If Not selectedThread Is Nothing AndAlso selectedThread.Length > 0 Then
                SelectComboBoxName(cbLoadedProject, selectedThread)
            Else
                Dim threads() As String = Nothing
                Dim states() As TcpGplEdit.Communications.ThreadStatusObj.ThreadState = Nothing
                ' should select first non idle thread
                GetThreadList(threads, states)
                If Not threads Is Nothing AndAlso threads.Length > 0 Then
                    Dim i As Integer
                    For i = 0 To threads.Length - 1
                        If states(i) <> TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Idle Then
                            SelectComboBoxName(cbLoadedProject, threads(i))
                            GoTo ProjectSelected
                        End If
                    Next i
                End If


                ' The last fallback is the first loaded project. The jump to ProjectSelected skips
                ' it once a non-idle thread has been chosen.
                If Not projectNames Is Nothing Then
                    SelectComboBoxName(cbLoadedProject, projectNames(0))
                End If
            End If

        End If

ProjectSelected:
        cbLoadedProject.EndUpdate()
        ' Runs after EndUpdate, so the status and thread list see the new selection.
        UpdateProjectStatus()


        UpdateThreadList(False)
    End Sub 'UpdateProjectList

    ''' <summary>
    ''' Enables the Panic button only while connected.
    ''' </summary>
    Private Sub UpdateToolbar()
        If IsConnected Then
            robPanic.Enabled = True
        Else
            robPanic.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Shown only for a selected thread whose state is neither THREAD_INVALID nor Idle.
    ''' Being offline, having no selection or an empty name all hide it.
    ''' </summary>
    Private Sub UpdateDebugToolBar()
        If Not IsConnected Then
            SetDebugToolBar(False)
            Exit Sub
        End If

        ' The thread combo holds items like "Main - Idle"; only the part before the first hyphen
        ' is used to look up the state.
        Dim currentThreadName As String = GetSelectedName(CType(cbThreads.SelectedItem, String))

        If currentThreadName Is Nothing Then
            SetDebugToolBar(False)
            Exit Sub
        Else
            If currentThreadName.Length = 0 Then
                SetDebugToolBar(False)
                Exit Sub
            End If
        End If

        ' The state comes from the cached thread list. A name missing from it yields
        ' THREAD_INVALID, which hides the toolbar.
        Select Case GetSelectedState(currentThreadName)
            Case TcpGplEdit.Communications.ThreadStatusObj.ThreadState.THREAD_INVALID, _
                 TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Idle
                SetDebugToolBar(False)
            Case Else
                SetDebugToolBar(True)
        End Select


    End Sub

    ''' <summary>
    ''' Assigns Visible only when it differs. A call with the state already shown leaves the
    ''' controls untouched.
    ''' </summary>
    Private Sub SetDebugToolBar(ByVal State As Boolean)
        If State <> tbDebug.Visible Then tbDebug.Visible = State
        If State <> cbThreads.Visible Then cbThreads.Visible = State
        If State <> lblThread.Visible Then lblThread.Visible = State
    End Sub


    ''' <summary>
    ''' With Refresh False, it returns the cached list as it stands. With Refresh True, it clears
    ''' the list and refills it from the controller. An exception during the refill leaves whatever
    ''' entries were added before it.
    ''' </summary>
    Private Function GetThreadInfo(ByVal Refresh As Boolean) As ArrayList
        ' revised 7/19/07 
        If Refresh Then
            Globals.ThreadInfo.Clear()
            Dim retThreadInfo As TcpGplEdit.Communications.ThreadStatusObj
            Dim aThread As String
            Dim aretThreadInfo As TcpGplEdit.Communications.ThreadStatusObj
            Dim aRetThreadList As TcpGplEdit.Communications.ThreadStatusObj()
            Dim r As Integer

            Try
                ' The version text is compared as a number. For example, "2.107" and the fallback
                ' "0.0" take the per-thread path, while "2.169" and later take the single
                ' ThreadShowAll call.
                If Globals.GPLControllerVersion < 2.169 Then
                    retThreadInfo = GPLCOMM.ThreadShow("")
                    ' ThreadShow("") returns the thread names. Each name is then queried on its
                    ' own, and the walk stops at the first Nothing entry.
                    For Each aThread In retThreadInfo.objThreadList
                        If aThread Is Nothing Then Exit For
                        aretThreadInfo = New TcpGplEdit.Communications.ThreadStatusObj
                        aretThreadInfo = GPLCOMM.ThreadShow(aThread)
                        ThreadInfo.Add(aretThreadInfo)
                    Next

                Else ' using version 2.169 forward
                    ' A Nothing result leaves the cache empty.
                    aRetThreadList = GPLCOMM.ThreadShowAll()
                    If Not aRetThreadList Is Nothing Then
                        For r = 0 To aRetThreadList.Length - 1
                            ThreadInfo.Add(aRetThreadList(r))
                        Next
                    End If
                End If


            Catch ex As Exception

            End Try
        End If

        ' Callers get the cached list itself, not a copy built for the call.
        Return ThreadInfo

    End Function

    Private Function GetProjectInfo(ByVal Refresh As Boolean) As ArrayList
        MessageBox.Show("Not implemented")
        Return Nothing
    End Function


    ''' <summary>
    ''' Searches the cached thread list by name, ignoring case. If no thread matches, it returns a
    ''' new object whose status code is -999, so callers can tell it apart from a real entry.
    ''' </summary>
    Private Function GetThreadObject(ByVal Refresh As Boolean, ByVal ThreadName As String) As TcpGplEdit.Communications.ThreadStatusObj
        ' Thread name tests as valid - return with threadObject
        Dim found As Boolean = False
        Dim Thread As TcpGplEdit.Communications.ThreadStatusObj = Nothing
        For Each Thread In Globals.ThreadInfo
            If Thread.objThreadName.ToLower = ThreadName.ToLower Then
                found = True
                Exit For
            End If
        Next
        If found Then
            Return Thread
        Else
            Thread = New TcpGplEdit.Communications.ThreadStatusObj
            Thread.objStatusCode = -999
            Return Thread
        End If
    End Function

    ''' <summary>
    ''' Returns the text before the first hyphen, trimmed. "Main - Idle" gives "Main", Nothing gives
    ''' "", and a name that itself contains a hyphen is cut at that hyphen.
    ''' </summary>
    Private Function GetSelectedName(ByVal Name As String) As String
        Dim rtn As String = ""
        If Not Name Is Nothing Then
            ' Split always returns at least one element, so parts(0) exists even when there is no
            ' hyphen.
            Dim parts() As String = Name.Split("-"c)
            If Not parts Is Nothing And parts.Length > 0 Then
                rtn = parts(0).Trim
            End If
        End If
        Return rtn
    End Function
    ''' <summary>
    ''' Looks up the name in the cached list, ignoring case. An unknown name returns THREAD_INVALID.
    ''' </summary>
    Private Function GetSelectedState(ByVal ThreadName As String) As TcpGplEdit.Communications.ThreadStatusObj.ThreadState
        Dim tmpThreadInfo As New ArrayList
        tmpThreadInfo = GetThreadInfo(False)
        For Each thread As TcpGplEdit.Communications.ThreadStatusObj In tmpThreadInfo
            If thread.objThreadName.ToLower = ThreadName.ToLower Then
                Return thread.objThreadState
            End If
        Next

        ' shouldnt be here
        Return TcpGplEdit.Communications.ThreadStatusObj.ThreadState.THREAD_INVALID
    End Function

    ''' <summary>
    ''' With selectNonIdle True, the first thread in THREAD_EX_BG or THREAD_EX_FG replaces the
    ''' remembered selection. The combo is rebuilt between BeginUpdate and EndUpdate, and any error
    ''' while filling it is ignored.
    ''' </summary>
    Private Sub UpdateThreadList(ByVal selectNonIdle As Boolean)
        cbThreads.BeginUpdate()
        Dim selectedNonIdle As Boolean = False
        If Not IsConnected Then
            cbThreads.Items.Clear()
        Else
            Try
                ' retain combobox
                Dim tmpThreadInfo As New ArrayList
                ' Uses the cached list as it stands; refreshing it is left to callers of
                ' GetThreadInfo(True).
                tmpThreadInfo = GetThreadInfo(False)
                Dim selectedThread As String = GetSelectedName(CType(cbThreads.SelectedItem, String))

                ' itterate thru treadlist and add names to combobox

                cbThreads.Items.Clear()
                Dim stopSelecting As Boolean = False

                ' Each item shows the name and the state, for example "Main - THREAD_EX_FG".
                ' GetSelectedName later strips the state part again.
                For Each Thread As TcpGplEdit.Communications.ThreadStatusObj In tmpThreadInfo
                    cbThreads.Items.Add(Thread.objThreadName & " - " & Thread.objThreadState.ToString)
                    If selectNonIdle And Not selectedNonIdle And Not stopSelecting Then
                        Select Case Thread.objThreadState
                            Case TcpGplEdit.Communications.ThreadStatusObj.ThreadState.THREAD_EX_BG, TcpGplEdit.Communications.ThreadStatusObj.ThreadState.THREAD_EX_FG
                                selectedThread = Thread.objThreadName
                                selectedNonIdle = True
                            Case Else
                                ' do nothing
                        End Select
                    End If
                Next
                'selected thread resolution


                If Not selectedThread Is Nothing Then SelectComboBoxName(cbThreads, selectedThread)

                ' If the old name is no longer listed, the first thread not Idle is
                ' selected. When all threads are idle nothing is selected.
                If cbThreads.SelectedItem Is Nothing Then
                    For Each Thread As TcpGplEdit.Communications.ThreadStatusObj In tmpThreadInfo
                        If Thread.objThreadState <> TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Idle Then
                            SelectComboBoxName(cbThreads, Thread.objThreadName)
                            Exit For
                        End If
                    Next
                Else
                    If CType(cbThreads.SelectedItem, String).Length > 0 Then
                        selectedThread = GetSelectedName(CType(cbThreads.SelectedItem, String))
                        Dim state As TcpGplEdit.Communications.ThreadStatusObj.ThreadState = GetSelectedState(selectedThread)

                        ' A remembered thread that is now Idle, or no longer in the cache, gives
                        ' way to the first thread that is not Idle. If every thread is Idle, the
                        ' selection stays as it is.
                        If state = TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Idle Or _
                               state = TcpGplEdit.Communications.ThreadStatusObj.ThreadState.THREAD_INVALID Then


                            For Each Thread As TcpGplEdit.Communications.ThreadStatusObj In tmpThreadInfo
                                If Thread.objThreadState <> TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Idle Then
                                    SelectComboBoxName(cbThreads, Thread.objThreadName)
                                    Exit For
                                End If
                            Next
                        End If 'state is idle
                    End If ' has text
                End If 'selected item is not nothing ?

            Catch
            End Try
        End If ' connected

        ' Runs for both the connected and offline paths, so the debug toolbar follows the final
        ' selection.
        UpdateDebugToolBar()

        cbThreads.EndUpdate()

    End Sub 'UpdateThreadList


    ''' <summary>
    ''' Fills the ByRef arrays with the thread names and their states, which share indexes. If the
    ''' connection is inactive or the query throws, the arrays keep the values the caller passed in.
    ''' </summary>
    Private Sub GetThreadList(ByRef Threads() As String, ByRef States() As TcpGplEdit.Communications.ThreadStatusObj.ThreadState)
        If Not GPLCOMM.IsActive Then Exit Sub

        Try
            Dim tmpThreadInfo As New TcpGplEdit.Communications.ThreadStatusObj
            tmpThreadInfo = GPLCOMM.ThreadShow("")
            Threads = tmpThreadInfo.objThreadList
            States = tmpThreadInfo.objThreadStt

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless gComm is active. A failed read or an error in the handler is ignored
    ''' without a message.
    ''' </summary>
    Private Sub CheckConfiguration()
        ' Checks the configuration word dataid 200
        ' before calling this, we need to already have connected
        ' to the controller.
        ' if the controller is not in GPL mode, we'll ask the user
        ' if they want to switch to GPL mode.
        If gComm.IsActive Then
            Try
                Dim dIdObj As New TcpGplEdit.Communications.DataIDObj
                dIdObj.objDataID = 200
                gComm.DataIdGet(dIdObj)

                If dIdObj.objDataValue <> 1 Then
                    ' ask if they want to change modes
                    Dim msg As String
                    msg = "The connected controller is NOT in 'Guidance Programming Language' mode." & vbCrLf
                    msg = msg & "Would you like to open up the configuration page to change modes?"
                    If MessageBox.Show(msg, "Not in GPL mode", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                        ' yes, go to config page
                        ' just call the click handler with dummy values
                        Dim obj As Object = Nothing
                        Dim ev As System.EventArgs = Nothing
                        ' The handler receives Nothing for both sender and arguments, so it must
                        ' not depend on them.
                        WebStartupMenuItem_Click(obj, ev)
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs only while gComm is active; otherwise GPLControllerVersion keeps its earlier value.
    ''' </summary>
    Private Sub GetControllerVersion()
        If gComm.IsActive Then
            Try
                Dim dIdObj As New TcpGplEdit.Communications.DataIDObj
                dIdObj.objDataID = 104
                gComm.DataIdGet(dIdObj)
                ' The version text is built from three data IDs. For example, 2, 1 and 69 give
                ' "2.", then "2.1", then "2.169". The bug fix takes two digits, so 2, 1 and 7 give
                ' "2.107", below 2.169. A failure midway keeps the partial text.
                GPLControllerVersion = dIdObj.objDataValue & "."
                dIdObj.objDataID = 105
                gComm.DataIdGet(dIdObj)
                GPLControllerVersion &= dIdObj.objDataValue
                dIdObj.objDataID = 106
                gComm.DataIdGet(dIdObj)
                GPLControllerVersion &= dIdObj.objDataValue.PadLeft(2, "0"c)
            Catch
            End Try
            ' If the text is still empty, it becomes "0.0", which compares below 2.169 in
            ' GetThreadInfo.
            If GPLControllerVersion.Length = 0 Then GPLControllerVersion = "0.0"
        End If
    End Sub

    ''' <summary>
    ''' Sets the form caption to GPLFormTitle followed by the connection state. When connected, the
    ''' state includes the controller's name from data ID 109 and its IP address.
    ''' </summary>
    Private Sub UpdateTitleDisplay()
        Dim StrTitle As String = GPLFormTitle & " "
        ' * Offline * / * Connected: name, ipaddress * 
        If Not IsConnected Then
            ' StrTitle already ends in a space, so the offline caption has two spaces before the
            ' marker.
            StrTitle &= " * Offline *"
        Else
            Try
                Dim Did As New TcpGplEdit.Communications.DataIDObj

                ' Unit 0 is set before the read. If the read throws, the caption keeps only the
                ' base title.
                Did.objDataID = 109 '2.57 new controller description / now system_name
                Did.objDataUnit1 = 0
                gComm.DataIdGet(Did)
                StrTitle &= "* Connected: " & Did.objDataValue
                StrTitle &= ", " & gComm.IPAddress & " *"

            Catch
            End Try
        End If
        Me.Text = StrTitle
    End Sub

End Class
