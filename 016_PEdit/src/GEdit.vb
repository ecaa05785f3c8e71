''' <summary>
''' Hosts a script editor and keeps two combo boxes in step with its text. One combo lists the
''' modules and classes found by scanning the token stream, and the other lists the Sub and Function
''' declarations of the chosen module. Picking a method moves the caret to its declaration. The
''' scans store CursorIndex entries in ModuleList and MethodList, which the lookup helpers search by
''' name, so each list must be rebuilt before the combo that depends on it is read. Context-menu
''' handlers read the name around the caret from nearby tokens and pass it, with the token's stream
''' position, to the host through events, while a colored label shows the script's resource group.
''' </summary>
Public Class GEdit
    '
    ' Initializes the module and method combo boxes
    '
    Public Sub PEInitCombo()
        ' Order matters: getFirstModule fills cbModule.Text when it is empty, setModules rebuilds
        ' ModuleList, and setMethods then looks that text up in ModuleList. If the text were still
        ' empty, or the list not yet built, setMethods would return without listing any methods.
        getFirstModule()
        setModules()
        setMethods(True)
    End Sub
    '
    ' Manage The type of script
    ' Sets the editor backcolor based on resource
    '
    Public Sub GplSetIdentifier(ByVal mode As Integer)
        ' Each Resource value falls into one of three groups: flash tints the panel and label
        ' yellow, memory tints them red, and PC uses the system control color. A mode outside
        ' these nine values leaves the colors and label text as they were.
        Select Case mode
            Case Globals.Resource.RemoteFlash, Globals.Resource.PFileFlash, Globals.Resource.CFileFlash
                Me.pnlCombo.BackColor = Color.FromArgb(255, 255, 128)
                Me.lblSource.BackColor = Color.FromArgb(255, 255, 128)
                Me.lblSource.ForeColor = Color.Black
                Me.lblSource.Text = "FLASH"
            Case Globals.Resource.PClocal, Globals.Resource.PFileLocal, Globals.Resource.CFileLocal
                Me.pnlCombo.BackColor = SystemColors.Control
                Me.lblSource.BackColor = SystemColors.Control
                Me.lblSource.ForeColor = Color.Black
                Me.lblSource.Text = "PC"
            Case Globals.Resource.RemoteMemory, Globals.Resource.PFileMemory, Globals.Resource.CFileMemory
                Me.pnlCombo.BackColor = Color.FromArgb(255, 128, 128)
                Me.lblSource.BackColor = Color.FromArgb(255, 128, 128)
                Me.lblSource.ForeColor = Color.Black
                Me.lblSource.Text = "MEMORY"
        End Select
        ' Writes the raw mode number to the console whichever group was chosen.
        Console.WriteLine(mode)
    End Sub
    '
    ' Provides external app with synchronization objects between combo box and actual module or 
    ' function/sub text
    '
    Public ModuleList As New ArrayList
    ''' <summary>
    ''' MethodList holds CursorIndex entries for the module shown in cbModule and is rebuilt by
    ''' setMethods. Each entry's Offset is where the caret goes, and its StreamIndex is the token
    ''' position just after the Sub or Function keyword.
    ''' </summary>
    Public MethodList As New ArrayList

    ''' <summary>
    ''' Every event that carries StreamPos passes the stream position of the token at the selection
    ''' end, captured before the scan moves the stream.
    ''' </summary>
    Public Event GPLEditorGotoDef(ByVal FullName As String, ByVal StreamPos As Integer)
    Public Event GPLEditorEvaluator(ByVal Selection As String)
    Public Event GPLEditorTeachLoc(ByVal fullname As String, ByVal StreamPos As Integer)
    Public Event GPLEditorUpdateObject(ByVal fullname As String, ByVal StreamPos As Integer)
    Public Event GPLEditorJogTo(ByVal fullname As String, ByVal StreamPos As Integer)

    ''' <summary>
    ''' Builds a name by reading forward from the token at the selection end. Identifiers are joined
    ''' and everything inside parentheses is kept, so with the caret on loc in "loc(3) = x" the
    ''' result is "loc(3)". Any punctuation or other token outside parentheses, the ")" that closes
    ''' the outermost group, an unmatched ")" or the line end stops the scan. The event is raised
    ''' even when nothing was collected.
    ''' </summary>
    Public Sub GplJogTo()
        Dim ix As Integer = 0
        Dim tkn As String
        Dim tokenStream As ActiproSoftware.SyntaxEditor.TokenStream
        Dim lCount, paren As Integer

        tokenStream = Me.SyntaxEditor1.Document.GetTokenStream(Me.SyntaxEditor1.Document.Tokens.IndexOf(Me.SyntaxEditor1.SelectedView.Selection.EndOffset))

        tkn = String.Empty
        lCount = 0
        ' ix is the caret token's position and goes out with the event; the one-token read and
        ' reset around it leave the stream where it started.
        ix = tokenStream.Position
        Dim oTkn As ActiproSoftware.SyntaxEditor.Token = tokenStream.Read
        paren = 0
        tokenStream.Position = ix
        ' Position 0 is the stop signal: setting it ends the loop after the current token, and a
        ' caret in the document's first token skips the scan entirely.
        While tokenStream.Position > 0
            oTkn = tokenStream.Read
            Select Case oTkn.Key
                Case "IdentifierToken", "NativeTypeToken"
                    tkn = tkn & oTkn.Text
                ' A "." arrives as a punctuation token, so outside parentheses the forward scan
                ' never crosses it; with the caret on arm in "robot.arm.x" the name is just "arm".
                Case "PunctuationToken"
                    If (paren = 0) Then
                        tokenStream.Position = 0
                    Else
                        tkn = tkn & oTkn.Text
                    End If
                Case "CloseParenthesisToken"
                    If paren = 0 Then Exit While
                    tkn = tkn & oTkn.Text
                    paren -= 1
                    ' Closing the outermost group ends the name, so "p(1)(2)" yields only "p(1)".
                    If (paren = 0) Then tokenStream.Position = 0

                Case "OpenParenthesisToken"
                    tkn = tkn & oTkn.Text
                    paren += 1
                Case "LineTerminatorToken"
                    Exit While
                Case Else
                    If paren > 0 Then
                        tkn = tkn & oTkn.Text
                    Else
                        tokenStream.Position = 0
                    End If
            End Select
        End While
        RaiseEvent GPLEditorJogTo(tkn, ix)


    End Sub
    '
    ' populates Module objects to do user selection.
    ' 
    Private Sub setModules()
        ' Rebuilds cbModule's items and ModuleList from the whole document. Each Module or Class
        ' keyword is followed to the first identifier, native type or class-name token, which
        ' becomes the entry's name.
        Dim firstOffset As Integer
        Dim tkn As String
        cbModule.Items.Clear()
        ModuleList.Clear()
        ' The position derived from the selection is overwritten at once; scanning begins at
        ' position 1 because the loop treats position 0 as its stop signal.
        Dim tokenStream As ActiproSoftware.SyntaxEditor.TokenStream = Me.SyntaxEditor1.Document.GetTokenStream(Me.SyntaxEditor1.Document.Tokens.IndexOf(Me.SyntaxEditor1.SelectedView.Selection.FirstOffset))
        tokenStream.Position = 1
        tkn = String.Empty
        Try
            While tokenStream.Position > 0
                Dim oTkn As ActiproSoftware.SyntaxEditor.Token = tokenStream.Read
                Select Case oTkn.Key
                    Case "EndOfDocumentToken"
                        tokenStream.Position = 0
                    Case "ModuleReservedWordToken", "ClassReservedWordToken"
                        '                       
                        ' begin new module
                        '
                        firstOffset = oTkn.StartOffset
                        ' Offset is the keyword's start, so navigation lands on the Module or
                        ' Class line; StreamIndex is the position just after the keyword, where
                        ' setMethods later resumes its scan.
                        Dim currentStreamIndex As Integer = tokenStream.Position
                        Dim finished As Boolean = False
                        While Not finished
                            oTkn = tokenStream.Read
                            Select Case oTkn.Key
                                Case "IdentifierToken", "NativeTypeToken", "ClassNameToken"
                                    Dim callForName As New CursorIndex
                                    callForName.Name = oTkn.Text
                                    callForName.Offset = firstOffset
                                    callForName.StreamIndex = currentStreamIndex
                                    ' Duplicate names are all added; GetCursorInfo later returns
                                    ' the first one, comparing case-insensitively.
                                    ModuleList.Add(callForName)
                                    Me.cbModule.Items.Add(oTkn.Text)
                                    finished = True
                                Case "EndOfDocumentToken"
                                    finished = True
                            End Select
                        End While
                End Select
            End While
        Catch ex As Exception
        End Try
    End Sub
    '
    ' populates Method on a particular module.
    'updateDefault =  False  just populates Method collection without changing anything in user interface
    Private Sub setMethods(ByVal updateDefault As Boolean)
        ' Reads cbModule.Text, so it lists the module whose name is shown even when that text was
        ' set in code. A "none" or unknown name matches nothing and returns before either method
        ' list is cleared.
        Dim curModule As String = cbModule.Text
        If curModule.Length = 0 Then Exit Sub
        Dim mod1 As CursorIndex = Me.GetCursorInfo(curModule, ModuleList)
        If mod1 Is Nothing Then Exit Sub
        ' The position taken from the selection is replaced next by the module's StreamIndex, so
        ' the scan starts just after that module's keyword.
        Dim tokenStream As ActiproSoftware.SyntaxEditor.TokenStream = Me.SyntaxEditor1.Document.GetTokenStream(Me.SyntaxEditor1.Document.Tokens.IndexOf(Me.SyntaxEditor1.SelectedView.Selection.FirstOffset))
        ' locate tokens for module
        tokenStream.Position = mod1.StreamIndex
        Dim tkn As String = String.Empty
        MethodList.Clear()
        cbMethods.Items.Clear()
        If updateDefault Then cbMethods.Text = ""
        ' publicDecl holds the start offset of a Public or Private word seen on the current line,
        ' or 0. The line end resets it so an access word never carries over to a declaration on a
        ' later line.
        Dim publicDecl As Integer = 0

        Try
            While tokenStream.Position > 0
                Dim oTkn As ActiproSoftware.SyntaxEditor.Token = tokenStream.Read
                Select Case oTkn.Key
                    Case "EndOfDocumentToken"
                        tokenStream.Position = 0
                    Case "LineTerminatorToken"
                        publicDecl = 0
                    Case "ReservedWordToken"
                        If oTkn.Text.ToLower = "public" Or oTkn.Text.ToLower = "private" Then
                            publicDecl = oTkn.StartOffset
                        End If
                    ' The next module's or class's keyword, or the end of this one, ends the method scan.
                    Case "ModuleReservedWordToken", "EndModuleReserveWordToken", "ClassReservedWordToken"
                        tokenStream.Position = 0
                    Case "SubReservedWordToken", "FunctionReservedWordToken"
                        '                       
                        ' begin new module method or function
                        Dim firstOffset As Integer = oTkn.StartOffset
                        Dim currentStreamIndex As Integer = tokenStream.Position
                        Dim finished As Boolean = False
                        While Not finished
                            oTkn = tokenStream.Read
                            Select Case oTkn.Key
                                Case "IdentifierToken", "ClassNameToken"
                                    Dim callForName As New CursorIndex
                                    callForName.Name = oTkn.Text
                                    ' For "Public Sub Foo()" the entry's Offset is the start of
                                    ' "Public", so the caret lands on the access word. Without an
                                    ' access word, the Offset is the start of the Sub or Function
                                    ' keyword.
                                    If (publicDecl <> 0) Then
                                        callForName.Offset = publicDecl
                                        publicDecl = 0
                                    Else
                                        callForName.Offset = firstOffset
                                    End If

                                    callForName.StreamIndex = currentStreamIndex
                                    MethodList.Add(callForName)
                                    cbMethods.Items.Add(oTkn.Text)
                                    ' Only the first method found becomes the shown default, and
                                    ' only when updateDefault is True.
                                    If updateDefault AndAlso cbMethods.Text = "" Then
                                        cbMethods.Text = oTkn.Text
                                    End If
                                    '
                                    ' mark as complete but do not advance stream until module end...
                                    '
                                    finished = True
                                Case "EndModuleReserveWordToken", "ModuleReservedWordToken", "ClassReservedWordToken"
                                    ' Meeting the next module, class or module end before a name
                                    ' ends the whole method scan, not just this declaration.
                                    Return
                                Case "EndOfDocumentToken"
                                    finished = True
                            End Select
                        End While
                End Select
            End While
        Catch ex As Exception
        End Try
    End Sub
    '
    ' populated the first module found in the file.
    '
    Private Sub getFirstModule()
        ' Matches only the first Module keyword (Class is not matched here) and puts its name in
        ' cbModule.Text if the text is empty, so an existing selection is kept. If the document
        ' ends before a name appears, the text becomes "none"; if no Module keyword exists, the
        ' text is left untouched.
        Dim firstOffset As Integer
        Dim tkn As String

        Dim tokenStream As ActiproSoftware.SyntaxEditor.TokenStream = Me.SyntaxEditor1.Document.GetTokenStream(Me.SyntaxEditor1.Document.Tokens.IndexOf(Me.SyntaxEditor1.SelectedView.Selection.FirstOffset))
        tokenStream.Position = 1
        tkn = String.Empty
        While tokenStream.Position > 0
            Dim oTkn As ActiproSoftware.SyntaxEditor.Token = tokenStream.Read
            Select Case oTkn.Key
                Case "EndOfDocumentToken"
                    tokenStream.Position = 0
                Case "ModuleReservedWordToken"
                    '                       
                    ' begin new module
                    '
                    firstOffset = oTkn.StartOffset
                    Dim finished As Boolean = False
                    While Not finished
                        oTkn = tokenStream.Read
                        Select Case oTkn.Key
                            Case "IdentifierToken", "NativeTypeToken", "ClassNameToken"
                                If cbModule.Text = "" Then
                                    cbModule.Text = oTkn.Text
                                End If
                                finished = True
                                ' Exit While leaves only the inner loop; the Exit While after it
                                ' then ends the outer scan, so at most one module keyword is
                                ' examined.
                                Exit While
                            Case "EndOfDocumentToken"
                                cbModule.Text = "none"
                                Exit While
                        End Select
                    End While
                    Exit While
            End Select
        End While
    End Sub

    Private Sub pnlCombo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlCombo.Resize
        Dim w1 As Integer = pnlCombo.Size.Width
        ' Splits the panel into two equal combos with an 80-pixel middle strip for lblSource. At
        ' width 500, Wid is 210, the label sits at 215 and is 70 wide, and cbMethods runs from 290
        ' to 500. CInt rounds half to even, so width 501 also gives 210.
        Dim Wid As Integer = CInt(w1 / 2 - 40)
        cbModule.Width = Wid
        cbMethods.Width = Wid
        cbMethods.Left = Wid + 80
        lblSource.Left = Wid + 5
        lblSource.Width = 70
    End Sub

    ''' <summary>
    ''' Returns the Offset of the first entry whose name matches case-insensitively, or 0 when none
    ''' does, which sends the caret to the document start.
    ''' </summary>
    Private Function GetOffset(ByVal Name As String, ByVal searchArray As ArrayList) As Integer
        Dim ci As CursorIndex

        For Each ci In searchArray
            If ci.Name.ToLower = Name.ToLower Then
                Return ci.Offset
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Same case-insensitive first-match search as GetOffset, but returns the whole entry, or
    ''' Nothing when no name matches.
    ''' </summary>
    Private Function GetCursorInfo(ByVal Name As String, ByVal searchArray As ArrayList) As CursorIndex
        Dim ci As CursorIndex
        For Each ci In searchArray
            If ci.Name.ToLower = Name.ToLower Then
                Return ci
            End If
        Next
        Return Nothing
    End Function

    Private Sub cbModule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbModule.SelectedIndexChanged
        ' Choosing another module relists its methods and shows its first one.
        setMethods(True)
    End Sub

    Private Sub cbModule_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbModule.DropDown
        ' Rescanned each time the list opens, so modules added or renamed since the last scan
        ' appear.
        setModules()
    End Sub


    Private Sub SyntaxEditor1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SyntaxEditor1.Click

    End Sub

    Private Sub cbMethods_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMethods.SelectedIndexChanged
        ' Looks the selected name up in MethodList and uses its stored Offset as the caret target.
        Dim offset As Integer = GetOffset(CStr(cbMethods.SelectedItem), MethodList)
        Try
            ' Expands any collapsed outlining region around the offset so the caret is not placed
            ' in hidden text; a failure here is ignored and the caret is still moved.
            Me.SyntaxEditor1.Document.Outlining.EnsureVisible(offset, offset)
        Catch ex As Exception

        End Try
        Me.SyntaxEditor1.Caret.Offset = offset
        Me.SyntaxEditor1.SelectedView.ScrollToCaret()
        Me.SyntaxEditor1.Focus()
    End Sub

    Private Sub cbMethods_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMethods.DropDown
        ' Passes False so the list is refreshed without replacing the method name already shown.
        setMethods(False)
    End Sub


    ''' <summary>
    ''' Marking every key as handled keeps both combos' text from being edited from the keyboard.
    ''' </summary>
    Private Sub cbMethods_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbMethods.KeyPress, cbModule.KeyPress
        e.Handled = True
    End Sub

    Private Sub cbMethods_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbMethods.KeyDown, cbModule.KeyDown
        e.Handled = True
    End Sub

    Private Sub EditorUndoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorUndoMenuItem.Click
        Me.SyntaxEditor1.Document.UndoRedo.Undo()

    End Sub

    Private Sub EditorRedoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorRedoMenuItem.Click
        Me.SyntaxEditor1.Document.UndoRedo.Redo()

    End Sub

    Private Sub EditorCutMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorCutMenuItem.Click
        Me.SyntaxEditor1.SelectedView.CutToClipboard()

    End Sub


    Private Sub EditorCopyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorCopyMenuItem.Click
        Me.SyntaxEditor1.SelectedView.CopyToClipboard()

    End Sub


    Private Sub EditorPasteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorPasteMenuItem.Click
        Me.SyntaxEditor1.SelectedView.PasteFromClipboard()

    End Sub


    Private Sub EditorDeleteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorDeleteMenuItem.Click
        Me.SyntaxEditor1.SelectedView.Delete()

    End Sub


    Private Sub EditorSelectAllMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorSelectAllMenuItem.Click
        Me.SyntaxEditor1.SelectedView.Selection.SelectAll()

    End Sub

    Private Sub cmEditor_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmEditor.Popup
        ' Undo and Redo are enabled afresh each time the menu opens, from the document's current
        ' undo history.
        Me.EditorUndoMenuItem.Enabled = Me.SyntaxEditor1.Document.UndoRedo.CanUndo
        Me.EditorRedoMenuItem.Enabled = Me.SyntaxEditor1.Document.UndoRedo.CanRedo

    End Sub

    ''' <summary>
    ''' Collects the name forward from the caret token like GplJogTo, but counts a ")" before
    ''' checking it: the one that brings the depth back to 0 is appended and ends the name. An empty
    ''' result shows a message instead of raising the event.
    ''' </summary>
    Private Sub EditorGotoDefinition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorGotoDefinition.Click
        Dim ix As Integer = 0
        Dim tkn As String
        Dim tokenStream As ActiproSoftware.SyntaxEditor.TokenStream
        Dim lCount, paren As Integer

        '
        ' capture most of the tokens
        '
        tokenStream = Me.SyntaxEditor1.Document.GetTokenStream(Me.SyntaxEditor1.Document.Tokens.IndexOf(Me.SyntaxEditor1.SelectedView.Selection.EndOffset))
        ix = tokenStream.Position

        tkn = String.Empty
        lCount = 0
        paren = 0
        While tokenStream.Position > 0
            Dim oTkn As ActiproSoftware.SyntaxEditor.Token = tokenStream.Read
            Select Case oTkn.Key
                Case "IdentifierToken", "NativeTypeToken"
                    tkn = tkn & oTkn.Text
                Case "PunctuationToken"
                    If (paren = 0) Then
                        tokenStream.Position = 0
                    Else
                        tkn = tkn & oTkn.Text
                    End If
                Case "CloseParenthesisToken"
                    paren -= 1
                    If (paren = 0) Then
                        tkn = tkn & oTkn.Text
                        tokenStream.Position = 0
                    End If
                    ' A ")" that closes nothing ends the name without being added, as in GplJogTo
                    ' and the teach handler.
                    If (paren < 0) Then
                        tokenStream.Position = 0
                    End If
                Case "OpenParenthesisToken"
                    tkn = tkn & oTkn.Text
                    paren += 1
                Case "LineTerminatorToken"
                    Exit While
                Case Else
                    If paren > 0 Then
                        tkn = tkn & oTkn.Text
                    Else
                        tokenStream.Position = 0
                    End If
            End Select
        End While
        If tkn.Length > 0 Then

            RaiseEvent GPLEditorGotoDef(tkn, ix)
        Else
            MessageBox.Show("Not a valid reference object.")
        End If
    End Sub

    '
    ' Open debug window with current editor selection text as variable to evaluate.
    '
    Private Sub EditorEvaluatorMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorEvaluatorMenuItem.Click
        ' The selected text is passed as is, so an empty selection raises the event with an empty
        ' string.
        RaiseEvent GPLEditorEvaluator(Me.SyntaxEditor1.SelectedView.SelectedText)
    End Sub

    ''' <summary>
    ''' Uses the same forward scan as GplJogTo, but raises its event only when a name was collected.
    ''' </summary>
    Private Sub EditorTeachLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorTeachLocation.Click
        Dim ix As Integer = 0
        Dim tkn As String
        Dim tokenStream As ActiproSoftware.SyntaxEditor.TokenStream
        Dim lCount, paren As Integer

        tokenStream = Me.SyntaxEditor1.Document.GetTokenStream(Me.SyntaxEditor1.Document.Tokens.IndexOf(Me.SyntaxEditor1.SelectedView.Selection.EndOffset))
        ix = tokenStream.Position

        tkn = String.Empty
        lCount = 0
        paren = 0
        While tokenStream.Position > 0
            Dim oTkn As ActiproSoftware.SyntaxEditor.Token = tokenStream.Read

            Select Case oTkn.Key
                Case "IdentifierToken", "NativeTypeToken"
                    tkn = tkn & oTkn.Text
                Case "PunctuationToken"
                    If (paren = 0) Then
                        tokenStream.Position = 0
                    Else
                        tkn = tkn & oTkn.Text
                    End If
                Case "CloseParenthesisToken"
                    If paren = 0 Then Exit While
                    tkn = tkn & oTkn.Text
                    paren -= 1
                    If (paren = 0) Then tokenStream.Position = 0

                Case "OpenParenthesisToken"
                    tkn = tkn & oTkn.Text
                    paren += 1
                Case "LineTerminatorToken"
                    Exit While
                Case Else
                    If paren > 0 Then
                        tkn = tkn & oTkn.Text
                    Else
                        tokenStream.Position = 0
                    End If

            End Select
        End While
        If tkn.Length > 0 Then
            RaiseEvent GPLEditorTeachLoc(tkn, ix)
        End If
    End Sub

    ''' <summary>
    ''' Reads backward instead: the forward Read steps past the caret token, so ReadReverse returns
    ''' that token first and earlier tokens are then prepended. Identifiers and "." outside
    ''' parentheses build a dotted path and indexes are dropped, so a caret on loc in
    ''' "robot.arm(2).loc" gives "robot.arm.loc".
    ''' </summary>
    Private Sub EditorUpdateLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorUpdateLocation.Click
        Dim ix As Integer = 0
        Dim tkn As String
        Dim tokenStream As ActiproSoftware.SyntaxEditor.TokenStream
        Dim lCount, paren As Integer

        tokenStream = Me.SyntaxEditor1.Document.GetTokenStream(Me.SyntaxEditor1.Document.Tokens.IndexOf(Me.SyntaxEditor1.SelectedView.Selection.EndOffset))
        ix = tokenStream.Position
        Dim oTkn As ActiproSoftware.SyntaxEditor.Token = tokenStream.Read
        tkn = String.Empty
        lCount = 0
        paren = 0
        While tokenStream.Position > 0

            oTkn = tokenStream.ReadReverse
            Select Case oTkn.Key
                Case "IdentifierToken", "NativeTypeToken", "ClassNameToken"
                    If paren = 0 Then
                        tkn = oTkn.Text & tkn
                    End If
                Case "PunctuationToken"
                    If (paren = 0) Then
                        ' Only a lone "." joins the path; any other punctuation outside
                        ' parentheses ends the scan.
                        If oTkn.Length = 1 And oTkn.Text = "." Then
                            tkn = oTkn.Text & tkn
                            lCount += 1
                        Else
                            tokenStream.Position = 0
                        End If

                    End If
                ' Reading backward, ")" opens a skipped group and "(" closes it.
                Case "CloseParenthesisToken"
                    paren -= 1

                ' A "(" with no ")" after it ends the scan, so with the caret on a in "f(a" the
                ' result is just "a".
                Case "OpenParenthesisToken"
                    If paren < 0 Then
                        paren += 1
                    Else
                        tokenStream.Position = 0
                    End If
                Case "LineTerminatorToken"
                    Exit While
                ' Inside a skipped group, unlisted tokens are only logged to the console; at depth
                ' 0 any unlisted token ends the name.
                Case Else
                    If paren = 0 Then
                        tokenStream.Position = 0
                    Else
                        Console.WriteLine(oTkn.Key)
                    End If
            End Select
        End While
        If tkn.Length > 0 Then
            RaiseEvent GPLEditorUpdateObject(tkn, ix)
        End If
    End Sub

    Private Sub EditorJogTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorJogTo.Click
        ' Runs the same scan and event that the host can trigger by calling GplJogTo directly.
        GplJogTo()
    End Sub
End Class
