' Manages the editor's document tabs and links them to controller break points. Each open tab has
' a GPLTrackItem in GPLTrackList, and that item's TagName is also the document window key.
' gplNewEditor and gplNewObjectEditor create both the item and the window. When the user switches
' tabs, DWM_ActiveDocumentChanged uses the first character of the key to rebind editor, extEditor
' or objectEditor and GPLTrackCurrent. Before switching, that handler caches the public objects of
' the tab being left if it is modified, so GPLTrackCurrent and the editor fields must still
' describe the old tab whenever a window is activated. The break point methods send set and clear
' requests through gComm for controller memory files and draw the controller's list as margin
' indicators, while twInitialize finds or creates the dockable tool windows by fixed key.
Imports Pproject
Imports Pftp
Imports GPL
Imports System.IO
Imports System.Threading
Imports TcpGplEdit
Imports System.Drawing.Text
Imports Microsoft.Win32
Imports System.Xml
Imports System.Web.HttpUtility


Partial Public Class pEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the tab caption from GPLTrackCurrent each time instead of appending to the existing
    ''' caption, so calling it twice with True still gives a single trailing "*". It does nothing
    ''' when no tab is active.
    ''' </summary>
    Private Sub UpdateDocumentTitle(ByVal IsModified As Boolean)
        If DWM.ActiveDocument Is Nothing Then Exit Sub

        DWM.ActiveDocument.Text = GPLTrackCurrent.FileName
        If IsModified Then
            DWM.ActiveDocument.Text &= "*"
        End If


    End Sub
    Private Sub pEdit_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

    End Sub
    ''' <summary>
    ''' Runs once: the timer is disabled first so the splash close and the licence check are not
    ''' repeated on later ticks.
    ''' </summary>
    Private Sub TimerSplash_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerSplash.Tick

        Dim lReturn As Boolean
        Dim lLicense As License.LKey
        Dim lModules() As Integer
        Dim lTempModule(0) As Integer

        TimerSplash.Enabled = False
        Global.SplashScreen.SplashScreen.CloseForm()

        ' The licence key is built for a single module numbered 1.
        lTempModule(0) = 1
        lModules = lTempModule

        lLicense = New License.LKey(1, lModules)
        lReturn = lLicense.GDS_RemainingTime(GDE_Activated, True)
        ' When the remaining-time check returns True, the activation dialog is opened and the
        ' activation state refreshed; otherwise the connect dialog opens only when AutoPrompt is
        ' set.
        If lReturn = True Then
            helpProductActivationMenuItem_Click(New Object, New EventArgs)
            SetActivationState()
        Else
            If (GDSCommon.GDSCommon.AutoPrompt = True) Then
                fileConnectMenuItem_Click(New Object, New EventArgs)
            End If
        End If

    End Sub
    '************************************************
    'gplHistory 
    '   Used to track go forward, go back history.  Note the trackCurrent is
    '   amended so its easy to access and easy to modify within this routine.
    '************************************************
    Private Sub gplHistory(ByVal gplHistory As GPLHistoryItem)
        Dim lFound As Boolean
        Dim lFileContents As String

        ' gplNewEditor either activates an existing tab with the same name, path and origin
        ' (lFound True) or creates an empty tab and makes it current, so editor refers to the
        ' right control in both branches.
        gplNewEditor(gplHistory.fileName, gplHistory.path, gplHistory.origin, lFound)
        Try
            If lFound Then
                editor.SelectedView.GoToLine(gplHistory.lineNumber)
            Else
                ' Only a new tab needs the file fetched from its origin; an existing tab already
                ' holds the text, possibly with unsaved edits, so it is not reloaded.
                lFileContents = plProject.GPLGetFile(gplHistory.origin, gplHistory.path)
                ' GPLGetFile gives Nothing when the file can't be read. The new tab is then
                ' closed below, so no empty tab stays tracked as the file.
                If lFileContents Is Nothing Then Throw New IOException("The file " & gplHistory.path & " could not be read.")
                editor.Text = lFileContents
                editor.SelectedView.GoToLine(gplHistory.lineNumber)
            End If

        Catch ex As Exception
            ' Hide acts on the active document, which after a failed load is the tab just created;
            ' a tab that was found already stays open.
            If Not lFound AndAlso Not DWM.ActiveDocument Is Nothing Then DWM.ActiveDocument.Hide()
            MessageBox.Show(ex.Message, "Open File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '************************************************
    'gplNewEditor - Handles adding the text tabs to multi-tabbed
    'gpl editor.  Text is copied into windows 
    '   Tags are un-used, basically the function returns false if pedit is going
    '   to open the file anew, and true if the tab is already underway.  There should
    '   be no need to modify the text box since everything should be consistent between the
    '   file and the tab source.  The tab function is used more so to avoid the unneeded
    '   download of a particular file instance.
    '************************************************
    Private Sub gplNewEditor(ByVal titleName As String, ByVal titlePath As String, ByVal origin As Globals.Resource, ByRef found As Boolean)


        ' Look for item in index
        found = False

        Dim parts() As String
        Dim titleTag As String = ""
        ' Matching ignores case in name and path, ignores '*' at the ends of the tracked name, and
        ' requires the same origin; for example "Main.gpl" matches a tracked "main.GPL*" with
        ' equal path and origin.
        For Each gplTrack As GPLTrackItem In GPLTrackList
            If titleName.ToLower = (gplTrack.FileName.ToLower.Trim("*"c)) AndAlso _
                gplTrack.Path.ToLower = titlePath.ToLower AndAlso origin = gplTrack.OriginIs Then
                found = True
                titleTag = gplTrack.TagName
                Exit For
            End If
        Next

        ' A tracked item whose window key no longer appears among the documents falls through, and
        ' a fresh tab with a second track item is created.
        If found Then
            For Each val1 As ActiproSoftware.DockableWindow.DWDocumentWindow In DWM.Documents
                If val1.Key = titleTag Then
                    val1.Activate()

                    Dim textEditor As GEdit = val1.Child
                    textEditor.Focus()
                    Exit Sub
                End If
            Next
        End If

        ' found is reset so the caller knows the returned tab is empty and must be filled.
        found = False

        Dim myEditor As New GEdit
        myEditor.SyntaxEditor1.Document.Outlining.Mode = ActiproSoftware.SyntaxEditor.OutliningMode.Automatic
        myEditor.SyntaxEditor1.Document.AutoCaseCorrectEnabled = True
        myEditor.SyntaxEditor1.ContentDividersVisible = True
        myEditor.SyntaxEditor1.ContentDividerDashStyle = Drawing2D.DashStyle.Dash
        myEditor.SyntaxEditor1.ContentDividerColor = Color.LightGray

        myEditor.SyntaxEditor1.Document.Outlining.Mode = ActiproSoftware.SyntaxEditor.OutliningMode.Automatic
        myEditor.SyntaxEditor1.Document.AutoCaseCorrectEnabled = True


        ' The tab starts with a regular Courier New face; DWM_ActiveDocumentChanged reapplies the
        ' font with the bold setting when the tab is activated.
        myEditor.SyntaxEditor1.Font = New Font("Courier New", GDSCommon.GDSCommon.EditorFontSize)

        Dim trackNew As New GPLTrackItem
        Dim isProtected As Boolean = False
        ' A name whose last dot-separated part is "gpp", in any case, gets the protected prefix:
        ' "Lib.GPP" does, while "gpp" alone (one part) and "a.gpp.bak" do not. The first character
        ' of the tag is what DWM_ActiveDocumentChanged matches against EPrefix and EPrefixProtect;
        ' the tick count makes the rest differ by creation time.
        parts = titleName.Split("."c)
        If parts.Length > 1 AndAlso parts(parts.Length - 1).ToLower = "gpp" Then
            isProtected = True
        End If
        If isProtected Then
            trackNew.TagName = EPrefixProtect & Now.Ticks
        Else
            trackNew.TagName = EPrefix & Now.Ticks
        End If
        trackNew.FileName = titleName
        trackNew.Path = titlePath
        trackNew.OriginIs = origin
        ' The item must be in the list before activation, because the activation handler finds the
        ' new tab's track through GetTrackReference with the window key.
        GPLTrackList.Add(trackNew)
        ' The activation below caches the tab being left, read from GPLTrackCurrent and editor.
        ' With no open tab current (none yet, or its tab was closed) there is nothing to cache,
        ' and the new tab is made current first so the activation sets it up.
        If Not GPLTrackList.Contains(GPLTrackCurrent) Then
            GPLTrackCurrent = trackNew
            editor = myEditor.SyntaxEditor1
            extEditor = myEditor
        End If

        ' The icon is chosen by origin: flash and FTP sources share one image, local and memory
        ' sources each have their own, and any other origin gets the default image.
        Dim imageIndex As DocImageIndex
        Select Case origin
            Case Resource.RemoteFlash, Resource.CFileFlash, Resource.PFileFlash, Resource.RemoteFTP
                imageIndex = DocImageIndex.FileFlash
            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                imageIndex = DocImageIndex.FileLocal
            Case Resource.RemoteMemory, Resource.CFileMemory, Resource.PFileMemory
                imageIndex = DocImageIndex.FileMemory
            Case Else
                imageIndex = DocImageIndex.icnPrecise
        End Select

        Dim dwwindow As ActiproSoftware.DockableWindow.DWDocumentWindow
        dwwindow = DWM.CreateDocumentWindow(trackNew.TagName, titleName, imageIndex, myEditor)
        dwwindow.Activate()
        ' Set again after Activate so the new tab is current whether or not the activation handler
        ' switched to it.
        GPLTrackCurrent = trackNew

        editor = myEditor.SyntaxEditor1
        extEditor = myEditor

        editor.LineNumberMarginVisible = True
        ' Loads the GPL definition into the new editor and enables the comment and uncomment
        ' commands.
        LoadXmlLanguageDefinition(Language.GPL)
    End Sub

    ''' <summary>
    ''' Object-editor counterpart of gplNewEditor with the same lookup rules, but the tab holds a
    ''' GplMotionObjectEdit, its tag starts with "t", and its track is marked Transform so the
    ''' activation handler reads its text through objectEditor.
    ''' </summary>
    Private Sub gplNewObjectEditor(ByVal titleName As String, ByVal titlePath As String, ByVal origin As Globals.Resource, ByRef found As Boolean)

        found = False

        Dim imageIndex As DocImageIndex
        Dim titleTag As String = ""
        For Each gplTrack As GPLTrackItem In GPLTrackList
            If titleName.ToLower = (gplTrack.FileName.ToLower.Trim("*"c)) AndAlso _
               gplTrack.Path.ToLower = titlePath.ToLower AndAlso origin = gplTrack.OriginIs Then
                found = True
                titleTag = gplTrack.TagName
                Exit For
            End If
        Next

        If found Then
            For Each val1 As ActiproSoftware.DockableWindow.DWDocumentWindow In DWM.Documents
                If val1.Key = titleTag Then
                    val1.Activate()

                    Dim objEditor As GplMotionObjectEdit = val1.Child()
                    ' objectEditor is repointed here as well as in the activation handler, so it
                    ' refers to this tab on return.
                    objectEditor = val1.Child()
                    objEditor.Focus()
                    Exit Sub
                End If
            Next
        End If

        found = False

        Dim myEditor As New GplMotionObjectEdit()
        ' Object changes mark GPLTrackCurrent modified through GplObjectChangedEvent; debug eval
        ' and jog requests go to the form's own handlers.
        AddHandler myEditor.GplObjectChanged, AddressOf GplObjectChangedEvent
        AddHandler myEditor.GPLDebugEvalItem, AddressOf GPLDebugEvalEvent
        AddHandler myEditor.GPLJogToRequest, AddressOf GPLJogToEvent


        Dim trackNew As New GPLTrackItem
        trackNew.TagName = "t" & Now.Ticks
        trackNew.FileName = titleName
        trackNew.Path = titlePath
        trackNew.OriginIs = origin
        trackNew.ControlType = Globals.ControlType.Transform

        myEditor.GplProjectName = GetProjectName(titlePath)

        ' The current track and object editor are saved so that a failed window creation can
        ' restore them.
        Dim previousTrack As GPLTrackItem = GPLTrackCurrent
        Dim previousObjectEditor As GplMotionObjectEdit = objectEditor
        GPLTrackList.Add(trackNew)
        ' As in gplNewEditor, the new tab is made current before its activation only when no
        ' open tab is current; otherwise the activation first caches the tab being left.
        If Not GPLTrackList.Contains(previousTrack) Then
            GPLTrackCurrent = trackNew
            objectEditor = myEditor
        End If

        Select Case origin
            Case Resource.RemoteFlash, Resource.CFileFlash, Resource.PFileFlash, Resource.RemoteFTP
                imageIndex = DocImageIndex.FileFlash
            Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
                imageIndex = DocImageIndex.FileLocal
            Case Resource.RemoteMemory, Resource.CFileMemory, Resource.PFileMemory
                imageIndex = DocImageIndex.FileMemory
            Case Else
                imageIndex = DocImageIndex.icnPrecise
        End Select

        Dim i As Integer = 0
        Try
            Dim dwwindow As ActiproSoftware.DockableWindow.DWDocumentWindow
            dwwindow = DWM.CreateDocumentWindow(trackNew.TagName, titleName, imageIndex, myEditor)
            dwwindow.Activate()
            GPLTrackCurrent = trackNew
            objectEditor = myEditor
        Catch ex0 As Exception
            ' Removes the list entry and restores the current pointers, so no track is left
            ' without a window.
            GPLTrackList.Remove(trackNew)
            GPLTrackCurrent = previousTrack
            objectEditor = previousObjectEditor
            ' found keeps the caller from loading the file into the editor left current.
            found = True
            MessageBox.Show(ex0.Message, "Document Window Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Marks the current track modified on the first change only; later changes skip the status bar
    ''' refresh because the save controls and caption already show the modified state.
    ''' </summary>
    Private Sub GplObjectChangedEvent()
        If Not GPLTrackCurrent.IsModified Then
            GPLTrackCurrent.IsModified = True
            UpdateStatusBar()
        End If
    End Sub

    '******************************************************
    'LoadXmlLanguageDefinition - loads the GPL or a custom XML language definition
    '   into the active editor.
    '******************************************************
    Private Sub LoadXmlLanguageDefinition(ByVal selectedLanguage As Language)
        ' The comment buttons are enabled for every choice, including a cancelled custom dialog.
        editCommentSelectionButton.Enabled = True
        editCommentSelectionMenuItem.Enabled = True
        editUncommentSelectionButton.Enabled = True
        editUncommentSelectionMenuItem.Enabled = True

        Try
            If selectedLanguage = Language.Custom OrElse selectedLanguage = Language.GPL Then
                Dim langPath As String
                If selectedLanguage = Language.Custom Then
                    openFileDialog.Filter = "XML Language Definitions (*.xml)|*.xml"
                    If openFileDialog.ShowDialog = DialogResult.Cancel Then Exit Sub
                    ' The last four characters are taken to be ".xml" and are added back below;
                    ' for example, choosing "MyLang.xml" gives the base "MyLang" and loads
                    ' "MyLang.xml".
                    langPath = openFileDialog.FileName.Substring(0, openFileDialog.FileName.Length - 4)
                Else
                    ' The built-in definition is GPL.xml under the application's language folder.
                    langPath = GPLAppPath & languagePath & "GPL"
                End If

                Console.WriteLine("Load from XML: " & langPath & ".xml")

                ' The load duration is written to the console.
                Dim date1 As DateTime = DateTime.Now
                editor.Document.LoadLanguageFromXml(langPath & ".xml", 0)
                Console.WriteLine("Load complete: " & DateTime.Now.Subtract(date1).ToString)

                Try
                    Console.WriteLine(editor.Document.Language.Properties("Copyright").Value)
                Catch
                End Try
            Else
                ' Any other language choice removes the definition, which leaves plain text.
                editor.Document.ResetLanguage()
            End If
        Catch ex As Exception
            Console.WriteLine("AN EXCEPTION OCCURRED WHILE LOADING A LANGUAGE DEFINITION:")
            Console.WriteLine(ex.Message)
            ' Stack traces are printed only for unexpected errors, not for invalid definitions.
            If Not TypeOf (ex) Is ActiproSoftware.SyntaxEditor.InvalidLanguageDefinitionException Then
                Console.WriteLine(ex.StackTrace)
            End If
            ' On any failure the editor falls back to no language, so a partly loaded definition
            ' is not left in place.
            editor.Document.ResetLanguage()
        End Try
    End Sub
    '******************************************************
    'UpdateStatusBar - updates the status bars file path destination
    '******************************************************
    Private Sub UpdateStatusBar()

        If GPLTrackCurrent IsNot Nothing Then
            fileInfoPanel.Text = GPLTrackCurrent.Path

            Try
                Dim fileIcon As Icon = Nothing

                ' Only the three controller-file origins have icons; other origins clear the icon.
                Select Case GPLTrackCurrent.OriginIs
                    Case Resource.CFileFlash
                        fileIcon = iconFlash
                    Case Resource.CFileLocal
                        fileIcon = iconLocal
                    Case Resource.CFileMemory
                        fileIcon = iconMemory
                End Select
                fileInfoPanel.Icon = fileIcon
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Status Bar Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' StatusIsModified holds the state last shown, so the labels, save controls and
            ' caption change only when the current track differs from it, for example on the first
            ' edit, after a save, or on switching to a tab in the other state.
            If StatusIsModified <> GPLTrackCurrent.IsModified Then
                If GPLTrackCurrent.IsModified Then
                    fileModified.Text = "Modified: YES"
                    fileSaveButton.Enabled = True
                    fileSaveMenuItem.Enabled = True
                Else
                    fileSaveButton.Enabled = False
                    fileModified.Text = "Modified: No"
                    fileSaveMenuItem.Enabled = False
                End If

                StatusIsModified = GPLTrackCurrent.IsModified
                UpdateDocumentTitle(GPLTrackCurrent.IsModified)
            End If
        Else
            ' With no current tab, the save button and file panels are cleared.
            fileSaveButton.Enabled = False
            fileModified.Text = "none"
            fileInfoPanel.Text = "none"
            fileInfoPanel.Icon = Nothing
        End If

    End Sub
    '******************************************************
    'BreakPointsUpdate - queries controllers for break points, if so designated by the two if statements
    ' Adds break point activity symbol to margin of gpl edit window
    '******************************************************
    Private Sub BreakPointsUpdate(ByVal fileName As String, ByVal filepath As String, ByVal fileType As Integer)
        ' Indicators are drawn only for files in controller memory while communication is active;
        ' otherwise the margin is left untouched.
        If (GPLCOMM.IsActive) AndAlso GPLTrackCurrent.OriginIs = Resource.CFileMemory Then  ' if break point service enabled.. check for active break point communicaitons
            Dim bpq As TcpGplEdit.Communications.BreakPointObj = gComm.BreakPointShow
            Dim bpFound As Boolean = False
            ' All indicators are cleared before redrawing, so break points removed on the
            ' controller disappear from the margin.
            editor.Document.Indicators.Clear()
            ' currently we are comparing project names.
            Dim parsedProject As String = GetProjectName(filepath)
            If bpq.ObjProcessLine IsNot Nothing Then
                For z As Integer = 0 To bpq.ObjProcessLine.Length - 1
                    ' The controller arrays are walked by index in parallel, and an entry counts
                    ' only when both the project name and the file name match without regard to
                    ' case.
                    If bpq.objProjectName(z).ToLower = parsedProject.ToLower AndAlso bpq.ObjFileName(z).ToLower = fileName.ToLower Then
                        Dim shownLine As Integer = bpq.ObjFileLine(z) - 1
                        Dim bp As New GPLBreakPointIndicator("break" & (shownLine), 10)
                        editor.Document.Indicators.Add(bp, shownLine)
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the request is sent and the controller answers with a status of zero
    ''' or more. It returns False when communication is inactive, when the current file is not in
    ''' controller memory, when the status is negative, or when an exception occurs.
    ''' </summary>
    Public Function BreakPointSet(ByVal FileName As String, ByVal LineNumber As String) As Boolean

        Try

            If GPLCOMM.IsActive AndAlso GPLTrackCurrent.OriginIs = Resource.CFileMemory Then  ' if break point service enabled.. check for active break point communicaitons
                ' The project name comes from the current track's path, not from FileName.
                Dim objProjectName As String = GetProjectName(GPLTrackCurrent.Path)

                ' LineNumber + 1 turns the zero-based editor line string into the controller's
                ' one-based number, so "10" gives 11; a non-numeric string throws and is reported
                ' by the handler below.
                Dim myMessageObject As TcpGplEdit.Communications.MessageObj = gComm.BreakPointSet(objProjectName, FileName, LineNumber + 1)
                If myMessageObject.objStatusCode < 0 Then
                    MessageBox.Show(myMessageObject.objStatusDesc, "Error setting break point", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Break Point Set Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function
    Public Sub BreakPointClearAll()

        Try

            If GPLCOMM.IsActive Then  ' if break point service enabled.. check for active break point communicaitons
                Dim myMessageObject As TcpGplEdit.Communications.MessageObj = gComm.BreakPointClear("", "", 0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Break Point Set Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    Public Sub BreakPointClear(ByVal FileName As String, ByVal LineNumber As String)

        Try

            If GPLCOMM.IsActive AndAlso GPLTrackCurrent.OriginIs = Resource.CFileMemory Then  ' if break point service enabled.. check for active break point communicaitons
                Dim objProjectName As String = GetProjectName(GPLTrackCurrent.Path)

                ' Uses the same origin check and line conversion as BreakPointSet, but the
                ' controller's reply is not examined, so a rejected clear shows no message.
                Dim myMessageObject As TcpGplEdit.Communications.MessageObj = gComm.BreakPointClear(objProjectName, FileName, LineNumber + 1)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Break Point Set Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    '******************************************************
    'DWM_ActiveDocumentChanged - When the active document changes, updates the GPLTrack array to reflect changing tabs.
    '******************************************************
    Private Sub DWM_ActiveDocumentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DWM.ActiveDocumentChanged
        If DWM.ActiveDocument Is Nothing Then Exit Sub

        ' At this point GPLTrackCurrent, editor and objectEditor still describe the tab being
        ' left; they are read first and reassigned only in the Select below.
        If GPLTrackCurrent Is Nothing Then Exit Sub
        ' The first character of the new window's key tells which kind of tab is now active.
        Dim docType As String = DWM.ActiveDocument.Key.Substring(0, 1)

        Dim docText As String = ""
        Try
            InQuickInfoCancel = True
        Catch ex As Exception

        End Try
        ' The text of the tab being left comes from the control matching its type: object tabs are
        ' read through objectEditor indexed by module name, and debugger tabs give an empty
        ' string.
        Select Case GPLTrackCurrent.ControlType
            Case Globals.ControlType.Editor
                docText = editor.Document.Text
            Case Globals.ControlType.Transform
                Dim module1 As String = GetModuleName(GPLTrackCurrent.FileName)
                docText = objectEditor(module1)
            Case Globals.ControlType.Debugger
                docText = ""
        End Select
        ' Only a modified tab is cached: its track fields and the public objects parsed from its
        ' text are passed to CacheAddFile, and failures are swallowed so that switching tabs
        ' always goes ahead.
        If GPLTrackCurrent.IsModified Then
            Try
                Dim gplData As String() = Nothing
                Dim objectList1 As New CacheObjectList()

                objectList1.FileName = GPLTrackCurrent.FileName
                objectList1.ControlType = GPLTrackCurrent.ControlType
                objectList1.IsModified = GPLTrackCurrent.IsModified
                objectList1.OriginIs = GPLTrackCurrent.OriginIs
                objectList1.Path = GPLTrackCurrent.Path
                objectList1.TagName = GPLTrackCurrent.TagName
                objectList1.GPLObject = CacheReturnPublicObjects(docText)
                CacheAddFile(objectList1, GPLTrackCurrent, gplData)
            Catch ex As Exception
            End Try
        End If
        Select Case docType
            ' Editor tabs rebind both the GEdit wrapper and its SyntaxEditor, reapply the
            ' configured size and bold setting, and fetch the track by window key before
            ' refreshing the status bar.
            Case EPrefix, EPrefixProtect
                extEditor = DWM.ActiveDocument.Child
                editor = extEditor.SyntaxEditor1
                Dim style1 As FontStyle
                If GDSCommon.GDSCommon.EditorFontIsBold Then
                    style1 = FontStyle.Bold
                Else
                    style1 = FontStyle.Regular
                End If
                editor.Font = New Font("Courier new", GDSCommon.GDSCommon.EditorFontSize, style1)
                GPLTrackCurrent = GetTrackReference(DWM.ActiveDocument.Key)
                extEditor.GplSetIdentifier(GPLTrackCurrent.OriginIs)

                UpdateStatusBar()
            ' Tabs keyed with "w" leave the current track and editors unchanged.
            Case "w"
            ' Object tabs rebind objectEditor and take their track by window key.
            Case "t"
                objectEditor = DWM.ActiveDocument.Child
                GPLTrackCurrent = GetTrackReference(DWM.ActiveDocument.Key)
                UpdateStatusBar()
        End Select
        ' When the project window is active, its tree selects the newly current file.
        If twProject.Active Then plProject.GPLSelectNode(GPLTrackCurrent.OriginIs, GPLTrackCurrent.Path)
    End Sub

    Private Sub languageGPLMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles languageGPLMenuItem.Click
        LoadXmlLanguageDefinition(Language.GPL)

    End Sub


    '******************************************************
    'EditLineNumberMenuItem_Click - 
    '   toggles line numbers on and off.
    '******************************************************
    Private Sub EditLineNumberMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditLineNumberMenuItem.Click
        ' Toggles the margin of the current tab's editor only; other tabs keep their own setting.
        If editor Is Nothing Then Exit Sub
        If editor.LineNumberMarginVisible Then
            editor.LineNumberMarginVisible = False
        Else
            editor.LineNumberMarginVisible = True
        End If
    End Sub

    ''' <summary>
    ''' The file manager is the FTP tool window, titled Controller Resource.
    ''' </summary>
    Private Sub toolsFileManagerMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolsFileManagerMenuItem.Click
        twInitialize(twType.FTP, True)
    End Sub

    '**********************************************************************************************************************************
    'twInitialize - to manage the opening or closing of twControls, course grained for now but maybe to be refined later.
    'input: twType - enum identifying to which tool this refers to, Activate - boolean value.
    'return: void - doesn't return anything
    Private Sub twInitialize(ByVal ToolType As twType, ByVal Activate As Boolean)

        Try
            ' Each tool type maps to a fixed window key, title, image index and panel. An existing
            ' window with that key is reused, so repeated calls do not create a second one, and
            ' Activate only controls whether the window is brought forward.
            Select Case ToolType
                Case twType.FTP
                    If DWM.ToolWindows.IndexOf("ControlResource") >= 0 Then
                        twFileManager = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ControlResource"))
                    Else
                        twFileManager = DWM.CreateToolWindow("ControlResource", "Controller Resource", 2, plFileManager)
                    End If
                    If Activate Then twFileManager.Activate()
                Case twType.Output
                    If DWM.ToolWindows.IndexOf("ControlOutput") >= 0 Then
                        twOutput = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ControlOutput"))
                    Else
                        twOutput = DWM.CreateToolWindow("ControlOutput", "GPL Output", 8, plOutput)
                    End If
                    If Activate Then twOutput.Activate()
                Case twType.ProjectManager
                    If DWM.ToolWindows.IndexOf("ControlProject") >= 0 Then
                        twProject = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ControlProject"))
                    Else
                        twProject = DWM.CreateToolWindow("ControlProject", "Project Manager", 3, plProject)
                    End If
                    If Activate Then twProject.Activate()
                Case twType.Threads
                    If DWM.ToolWindows.IndexOf("ControlThreads") >= 0 Then
                        twThreads = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ControlThreads"))
                    Else
                        twThreads = DWM.CreateToolWindow("ControlThreads", "Threads", 9, plThreads)
                    End If
                    If Activate Then twThreads.Activate()
                Case twType.Console
                    If DWM.ToolWindows.IndexOf("ControlConsole") >= 0 Then
                        twConsole = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ControlConsole"))
                    Else
                        twConsole = DWM.CreateToolWindow("ControlConsole", "Console", 10, plConsole)
                    End If
                    If Activate Then twConsole.Activate()
                Case twType.Pendant
                    If DWM.ToolWindows.IndexOf("ControlPendant") >= 0 Then
                        twPendant = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ControlPendant"))
                    Else
                        twPendant = DWM.CreateToolWindow("ControlPendant", "Virtual Pendant", 11, plPendant)
                    End If
                    If Activate Then twPendant.Activate()
                Case twType.ObjectBrowser
                    If DWM.ToolWindows.IndexOf("ControlObjectBrowser") >= 0 Then
                        twObjectBrowser = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ControlObjectBrowser"))
                    Else
                        twObjectBrowser = DWM.CreateToolWindow("ControlObjectBrowser", "GPL Object Browser", 12, plObjectBrowser)
                    End If
                    If Activate Then twObjectBrowser.Activate()
                Case twType.Stack
                    If DWM.ToolWindows.IndexOf("ControlStack") >= 0 Then
                        twStack = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ControlStack"))
                    Else
                        twStack = DWM.CreateToolWindow("ControlStack", "Stack", 13, plStack)
                    End If
                    If Activate Then twStack.Activate()
                Case twType.Robot
                    If DWM.ToolWindows.IndexOf("ControlRobot") >= 0 Then
                        twRobot = DWM.ToolWindows(DWM.ToolWindows.IndexOf("ControlRobot"))
                    Else
                        twRobot = DWM.CreateToolWindow("ControlRobot", "Robot Control", 14, plRobotControl)
                    End If
                    If Activate Then twRobot.Activate()
            End Select
        Catch ex As Exception
            ' Errors from the docking manager are shown to the user rather than passed to the
            ' caller.
            MessageBox.Show(ex.Message, "ToolWindow Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub toolProjectMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolProjectMenuItem.Click
        twInitialize(twType.ProjectManager, True)
    End Sub
    Private Sub toolOutputMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolOutputMenuItem.Click
        twInitialize(twType.Output, True)
    End Sub

End Class
