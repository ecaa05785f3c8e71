' Wires the IDE form to its dockable tool panels: it creates and disposes them, attaches their
' events, and activates or deactivates each one with the shared connection, FTP and communication
' objects. The panels raise requests such as opening, closing or saving files, selecting or
' unloading projects, and writing output. Handlers turn these into changes to the document
' windows, the GPLTrackList tracking list and the toolbar combo boxes. Opened files and their
' sibling project files are parsed for public declarations and stored in ProjectCache, which is
' grouped by project name, path and origin. InitControls must run before any panel is activated or
' its events can arrive.
Imports ActiproSoftware.WinUICore
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.DockableWindow
Imports Pftp
Imports Pproject
Imports GPL

Partial Public Class pEdit
	Inherits Form

	''' <summary>
	''' Picks a panel by its control name and either activates it with the current connection state
	''' and shared communication objects, or deactivates it. An unknown name matches no case and
	''' does nothing, and the empty Catch keeps a failure in one panel from reaching the caller.
	''' </summary>
	Private Sub PlActivateControl(ByVal ControlName As String, ByVal doActivate As Boolean)
		Try
			If doActivate Then
			Dim ProjectPath As String
			Dim threadStr As String
			Dim tbObjBrowser As SyntaxEditor
			Select Case ControlName
				Case "ControlResource"
					plFileManager.PlActivate(GDSCommon.IpAddress, "robotuser", "<FTP_PASSWORD>", GDSCommon.IsConnected, GPLFTP, GDSCommon.UsePassiveFTP)
				Case "ControlProject"
					ProjectPath = ""
					' The auto-backup folder is passed only while auto-backup is on; otherwise the
					' project panel gets an empty path.
					If GDSCommon.isAutoBackEnabled Then
						ProjectPath = GDSCommon.AutoBackFolder
					End If
					plProject.GPLActivate(GDSCommon.projectFolder, GDSCommon.projectFolderHistory, GDSCommon.IpAddress, GPLCOMM, GPLFTP, GDSCommon.IsConnected, GDSCommon.UsePassiveFTP, ProjectPath)
				Case "ControlOutput"
					plOutput.GPLActivate(GPLCOMM, GDSCommon.IsConnected)
				Case "ControlThreads"
					plThreads.GPLActivate(GPLCOMM, GDSCommon.IsConnected)
				Case "ControlConsole"
					plConsole.GPLActivate(GPLCOMM, GDSCommon.IsConnected)
				Case "ControlPendant"
					plPendant.GplInitComm(GPLCOMM)
				Case "ControlRobot"
					plRobotControl.GPLActivate(GPLCOMM, GDSCommon.IsConnected)
				Case "ControlStack"
					' The stack panel shows the thread chosen in the debug toolbar combo, reduced
					' by GetSelectedName.
					threadStr = GetSelectedName(cbThreads.Text)
					plStack.GPLActivate(GPLCOMM, threadStr, GDSCommon.IsConnected)
				Case "ControlObjectBrowser"
					tbObjBrowser = New SyntaxEditor
					plObjectBrowser.GPLActivate(SyntaxEditor.ReflectionImageList, GPLkeywords, GPLAppPath)
			End Select
			Else
				Select Case ControlName
					Case "ControlResource"
						plFileManager.PlDeactivate()
					Case "ControlProject"
						plProject.GPLDeactivate()
					Case "ControlOutput"
						plOutput.GPLDeactivate()
					Case "ControlThreads"
						plThreads.GPLDeactivate()
					Case "ControlConsole"
						plConsole.GPLDeactivate()
					Case "ControlPendant"
						plPendant.GplDeActivate()
					Case "ControlRobot"
						plRobotControl.GPLDeactivate()
					Case "ControlStack"
						plStack.GPLDeactivate()
					Case "ControlObjectBrowser"
						plObjectBrowser.GPLDeactivate()
				End Select
			End If
		Catch
		End Try
	End Sub

	''' <summary>
	''' Re-activates the project manager with the same arguments PlActivateControl uses, so it picks
	''' up changed folders or connection state. The FTP case is deliberately empty, so only the
	''' project manager is refreshed.
	''' </summary>
	Private Sub RefreshControl(ByVal ToolWindow As twType)
		Dim ProjectPath As String
		Select Case ToolWindow
			Case twType.FTP
			Case twType.ProjectManager
				ProjectPath = ""
				If GDSCommon.isAutoBackEnabled Then
					ProjectPath = GDSCommon.AutoBackFolder
				End If

				plProject.GPLActivate(GDSCommon.projectFolder, GDSCommon.projectFolderHistory, GDSCommon.IpAddress, GPLCOMM, GPLFTP, GDSCommon.IsConnected, GDSCommon.UsePassiveFTP, ProjectPath)
		End Select
	End Sub

	Private Sub InitBackground()
		Dim obj As Control, bmap As Bitmap

		' The workspace image is skipped for OEM builds. Otherwise the first docking-manager
		' control whose text is "(workspace)" gets pa.png, loaded relative to the current
		' directory, and a missing or bad file leaves the background unchanged.
		If Not GDSCommon.GDSIsOEM Then
			For Each obj In DWM.Controls
				If obj.Text.ToLower = "(workspace)" Then
					Try
						bmap = New Bitmap("pa.png")
						obj.BackgroundImage = bmap
					Catch
					End Try
					Exit For
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' With cleanup set, disposes all ten panels. Otherwise it creates only the panels that are
	''' still Nothing and attaches their handlers. The handlers are attached on every non-cleanup
	''' call, so each call adds one more subscription to the same panel.
	''' </summary>
	Private Sub InitControls(ByVal cleanup As Boolean)
		If cleanup Then
			plFileManager.Dispose()
			plProject.Dispose()
			plOutput.Dispose()
			plThreads.Dispose()
			plConsole.Dispose()
			plPendant.Dispose()
			plObjectBrowser.Dispose()
			plRobotControl.Dispose()
			plStack.Dispose()
			plDebugEval.Dispose()
		Else
			If plFileManager Is Nothing Then plFileManager = New fileManager
			AddHandler plFileManager.PlFileEditRequest, AddressOf plFileEditEvent
			' A file deleted in the file manager closes any open tab showing that remote FTP path.
			' Status is passed as Nothing because the close handler does not use it.
			AddHandler plFileManager.PlFileRemoved, Sub(fPath As String) plFileCloseEvent(fPath, Resource.RemoteFTP, False, Nothing)
			If plProject Is Nothing Then plProject = New PreciseProject
			AddHandler plProject.PlFileEditRequest, AddressOf plFileEditEvent
			AddHandler plProject.PlOutputInfo, AddressOf plProjectOutputEvent
			AddHandler plProject.PlNodeSelected, AddressOf PlNodeSelectedEvent
			AddHandler plProject.PlFileCloseRequest, AddressOf plFileCloseEvent
			AddHandler plProject.plProjectCloseRequest, AddressOf plProjectCloseEvent
			AddHandler plProject.PlSelectProjectRequest, AddressOf plSelectProjectEvent
			AddHandler plProject.plProjectUnloaded, AddressOf plProjectUnloaded
			AddHandler plProject.PlSaveAll, AddressOf PlSaveAllEvent
			AddHandler plProject.PlProjectHistory, AddressOf plProjectHistory
			If plOutput Is Nothing Then plOutput = New GplOutput
			AddHandler plOutput.GPLOpenEditor, AddressOf PlOpenEditor
			If plThreads Is Nothing Then plThreads = New GplThreading

			AddHandler plThreads.GPLOpenAtLine, AddressOf plOpenThreadAtEvent
			If plConsole Is Nothing Then plConsole = New GplConsole
			If plPendant Is Nothing Then plPendant = New JogControl
			If plObjectBrowser Is Nothing Then plObjectBrowser = New GPL.ObjectBrowser
			If plRobotControl Is Nothing Then plRobotControl = New GplRobot
			AddHandler plRobotControl.GplPromptActive, AddressOf PlPromptActiveEvent
			If plStack Is Nothing Then plStack = New GplStack
			AddHandler plStack.GPLOpenAtLine, AddressOf plOpenFileAtEvent
			If plDebugEval Is Nothing Then plDebugEval = New dlgEvaluate
			AddHandler plDebugEval.GPLDebugEvalItem, AddressOf GPLDebugEvalEvent
		End If
	End Sub

	''' <summary>
	''' The label and combo are added to the toolbars only on the first call; later calls only
	''' reposition them. Each label sits just right of its anchor button, and the combo is shifted
	''' by about eight pixels per label character, so a 9-character label pushes it 72 pixels
	''' further right.
	''' </summary>
	Private Sub InitToolbar(ByVal initialize As Boolean)
		If initialize Then
			toolBar.Controls.Add(lblProject)
			toolBar.Controls.Add(cbLoadedProject)
			tbDebug.Controls.Add(lblThread)
			tbDebug.Controls.Add(cbThreads)
		End If
		lblProject.Location = New Point(debugStart.Rectangle.X + debugStart.Rectangle.Width, debugStart.Rectangle.Y + 4)
		cbLoadedProject.Location = New Point(debugStart.Rectangle.X + debugStart.Rectangle.Width + (lblProject.Text.Length * 8), debugStart.Rectangle.Y + 2)

		lblThread.Location = New Point(tbDebugSeperate.Rectangle.X + tbDebugSeperate.Rectangle.Width, tbDebugSeperate.Rectangle.Y + 4)
		cbThreads.Location = New Point(tbDebugSeperate.Rectangle.X + tbDebugSeperate.Rectangle.Width + (lblThread.Text.Length * 8), tbDebugSeperate.Rectangle.Y + 2)
		UpdateToolbar()
	End Sub

	''' <summary>
	''' Project manager output always brings the output window to the front, because ActivateControl
	''' keeps its default of True.
	''' </summary>
	Private Sub plProjectOutputEvent(ByVal Message As String, ByVal Clear As Boolean)
		plPostInformationEvent(Message, Clear)
	End Sub

	Private Sub PlNodeSelectedEvent(ByVal selNode As TreeNode)
	End Sub

	''' <summary>
	''' Text is written only while the output window is active. If a caller passes ActivateControl
	''' as False while the window is inactive, the message is dropped. Clear replaces the whole
	''' output, and otherwise the text is appended.
	''' </summary>
	Private Sub plPostInformationEvent(ByVal MessageInfo As String, ByVal Clear As Boolean, Optional ByVal ActivateControl As Boolean = True)
		If ActivateControl Then twOutput.Activate()

		If twOutput.Active Then
			If Clear = True Then
				plOutput.GPLOutputSet(MessageInfo)
			Else
				plOutput.GPLOutputAppend(MessageInfo)
			End If
		End If
	End Sub

	Public Sub PlOpenEditor(ByVal File As String, ByVal Line As Integer)
		Dim FileAndPath() As String, Project As String, SelectedFile As String

		If InStr(File, "/") <> 0 Then
			FileAndPath = Split(File, "/")
			Project = FileAndPath(0)
			SelectedFile = FileAndPath(1)
		Else
			Project = GetSelectedName(CType(cbLoadedProject.SelectedItem, String))
			SelectedFile = File
		End If
		plProject.GPLOpenMemoryFile(Project, SelectedFile)
		editor.SelectedView.GoToLine(Line - 1)
	End Sub

	''' <summary>
	''' Saves every editor and reports the opposite of success back to the project manager. If any
	''' save fails, Cancel is True and the project action that asked for the save stops.
	''' </summary>
	Private Sub PlSaveAllEvent(ByRef Cancel As Boolean)
		Dim res As Boolean

		SaveAllEditors(res)

		If res Then
			Cancel = False
		Else
			Cancel = True
		End If
	End Sub

	''' <summary>
	''' Opens a file that the project manager or the controller resource window hands on: an
	''' object file (.gpo) in the object editor, any other in a text editor, or brings its tab to
	''' the front when the same file from the same origin is open already. The track item keeps
	''' the origin and path that GplSaveDocument writes back to. A protected file (.gpp) is
	''' read-only on LightYellow; a file opened for debugging is locked on LightGray, as the
	''' debugger marks it. The new file, and the project files in projectList, go into the cache.
	''' </summary>
	Private Sub plFileEditEvent(ByVal fPath As String, ByVal fData As String, ByVal origin As Integer, ByVal isDebug As Boolean, ByVal projectList() As String, ByVal SkipLoadIfModified As Boolean)
		Dim found As Boolean
		Dim fileTitle As String = GetFileNameFromPath(fPath)
		Dim isObjectFile As Boolean = fileTitle.ToLower.EndsWith(".gpo")
		If isObjectFile Then
			gplNewObjectEditor(fileTitle, fPath, CType(origin, Resource), found)
			' Data goes into the object editor only when a new tab was made; an existing tab keeps
			' its current content and edits.
			If Not found Then objectEditor(GetModuleName(fileTitle)) = fData
		Else
			gplNewEditor(fileTitle, fPath, CType(origin, Resource), found)
			If Not found Then
				editor.Document.Text = fData
				' The protection prefix is read from the tag that gplNewEditor assigned to the
				' track item.
				If GPLTrackCurrent.TagName.StartsWith(EPrefixProtect) Then
					editor.Document.ReadOnly = True
					editor.BackColor = Color.LightYellow
				End If
			End If
			' The debug lock is applied even to a tab that was already open, but it is skipped
			' when the document is already read-only, so a protected file stays LightYellow.
			If isDebug AndAlso Not editor.Document.ReadOnly Then
				editor.Document.ReadOnly = True
				editor.BackColor = Color.LightGray
			End If
		End If
		' Cache and breakpoint work happens only for a newly opened tab, so opening a file again
		' does not reparse it.
		If Not found Then
			GPLTrackCurrent.IsModified = False
			Dim cacheItem As New CacheObjectList
			cacheItem.FileName = GPLTrackCurrent.FileName
			cacheItem.ControlType = GPLTrackCurrent.ControlType
			cacheItem.OriginIs = GPLTrackCurrent.OriginIs
			cacheItem.Path = GPLTrackCurrent.Path
			cacheItem.TagName = GPLTrackCurrent.TagName
			cacheItem.GPLObject = CacheReturnPublicObjects(fData)
			CacheAddFile(cacheItem, GPLTrackCurrent, projectList)
			If Not isObjectFile Then BreakPointsUpdate(GPLTrackCurrent.FileName, GPLTrackCurrent.Path, GPLTrackCurrent.OriginIs)
		End If
		UpdateStatusBar()
	End Sub

	''' <summary>
	''' Closes the tab for one file. The file name, the full path (case-insensitive) and the origin
	''' must all match a tracked item. Asterisks at either end of the tracked name are ignored, so a
	''' name flagged with "*" still matches. If no tracked item matches, nothing closes.
	''' </summary>
	Private Sub plFileCloseEvent(ByVal Path As String, ByVal ftype As Integer, ByVal isDebug As Boolean, ByRef Status As Boolean)
		Dim doc As DWDocumentWindow, hasWindow As Boolean, Tagnm As String, TrackItem As GPLTrackItem, SafeName As String, itemExists As Boolean

		SafeName = GetFileNameFromPath(Path)
		itemExists = False
		Tagnm = ""

        For Each TrackItem In GPLTrackList
            If SafeName.ToLower = TrackItem.FileName.ToLower.Trim("*"c) Then
                If TrackItem.Path.ToLower = Path.ToLower AndAlso ftype = CInt(TrackItem.OriginIs) Then
                    itemExists = True
                    Tagnm = TrackItem.TagName
                    Exit For
                End If
            End If
        Next

		If itemExists Then
            For Each doc In DWM.Documents
                If doc.Key = Tagnm Then
                    doc.Hide()
                    ' The item is removed only after Exit For has left the outer loop, so
                    ' GPLTrackList is not changed while it is being enumerated.
                    GPLTrackList.Remove(TrackItem)
                    Exit For
                End If
            Next
		End If

		UpdateStatusBar()
	End Sub

	''' <summary>
	''' Closes every tab of the given origin whose path contains the closed path, compared
	''' case-insensitively. For example, closing "proj1" also closes "proj1/a.gpl" and
	''' "proj1/b.gpl".
	''' </summary>
	Private Sub plProjectCloseEvent(ByVal Path As String, ByVal ftype As Integer, ByVal isDebug As Boolean, ByRef Status As Boolean)
		Dim doc As DWDocumentWindow, hasWindow As Boolean, Tagnm As String, TrackItem As GPLTrackItem, Closed As String

		Closed = Path
		Dim itemExists As Boolean = False

		Tagnm = ""
' After each removal the scan starts over from the top. Removing items from GPLTrackList inside
' For Each would break the enumeration, so one item is handled per pass until no tracked path
' matches.
KeepClosing:
        For Each TrackItem In GPLTrackList
            If InStr(TrackItem.Path.ToLower, Closed.ToLower) > 0 Then
                If ftype = CInt(TrackItem.OriginIs) Then
                    itemExists = True
                    Tagnm = TrackItem.TagName
                    Exit For
                End If
            End If
        Next

        If itemExists Then
            For Each doc In DWM.Documents
                If doc.Key = Tagnm Then
                    doc.Hide()
                    GPLTrackList.Remove(TrackItem)
                    Exit For
                End If
            Next

			itemExists = False
			GoTo KeepClosing
		End If

		UpdateStatusBar()
	End Sub

	''' <summary>
	''' Rebuilds the project combo first, so the named project is in the list before it is selected
	''' and the debug toolbar is updated.
	''' </summary>
	Private Sub plSelectProjectEvent(ByVal ProjectName As String)
		UpdateProjectList()
		SelectComboBoxName(cbLoadedProject, ProjectName)
		UpdateDebugToolBar()
	End Sub

	''' <summary>
	''' Clears the combo selection only when the unloaded project is the one currently selected,
	''' compared case-insensitively; unloading any other project changes nothing.
	''' </summary>
	Private Sub plProjectUnloaded(ByVal Projectname As String)
		Dim selItem As String
		selItem = GetSelectedName(CType(cbLoadedProject.SelectedItem, String))
		If selItem.ToLower = Projectname.ToLower Then
			cbLoadedProject.SelectedItem = ""
			UpdateProjectList()
		End If
	End Sub

	''' <summary>
	''' Stores the primary project in the given slot of the folder array, replaces the whole
	''' history, and writes the preferences file at once, so the change survives a crash.
	''' </summary>
	Private Sub plProjectHistory(ByVal PrimaryProject As String, ByVal PrjHistory() As String, ByVal FolderIndex As Integer)
		GDSCommon.projectFolder(FolderIndex) = PrimaryProject
		GDSCommon.projectFolderHistory = PrjHistory
		SavePreferences(GDSCommon.FilePreferences)
	End Sub

	''' <summary>
	''' Finds the cache entry for this file's project by name, path and origin. If there is none, it
	''' builds a new entry from this file and from the other names in ProjectList. If there is one,
	''' it replaces or appends this file's parsed declarations. The status label and icon show
	''' progress and are cleared at the end.
	''' </summary>
	Private Sub CacheAddFile(ByVal ObjectFile As CacheObjectList, ByVal FileTrack As GPLTrackItem, ByVal ProjectList() As String)
		Dim fileText As String
		Dim subName As String
		Dim filePath As String
		Dim CProject As CacheProjectList, CObject As CacheObjectList
		Dim CProjectName As String, CProjectPath As String
		Dim hasComponent As Boolean
		Dim cacheIcon As System.Drawing.Icon = Nothing

		CProjectName = GetProjectName(FileTrack.Path)
		CProjectPath = GetProjectPath(FileTrack.Path)

		CProject = New CacheProjectList
		CProject = CacheGetReference(CProjectName, CProjectPath, CInt(FileTrack.OriginIs))

		' The icon shows the storage kind (flash, local PC or controller memory). Origins outside
		' these three groups leave the icon empty.
		If CProject Is Nothing Then
			fileCache.Text = "Caching: " & CProjectName
			Select Case FileTrack.OriginIs
				Case Resource.RemoteFlash, Resource.PFileFlash, Resource.CFileFlash
					cacheIcon = New System.Drawing.Icon(GPLAppPath & "di_flash.ico") : fileCache.Icon = cacheIcon
				Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
					cacheIcon = New System.Drawing.Icon(GPLAppPath & "di_local.ico") : fileCache.Icon = cacheIcon
				Case Resource.RemoteMemory, Resource.PFileMemory, Resource.CFileMemory
					cacheIcon = New System.Drawing.Icon(GPLAppPath & "di_memory.ico") : fileCache.Icon = cacheIcon
			End Select

			CProject = New CacheProjectList
			CProject.ProjectName = CProjectName
			CProject.ProjectPath = CProjectPath
			CProject.ProjectType = CInt(FileTrack.OriginIs)
			CProject.ProjectComponents.Add(ObjectFile)
			ProjectCache.Add(CProject)

			If Not ProjectList Is Nothing Then
				For Each subName In ProjectList
					fileCache.Text = "Caching: " & subName
					' The file that was just opened is skipped here because it was already added
					' above. Sibling files are read only while the project window is active;
					' otherwise the new cache entry holds just this one file.
					If subName.ToLower <> FileTrack.FileName.ToLower Then
						If twProject.Active Then
							Select Case FileTrack.OriginIs
								' Local paths are joined with a backslash and controller paths
								' with a forward slash, so "C:\proj" plus "a.gpl" becomes
								' "C:\proj\a.gpl", while a flash project path gets "/a.gpl".
								Case Resource.PClocal, Resource.PFileLocal, Resource.CFileLocal
									filePath = CProjectPath & "\" & subName
								Case Else
									filePath = CProjectPath & "/" & subName
							End Select
							' A sibling that GPLGetFile returns as Nothing is skipped and not
							' cached.
							fileText = plProject.GPLGetFile(CInt(FileTrack.OriginIs), filePath)
							If Not fileText Is Nothing Then
								CObject = New CacheObjectList
								CObject.GPLObject = CacheReturnPublicObjects(fileText)
								CObject.FileName = subName
								CObject.ControlType = FileTrack.ControlType
								CObject.OriginIs = FileTrack.OriginIs
								CObject.Path = filePath
								CProject.ProjectComponents.Add(CObject)
							End If
						End If
					End If
				Next
			End If
		Else
			hasComponent = False
            ' A component matches on file name and path, both case-insensitive. Only its parsed
            ' declarations are replaced, and a file with no match is appended.
            For Each ObjectScan As CacheObjectList In CProject.ProjectComponents
                If ObjectScan.FileName.ToLower = ObjectFile.FileName.ToLower Then
                    If ObjectScan.Path.ToLower = ObjectFile.Path.ToLower Then
                        ObjectScan.GPLObject = ObjectFile.GPLObject
                        hasComponent = True
                        Exit For
                    End If
                End If
            Next
			If Not hasComponent Then CProject.ProjectComponents.Add(ObjectFile)
		End If
		fileCache.Text = ""
		fileCache.Icon = Nothing
		If Not cacheIcon Is Nothing Then cacheIcon.Dispose()
	End Sub

	''' <summary>
	''' Tokenises fData with the GPL language definition and returns one CacheObjectDef for each
	''' name declared Public. A procedure records its name, a type holding its declaration text up
	''' to the end of the line or a comment, and the negated offset of "Public". A variable records
	''' its own token offset and the type named after "As". The loop stops before the last token in
	''' the document.
	''' </summary>
	Private Function CacheReturnPublicObjects(ByVal fData As String) As System.Collections.ArrayList
		Dim parseEditor As SyntaxEditor, xmlAppName As String, xmlPath As String, termStream As TokenStream
		Dim objectcount As Integer, n As Integer, token As Token, redoPosition As Integer, startOffset As Integer
		Dim objectList() As String, objectTypes() As String, objectOffsets() As Integer
		Dim tokenCount As Integer, objectIndex As Integer, declText As String

		parseEditor = New SyntaxEditor
		Dim retVal As New System.Collections.ArrayList

		xmlAppName = GPLAppPath & languagePath & "GPL"
		xmlPath = xmlAppName & ".xml"
		parseEditor.Document.LoadLanguageFromXml(xmlPath, 0)
		parseEditor.Document.Text = fData
		termStream = parseEditor.Document.GetTokenStream(0)

		tokenCount = parseEditor.Document.Tokens.Count - 1
		objectcount = 0

		While termStream.Position < tokenCount
			objectcount += 1
			token = termStream.Read()

			objectList = Nothing
			objectTypes = Nothing
			objectOffsets = Nothing
			objectIndex = -1

			Select Case token.Key
				Case "IdentifierToken"

				Case "NativeTypeToken"

				Case "SubReservedWordToken", "FunctionReservedWordToken"
					Console.WriteLine(token.Text)

				Case "ReservedWordToken"
					' Everything after a Public keyword is scanned from here, so a declaration
					' without Public is never recorded.
					If token.Text.ToLower = "public" Then
						startOffset = token.StartOffset
						' ok we need to look for a function or sub . . . or any words after that
						redoPosition = termStream.Position
						While (termStream.Position < tokenCount)
							token = termStream.Read
							Select Case token.Key
								Case "SubReservedWordToken", "FunctionReservedWordToken"
									objectIndex += 1
									ReDim Preserve objectList(objectIndex)
									ReDim Preserve objectTypes(objectIndex)
									ReDim Preserve objectOffsets(objectIndex)
									' ok we have a function or sub . . . better look for the identifier while recording text
									declText = "Public " & token.Text
									' A procedure's offset is negated so it can be told apart from
									' a variable's positive offset. For example, "Public Sub Foo(a
									' As Integer)" at offset 40 gives name Foo, type "Public Sub
									' Foo(a As Integer)" and offset -40.
									objectOffsets(objectIndex) = startOffset * -1
									While (termStream.Position < tokenCount)
										token = termStream.Read()
										Select Case token.Key
											Case "IdentifierToken"
												objectList(objectIndex) = token.Text
												declText &= token.Text
												While (termStream.Position < tokenCount)
													token = termStream.Read
													Select Case token.Key
														Case "LineTerminatorToken", "CommentDefaultToken", "EndOfDocumentToken"
															objectTypes(objectIndex) = declText
															GoTo DoneWithKeys
														Case Else
															declText &= token.Text
													End Select
												End While
												' we need to only support 1 function per dim line ... This can not be a generic function list
												Exit While
											' A line that ends before any identifier leaves this
											' slot's name as Nothing; the check after DoneWithKeys
											' then drops the whole list.
											Case "LineTerminatorToken"
												GoTo DoneWithKeys
											Case Else
												declText &= token.Text
										End Select
									End While
								Case "WhitespaceToken"
								' Reserved words such as Const are skipped, so the variable name
								' is the next token that is neither a reserved word nor
								' whitespace.
								Case "ReservedWordToken"
									If token.Text.ToLower <> "const" Then
										Continue While
									End If
								Case Else
									objectIndex += 1
									ReDim Preserve objectList(objectIndex)
									ReDim Preserve objectTypes(objectIndex)
									ReDim Preserve objectOffsets(objectIndex)
									objectList(objectIndex) = token.Text
									objectOffsets(objectIndex) = token.StartOffset
									' ok this could be a lot of tokens . . . Let's look for the as or the end of line or the end of document ( never should find that one )
									While (termStream.Position < tokenCount)
										token = termStream.Read
										If token.Text.ToLower = "as" Then
											While (termStream.Position < tokenCount)
												token = termStream.Read()
												Select Case token.Key
													Case "IdentifierToken", "NativeTypeToken", "ClassNameToken"
														For n = objectIndex To 0 Step -1
															objectTypes(n) = token.Text
														Next
														GoTo DoneWithKeys
												End Select
											End While
											Exit While
										ElseIf token.Text.ToLower = "," Then
											'ok continue the search
											Exit While
										End If
									End While
							End Select
						End While
					End If
				Case Else

			End Select
' All three arrays are reset at the top of each pass, so only declarations completed in this pass
' are added. One Public statement can add several entries.
DoneWithKeys:
			' done with keys
			If Not objectList Is Nothing Then
				If Not objectList(0) Is Nothing Then
					Dim CObject As CacheObjectDef
					For n = 0 To objectList.Length - 1
						CObject = New CacheObjectDef
						CObject.ObjectName = objectList(n)
						CObject.ObjectType = objectTypes(n)
						CObject.ObjectOffset = objectOffsets(n)
						retVal.Add(CObject)
					Next
					objectList = Nothing
					objectTypes = Nothing
					objectOffsets = Nothing
				End If
			End If
		End While

		' The temporary editor and token stream are disposed here. An exception during disposal is
		' written to the console and the collected list is still returned.
		Try
			parseEditor.Dispose()
			termStream.Dispose()
		Catch ex As Exception
			Console.WriteLine(ex.Message)
		End Try
		Return retVal
	End Function

	''' <summary>
	''' The evaluation dialog is shown owned by the main form only when it is hidden. Each call then
	''' passes the selected text and the selected project to it, so a dialog that is already open is
	''' reused with the new selection.
	''' </summary>
	Private Sub GPLOpenEvalEvent(ByVal Selection As String)
		If plDebugEval.Visible = False Then
			plDebugEval.Owner = Me
			plDebugEval.Show()
		End If

		plDebugEval.GPLInitSelect(Selection, GetSelectedName(CType(cbLoadedProject.SelectedItem, String)))
	End Sub

	''' <summary>
	''' Copies the chosen location field by field into LastLocation, creating it on first use. For
	''' an array location the index is added to the name, so "pick" with depth 1 and ArrayIndex 3
	''' becomes "pick(3)". JogToInitialize runs even when locObj is Nothing, and then it uses the
	''' location copied on an earlier call.
	''' </summary>
	Public Sub GPLJogToEvent(ByVal locObj As GplMotionObjectEdit.MotionLocationDefinition, ByVal selRob As Integer)
		If Not locObj Is Nothing Then
			If LastLocation Is Nothing Then LastLocation = New GplMotionObjectEdit.MotionLocationDefinition
			LastLocation.Text = locObj.Text
			LastLocation.LocationName = locObj.LocationName
			If locObj.Arraydepth <> 0 Then LastLocation.LocationName &= "(" & locObj.ArrayIndex & ")"
			LastLocation.Config = locObj.Config
			LastLocation.ArrayIndex = locObj.Index
			LastLocation.Arraydepth = locObj.Arraydepth
			LastLocation.X = locObj.X
			LastLocation.Y = locObj.Y
			LastLocation.Z = locObj.Z
			LastLocation.Yaw = locObj.Yaw
			LastLocation.Pitch = locObj.Pitch
			LastLocation.Roll = locObj.Roll
			LastLocation.ZClearance = locObj.ZClearance
			LastLocation.Type = locObj.Type
			LastLocation.Angle01 = locObj.Angle01
			LastLocation.Angle02 = locObj.Angle02
			LastLocation.Angle03 = locObj.Angle03
			LastLocation.Angle04 = locObj.Angle04
			LastLocation.Angle05 = locObj.Angle05
			LastLocation.Angle06 = locObj.Angle06
			LastLocation.Angle07 = locObj.Angle07
			LastLocation.Angle08 = locObj.Angle08
			LastLocation.Angle09 = locObj.Angle09
			LastLocation.Angle10 = locObj.Angle10
			LastLocation.Angle11 = locObj.Angle11
			LastLocation.Angle12 = locObj.Angle12
		End If

		JogToInitialize(selRob)
	End Sub

End Class
