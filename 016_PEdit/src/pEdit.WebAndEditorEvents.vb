' Event handlers for the main editor form. They cover a controller communication failure, opening
' controller web pages chosen by controller version, and enabling menus by connection state. They
' also cover jumping to definitions, copying location values from a debug evaluation into the
' global object editor, and cancelling quick info on editor input. The three definition handlers
' share one path: editor_GetDefinition resolves the name to a file, resource and position,
' plProject.GPLGetFile fetches the text, plFileEditEvent opens it, and for .gpo files objectEditor
' is moved to the object. Location values come from GplGetDebugEvalObject, which runs a debug
' evaluation and pulls fields out of the CR-separated, comma-separated reply with GplParseEvalStr.
' GPLControllerVersion gates web paths and features across the handlers, and the input handlers
' share the InQuickInfoCancel flag.
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports SplashScreen
Imports GDSCommon
Imports License
Imports ActiproSoftware.Shared
Imports ActiproSoftware.Shared.Collections
Imports ActiproSoftware.Shared.Collections.ObjectModel
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.SyntaxEditor.Addons.DotNet
Imports ActiproSoftware.SyntaxEditor.Addons.VisualBasic
Imports ActiproSoftware.SyntaxEditor.Addons.Python
Imports ActiproSoftware.SyntaxEditor.Addons.Assembly
Imports ActiproSoftware.SyntaxEditor.Utility
Imports ActiproSoftware.UIStudio.Theme
Imports ActiproSoftware.DockableWindow
Imports ActiproSoftware.UIStudio
Imports GPL
Imports gpo = PEdit.GplMotionObjectEdit

Partial Public Class pEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised by gComm when the link to the controller fails. The modal message comes first, so the
    ''' user reads it before FileDisconnect runs the disconnect.
    ''' </summary>
    Private Sub gComm_GplCommError() Handles gComm.GplCommError

        Dim strMsg As String = ""
        strMsg += "There has been a critical communication error while connected to the controller." & vbCrLf
        strMsg += "This failure will forced an automatic disconnect which could result in loss of" & vbCrLf
        strMsg += "unsaved data."
        MessageBox.Show(Me, strMsg, "Critical Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ExecuteAppAction(AppAction.FileDisconnect)

    End Sub

    Private Sub WebLoginMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebLoginMenuItem.Click
        CreateWebBrowserDocument("index.asp")
    End Sub

    Private Sub WebOperatorMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebOperatorMenuItem.Click
        ' GPLControllerVersion is a string. Multiplying it by 10 and storing the result in an
        ' Integer rounds it, so "1.2" gives 12 and selects the older Sys/cps page layout, while
        ' "1.3" gives 13 and selects the ROMDISK layout.
        If GPLControllerVersion.Length > 0 Then
            Dim Ver10 As Integer = CSng(GPLControllerVersion) * 10
            If Ver10 <= 12 Then
                CreateWebBrowserDocument("Sys/cps/master/masterfs.html")
            Else
                CreateWebBrowserDocument("ROMDISK/web/Opr/master/masterfs.html")
            End If
        Else
            ' An empty version string opens no page, because neither path can be chosen without
            ' it.
            MessageBox.Show("Could not determine version of controller", "Version Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub WebPendantMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebPendantMenuItem.Click
        ' Same version test as the operator page: 12 or below uses the Sys/cps jog page and
        ' anything higher uses the ROMDISK one.
        If GPLControllerVersion.Length > 0 Then
            Dim Ver10 As Integer = CSng(GPLControllerVersion) * 10
            If Ver10 <= 12 Then
                CreateWebBrowserDocument("Sys/cps/jog/jogfs.html")
            Else
                CreateWebBrowserDocument("ROMDISK/web/Opr/jog/jogfs.html")
            End If
        Else
            MessageBox.Show("Could not determine version of controller", "Version Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub WebStartupMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebStartupMenuItem.Click
        ' Same version split as the other web items, here choosing between the two locations of
        ' the startup setup page.
        If GPLControllerVersion.Length > 0 Then
            Dim Ver10 As Integer = CSng(GPLControllerVersion) * 10
            If Ver10 <= 12 Then
                CreateWebBrowserDocument("Sys/setup/st_setup.asp")
            Else
                CreateWebBrowserDocument("ROMDISK/web/Sys/syssetup/setup/st_setup.asp")
            End If
        Else
            MessageBox.Show("Could not determine version of controller", "Version Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Blinks the browser document's icon by swapping between the two IE images on each tick. With
    ''' Ecounter starting at 0, the icon changes 14 times, then the plain icon is restored and the
    ''' timer stops itself.
    ''' </summary>
    Private Sub TimerBlinkIE_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerBlinkIE.Tick
        Try
            If Not (IEDoc Is Nothing) Then

                If Ecounter < 14 Then
                    If EToggle Then
                        IEDoc.ImageIndex = DocImageIndex.icnIE2
                    Else
                        IEDoc.ImageIndex = DocImageIndex.icnIE
                    End If
                    EToggle = Not EToggle
                    Ecounter += 1
                Else
                    IEDoc.ImageIndex = DocImageIndex.icnIE
                    TimerBlinkIE.Enabled = False
                End If
            End If
        Catch ex As Exception
            ' Stopping the timer on any error keeps the same exception from recurring on every
            ' tick.
            TimerBlinkIE.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Connect and disconnect are kept mutually exclusive, so only the action that fits the current
    ''' GPLCOMM state can be picked.
    ''' </summary>
    Private Sub fileMenuItem_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fileMenuItem.Popup

        ' Enable/disable items
        If GPLCOMM.IsActive Then
            fileConnectMenuItem.Enabled = False
            fileDisconnectMenuItem.Enabled = True
        Else
            fileConnectMenuItem.Enabled = True
            fileDisconnectMenuItem.Enabled = False
        End If
    End Sub

    Private Sub DebugMenu_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugMenu.Popup
        ' Every item in the debug menu is usable only while connected to the controller.
        For Each obj As MenuItem In debugMenu.MenuItems
            obj.Enabled = GPLCOMM.IsActive
        Next
        Try
            ' did464 is reset first, so a failed read or a non-numeric reply leaves both RPC items
            ' unchecked.
            did464 = 0
            Dim ecode As Integer
            Dim tmpID464 As String = ReadDataId(464, 1, 0, 1, ecode)
            did464 = CInt(tmpID464)
        Catch ex As Exception
            ' do nothing
        End Try
        ' Bit 0 of data id 464 drives the RPC-errors check and bit 1 drives the RPC-debug check.
        ' For example, a value of 3 checks both items and a value of 2 checks only RPC debug.
        debugRpcErrorsMenuItem.Checked = ((did464 And 1) > 0)
        debugRpcDebugMenuItem.Checked = ((did464 And 2) > 0)

        If GPLControllerVersion.Length > 0 Then
            ' On controller versions up to 4.2502, the RPC-debug item is disabled and unchecked
            ' whatever bit 1 says.
            If CSng(GPLControllerVersion) <= 4.2502 Then
                debugRpcDebugMenuItem.Enabled = False
                debugRpcDebugMenuItem.Checked = False
            End If
        End If

        debugExceptionsMenuItem.Checked = dlgException.NonStandardException()
    End Sub

    Private Sub EditorSelectAllMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExecuteAppAction(AppAction.EditSelectAll)
    End Sub

    ''' <summary>
    ''' Go-to-definition from the external editor. It resolves the name, then either moves within
    ''' the current editor, shows the object in the object browser, or opens the defining file and
    ''' indexes to the object.
    ''' </summary>
    Private Sub extEditor_GPLEditorGotoDef(ByVal FullName As String, ByVal StrmPos As Integer) Handles extEditor.GPLEditorGotoDef
        Dim pos As Integer
        Dim MemType As Globals.Resource

        Dim foundName As String = ""
        Dim foundFullName As String = ""
        Dim foundFileName As String = ""
        Dim findName(0) As String

        ' Any argument list is cut off before lookup. For example, "name(3)" splits into "name"
        ' and "3)", and only "name" is passed to editor_GetDefinition.
        If InStr(FullName, "(") <> 0 Then
            findName = FullName.Split("("c)
        Else
            findName(0) = FullName
        End If
        ' The results come back through the last five arguments: the found name, full name and
        ' file name, the resource type, and a position.
        editor_GetDefinition(findName(0), StrmPos, foundName, foundFullName, foundFileName, MemType, pos)

        If FullName.Length > 0 Then
            ' With no defining file, the sign of pos picks the case. A positive pos is an offset
            ' in the current editor, a negative pos means an object known to the object browser,
            ' and zero means nothing was found.
            If foundFileName.Length = 0 Then
                If pos > 0 Then
                    editor.SelectedView.Selection.StartOffset = pos
                ElseIf pos < 0 Then
                    ' Locate Object in the ObjectBrowser
                    If Not twObjectBrowser.Active Then
                        twObjectBrowser.Activate()
                    End If
                    ' The name is read as group.object. For "A.B", group "A" and object "B" are
                    ' shown; with no dot, only the group is passed and the object is an empty
                    ' string.
                    Dim itemArry() As String = FullName.Split("."c)

                    Dim GPLGrp As String = ""
                    Dim GPLObj As String = ""
                    GPLGrp = itemArry(0)
                    If itemArry.Length > 1 Then
                        GPLObj = itemArry(1)
                    End If
                    plObjectBrowser.GPLShowObject(GPLGrp, GPLObj)
                Else
                    Dim stmsg As String
                    stmsg = "Cannot locate reference for '" & FullName & "'"
                    MessageBox.Show(stmsg, "Reference not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Exit Sub
            End If


            ' The file text comes from the project for the resolved resource type. Nothing means
            ' the file could not be fetched, so the jump is abandoned.
            Dim fileText As String = plProject.GPLGetFile(MemType, foundFileName)
            If fileText Is Nothing Then Exit Sub
            Dim dataArray() As String = Nothing
            ' The extension is the second dot-separated part of the file name, so "x.gpo" gives
            ' "gpo" but "x.y.gpo" gives "y" and falls to the plain-editor case.
            Dim FullFileName As String = GetFileNameFromPath(foundFileName)
            Dim fileNameParts As String() = FullFileName.Split("."c)
            Dim extension As String
            If fileNameParts.Length > 1 Then
                extension = fileNameParts(1)
            Else
                extension = ""
            End If

            ' The file is opened before any positioning, so the object editor or text editor that
            ' is then indexed already holds this file.
            plFileEditEvent(foundFileName, fileText, MemType, False, dataArray, False)

            Select Case extension.ToLower
                Case "gpo"
                    ' find index of objecte
                    Dim nameParts As String() = foundName.Split("."c)
                    Dim tstObjectType As GplMotionObjectEdit.ObjectType
                    ' The object editor root is chosen from the first segment of the found name. A
                    ' name matching none of these cases leaves tstObjectType at its default value.
                    Select Case nameParts(0).ToLower
                        Case "gpl.location", "location"
                            tstObjectType = GplMotionObjectEdit.ObjectType.MotionLocationRoot
                        Case "gpl.profile", "profile"
                            tstObjectType = GplMotionObjectEdit.ObjectType.MotionProfileRoot
                        Case "gpl.frame", "frame"
                            tstObjectType = GplMotionObjectEdit.ObjectType.MotionFrameRoot
                        Case "double", "single", "integer", "string"
                            tstObjectType = GplMotionObjectEdit.ObjectType.MotionVariableRoot
                    End Select
                    Me.objectEditor.GplIndexTo(tstObjectType, FullName)
                Case Else
                    ' Files that are not .gpo are treated as text, so the caret goes to the
                    ' position returned by the lookup.
                    editor.Caret.Offset = pos
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Teach-location: takes the current value of a Location variable from the running program and
    ''' writes it into the global object editor and memory. It does this only after the checks and
    ''' the user's confirmation below.
    ''' </summary>
    Private Sub extEditor_GPLTeachLoc(ByVal FullName As String, ByVal StrmPos As Integer) Handles extEditor.GPLEditorTeachLoc
        Dim pos As Integer
        Dim MemType As Globals.Resource

        Dim foundName As String = ""
        Dim foundFullName As String = ""
        Dim foundFileName As String = ""
        Dim findName(0) As String

        If InStr(FullName, "(") <> 0 Then
            findName = FullName.Split("("c)
        Else
            findName(0) = FullName
        End If
        editor_GetDefinition(findName(0), StrmPos, foundName, foundFullName, foundFileName, MemType, pos)

        ' The found name must be exactly "location", ignoring case; any other type aborts before a
        ' file is fetched.
        If Not foundName.ToLower = "location" Then
            MessageBox.Show("Must be a Location object", "Operation Aborted", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If FullName.Length > 0 Then
            If foundFileName.Length = 0 Then
                MessageBox.Show("Must be defined in a Global Object Editor", "Operation Aborted", MessageBoxButtons.OK)
                Exit Sub
            End If

            Dim fileText As String = plProject.GPLGetFile(MemType, foundFileName)
            If fileText Is Nothing Then Exit Sub
            Dim dataArray() As String = Nothing
            Dim FullFileName As String = GetFileNameFromPath(foundFileName)
            Dim fileNameParts As String() = FullFileName.Split("."c)
            Dim extension As String
            If fileNameParts.Length > 1 Then
                extension = fileNameParts(1)
            Else
                extension = ""
            End If

            Select Case extension.ToLower
                Case "gpo"
                    ' Unlike go-to-definition, the file is opened only for .gpo files, and the
                    ' final argument is True here.
                    plFileEditEvent(foundFileName, fileText, MemType, False, dataArray, True)

                    ' find index of objecte
                    Dim nameParts As String() = foundName.Split("."c)
                    Dim tstObjectType As GplMotionObjectEdit.ObjectType
                    Select Case nameParts(0).ToLower
                        Case "gpl.location", "location"
                            tstObjectType = GplMotionObjectEdit.ObjectType.MotionLocationRoot
                        Case Else
                            MessageBox.Show("Must be a Location object", "Operation Aborted", MessageBoxButtons.OK)
                    End Select

                    Dim message As String = "This operation will change the value in Memory as well as update" & vbCrLf
                    message += "the value in the global object editor." & vbCrLf
                    message += "Okay to perform operation?"

                    ' Answering No leaves both controller memory and the editor untouched.
                    If MessageBox.Show(message, "Update Object?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub

                    Dim EvalReturn As String = ""
                    ' The string version is compared numerically with 2.069; older controllers
                    ' only get an information message.
                    If GPLControllerVersion < 2.069 Then
                        MessageBox.Show("Available for GPL Version 2.0E or higher", "Not support by this version of GPL", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' get current value from controller
                        Dim EvalSID As Integer
                        ' Evaluates FullName.Here with the "-eval " option. A negative EvalSID is
                        ' reported as the program not being on the stack in debug mode, and
                        ' nothing is changed.
                        GPLDebugEvalEvent(FullName & ".Here", 0, "-eval ", EvalReturn, EvalSID)
                        If EvalSID < 0 Then
                            MessageBox.Show("This operation requires the program to be on the stack and in debug mode.", "Operation Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                        ' A second, separate evaluation reads the location's fields; Nothing from
                        ' it ends the operation without touching the editor.
                        Dim currentLocation As gpo.MotionLocationDefinition = GplGetDebugEvalObject(FullName, GplMotionObjectEdit.ObjectType.MotionLocation)
                        If currentLocation Is Nothing Then Exit Sub
                        Me.objectEditor.GplIndexToAndUpdate(tstObjectType, FullName, currentLocation)
                    End If
                Case Else
                    MessageBox.Show("Must be defined in a Global Object Editor", "Operation Aborted", MessageBoxButtons.OK)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Copies a location's current debug value into the global object editor after confirmation.
    ''' Unlike the handlers above, it passes FullName to the lookup unchanged, with no argument
    ''' stripping, and makes no version or .Here call.
    ''' </summary>
    Private Sub extEditor_GPLUpdateObject(ByVal FullName As String, ByVal StrmPos As Integer) Handles extEditor.GPLEditorUpdateObject
        Dim pos As Integer
        Dim MemType As Globals.Resource

        Dim foundName As String = ""
        Dim foundFullName As String = ""
        Dim foundFileName As String = ""


        editor_GetDefinition(FullName, StrmPos, foundName, foundFullName, foundFileName, MemType, pos)

        If FullName.Length > 0 Then
            If foundFileName.Length = 0 Then
                MessageBox.Show("Must be defined in a Global Object Editor", "Operation Aborted", MessageBoxButtons.OK)
                Exit Sub
            End If

            Dim fileText As String = plProject.GPLGetFile(MemType, foundFileName)
            If fileText Is Nothing Then Exit Sub
            Dim dataArray() As String = Nothing
            Dim FullFileName As String = GetFileNameFromPath(foundFileName)
            Dim fileNameParts As String() = FullFileName.Split("."c)
            Dim extension As String
            If fileNameParts.Length > 1 Then
                extension = fileNameParts(1)
            Else
                extension = ""
            End If

            Select Case extension.ToLower
                Case "gpo"
                    plFileEditEvent(foundFileName, fileText, MemType, False, dataArray, True)

                    ' find index of objecte
                    Dim nameParts As String() = foundName.Split("."c)
                    ' Only location objects may be updated; any other first name segment aborts
                    ' with a message.
                    Select Case nameParts(0).ToLower
                        Case "gpl.location", "location"

                            Dim message As String = "Overwrite value in editor?"
                            If MessageBox.Show(message, "Update Editor?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

                            Dim tstObjectType As GplMotionObjectEdit.ObjectType
                            tstObjectType = GplMotionObjectEdit.ObjectType.MotionLocationRoot

                            Dim currentLocation As gpo.MotionLocationDefinition = GplGetDebugEvalObject(FullName, GplMotionObjectEdit.ObjectType.MotionLocation)
                            If currentLocation Is Nothing Then Exit Sub
                            Me.objectEditor.GplIndexToAndUpdate(tstObjectType, FullName, currentLocation)

                        Case Else
                            MessageBox.Show("Object type not allowed", "Operation Aborted", MessageBoxButtons.OK)
                            Exit Sub

                    End Select
                Case Else
                    MessageBox.Show("Must be defined in a Global Object Editor", "Operation Aborted", MessageBoxButtons.OK)
                    Exit Sub

            End Select
        End If
    End Sub


    ''' <summary>
    ''' Builds a MotionLocationDefinition from the debug evaluator's reply for FullName. Any other
    ''' object type, a failed evaluation or an exception falls through to vbNullString, which is
    ''' Nothing, so callers test the result with Is Nothing.
    ''' </summary>
    Private Function GplGetDebugEvalObject(ByVal FullName As String, ByVal ObjType As gpo.ObjectType) As Object
        ' The FullName parameter must be unique
        Try
            Select Case ObjType
                Case gpo.ObjectType.MotionLocation
                    Dim motLoc As New gpo.MotionLocationDefinition
                    Dim EvalReturn As String = ""
                    Dim EvalSID As Integer = 0
                    ' EvalReturn receives the reply text and EvalSID its status. A negative status
                    ' ends the function, after the message, with a Nothing result.
                    GPLDebugEvalEvent(FullName, 0, "", EvalReturn, EvalSID)
                    If EvalSID < 0 Then
                        MessageBox.Show("This operation requires the program to be on the stack and in debug mode.", "Operation Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Function
                    End If

                    ' Each field is taken from the third comma-separated part of the first reply
                    ' line containing the property name, then converted implicitly to the member's
                    ' type.
                    Dim LocationType As Integer = GplParseEvalStr(EvalReturn, ".Type", 2)
                    motLoc.ZClearance = GplParseEvalStr(EvalReturn, ".ZClearance", 2)
                    motLoc.ZWorld = GplParseEvalStr(EvalReturn, ".ZWorld", 2)
                    motLoc.Config = GplParseEvalStr(EvalReturn, ".Config", 2)
                    motLoc.Text = GplParseEvalStr(EvalReturn, ".Text", 2)
                    motLoc.Type = LocationType

                    ' The Type field decides which members are filled: Cartesian locations get
                    ' position and orientation, and Angles locations get twelve joint angles.
                    If LocationType = gpo.LocationType.Cartesian Then
                        ' Matching is by case-insensitive substring, so ".Z" would also match the
                        ' ".ZClearance" and ".ZWorld" lines. Those lines are left out before Z is
                        ' read.
                        motLoc.X = GplParseEvalStr(EvalReturn, ".X", 2)
                        motLoc.Y = GplParseEvalStr(EvalReturn, ".Y", 2)
                        motLoc.Z = GplParseEvalStr(GplRemoveEvalLines(EvalReturn, ".ZClearance", ".ZWorld"), ".Z", 2)
                        ' Yaw, Pitch and Roll are read from the full reply, since none of these
                        ' names is a substring of another field name being matched.
                        motLoc.Yaw = GplParseEvalStr(EvalReturn, ".Yaw", 2)
                        motLoc.Pitch = GplParseEvalStr(EvalReturn, ".Pitch", 2)
                        motLoc.Roll = GplParseEvalStr(EvalReturn, ".Roll", 2)
                    ElseIf LocationType = gpo.LocationType.Angles Then
                        Dim strMember(0) As String
                        ' For names containing ".pos", the text before the first dot becomes the
                        ' base for the angle queries. For example, "loc.Pos" gives "loc"; any
                        ' other name is used whole.
                        If InStr(FullName.ToLower, ".pos") <> 0 Then
                            strMember = FullName.Split("."c)
                        Else
                            strMember(0) = FullName
                        End If
                        ' Each joint angle needs its own evaluation of base.Angle(n). Each reply
                        ' is parsed for ".Angle", so a missing line yields an empty string for
                        ' that angle.
                        GPLDebugEvalEvent(strMember(0) & ".Angle(1)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle01 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(2)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle02 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(3)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle03 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(4)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle04 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(5)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle05 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(6)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle06 = GplParseEvalStr(EvalReturn, ".Angle", 2)

                        GPLDebugEvalEvent(strMember(0) & ".Angle(7)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle07 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(8)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle08 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(9)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle09 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(10)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle10 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(11)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle11 = GplParseEvalStr(EvalReturn, ".Angle", 2)
                        GPLDebugEvalEvent(strMember(0) & ".Angle(12)", 0, "", EvalReturn, EvalSID)
                        motLoc.Angle12 = GplParseEvalStr(EvalReturn, ".Angle", 2)

                    End If

                    ' The requested name is stored on the result, so the object editor can match
                    ' it with the entry it updates.
                    motLoc.LocationName = FullName
                    Return motLoc

            End Select

        Catch ex As Exception
            ' Errors, such as a failed conversion of a parsed field, are only written to the
            ' console, and the caller receives Nothing.
            Console.WriteLine("pEdit.GplGetDebugEvalObject: " & ex.Message)
        End Try
        Return vbNullString
    End Function

    ''' <summary>
    ''' Splits the reply on carriage returns and returns the field at Index from the first line that
    ''' contains findProperty, matching case-insensitively. For a line "a,b,c", Index 2 gives "c". A
    ''' missing property, too few fields or an error all give an empty string.
    ''' </summary>
    Private Function GplParseEvalStr(ByVal inString As String, ByVal findProperty As String, ByVal Index As Integer) As String
        Dim strArray() As String = inString.Split(ControlChars.Cr)
        Try
            For Each str As String In strArray
                ' This is a substring test, not an exact field match, so the first line that
                ' merely contains the text wins; that is why callers strip conflicting lines
                ' first.
                If InStr(str.ToLower, findProperty.ToLower, CompareMethod.Text) > 0 Then
                    Dim srArray() As String = str.Split(","c)
                    If srArray.Length > Index Then
                        Return srArray(Index)
                    Else
                        Return ""
                    End If
                End If
            Next
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function GplRemoveEvalLines(ByVal inString As String, ByVal ParamArray skipProperties() As String) As String
        ' Returns the CR-separated lines that contain none of the given properties.
        Dim kept As New System.Text.StringBuilder
        For Each str As String In inString.Split(ControlChars.Cr)
            Dim skip As Boolean = False
            For Each prop As String In skipProperties
                If InStr(str.ToLower, prop.ToLower, CompareMethod.Text) > 0 Then skip = True
            Next
            ' Each kept line is given a trailing CR. The result therefore ends in an empty piece,
            ' which GplParseEvalStr ignores because an empty piece cannot contain a non-empty
            ' property.
            If Not skip Then kept.Append(str).Append(ControlChars.Cr)
        Next
        Return kept.ToString()
    End Function

    Private Sub extEditor_GPLEditorEvaluator(ByVal Selection As String) Handles extEditor.GPLEditorEvaluator
        GPLOpenEvalEvent(Selection)
    End Sub

    ''' <summary>
    ''' Records the form's current size in shared GDSCommon fields; nothing is recorded while
    ''' WinIgnoreSize is set.
    ''' </summary>
    Private Sub pEdit_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        If GDSCommon.GDSCommon.WinIgnoreSize Then Exit Sub
        GDSCommon.GDSCommon.WinLastWidth = Width
        GDSCommon.GDSCommon.WinLastHeight = Height

    End Sub

    ''' <summary>
    ''' Only writes the current tracking entry's file, tag and value to the console; the editor
    ''' itself is not changed.
    ''' </summary>
    Private Sub editor_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editor.Enter

        Console.WriteLine(GPLTrackCurrent.FileName)
        Console.WriteLine(GPLTrackCurrent.TagName)
        Console.WriteLine(GPLTrackCurrent)

    End Sub

    Private Sub debugClearModule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugClearModule.Click
        ExecuteAppAction(AppAction.debugClearModule)
    End Sub


    ''' <summary>
    ''' Opens the same setup page, with the same version split, as WebStartupMenuItem_Click. It has
    ''' no Handles clause, so it runs only when attached with AddHandler.
    ''' </summary>
    Private Sub WebDioMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GPLControllerVersion.Length > 0 Then
            Dim Ver10 As Integer = CSng(GPLControllerVersion) * 10
            If Ver10 <= 12 Then
                CreateWebBrowserDocument("Sys/setup/st_setup.asp")
            Else
                CreateWebBrowserDocument("ROMDISK/web/Sys/syssetup/setup/st_setup.asp")
            End If
        Else
            MessageBox.Show("Could not determine version of controller", "Version Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub FileChangeIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileChangeIP.Click
        ExecuteAppAction(AppAction.FileChangeIP)
    End Sub

    ''' <summary>
    ''' When the debug toolbar is enabled, regaining focus rebuilds the toolbar with
    ''' InitToolbar(False).
    ''' </summary>
    Private Sub pEdit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        If tbDebug.Enabled Then
            InitToolbar(False)
        End If
    End Sub

    Private Sub debugStartCompileOnlyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugStartCompileOnlyMenuItem.Click
        ExecuteAppAction(AppAction.debugCompile)
    End Sub

    Private Sub FileCloseAllEditorsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileCloseAllEditorsMenuItem.Click
        ExecuteAppAction(AppAction.FileCloseOpenEditors)
    End Sub

    Private Sub debugShowVariableMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugShowVariableMenuItem.Click
        GPLOpenEvalEvent("")
    End Sub

    ''' <summary>
    ''' Leaving the editor, pressing a key, clicking and scrolling all set InQuickInfoCancel, which
    ''' marks any pending quick-info display as cancelled.
    ''' </summary>
    Private Sub editor_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editor.MouseLeave
        InQuickInfoCancel = True
    End Sub

    Private Sub editor_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles editor.KeyDown
        InQuickInfoCancel = True
    End Sub

    Private Sub editor_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles editor.MouseDown
        InQuickInfoCancel = True
    End Sub

    Private Sub editor_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles editor.MouseWheel
        InQuickInfoCancel = True
    End Sub

    ''' <summary>
    ''' Jog-to: while connected, seeds LastLocation with the robot's current position and then opens
    ''' the jog-to view.
    ''' </summary>
    Private Sub jogToMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jogToMenuItem.Click
        If GPLCOMM.IsActive Then
            LastLocation = New gpo.MotionLocationDefinition

            Dim tmpStr As String = ""
            Dim ecode As Integer
            ' Data id 3506 is read as a comma list of X, Y, Z, Yaw, Pitch and Roll. For example,
            ' "1,2,3,4,5,6" sets X to 1 through Roll to 6. An empty reply leaves LastLocation as a
            ' new, unfilled definition.
            tmpStr = ReadDataId(3506, 1, 0, 0, ecode)
            If Not tmpStr.Length = 0 Then
                Dim posArray() As String = tmpStr.Split(","c)
                ' A short or non-numeric reply stops filling at the first bad field, leaving the
                ' later members at their defaults. JogToInitialize still runs.
                Try
                    LastLocation.LocationName = "Current Robot Position"
                    LastLocation.X = CSng(posArray(0))
                    LastLocation.Y = CSng(posArray(1))
                    LastLocation.Z = CSng(posArray(2))
                    LastLocation.Yaw = CSng(posArray(3))
                    LastLocation.Pitch = CSng(posArray(4))
                    LastLocation.Roll = CSng(posArray(5))
                    ' The current position has no clearance, so ZClearance is set to zero
                    ' explicitly.
                    LastLocation.ZClearance = 0.0
                Catch ex As Exception
                    ' do nothing;
                End Try
            End If

            JogToInitialize(1)
        End If

    End Sub

    ''' <summary>
    ''' While connected, puts the application's local dialog.asp onto the controller's web folder
    ''' for a range of controller versions.
    ''' </summary>
    Private Sub InitializeDialog()

        If GPLCOMM.IsActive Then
            ' The version times 100 must be strictly between 210 and 317. For example, "2.5" gives
            ' 250 and is copied, while "3.2" gives 320 and is skipped.
            Dim Ver100 As Integer = CSng(GPLControllerVersion) * 100
            If Ver100 > 210 And Ver100 < 317 Then
                ' Failure to remove the old file is ignored, so the copy still runs when no
                ' dialog.asp exists on the controller yet.
                Try
                    plProject.GPLRemoveFile("/ROMDISK/web/dialog.asp")
                Catch ex As Exception
                    ' do nothing
                End Try
                Dim fromResource As Integer = Globals.Resource.PFileLocal
                Dim toResource As Integer = Globals.Resource.PFileMemory
                ' Copies from the local file resource, under the application path's dialog folder,
                ' to the memory resource under /ROMDISK/web/, keeping the name dialog.asp.
                plProject.GPLCopyFile(GPLAppPath & "dialog\dialog.asp", fromResource, "", "dialog.asp", toResource, "/ROMDISK/web/")
            End If
        End If


    End Sub

End Class
