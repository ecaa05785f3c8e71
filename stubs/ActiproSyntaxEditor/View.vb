' Stands in for the ActiproSoftware SyntaxEditor control (ActiproSoftware.SyntaxEditor), which
' cannot be had: the editor's view commands (selection, clipboard, indent, comment, case, go to
' line, bookmarks), find/replace with its dialogs, incremental search and IntelliPrompt.
Imports System.Text.RegularExpressions

Namespace ActiproSoftware.SyntaxEditor

    ''' <summary>The selection of a view: from StartOffset (anchor) to EndOffset (caret). Setting
    ''' StartOffset moves the caret there with nothing selected; setting EndOffset then extends the selection.</summary>
    Public Class Selection
        Private ReadOnly owner As SyntaxEditor
        Friend Sub New(ByVal owner As SyntaxEditor)
            Me.owner = owner
        End Sub

        Public Property StartOffset As Integer
            Get
                Dim a As Integer, c As Integer
                owner.GetSelection(a, c)
                Return a
            End Get
            Set(ByVal value As Integer)
                owner.SelectRange(value, value)
                If Not owner.InvokeRequired Then owner.Box.ScrollToCaret()
            End Set
        End Property

        Public Property EndOffset As Integer
            Get
                Dim a As Integer, c As Integer
                owner.GetSelection(a, c)
                Return c
            End Get
            Set(ByVal value As Integer)
                owner.SelectRange(StartOffset, value)
            End Set
        End Property

        Public ReadOnly Property FirstOffset As Integer
            Get
                Return Math.Min(StartOffset, EndOffset)
            End Get
        End Property

        Public ReadOnly Property LastOffset As Integer
            Get
                Return Math.Max(StartOffset, EndOffset)
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return LastOffset - FirstOffset
            End Get
        End Property

        Public ReadOnly Property StartPosition As Position
            Get
                Return owner.Document.OffsetToPosition(StartOffset)
            End Get
        End Property

        Public ReadOnly Property EndPosition As Position
            Get
                Return owner.Document.OffsetToPosition(EndOffset)
            End Get
        End Property

        Public ReadOnly Property FirstPosition As Position
            Get
                Return owner.Document.OffsetToPosition(FirstOffset)
            End Get
        End Property

        Public Sub SelectAll()
            owner.SelectRange(0, owner.Document.Text.Length)
        End Sub
    End Class

    ''' <summary>The view of an editor and its editing commands.</summary>
    Public Class EditorView
        Private ReadOnly owner As SyntaxEditor
        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property FindReplace As FindReplace

        Friend Sub New(ByVal owner As SyntaxEditor)
            Me.owner = owner
            Selection = New Selection(owner)
            FindReplace = New FindReplace(owner)
        End Sub

        Private ReadOnly Property Doc As Document
            Get
                Return owner.Document
            End Get
        End Property

        Public ReadOnly Property SelectedText As String
            Get
                Return Doc.Text.Substring(Selection.FirstOffset, Selection.Length)
            End Get
        End Property

        Public ReadOnly Property CurrentDocumentLine As DocumentLine
            Get
                Return Doc.Lines(owner.Caret.Position.Line)
            End Get
        End Property

        Public Sub ScrollToCaret()
            owner.Box.ScrollToCaret()
        End Sub

        Public Sub CopyToClipboard()
            If Selection.Length > 0 Then Clipboard.SetText(SelectedText)
        End Sub

        Public Sub CutToClipboard()
            If Selection.Length = 0 OrElse Doc.ReadOnly Then Return
            CopyToClipboard()
            ReplaceSelection("", "Cut")
        End Sub

        ''' <summary>Pastes the clipboard's text; CustomDataObjectText may change what is pasted.</summary>
        Public Sub PasteFromClipboard()
            If Doc.ReadOnly Then Return
            Dim data As IDataObject = Clipboard.GetDataObject()
            If data Is Nothing Then Return
            Dim e As New CustomDataObjectTextEventArgs(DataObjectTextSource.Paste, data, If(TryCast(data.GetData(DataFormats.UnicodeText), String), If(TryCast(data.GetData(DataFormats.Text), String), "")))
            owner.RaiseCustomDataObjectText(e)
            If String.IsNullOrEmpty(e.Text) Then Return
            ReplaceSelection(e.Text, "Paste")
        End Sub

        ''' <summary>Deletes the selection, or the character after the caret.</summary>
        Public Sub Delete()
            If Doc.ReadOnly Then Return
            If Selection.Length > 0 Then
                ReplaceSelection("", "Delete")
            Else
                Dim at As Integer = Selection.EndOffset
                If at >= Doc.Text.Length Then Return
                Dim n As Integer = If(Doc.Text(at) = ControlChars.Cr AndAlso at + 1 < Doc.Text.Length AndAlso Doc.Text(at + 1) = ControlChars.Lf, 2, 1)
                owner.ReplaceRange(at, n, "", "Delete")
                owner.SelectRange(at, at)
            End If
        End Sub

        Private Sub ReplaceSelection(ByVal text As String, ByVal undoName As String)
            Dim first As Integer = Selection.FirstOffset
            owner.ReplaceRange(first, Selection.Length, text, undoName)
            owner.SelectRange(first + text.Length, first + text.Length)
            ScrollToCaret()
        End Sub

        ''' <summary>The first and last line of the selection (a selection ending at a line start leaves that line out).</summary>
        Private Sub SelectedLines(ByRef firstLine As Integer, ByRef lastLine As Integer)
            firstLine = Doc.OffsetToPosition(Selection.FirstOffset).Line
            Dim lastPos As Position = Doc.OffsetToPosition(Selection.LastOffset)
            lastLine = lastPos.Line
            If lastLine > firstLine AndAlso lastPos.Character = 0 Then lastLine -= 1
        End Sub

        ''' <summary>Rewrites each selected line with edit, as one undoable action, and selects the lines.</summary>
        Private Sub EditLines(ByVal edit As Func(Of String, String), ByVal undoName As String)
            If Doc.ReadOnly Then Return
            Dim firstLine As Integer, lastLine As Integer
            SelectedLines(firstLine, lastLine)
            Dim start As Integer = Doc.Lines(firstLine).StartOffset
            Dim finish As Integer = Doc.Lines(lastLine).EndOffset
            Dim block As String = Doc.Text.Substring(start, finish - start)
            Dim parts As String() = Regex.Split(block, "(\r\n|\n|\r)")
            For i As Integer = 0 To parts.Length - 1 Step 2
                parts(i) = edit(parts(i))
            Next
            Dim newBlock As String = String.Concat(parts)
            owner.ReplaceRange(start, finish - start, newBlock, undoName)
            owner.SelectRange(start, start + newBlock.Length)
        End Sub

        Public Sub Indent()
            EditLines(Function(l) If(l.Length = 0, l, vbTab & l), "Indent")
        End Sub

        Public Sub Outdent()
            EditLines(Function(l)
                          If l.StartsWith(vbTab) Then Return l.Substring(1)
                          Dim n As Integer = 0
                          While n < 4 AndAlso n < l.Length AndAlso l(n) = " "c
                              n += 1
                          End While
                          Return l.Substring(n)
                      End Function, "Outdent")
        End Sub

        ''' <summary>Puts commentPrefix at the start of each selected line that holds text.</summary>
        Public Sub CommentLines(ByVal commentPrefix As String)
            EditLines(Function(l) If(l.Trim().Length = 0, l, commentPrefix & l), "Comment Lines")
        End Sub

        ''' <summary>Takes commentPrefix off the selected lines that start with it (after their indentation).</summary>
        Public Sub UncommentLines(ByVal commentPrefix As String)
            EditLines(Function(l)
                          Dim lead As Integer = l.Length - l.TrimStart(" "c, ControlChars.Tab).Length
                          If String.CompareOrdinal(l, lead, commentPrefix, 0, commentPrefix.Length) = 0 Then Return l.Remove(lead, commentPrefix.Length)
                          Return l
                      End Function, "Uncomment Lines")
        End Sub

        ''' <summary>Makes the selection upper or lower case.</summary>
        Public Sub ChangeCharacterCasing(ByVal casing As CharacterCasing)
            If Selection.Length = 0 OrElse Doc.ReadOnly OrElse casing = CharacterCasing.Normal Then Return
            Dim s As Integer = Selection.StartOffset, e As Integer = Selection.EndOffset
            Dim t As String = SelectedText
            owner.ReplaceRange(Selection.FirstOffset, t.Length, If(casing = CharacterCasing.Upper, t.ToUpper(), t.ToLower()), If(casing = CharacterCasing.Upper, "Make Uppercase", "Make Lowercase"))
            owner.SelectRange(s, e)
        End Sub

        ''' <summary>Deletes spaces and tabs in the selection, or around the caret.</summary>
        Public Sub DeleteHorizontalWhitespace()
            If Doc.ReadOnly Then Return
            Dim first As Integer = Selection.FirstOffset, last As Integer = Selection.LastOffset
            If first = last Then
                While first > 0 AndAlso (Doc.Text(first - 1) = " "c OrElse Doc.Text(first - 1) = ControlChars.Tab)
                    first -= 1
                End While
                While last < Doc.Text.Length AndAlso (Doc.Text(last) = " "c OrElse Doc.Text(last) = ControlChars.Tab)
                    last += 1
                End While
            End If
            Dim t As String = Doc.Text.Substring(first, last - first).Replace(" ", "").Replace(vbTab, "")
            owner.ReplaceRange(first, last - first, t, "Delete Horizontal Whitespace")
            owner.SelectRange(first, first + t.Length)
        End Sub

        ''' <summary>Moves the caret to the start of a line (zero-based).</summary>
        Public Sub GoToLine(ByVal lineIndex As Integer)
            Dim line As Integer = Math.Max(0, Math.Min(lineIndex, Doc.Lines.Count - 1))
            Dim at As Integer = Doc.Lines(line).StartOffset
            Doc.Outlining.EnsureVisible(at, at)
            owner.SelectRange(at, at)
            ScrollToCaret()
        End Sub

        Public Sub GotoNextLineIndicator(ByVal indicatorName As String)
            GotoLineIndicator(indicatorName, 1)
        End Sub

        Public Sub GotoPreviousLineIndicator(ByVal indicatorName As String)
            GotoLineIndicator(indicatorName, -1)
        End Sub

        ''' <summary>Goes to the next (or previous) line holding that indicator, wrapping around.</summary>
        Private Sub GotoLineIndicator(ByVal indicatorName As String, ByVal direction As Integer)
            Dim lines As List(Of Integer) = Doc.Indicators.Items.Where(Function(i) i.Name = indicatorName).Select(Function(i) i.LineIndex).Distinct().OrderBy(Function(l) l).ToList()
            If lines.Count = 0 Then Return
            Dim cur As Integer = owner.Caret.Position.Line
            Dim target As Integer
            If direction > 0 Then
                target = lines.Where(Function(l) l > cur).DefaultIfEmpty(lines(0)).First()
            Else
                target = lines.Where(Function(l) l < cur).DefaultIfEmpty(lines(lines.Count - 1)).Last()
            End If
            GoToLine(target)
        End Sub

        ''' <summary>In manual outlining, makes the selection an outlining node.</summary>
        Public Function CreateOutliningNodeFromSelection(ByVal key As Object) As OutliningNode
            If Doc.Outlining.Mode <> OutliningMode.Manual OrElse Selection.Length = 0 Then Return Nothing
            Return Doc.Outlining.AddNode(Selection.FirstOffset, Selection.LastOffset - 1)
        End Function
    End Class

    ''' <summary>What to find and how.</summary>
    Public Class FindReplaceOptions
        ''' <summary>
        ''' FindText is always matched literally in this stub, because FindFrom uses IndexOf and
        ''' ReplaceAll escapes it, and no search type can be set; Actipro's FindReplaceOptions also
        ''' offers regular-expression and wildcard searches.
        ''' </summary>
        Public Property FindText As String = ""
        Public Property ReplaceText As String = ""
        Public Property MatchCase As Boolean
        Public Property MatchWholeWord As Boolean
        Public Property SearchUp As Boolean
    End Class

    ''' <summary>Finding and replacing in a view.</summary>
    Public Class FindReplace
        Private ReadOnly owner As SyntaxEditor
        Public ReadOnly Property IncrementalSearch As IncrementalSearch

        Friend Sub New(ByVal owner As SyntaxEditor)
            Me.owner = owner
            IncrementalSearch = New IncrementalSearch(owner, Me)
        End Sub

        ''' <summary>Where the text is found searching from offset (forward, or backward before it), wrapping around; -1 if nowhere.</summary>
        Friend Function FindFrom(ByVal findText As String, ByVal matchCase As Boolean, ByVal wholeWord As Boolean, ByVal up As Boolean, ByVal offset As Integer) As Integer
            Dim text As String = owner.Document.Text
            If findText.Length = 0 Then Return -1
            Dim cmp As StringComparison = If(matchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim hits As New List(Of Integer)
            Dim i As Integer = text.IndexOf(findText, 0, cmp)
            While i >= 0
                If Not wholeWord OrElse ((i = 0 OrElse Not Lexer.IsWordChar(text(i - 1))) AndAlso (i + findText.Length >= text.Length OrElse Not Lexer.IsWordChar(text(i + findText.Length)))) Then hits.Add(i)
                i = If(i + 1 < text.Length, text.IndexOf(findText, i + 1, cmp), -1)
            End While
            If hits.Count = 0 Then Return -1
            If up Then Return hits.Where(Function(h) h < offset).DefaultIfEmpty(hits(hits.Count - 1)).Last()
            Return hits.Where(Function(h) h >= offset).DefaultIfEmpty(hits(0)).First()
        End Function

        ''' <summary>Selects the next match after the selection; False if there is none.</summary>
        Friend Function FindNext(ByVal options As FindReplaceOptions) As Boolean
            Dim sel As Selection = owner.SelectedView.Selection
            Dim at As Integer = FindFrom(options.FindText, options.MatchCase, options.MatchWholeWord, options.SearchUp, If(options.SearchUp, sel.FirstOffset, sel.LastOffset))
            If at < 0 Then Return False
            owner.SelectRange(at, at + options.FindText.Length)
            owner.SelectedView.ScrollToCaret()
            Return True
        End Function

        ''' <summary>Replaces the selection when it is a match, then finds the next one.</summary>
        Friend Function Replace(ByVal options As FindReplaceOptions) As Boolean
            Dim sel As Selection = owner.SelectedView.Selection
            If sel.Length = options.FindText.Length AndAlso String.Compare(owner.SelectedView.SelectedText, options.FindText, Not options.MatchCase) = 0 Then
                Dim first As Integer = sel.FirstOffset
                owner.ReplaceRange(first, sel.Length, options.ReplaceText, "Replace")
                owner.SelectRange(first + options.ReplaceText.Length, first + options.ReplaceText.Length)
            End If
            Return FindNext(options)
        End Function

        ''' <summary>Replaces every match, as one undoable action; returns how many.</summary>
        Friend Function ReplaceAll(ByVal options As FindReplaceOptions) As Integer
            Dim text As String = owner.Document.Text
            Dim pattern As String = Regex.Escape(options.FindText)
            If options.MatchWholeWord Then pattern = "(?<![\w])" & pattern & "(?![\w])"
            If options.FindText.Length = 0 Then Return 0
            Dim rx As New Regex(pattern, If(options.MatchCase, RegexOptions.None, RegexOptions.IgnoreCase))
            Dim count As Integer = rx.Matches(text).Count
            If count > 0 Then owner.ReplaceRange(0, text.Length, rx.Replace(text, options.ReplaceText.Replace("$", "$$")), "Replace All")
            Return count
        End Function

        ''' <summary>Puts a bookmark on every line holding a match; returns how many matches.</summary>
        Friend Function MarkAll(ByVal options As FindReplaceOptions) As Integer
            Dim n As Integer = 0
            Dim doc As Document = owner.Document
            Dim at As Integer = FindFrom(options.FindText, options.MatchCase, options.MatchWholeWord, False, 0)
            Dim first As Integer = at
            While at >= 0
                Dim line As Integer = doc.OffsetToPosition(at).Line
                If Not doc.Lines(line).Indicators.Contains(BookmarkIndicator.DefaultName) Then doc.Indicators.Add(New BookmarkIndicator(), line)
                n += 1
                at = FindFrom(options.FindText, options.MatchCase, options.MatchWholeWord, False, at + 1)
                If at <= first Then Exit While
            End While
            Return n
        End Function
    End Class

    ''' <summary>Incremental search: while active, typed characters extend the text looked for.</summary>
    Public Class IncrementalSearch
        Private ReadOnly owner As SyntaxEditor
        Private ReadOnly finder As FindReplace
        Private _active As Boolean
        Private matchAt As Integer
        Public Property SearchUp As Boolean
        Public Property FindText As String = ""

        Friend Sub New(ByVal owner As SyntaxEditor, ByVal finder As FindReplace)
            Me.owner = owner
            Me.finder = finder
        End Sub

        Public Property Active As Boolean
            Get
                Return _active
            End Get
            Set(ByVal value As Boolean)
                If value = _active Then Return
                _active = value
                If value Then
                    FindText = ""
                    matchAt = owner.Caret.Offset
                    owner.RaiseIncrementalSearch(New IncrementalSearchEventArgs(IncrementalSearchEventType.Activated, Nothing))
                Else
                    owner.RaiseIncrementalSearch(New IncrementalSearchEventArgs(IncrementalSearchEventType.Deactivated, Nothing))
                End If
            End Set
        End Property

        ''' <summary>Finds the next (or, searching up, the previous) match of FindText.</summary>
        Public Sub PerformSearch()
            Search(If(SearchUp, matchAt, matchAt + 1))
        End Sub

        Friend Sub AddChar(ByVal c As Char)
            FindText &= c
            Search(If(SearchUp, matchAt + FindText.Length, matchAt))
        End Sub

        Friend Sub RemoveChar()
            If FindText.Length = 0 Then
                owner.RaiseIncrementalSearch(New IncrementalSearchEventArgs(IncrementalSearchEventType.CharacterIgnored, Nothing))
                Return
            End If
            FindText = FindText.Substring(0, FindText.Length - 1)
            Search(If(SearchUp, matchAt + FindText.Length + 1, matchAt))
        End Sub

        Private Sub Search(ByVal from As Integer)
            Dim results As New FindReplaceResultSet()
            If FindText.Length > 0 Then
                Dim at As Integer = finder.FindFrom(FindText, False, False, SearchUp, from)
                If at >= 0 Then
                    matchAt = at
                    results.Add(New ActiproSoftware.Drawing.Range(at, at + FindText.Length))
                    owner.SelectRange(at, at + FindText.Length)
                    owner.SelectedView.ScrollToCaret()
                End If
            Else
                owner.SelectRange(matchAt, matchAt)
            End If
            owner.RaiseIncrementalSearch(New IncrementalSearchEventArgs(IncrementalSearchEventType.Search, results))
        End Sub
    End Class

    Public Class IntelliPromptMemberListItem
        Public ReadOnly Property Text As String
        Public ReadOnly Property ImageIndex As Integer
        Public ReadOnly Property Description As String
        Public ReadOnly Property AutoCompletePreText As String
        Public ReadOnly Property AutoCompletePostText As String

        Public Sub New(ByVal text As String, ByVal imageIndex As Integer)
            Me.New(text, imageIndex, Nothing, Nothing, Nothing)
        End Sub

        Public Sub New(ByVal text As String, ByVal imageIndex As Integer, ByVal description As String)
            Me.New(text, imageIndex, description, Nothing, Nothing)
        End Sub

        ''' <summary>Choosing the item inserts preText, then postText after the caret.</summary>
        Public Sub New(ByVal text As String, ByVal imageIndex As Integer, ByVal description As String, ByVal preText As String, ByVal postText As String)
            Me.Text = text
            Me.ImageIndex = imageIndex
            Me.Description = description
            AutoCompletePreText = preText
            AutoCompletePostText = postText
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>The member list: its items, shown in a list at the caret.</summary>
    Public Class IntelliPromptMemberList
        Inherits List(Of IntelliPromptMemberListItem)
        Private ReadOnly owner As SyntaxEditor
        Public Property ImageList As ImageList

        Friend Sub New(ByVal owner As SyntaxEditor)
            Me.owner = owner
        End Sub

        Public Sub Show()
            owner.ShowMemberList()
        End Sub

        Public ReadOnly Property Visible As Boolean
            Get
                Return owner.MemberListVisible
            End Get
        End Property

        Public ReadOnly Property SelectedItem As IntelliPromptMemberListItem
            Get
                Return owner.MemberListSelectedItem
            End Get
        End Property
    End Class

    ''' <summary>A tip of one or more entries (markup) shown below a place in the text.</summary>
    Public Class IntelliPromptInfoTip
        Private ReadOnly owner As SyntaxEditor
        Public ReadOnly Property Info As New List(Of String)

        Friend Sub New(ByVal owner As SyntaxEditor)
            Me.owner = owner
        End Sub

        Public Sub Show(ByVal offset As Integer)
            If Info.Count = 0 Then Return
            owner.ShowInfoTip(String.Join(vbLf, Info.Select(Function(i) SyntaxEditor.PlainText(i))), offset)
        End Sub
    End Class

    Public Class IntelliPrompt
        Public ReadOnly Property MemberList As IntelliPromptMemberList
        Public ReadOnly Property InfoTip As IntelliPromptInfoTip
        Friend Sub New(ByVal owner As SyntaxEditor)
            MemberList = New IntelliPromptMemberList(owner)
            InfoTip = New IntelliPromptInfoTip(owner)
        End Sub
    End Class

    ''' <summary>The Find/Replace dialog: modeless, on the options it is given.</summary>
    Public Class FindReplaceForm
        Inherits Form
        Private ReadOnly editor As SyntaxEditor
        Private ReadOnly options As FindReplaceOptions
        Private ReadOnly findBox As New TextBox(), replaceBox As New TextBox()
        Private ReadOnly caseCheck As New CheckBox() With {.Text = "Match &case"}
        Private ReadOnly wordCheck As New CheckBox() With {.Text = "Match &whole word"}
        Private ReadOnly upCheck As New CheckBox() With {.Text = "Search &up"}
        Private ReadOnly status As New Label() With {.AutoSize = False}

        Public Sub New(ByVal owner As Form, ByVal editor As SyntaxEditor, ByVal options As FindReplaceOptions)
            Me.editor = editor
            Me.options = options
            Me.Owner = owner
            Text = "Find and Replace"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(430, 170)
            Dim y As Integer = 12
            Controls.Add(New Label() With {.Text = "Fi&nd what:", .Location = New Point(10, y + 3), .AutoSize = True})
            findBox.SetBounds(95, y, 220, 22) : Controls.Add(findBox)
            y += 30
            Controls.Add(New Label() With {.Text = "Re&place with:", .Location = New Point(10, y + 3), .AutoSize = True})
            replaceBox.SetBounds(95, y, 220, 22) : Controls.Add(replaceBox)
            caseCheck.SetBounds(10, 75, 150, 22) : wordCheck.SetBounds(10, 97, 150, 22) : upCheck.SetBounds(10, 119, 150, 22)
            Controls.AddRange(New Control() {caseCheck, wordCheck, upCheck})
            status.SetBounds(160, 100, 160, 60) : Controls.Add(status)
            Dim names As String() = {"&Find Next", "&Replace", "Replace &All", "&Mark All", "Close"}
            Dim acts As Action() = {AddressOf DoFind, AddressOf DoReplace, AddressOf DoReplaceAll, AddressOf DoMarkAll, AddressOf Close}
            For i As Integer = 0 To names.Length - 1
                Dim act As Action = acts(i)
                Dim b As New Button() With {.Text = names(i), .Bounds = New Rectangle(330, 10 + i * 30, 90, 25)}
                AddHandler b.Click, Sub(s, e) act()
                Controls.Add(b)
                If i = 0 Then AcceptButton = b
                If i = 4 Then CancelButton = b
            Next
            findBox.Text = options.FindText
            replaceBox.Text = options.ReplaceText
            caseCheck.Checked = options.MatchCase
            wordCheck.Checked = options.MatchWholeWord
            upCheck.Checked = options.SearchUp
        End Sub

        Private Sub Store()
            options.FindText = findBox.Text
            options.ReplaceText = replaceBox.Text
            options.MatchCase = caseCheck.Checked
            options.MatchWholeWord = wordCheck.Checked
            options.SearchUp = upCheck.Checked
            status.Text = ""
        End Sub

        Private Sub DoFind()
            Store()
            If Not editor.SelectedView.FindReplace.FindNext(options) Then status.Text = "The text was not found."
        End Sub

        Private Sub DoReplace()
            Store()
            If Not editor.SelectedView.FindReplace.Replace(options) Then status.Text = "The text was not found."
        End Sub

        Private Sub DoReplaceAll()
            Store()
            status.Text = editor.SelectedView.FindReplace.ReplaceAll(options) & " replaced."
        End Sub

        Private Sub DoMarkAll()
            Store()
            status.Text = editor.SelectedView.FindReplace.MarkAll(options) & " marked."
        End Sub
    End Class

    ''' <summary>The Go To Line dialog.</summary>
    Public Class GoToLineForm
        Inherits Form
        Private ReadOnly editor As SyntaxEditor
        Private ReadOnly lineBox As New TextBox()

        Public Sub New(ByVal editor As SyntaxEditor)
            Me.editor = editor
            Text = "Go To Line"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(260, 90)
            Controls.Add(New Label() With {.Text = "Line number (1 - " & editor.Document.Lines.Count & "):", .Location = New Point(10, 10), .AutoSize = True})
            lineBox.SetBounds(10, 30, 240, 22)
            lineBox.Text = (editor.Caret.Position.Line + 1).ToString()
            Controls.Add(lineBox)
            Dim ok As New Button() With {.Text = "OK", .Bounds = New Rectangle(90, 60, 75, 25)}
            Dim cancel As New Button() With {.Text = "Cancel", .Bounds = New Rectangle(175, 60, 75, 25), .DialogResult = DialogResult.Cancel}
            AddHandler ok.Click, AddressOf Ok_Click
            Controls.AddRange(New Control() {ok, cancel})
            AcceptButton = ok
            CancelButton = cancel
        End Sub

        Private Sub Ok_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim n As Integer
            If Not Integer.TryParse(lineBox.Text.Trim(), n) OrElse n < 1 OrElse n > editor.Document.Lines.Count Then
                MessageBox.Show(Me, "Enter a line number from 1 to " & editor.Document.Lines.Count & ".", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            editor.SelectedView.GoToLine(n - 1)
            DialogResult = DialogResult.OK
        End Sub
    End Class

End Namespace
