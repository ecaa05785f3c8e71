' Starts a jog-to helper project on the controller, opens the JogTo dialog at the robot's last
' known position, and handles several debug, tools, web and history menu items of the pEdit form.
' JogToInitialize loads, compiles and runs the project named by JogTopName only when it does not
' answer, seeds LastLocation once from the controller, then shows the dialog. The dialog's Closing
' handler stops and unloads that same project. The two RPC debug menu items share the did464 bit
' field, which is written to data ID 464 and restored if the write fails. The nested indicator
' classes draw editor margin glyphs, and the enums give the action codes passed to
' ExecuteAppAction.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports ActiproSoftware.SyntaxEditor
Imports GDSCommon

Partial Public Class pEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the JogTo dialog for robot selRobot while GPLCOMM is active, and otherwise only hides
    ''' it. Exceptions from starting the helper project are caught and kept in e, so a failed start
    ''' still leads on to showing the dialog.
    ''' </summary>
    Private Sub JogToInitialize(ByVal selRobot As Integer)
        Dim msg As TcpGplEdit.Communications.MessageObj
        Dim e As Exception
        Dim errCode As Integer
        If GPLCOMM.IsActive Then
            Try
                msg = GPLCOMM.GplGetGlobal("jtErr", JogTopName)

                ' Reading the global jtErr from the JogTopName project acts as a probe. A nonzero
                ' status code causes that project to be loaded from the application directory,
                ' compiled and run before the dialog is used.
                If msg.objStatusCode Then
                    plProject.GplLoadProjectFromDisk(GDSCommon.GDSCommon.AppDir & "\" & JogTopName)
                    gComm.CompileProject(JogTopName)
                    gComm.RunProject(JogTopName, False)
                End If
            Catch ex As Exception
                e = ex
            End Try
            ' LastLocation is read from the controller only while it is Nothing, so later calls
            ' reopen the dialog at whatever location was stored last.
            If LastLocation Is Nothing Then
                LastLocation = New GplMotionObjectEdit.MotionLocationDefinition

                Dim line As String = ""
                line = ReadDataId(3506, selRobot, 0, 0, errCode)
                ' Length is used as a Boolean, so an empty reply skips parsing and leaves every
                ' field of the new location at its default.
                If line.Length Then
                    Dim posArray() As String = line.Split(",")
                    ' The reply is expected as six comma-separated values in the order X, Y, Z,
                    ' Yaw, Pitch, Roll, for example "100,0,250,0,180,0". With fewer fields the
                    ' first missing index throws and the catch ignores it, so the earlier fields
                    ' keep their values and ZClearance is not set to 0.
                    Try
                        LastLocation.X = posArray(0)
                        LastLocation.Y = posArray(1)
                        LastLocation.Z = posArray(2)
                        LastLocation.Yaw = posArray(3)
                        LastLocation.Pitch = posArray(4)
                        LastLocation.Roll = posArray(5)
                        LastLocation.ZClearance = 0
                    Catch ex As Exception
                        Dim x As Exception
                        x = ex
                    End Try
                End If
            End If
            ' Retries Show until it succeeds. If Show throws, the error is logged, a fresh
            ' dlgJogTo replaces the old instance and the loop runs again.
            While (1)
                Try
                    JogTo.Owner = Me
                    JogTo.Show()
                Catch ex As Exception
                    LogFile.WriteLine("JogToInitialize: " & ex.Message & "," & ex.StackTrace)
                    JogTo = New dlgJogTo
                    Continue While
                End Try
                Exit While
            End While
            ' Runs only after Show has succeeded, so GplActivate always works on a dialog that is
            ' showing.
            JogTo.GplActivate(LastLocation, selRobot)
        Else
            JogTo.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Undoes what JogToInitialize started by stopping the project's thread and unloading it, but
    ''' only while gComm is active.
    ''' </summary>
    Private Sub JogToControl_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles JogTo.Closing
        If gComm.IsActive Then
            gComm.ThreadStop(JogTopName)
            gComm.UnloadProject(JogTopName)
        End If
    End Sub

    Private Sub debugEvaluate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugEvaluateMenuItem.Click

        GPLOpenEvalEvent("")

    End Sub
    ''' <summary>
    ''' Jogs to a location variable named in the editor. The name is first checked through the debug
    ''' evaluator, then its .pos value and zclearance are combined into one
    ''' MotionLocationDefinition. Any exception on the way is reported as an invalid object.
    ''' </summary>
    Private Sub extEditor_GPLEditorJogTo(ByVal fullname As String, ByVal StrmPos As Integer) Handles extEditor.GPLEditorJogTo
        Dim loc As GplMotionObjectEdit.MotionLocationDefinition
        Dim LastLoc As GplMotionObjectEdit.MotionLocationDefinition
        Dim eCode As Integer
        Try

            If GPLControllerVersion < 2.069 Then
                MessageBox.Show("Available for GPL Version 2.0E or higher", "Not support by this version of GPL", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim rtext As String = ""
            loc = New GplMotionObjectEdit.MotionLocationDefinition
            LastLoc = New GplMotionObjectEdit.MotionLocationDefinition
            ' Evaluating the .zclearance member acts as the type check, because only a location
            ' object has it. Its text in rtext is parsed again further down.
            GPLDebugEvalEvent(fullname + ".zclearance", 0, "", rtext, eCode)

            ' A negative error code or any reply containing "undefined" means the name is not a
            ' location object, so the jog is not attempted.
            If eCode < 0 Or InStr(rtext.ToLower, "undefined") > 0 Then
                MessageBox.Show("Must be a Location object", "Operation Aborted", MessageBoxButtons.OK)

                Exit Sub
            End If

            loc = GplGetDebugEvalObject(fullname + ".pos", GplMotionObjectEdit.ObjectType.MotionLocation)
            If loc Is Nothing Then
                Exit Sub
            End If

            loc.LocationName = fullname
            ' Reuses the text from the earlier probe instead of evaluating the member a second
            ' time.
            loc.ZClearance = GplParseEvalStr(rtext, ".zclearance", 2)
            GPLJogToEvent(loc, 1)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            MessageBox.Show("Not a valid object to Jog To", "Operation Aborted", MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub toolClearEditorCacheMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolClearEditorCacheMenuItem.Click
        CacheClear()
    End Sub

    ''' <summary>
    ''' The version string is converted to Single, multiplied by 10 and converted to Integer, which
    ''' rounds to the nearest whole number. For example "2.1" gives 21 and opens the dialog, while
    ''' "2.0" gives 20 and shows the upgrade message.
    ''' </summary>
    Private Sub WebDialogMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebDialogMenuItem.Click
        Dim v As Integer
        If GPLControllerVersion.Length > 0 Then
            v = CType((CType(GPLControllerVersion, Single) * 10), Integer)
            If v < 21 Then
                MessageBox.Show("Please upgrade to GPL 3.0 or higher.", "Not supported", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The URL is set and the dialog shown only when it is not already active, so a
                ' second click leaves an open dialog as it is.
                If Not webDialog.isActive Then
                    webDialog.GplSetURL(GDSCommon.GDSCommon.IpAddress & "/ROMDISK/web/dialog.asp")
                    webDialog.Show()
                End If
            End If
        Else
            MessageBox.Show("Could not determine version of controller", "Version Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds GPLkeywords from a new KeywordBrowser and reactivates the object browser with the
    ''' editor's reflection image list and the application path.
    ''' </summary>
    Private Sub ToolRefreshKeywordList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolRefreshKeywordList.Click

        Dim unusedEditor As ActiproSoftware.SyntaxEditor.SyntaxEditor

        Dim ke As New GPL.KeywordBrowser
        GPLkeywords = ke.GetKeywordList
        unusedEditor = New ActiproSoftware.SyntaxEditor.SyntaxEditor()
        plObjectBrowser.GPLActivate(ActiproSoftware.SyntaxEditor.SyntaxEditor.ReflectionImageList, GPLkeywords, GPLAppPath)
    End Sub

    Private Sub WebLocalIOMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebLocalIOMenuItem.Click
        Dim v As Integer

        ' With the same conversion, "1.2" gives 12 and opens the page under Sys, while "1.3" gives
        ' 13 and opens it under ROMDISK/web.
        If GPLControllerVersion.Length > 0 Then
            v = CType((CType(GPLControllerVersion, Single) * 10), Integer)
            If v <= 12 Then
                CreateWebBrowserDocument("Sys/cps/Io/ioctrl.asp")
            Else
                CreateWebBrowserDocument("ROMDISK/web/Sys/cps/Io/ioctrl.asp")
            End If
        Else
            MessageBox.Show("Could not determine version of controller", "Version Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub editGoBackMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editGoBackMenuItem.Click
        ExecuteAppAction(AppAction.EditGoBack)
    End Sub

    Private Sub editGoForwardMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editGoForwardMenuItem.Click
        ExecuteAppAction(AppAction.EditGoForward)
    End Sub

    ''' <summary>
    ''' Resets every history field together, the list, the current entry, the last tracked line and
    ''' the index, so go back and go forward start from an empty history.
    ''' </summary>
    Private Sub GoClearHistoryMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoClearHistoryMenuItem.Click
        GPLTrackHistory.Clear()
        GPLTrackCurrent = Nothing
        GPLTrackLastLine = 0
        GPLHistoryCurrent = 0
    End Sub

    Private Sub debugExceptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugExceptionsMenuItem.Click
        Dim dlg As New dlgException
        dlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Bit 0 of did464 is flipped before the write so the new value can be sent. On failure it is
    ''' flipped back, which keeps the field in step with the controller. For example, with did464 =
    ''' 2 a click sends 3 and ticks the item.
    ''' </summary>
    Private Sub debugRpcErrorsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugRpcErrorsMenuItem.Click
        did464 = did464 Xor 1
        Try
            ' WriteDataId reports a failed write by a negative status, not by throwing. The
            ' checkmark changes only if the write succeeded.
            If WriteDataId(464, 1, 0, 1, did464) < 0 Then Throw New Exception("The RPC setting could not be written to the controller.")
            debugRpcErrorsMenuItem.Checked = (did464 And 1) <> 0
        Catch ex As Exception
            did464 = did464 Xor 1
            MessageBox.Show(ex.Message, "RPC Errors", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same scheme as the RPC errors item, but on bit 1. For example, with did464 = 1 a click sends
    ''' 3.
    ''' </summary>
    Private Sub debugRpcDebugMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debugRpcDebugMenuItem.Click
        did464 = did464 Xor 2
        Try
            If WriteDataId(464, 1, 0, 1, did464) < 0 Then Throw New Exception("The RPC setting could not be written to the controller.")
            debugRpcDebugMenuItem.Checked = (did464 And 2) <> 0
        Catch ex As Exception
            did464 = did464 Xor 2
            MessageBox.Show(ex.Message, "RPC Debug", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Margin glyph for the current debug line. It draws an arrow at a fixed 8-pixel vertical
    ''' offset, spanning x + 2 to x + 15, so it assumes a glyph box about 16 pixels wide.
    ''' </summary>
    Public Class GPLDebugIndicator
        Inherits ActiproSoftware.SyntaxEditor.LineIndicator
        Public Sub New(ByVal name As String, ByVal priority As Integer)
            MyBase.New(name, priority)
        End Sub

        Protected Overrides Sub DrawGlyph(ByVal g As Graphics, ByVal bounds As Rectangle)
            Dim p As Pen
            Dim pr As Pen
            Dim linecap As New AdjustableArrowCap(3, 2, True)
            p = New Pen(Color.DarkBlue, 5)
            p.CustomEndCap = linecap

            ' A wide dark-blue arrow is drawn first and a narrower yellow arrow on top of it,
            ' which leaves a dark outline around a yellow arrow.
            g.DrawLine(p, bounds.X + 2, bounds.Y + 8, bounds.X + 15, bounds.Y + 8)

            pr = New Pen(Color.Yellow, 3)
            pr.CustomEndCap = linecap

            g.DrawLine(pr, bounds.X + 3, bounds.Y + 8, bounds.X + 13, bounds.Y + 8)
            pr.Dispose()
            p.Dispose()
            linecap.Dispose()
        End Sub
    End Class
    ''' <summary>
    ''' Margin glyph for a breakpoint, drawn as a filled blue ellipse inset 2 pixels on each side of
    ''' the bounds. For example, 16 by 16 bounds give a 12 by 12 circle at offset (2, 2).
    ''' </summary>
    Public Class GPLBreakPointIndicator
        Inherits ActiproSoftware.SyntaxEditor.LineIndicator
        Public Sub New(ByVal name As String, ByVal priority As Integer)
            MyBase.New(name, priority)
        End Sub

        Protected Overrides Sub DrawGlyph(ByVal g As Graphics, ByVal bounds As Rectangle)
            Dim pr As Pen
            Dim PtrX, ptrY, PtrW, PtrH As Integer
            PtrX = bounds.X + 2
            ptrY = bounds.Y + 2
            PtrW = bounds.Width - 4
            PtrH = bounds.Height - 4
            pr = New Pen(Color.DarkBlue, 1)

            Dim rect As New Rectangle(PtrX, ptrY, PtrW, PtrH)
            Dim fillbrush As New SolidBrush(Color.DarkBlue)
            Dim ptrcolor As New SolidBrush(Color.Blue)

            g.FillEllipse(ptrcolor, rect)
            ptrcolor.Dispose()
            fillbrush.Dispose()
            pr.Dispose()
        End Sub
    End Class

#Region "Action Classes"

    ''' <summary>
    ''' Action codes passed to ExecuteAppAction. The values are numbered from 0 in declaration
    ''' order, so inserting or moving a member changes the number of every member after it.
    ''' </summary>
    Private Enum AppAction As Integer
        FileNew
        FileOpen
        FileConnectToggle
        FileCloseOpenEditors
        FilePageSetup
        FilePrint
        FilePrintPreview
        FileSave
        FileSavePrompt
        FileSaveAsHtml
        FileSaveAsRtf
        FileConnect
        FileDisconnect
        FileSetIp
        FilePreferences
        FilePanic
        FileImportProject
        FileExportProject
        FileChangeIP

        EditCut
        EditCopy
        EditPaste
        EditDelete
        EditUndo
        EditRedo
        EditIndent
        EditOutdent
        EditCommentSelection
        EditUncommentSelection
        EditMakeLowercase
        EditMakeUppercase
        EditDeleteHorizontalWhitespace
        EditToggleBookmark
        EditNextBookmark
        EditPreviousBookmark
        EditClearBookmarks
        EditSelectAll
        EditGoBack
        EditGoForward

        OutliningHideSelection
        OutliningToggleOutliningExpansion
        OutliningToggleAllOutlining
        OutliningStopOutlining
        OutliningStopHidingCurrent
        OutliningStartAutomaticOutlining

        ToolsHighlightingStyleEditor
        ToolsSingleLineModeDemo

        WindowNoSplits
        WindowSplitFourWay
        WindowSplitHorizontally
        WindowSplitVertically

        HelpContents

        DebugStart
        debugStartBreak
        debugToggleBreakpoint
        debugClearAll
        debugClearModule
        debugCompile

    End Enum

    Private Enum Language As Integer
        None
        Custom
        GPL
    End Enum

#End Region

    ''' <summary>
    ''' Unlike AppAction this enum is public, so its names and order can be seen outside the form.
    ''' </summary>
    Public Enum debugAction As Integer
        debugStepInto
        debugStepOver
        debugStepOut
        debugStepGoto
        debugStop
        debugPause
        debugContinue
        debugStart
        debugStartBreak
        debugSwitch
        debugToolbar
        debugToolbarShow
        debugToolbarHide
        debugOpenDebugger
        debugAutoRefresh
        debugJogTo
    End Enum

    Private Enum twType
        FTP
        ProjectManager
        Output
        Threads
        Console
        Pendant
        ObjectBrowser
        Stack
        Robot
    End Enum

    Private Delegate Sub SetStatusMessageDel(ByVal [text] As String)
    Private Delegate Sub SetStatusIconDel(ByVal [icon] As Icon)

End Class
