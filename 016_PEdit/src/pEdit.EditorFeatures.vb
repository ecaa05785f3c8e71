' Implements several editor and window features of a form: definition lookup for peek and jump in
' GPL documents, the thread and project toolbar combos, a status-bar heartbeat icon, embedded web
' browser documents, small path helpers, and dispatch of GPL events. Definition lookup walks the
' document's token stream in successive passes (local declarations, top-level declarations, the
' enclosing module, public members) and then asks the global cache. Each pass can return early,
' jump ahead with GoTo, or rename the target to its declared type and restart the outer loop. The
' heartbeat works through shared state: each communication transaction stamps
' Globals.GPLheartbeatTime and enables a timer, and the timer animates the icon only while stamps
' stay recent. Queued GPL events are drained in arrival order and acted on only on the thread
' named "GPLMain".
#Region "Imports"
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Threading
Imports ActiproSoftware.Shared
Imports ActiproSoftware.SyntaxEditor
Imports System.Data.OleDb
Imports System.Web
Imports GDSCommon
Imports System.ComponentModel
#End Region

Partial Public Class pEdit
    Inherits System.Windows.Forms.Form
#Region "Objects"
#End Region
#Region "Windows"
#End Region
#Region "Controls"
#End Region
#Region "Editor Features"
    'GetDef for Peek and Jump
    Private Sub editor_GetDefinition(ByVal FullName As String, ByVal StartOffset As Integer, ByRef ReturnDefName As String, ByRef ReturnDesc As String, ByRef ReturnFile As String, ByRef Resource As Globals.Resource, ByRef ReturnOffset As Integer)
        ' Results come back through the ByRef parameters, and the outer loop may run more than
        ' once. Each pass tries to resolve FullName. When a variable's declared type is found,
        ' FullName becomes that type name and the loop restarts through the [continue] label. For
        ' example, with FullName "x.Foo" and "Dim x As Bar" behind the caret, the second round
        ' looks up "Bar.Foo". Any exception is only written to the console, so callers see
        ' whatever the outputs held at that moment.
        Try
            Dim txtCurrentWord As String
            Dim scanStream As ActiproSoftware.SyntaxEditor.TokenStream, scanToken As ActiproSoftware.SyntaxEditor.Token
            Dim declStreamPos As Integer
            ' incModule allows only one type substitution to restart the loop. A second
            ' substitution jumps straight to a later pass instead, which keeps chains of
            ' declarations from cycling forever.
            Dim incModule As Boolean, foundModule As Boolean
            Dim tmptok As ActiproSoftware.SyntaxEditor.Token
            Dim IntelliPromptMemberList As ActiproSoftware.SyntaxEditor.IntelliPromptMemberList
            Dim txtTarget As String
            Dim txtlocFile As String
            Dim keyword As GPL.Keyword
            Dim txttmpLine As String
            Dim intResource As Integer
            Dim idxEnd As Integer
            ' fast becomes True only when a module keyword lies behind the start position, and
            ' only then is the module's own Sub and Function headers pass run.
            Dim fast As Boolean

            ' InQuickInfoCancel is a shared flag that the long scanning loops poll. Clearing it
            ' here means only a cancel raised during this call can abort it.
            InQuickInfoCancel = False
            ' The outputs are reset first, so an early exit, for example when no language matches,
            ' leaves an empty name and description with offset -1. ReturnFile and Resource are
            ' only written in the cache step.
            ReturnDefName = ""
            ReturnDesc = ""
            ReturnOffset = -1
            IntelliPromptMemberList = Me.editor.IntelliPrompt.MemberList
            incModule = False
            ' Only documents whose language key is exactly "GPL" are searched. For any other
            ' language the method returns with the cleared outputs.
            If Me.editor.Document.Language.Key = "GPL" Then
                While FullName.Length > 0
                    IntelliPromptMemberList.ImageList = ActiproSoftware.SyntaxEditor.SyntaxEditor.ReflectionImageList
                    IntelliPromptMemberList.Clear()
                    ' When the keyword table has not been loaded, the lookup stops here with empty
                    ' results rather than falling through to the token scans.
                    If Globals.GPLkeywords Is Nothing Then
                        Exit Sub
                    End If
                    For Each keyword In Globals.GPLkeywords
                        ' A keyword matches only when its name equals FullName ignoring case and
                        ' it has non-empty Output. Members of "gpl" report their bare name. Other
                        ' keywords report "MemberOf.Display" as the description.
                        If keyword.Name.ToLower = FullName.ToLower And keyword.Output.Length > 0 Then
                            If keyword.MemberOf.ToLower = "gpl" Then
                                ReturnDesc = keyword.Name
                                ReturnDefName = keyword.Name
                                Exit Sub
                            Else
                                ReturnDesc = keyword.MemberOf & "." & keyword.Display
                                ReturnDefName = keyword.Name
                                Exit Sub
                            End If
                        End If
                    Next keyword
                    'Look for variable name to lookup on it's assigned type instead
                    scanStream = Me.editor.Document.GetTokenStream(Me.editor.Document.Tokens.IndexOf(Me.editor.SelectedView.Selection.EndOffset - 1))
                    scanStream.Position = StartOffset
                    While scanStream.Position > 0
                        scanToken = scanStream.ReadReverse
                        ' Identifier and native type tokens are passed over without action.
                        ' Reaching a "sub" or "function" keyword ends the backward search, so only
                        ' declarations inside the current routine are considered.
                        Select Case scanToken.Key
                            Case "IdentifierToken"
                            Case "NativeTypeToken"
                            Case "ReservedWordToken", "SubReservedWordToken"
                                If scanToken.Text.ToLower = "sub" Then
                                    Exit While
                                ElseIf scanToken.Text.ToLower = "function" Then
                                    Exit While
                                ElseIf scanToken.Text.ToLower = "dim" Or scanToken.Text.ToLower = "const" Then
                                    ' ReturnOffset records where the Dim or Const starts, in case
                                    ' this declaration proves to be the target. declStreamPos lets
                                    ' the backward scan resume here if it is not the target.
                                    ReturnOffset = scanToken.StartOffset
                                    declStreamPos = scanStream.Position
                                    ' Only the first two dot-separated parts are used. The first
                                    ' part is matched against declared names and the second is
                                    ' carried over to the type name, so "a.b.c" is looked up as
                                    ' "Type.b".
                                    Dim nameParts As String() = FullName.Split(New Char() {"."c})
                                    While scanStream.Position > 0
                                        If InQuickInfoCancel Then
                                            Exit Sub
                                        End If
                                        scanToken = scanStream.Read
                                        If scanToken.Key.ToLower = "endofdocumenttoken" Then
                                            GoTo SearchDeclarations
                                        End If
                                        ' The forward scan from the declaration looks for the
                                        ' first name part, then the next "As", then the type token
                                        ' that follows.
                                        If scanToken.Text.ToLower = nameParts(0).ToLower Then
                                            While scanStream.Position > 0
                                                scanToken = scanStream.Read
                                                If scanToken.Key = "EndOfDocumentToken" Then
                                                    GoTo SearchDeclarations
                                                End If
                                                If scanToken.Text.ToLower = "as" Then
                                                    While scanStream.Position > 0
                                                        scanToken = scanStream.Read
                                                        Select Case scanToken.Key
                                                            Case "IdentifierToken", "ClassNameToken"
                                                                'display info on class method property or created define
                                                                FullName = scanToken.Text
                                                                ' A qualified name keeps its member part, so "x.Foo"
                                                                ' declared "As Bar" becomes "Bar.Foo" before the
                                                                ' lookup restarts.
                                                                If nameParts.Length > 1 Then
                                                                    FullName &= "." & nameParts(1)
                                                                End If
                                                                If incModule Then
                                                                    GoTo SearchDeclarations
                                                                Else
                                                                    incModule = True
                                                                    GoTo [continue]
                                                                End If
                                                            ' A native type ends the search immediately. The
                                                            ' name and description are the type name, plus any
                                                            ' member part, and ReturnOffset still points at the
                                                            ' declaration keyword.
                                                            Case "NativeTypeToken"
                                                                FullName = scanToken.Text
                                                                If nameParts.Length > 1 Then
                                                                    FullName &= "." & nameParts(1)
                                                                End If
                                                                ReturnDefName = FullName
                                                                ReturnDesc = FullName
                                                                Exit Sub
                                                            Case "EndOfDocumentToken"
                                                                GoTo SearchDeclarations
                                                        End Select
                                                    End While
                                                End If

                                            End While
                                        End If
                                        ' Reaching an "As" that did not follow the wanted name
                                        ' means this declaration is for another variable. The
                                        ' stream is reset to just before its keyword so the
                                        ' backward scan continues past it.
                                        If scanToken.Text.ToLower = "as" Then
                                            scanStream.Position = declStreamPos
                                            GoTo NextStart
                                        End If
                                    End While

                                End If
                                'traverse backwards until  a dim or const statement and check for class or module declaration 
                                ReturnOffset = 0
                            Case Else
                                ReturnOffset = 0
                        End Select
NextStart:
                    End While
SearchDeclarations:
                    ' Every scan loop runs only while Position is above 0, so the forward pass
                    ' starts at 1 rather than 0 to enter its loop at all.
                    scanStream.Position = 1
                    ReturnOffset = 0
                    While scanStream.Position > 0
                        If InQuickInfoCancel Then
                            Exit Sub
                        End If
                        scanToken = scanStream.Read
                        Select Case scanToken.Key
                            Case "EndOfDocumentToken"
                                ReturnOffset = 0
                                Exit While
                            Case "IdentifierToken"
                            Case "NativeTypeToken"
                            ' The second pass reads forward through top-level declarations (Dim,
                            ' Private, Public, Const) until the first Sub or Function keyword,
                            ' where it stops.
                            Case "ReservedWordToken", "SubReservedWordToken", "FunctionReservedWordToken"
                                If scanToken.Text.ToLower = "sub" Then
                                    Exit While
                                ElseIf scanToken.Text.ToLower = "function" Then
                                    Exit While
                                ElseIf scanToken.Text.ToLower = "dim" Or scanToken.Text.ToLower = "private" Or scanToken.Text.ToLower = "public" Or scanToken.Text.ToLower = "const" Then
                                    ReturnOffset = scanToken.StartOffset
                                    idxEnd = scanStream.Position
                                    While scanStream.Position > 0
                                        If InQuickInfoCancel Then
                                            Exit Sub
                                        End If
                                        scanToken = scanStream.Read
                                        If scanToken.Key.ToLower = "endofdocumenttoken" Then
                                            GoTo SearchCache
                                        End If
                                        ' A Sub or Function found inside a declaration's scan
                                        ' means the top-level declarations are finished, so the
                                        ' lookup moves to the module pass.
                                        If scanToken.Text.ToLower = "sub" Then
                                            GoTo SearchModule
                                        ElseIf scanToken.Text.ToLower = "function" Then
                                            GoTo SearchModule
                                        End If
                                        If scanToken.Text.ToLower = FullName.ToLower Then
                                            While scanStream.Position > 0
                                                If InQuickInfoCancel Then
                                                    Exit Sub
                                                End If
                                                scanToken = scanStream.Read
                                                If scanToken.Key = "EndOfDocumentToken" Then
                                                    GoTo SearchCache
                                                End If
                                                If scanToken.Text.ToLower = "as" Then
                                                    While scanStream.Position > 0
                                                        scanToken = scanStream.Read
                                                        Select Case scanToken.Key
                                                            ' Unlike the first pass, a native type here also
                                                            ' becomes the new FullName and goes through the
                                                            ' restart or cache step. The member part of the
                                                            ' original name is not re-added.
                                                            Case "IdentifierToken", "ClassNameToken", "NativeTypeToken"
                                                                'display info on class method property or created define
                                                                FullName = scanToken.Text
                                                                If incModule Then
                                                                    GoTo SearchCache
                                                                Else
                                                                    incModule = True
                                                                    GoTo [continue]
                                                                End If
                                                            Case "EndOfDocumentToken"
                                                                GoTo SearchModule
                                                        End Select
                                                    End While
                                                End If
                                            End While
                                        End If
                                        If scanToken.Text.ToLower = "as" Then
                                            scanStream.Position = idxEnd
                                            GoTo NextStart2
                                        End If
                                    End While

                                End If
                            Case Else
                                ReturnOffset = 0
                        End Select
NextStart2:
                    End While
SearchModule:
                    'Variables
                    scanStream.Position = StartOffset
                    ReturnOffset = 0
                    fast = False
                    While scanStream.Position > 0
                        If InQuickInfoCancel Then
                            Exit Sub
                        End If
                        tmptok = scanStream.ReadReverse
                        Select Case tmptok.Key
                            Case "ModuleReservedWordToken"
                                fast = True
                                Exit While
                            Case "EndOfDocumentToken"
                        End Select
                    End While
                    If fast Then
                        foundModule = False
                        ' Starting just after the Module keyword, the forward scan stops at End
                        ' Module or the document end. Each Sub or Function header along the way is
                        ' checked against FullName.
                        While scanStream.Position > 0
                            If InQuickInfoCancel Then
                                Exit Sub
                            End If
                            tmptok = scanStream.Read
                            Select Case tmptok.Key
                                Case "EndOfDocumentToken"
                                    Exit While
                                Case "EndModuleReservedWordToken"
                                    Exit While
                                Case "IdentifierToken"
                                Case "NativeTypeToken"
                                Case "SubReservedWordToken", "FunctionReservedWordToken"
                                    ' txtTarget rebuilds the header text by concatenating token
                                    ' texts from the Sub or Function keyword onward. When a
                                    ' matching identifier is found, the rest of the line up to a
                                    ' line end or comment start is appended, and that text becomes
                                    ' both name and description.
                                    txtTarget = tmptok.Text
                                    ReturnOffset = tmptok.StartOffset
                                    While scanStream.Position > 0
                                        If InQuickInfoCancel Then
                                            Exit Sub
                                        End If
                                        tmptok = scanStream.Read
                                        Select Case tmptok.Key
                                            Case "IdentifierToken"
                                                txtTarget &= tmptok.Text
                                                If tmptok.Text.ToLower = FullName.ToLower Then
                                                    While scanStream.Position > 0
                                                        If InQuickInfoCancel Then
                                                            Exit Sub
                                                        End If
                                                        tmptok = scanStream.Read
                                                        Select Case tmptok.Key
                                                            Case "LineTerminatorToken", "CommentStartToken"
                                                                'display info on method property
                                                                ReturnDefName = txtTarget
                                                                ReturnDesc = txtTarget
                                                                Exit Sub
                                                            Case "EndOfDocumentToken"
                                                                ReturnDefName = ""
                                                                ReturnDesc = ""
                                                                ReturnOffset = 0
                                                                Exit Sub
                                                        End Select
                                                        txtTarget &= tmptok.Text
                                                    End While
                                                End If
                                            ' A header line that ends without a matching
                                            ' identifier drops its offset, and the scan goes on to
                                            ' the next header.
                                            Case "EndOfDocumentToken", "LineTerminatorToken"
                                                ReturnOffset = 0
                                                Exit While
                                            Case Else
                                                txtTarget &= tmptok.Text
                                        End Select
                                    End While
                                Case Else
                                    ReturnOffset = 0
                            End Select
                        End While
                    End If
                    'PUBLIC METHODS AND PROPERTIES

                    scanStream.Position = 1
                    ReturnOffset = 0
                    foundModule = False
                    While scanStream.Position > 0
                        If InQuickInfoCancel Then
                            Exit Sub
                        End If
                        scanToken = scanStream.Read
                        Select Case scanToken.Key
                            Case "ReservedWordToken"
                                If scanToken.Text.ToLower = "public" Then
                                    While scanStream.Position > 0
                                        If InQuickInfoCancel Then
                                            Exit Sub
                                        End If
                                        tmptok = scanStream.Read
                                        Select Case tmptok.Key
                                            Case "EndOfDocumentToken"
                                                ' Reaching the document end while reading after
                                                ' "Public" jumps directly to the cache lookup.
                                                GoTo SearchCache
                                            Case "IdentifierToken"
                                            Case "NativeTypeToken"
                                            Case "SubReservedWordToken", "FunctionReservedWordToken"
                                                txtTarget = tmptok.Text
                                                ReturnOffset = tmptok.StartOffset
                                                While scanStream.Position > 0
                                                    If InQuickInfoCancel Then
                                                        Exit Sub
                                                    End If
                                                    tmptok = scanStream.Read
                                                    Select Case tmptok.Key
                                                        Case "IdentifierToken"
                                                            txtTarget &= tmptok.Text
                                                            If tmptok.Text.ToLower = FullName.ToLower Then
                                                                While scanStream.Position > 0
                                                                    tmptok = scanStream.Read
                                                                    Select Case tmptok.Key
                                                                        Case "LineTerminatorToken", "CommentStartToken"
                                                                            'display info on method property
                                                                            ReturnDefName = txtTarget
                                                                            ReturnDesc = txtTarget
                                                                            Exit Sub
                                                                        Case "EndOfDocumentToken"
                                                                            ReturnDefName = ""
                                                                            ReturnDesc = ""
                                                                            ReturnOffset = 0
                                                                            Exit Sub
                                                                    End Select
                                                                    txtTarget &= tmptok.Text
                                                                End While
                                                            End If
                                                        Case "EndOfDocumentToken", "LineTerminatorToken"
                                                            ReturnOffset = 0
                                                            Exit While
                                                        Case Else
                                                            txtTarget &= tmptok.Text
                                                    End Select
                                                End While
                                            Case Else
                                                ReturnOffset = 0
                                        End Select
                                    End While
                                End If
                            Case "EndOfDocumentToken"
                                Exit While
                        End Select
                    End While
SearchCache:
                    ReturnOffset = 0
                    'DECLARATIONS - END

                    Dim scopes As New Globals.CacheProjectList
                    scopes.ProjectName = GetProjectName(Globals.GPLTrackCurrent.Path)
                    scopes.ProjectPath = GetProjectPath(Globals.GPLTrackCurrent.Path)
                    scopes.ProjectType = CInt(Globals.GPLTrackCurrent.OriginIs)
                    txttmpLine = ""
                    Dim txtstuff2 As String() = FullName.Split(New Char() {"."c})
                    ' Only the part before the first dot is searched in the cache. The member
                    ' part, if any, is kept in txtstuff2 for the next round.
                    txtCurrentWord = txtstuff2(0)
                    txtlocFile = ""
                    intResource = 0
                    ' After this call, the file, resource code, definition line text and offset
                    ' are read back. The resource code is converted to Globals.Resource.
                    Globals.CacheSearchForLocation(scopes, txtCurrentWord, txtlocFile, intResource, txttmpLine, ReturnOffset)
                    Resource = CType(intResource, Globals.Resource)
                    ReturnFile = txtlocFile
                    ' Any non-zero offset counts as found, negative ones included. Its absolute
                    ' value is returned along with the cached line text, and the outer loop ends.
                    If ReturnOffset Then
                        ReturnOffset = System.Math.Abs(ReturnOffset)
                        ReturnDefName = txttmpLine
                        ReturnDesc = txttmpLine
                        Exit While
                    End If
                    ' With no offset but returned line text, the lookup repeats using that text,
                    ' plus any member part, as the new FullName. With no text, the search ends
                    ' with offset 0.
                    If txttmpLine IsNot Nothing AndAlso txttmpLine.Length > 0 Then
                        If txtstuff2.Length > 1 Then
                            FullName = txttmpLine & "." & txtstuff2(1)
                        Else
                            FullName = txttmpLine
                        End If
                    Else
                        Exit While
                    End If
[continue]:
                End While
            End If
        Catch ex As Exception
            System.Console.WriteLine("{0}: {1}", "GetDef Error", ex.Message)
        End Try
    End Sub
#End Region
#Region "Toolbar"
    ''' <summary>
    ''' Opening the thread drop-down refreshes its entries and restores a white background.
    ''' </summary>
    Private Sub cbThreads_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbThreads.DropDown
        UpdateThreadList(False)
        cbThreads.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Selection only has an effect while connected. A non-empty thread name is re-selected by
    ''' name, opens the debugger, and refreshes the stack window if that window is active. Focus
    ''' returns to the toolbar in every case.
    ''' </summary>
    Private Sub cbThreads_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbThreads.SelectionChangeCommitted
        If GDSCommon.GDSCommon.IsConnected Then
            Dim txtSelectedName As String = GetSelectedName(cbThreads.SelectedItem)
            If txtSelectedName.Length > 0 Then
                SelectComboBoxName(cbThreads, txtSelectedName)
                ExecuteDebugAction(pEdit.debugAction.debugOpenDebugger)
                If twStack.Active Then
                    plStack.GPLUpdateStack(txtSelectedName)
                End If
            End If
        End If
        toolBar.Focus()
    End Sub
    ''' <summary>
    ''' The chosen project name is stored globally even when it is empty. Only a non-empty name goes
    ''' on to search the thread list.
    ''' </summary>
    Private Sub cbLoadedProject_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLoadedProject.SelectionChangeCommitted
        Dim threadList As New ArrayList
        Dim selectedProject As String = GetSelectedName(cbLoadedProject.SelectedItem)
        Globals.GPLSelectedProject = selectedProject
        If selectedProject.Length > 0 Then
            SelectComboBoxName(cbLoadedProject, selectedProject)
            threadList = GetThreadInfo(False)
            ' The search looks for the first thread of the selected project, compared ignoring
            ' case, that is stopped at a cycle stop or paused. That thread is selected and the
            ' debugger opened for it, and the GoTo skips the remaining threads.
            For Each tobj As TcpGplEdit.Communications.ThreadStatusObj In threadList
                If Not tobj.objProjectName Is Nothing Then
                    If tobj.objProjectName.ToLower = selectedProject.ToLower Then
                        If tobj.objThreadState = TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Cycle_Stop Or tobj.objThreadState = TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Paused Then
                            UpdateDebugToolBar()
                            SelectComboBoxName(cbThreads, tobj.objThreadName)
                            Dim selThreadname As String = GetSelectedName(cbThreads.SelectedItem)
                            If selThreadname.Length > 0 Then
                                ExecuteDebugAction(pEdit.debugAction.debugOpenDebugger)
                            End If
                            If twStack.Active Then
                                plStack.GPLUpdateStack(selThreadname)
                            End If
                            GoTo exitout
                        End If
                    End If
                End If
            Next
exitout:
            ' Reached whether or not a matching thread was found. On the match path the toolbar is
            ' therefore updated a second time, after the thread selection.
            UpdateDebugToolBar()
            toolBar.Focus()
        End If
    End Sub
#End Region
#Region "Heartbeat"
    ''' <summary>
    ''' Places a 16 by 16 borderless label near the status bar's top-left corner, showing image 0 of
    ''' ilGplComm as the idle frame.
    ''' </summary>
    Private Sub InitHeartBeat()
        lblHeartbeat.Width = 16
        lblHeartbeat.Height = 16
        lblHeartbeat.Location = New Point(5, 3)
        lblHeartbeat.BorderStyle = BorderStyle.None
        lblHeartbeat.FlatStyle = FlatStyle.Flat
        lblHeartbeat.ImageList = ilGplComm
        lblHeartbeat.ImageIndex = 0
        statusBar.Controls.Add(lblHeartbeat)
    End Sub
    ''' <summary>
    ''' Each communication transaction records the time in seconds from the VB Timer and makes sure
    ''' the animation timer is running.
    ''' </summary>
    Private Sub gComm_GplCommTransaction() Handles gComm.GplCommTransaction
        Globals.GPLheartbeatTime = Microsoft.VisualBasic.DateAndTime.Timer
        TimerHeartBeat.Enabled = True
    End Sub
    Private Sub TimerHeartBeat_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerHeartBeat.Tick
        Dim trx As Double = Microsoft.VisualBasic.DateAndTime.Timer
        ' While the last transaction was less than 2 seconds ago, each tick advances the icon
        ' frame. The counter wraps to 0 after showing frame 7, so the next tick shows frame 1 and
        ' frames cycle 1 to 7. Once transactions stop, the icon returns to frame 0 and the timer
        ' disables itself until the next transaction.
        If trx - Globals.GPLheartbeatTime < 2 Then
            Globals.GPLtoggle += 1
            lblHeartbeat.ImageIndex = Globals.GPLtoggle
            If Globals.GPLtoggle = 7 Then Globals.GPLtoggle = 0
        Else
            lblHeartbeat.ImageIndex = 0
            Globals.GPLtoggle = 0
            TimerHeartBeat.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' When automatic browser help is on, the text of the item being committed from the member list
    ''' is shown in the object browser against Globals.LastTypeObject, but only if that window is
    ''' active. The close is never cancelled.
    ''' </summary>
    Private Sub editor_IntelliPromptMemberListClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles editor.IntelliPromptMemberListClosing
        If (GDSCommon.GDSCommon.AutoBrowserHelp) Then
            Dim SelName As String
            SelName = Me.editor.IntelliPrompt.MemberList.SelectedItem.Text
            If twObjectBrowser.Active Then
                plObjectBrowser.GPLShowObject(Globals.LastTypeObject, SelName)
            End If
        End If
    End Sub
#End Region
#Region "Web Browser"
    ''' <summary>
    ''' Opens a new browser document at the controller's address every time it is called, without
    ''' checking for an existing one. The window starts with key "w" until the TitleChange handler
    ''' replaces it with the real URL.
    ''' </summary>
    Private Sub CreateWebBrowserDocument()
        Dim webBrowser As New GPL_WebBrowser
        Dim webDoc As ActiproSoftware.DockableWindow.DWDocumentWindow
        AddHandler webBrowser.TitleChange, New WebBrowserEventHandler(AddressOf webBrowser_TitleChange)
        webBrowser.Navigate(GDSCommon.GDSCommon.IpAddress)
        webDoc = Me.DWM.CreateDocumentWindow("w", "Controller Configuration", DocImageIndex.icnIE, webBrowser)
        webDoc.Activate()
        webBrowser.Focus()
    End Sub
    Private Sub CreateWebBrowserDocument(ByVal URL As String)
        ' Repeat requests for the same URL, ignoring case, within 10 seconds are dropped. For
        ' example, a request at 100.0 blocks the same URL until 110.0.
        If lastURL.ToLower = URL.ToLower Then
            If Microsoft.VisualBasic.DateAndTime.Timer - lastURLTime < 10 Then
                Exit Sub
            End If
        End If
        lastURL = URL
        lastURLTime = Microsoft.VisualBasic.DateAndTime.Timer
        ' we need to check and see if this document exists already in the mainform
        Dim webDoc As ActiproSoftware.DockableWindow.DWDocumentWindow

        ' An existing document whose key contains the URL is reused: it is stored in
        ' Globals.IEDoc, the blink counter is reset, and the blink timer is started instead of
        ' opening a new window. Matching relies on keys having been set to real URLs by
        ' webBrowser_TitleChange.
        For Each doc As ActiproSoftware.DockableWindow.DWDocumentWindow In Me.DWM.Documents
            If InStr(doc.Key.ToLower, URL.ToLower) Then
                Globals.IEDoc = doc
                Globals.Ecounter = 0
                Me.TimerBlinkIE.Enabled = True
                Exit Sub
            End If
        Next
        Dim webBrowser As New GPL_WebBrowser
        AddHandler webBrowser.TitleChange, New WebBrowserEventHandler(AddressOf webBrowser_TitleChange)
        ' The requested page is addressed relative to the controller's IP address, joined with a
        ' slash.
        webBrowser.Navigate(GDSCommon.GDSCommon.IpAddress & "/" & URL)
        webDoc = Me.DWM.CreateDocumentWindow("w", "Controller Configuration", DocImageIndex.icnIE, webBrowser)
        webDoc.Activate()
        webBrowser.Focus()
    End Sub

    ''' <summary>
    ''' Finds the document hosting the browser that raised the event and sets its key to the current
    ''' URL and its caption to the page name. This is what lets the URL overload find already-open
    ''' pages.
    ''' </summary>
    Private Sub webBrowser_TitleChange(ByVal sender As Object, ByVal e As WebBrowserEventArgs)
        For Each ck As ActiproSoftware.DockableWindow.DWDocumentWindow In Me.DWM.Documents
            If ck.Child Is e.WebBrowser Then
                ck.Key = e.WebBrowser.LocationURL
                ck.Text = e.WebBrowser.LocationName
                Exit Sub
            End If
        Next
    End Sub
#End Region
#Region "External Functions"
    ''' <summary>
    ''' Splits on both slash kinds and returns the last segment, so "C:\dir/file.gpl" gives
    ''' "file.gpl". A trailing separator yields an empty string, and a name with no separator is
    ''' returned whole.
    ''' </summary>
    Private Function GetFileNameFromPath(ByVal pathName As String) As String
        Dim tmppath As String() = pathName.Split(New Char() {CChar("/"), CChar("\")})
        Return tmppath(tmppath.Length - 1)
    End Function
    Private Function GetPathOnlyFromPath(ByVal pathName As String) As String
        Dim idx As Integer
        idx = pathName.Length - 1
        ' Scans backwards for the last slash or backslash and returns everything up to and
        ' including it, so "dir/sub/file.gpl" gives "dir/sub/". With no separator, idx ends at -1
        ' and the result is empty.
        While idx >= 0
            If pathName.Substring(idx, 1) = "/" Or pathName.Substring(idx, 1) = "\" Then
                Exit While
            End If
            idx -= 1
        End While
        Return pathName.Substring(0, idx + 1)
    End Function
#End Region
#Region "GPLEventHandler"
    ''' <summary>
    ''' Drains the passed list from the front, so events are handled in the order queued. The list
    ''' is left empty when the loop ends, and it ends as soon as no item remains.
    ''' </summary>
    Private Sub GPLEventHandler(ByVal eObject As ArrayList) Handles evComm.GplEvent
        While True
            Dim gplevent As TcpGplEdit.GPLEventObj = Nothing
            If eObject.Count > 0 Then
                gplevent = CType(eObject.Item(0), TcpGplEdit.GPLEventObj)
                eObject.RemoveAt(0)
            End If

            If gplevent Is Nothing Then
                Exit While
            Else
                DoOneGPLEvent(gplevent)
                gplevent = Nothing
            End If
        End While

    End Sub
    Private Sub DoOneGPLEvent(ByVal eObject As TcpGplEdit.GPLEventObj)
        ' Events are handled only on the thread named "GPLMain". On any other thread the event is
        ' logged as illegal and dropped, and events with a negative status code are ignored.
        If Thread.CurrentThread.Name = "GPLMain" Then
            If eObject.StatusCode >= 0 Then
                '0;"NoEvent,
                '1;"ThreadEvent,
                '2;"ErrorEvent.
                '3;"Informational"
                '4;"EmergencyStopEvent"
                Select Case eObject.EventCode
                    ' Error, informational, no-event and thread events are handled. Any other
                    ' code, including the emergency stop listed above, falls through with no
                    ' action.
                    Case TcpGplEdit.GPLEventObj.GPLEvents.ErrorEvent
                        If twRobot.Active Then
                            plRobotControl.GPLUpdateErrorList()
                        End If
                    Case TcpGplEdit.GPLEventObj.GPLEvents.Informational
                        plPostInformationEvent(eObject.EventData, False, False)
                    Case TcpGplEdit.GPLEventObj.GPLEvents.NoEvent
                        If twRobot.Active Then
                            plRobotControl.GPLRefresh()
                        End If
                    Case TcpGplEdit.GPLEventObj.GPLEvents.ThreadEvent
                        Dim selectedThreadName As String
                        Dim txtCurrentSelected As String
                        Dim tmparr As New ArrayList
                        ' The fresh thread information is fetched before reading the selected
                        ' thread's state, so a thread that has stopped running has its debugger
                        ' state cleared before the lists and windows are refreshed.
                        tmparr = GetThreadInfo(True)
                        selectedThreadName = GetSelectedName(cbThreads.SelectedItem)
                        Dim selstate As TcpGplEdit.Communications.ThreadStatusObj.ThreadState = GetSelectedState(selectedThreadName)
                        If selstate = TcpGplEdit.Communications.ThreadStatusObj.ThreadState.NOT_RUNNING Then
                            debugClearDebuggerThread(selectedThreadName)
                        End If
                        If tmparr.Count > 0 Then
                            UpdateThreadList(False)
                        End If
                        If twThreads.Active Then
                            plThreads.GPLRefreshThreads()
                        End If
                        debugUpdateDebugger(selectedThreadName)

                        UpdateProjectList()
                        If tbDebug.Visible Then
                            UpdateThreadList(False)
                        End If
                        ' The selection is read again from the combo text, because the list
                        ' refreshes above may have changed what is shown.
                        txtCurrentSelected = GetSelectedName(cbThreads.Text)

                        If txtCurrentSelected Is Nothing Then
                            txtCurrentSelected = ""
                        End If
                        Dim bisRunning As Boolean = False

                        ' When thread information came back, the stack window is refreshed for the
                        ' current selection if any thread is in a state other than Not_Defined or
                        ' Neg1_One. Otherwise the stack window is cleared. The stack is left
                        ' untouched when no thread information came back.
                        If tmparr.Count > 0 Then
                            For Each k As TcpGplEdit.Communications.ThreadStatusObj In Globals.ThreadInfo
                                If Not k.objThreadState = TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Not_Defined Then
                                    If Not k.objThreadState = TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Neg1_One Then
                                        bisRunning = True
                                        Exit For
                                    End If
                                End If
                            Next
                            If bisRunning Then
                                If twStack.Active Then
                                    plStack.GPLUpdateStack(txtCurrentSelected)
                                End If
                            Else
                                If twStack.Active Then
                                    plStack.GPLThreadClear()
                                End If
                            End If
                        End If
                End Select
            End If
        Else
            Console.WriteLine("Illegal Thread Request")
        End If


    End Sub

#End Region

End Class
