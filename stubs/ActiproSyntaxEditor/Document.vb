' Stands in for the ActiproSoftware SyntaxEditor control (ActiproSoftware.SyntaxEditor), which
' cannot be had: the document (text, lines, tokens, undo/redo, line indicators, line modification
' marks, outlining, load/save and HTML/RTF export).
Imports System.IO
Imports System.Text

Namespace ActiproSoftware.SyntaxEditor

    ''' <summary>A mark shown in the indicator margin.</summary>
    Public MustInherit Class Indicator
        Public ReadOnly Property Name As String
        Public ReadOnly Property Priority As Integer
        Protected Sub New(ByVal name As String, ByVal priority As Integer)
            Me.Name = name
            Me.Priority = priority
        End Sub
        ''' <summary>Draws the glyph of the indicator in bounds.</summary>
        Protected Overridable Sub DrawGlyph(ByVal g As Graphics, ByVal bounds As Rectangle)
            g.FillRectangle(Brushes.Gray, bounds.X + 3, bounds.Y + 3, bounds.Width - 6, bounds.Height - 6)
        End Sub
        Friend Sub Draw(ByVal g As Graphics, ByVal bounds As Rectangle)
            DrawGlyph(g, bounds)
        End Sub
    End Class

    ''' <summary>An indicator on one line; it moves with its line as lines are added and removed.</summary>
    Public Class LineIndicator
        Inherits Indicator
        Friend LineIndex As Integer
        Public Sub New(ByVal name As String, ByVal priority As Integer)
            MyBase.New(name, priority)
        End Sub
    End Class

    Public Class BookmarkIndicator
        Inherits LineIndicator
        Public Const DefaultName As String = "Bookmark"
        Public Sub New()
            MyBase.New(DefaultName, 0)
        End Sub
        Protected Overrides Sub DrawGlyph(ByVal g As Graphics, ByVal bounds As Rectangle)
            Dim r As New Rectangle(bounds.X + 2, bounds.Y + 3, bounds.Width - 4, bounds.Height - 6)
            g.FillRectangle(Brushes.DeepSkyBlue, r)
            g.DrawRectangle(Pens.Navy, r)
        End Sub
    End Class

    ''' <summary>The line indicators of a document.</summary>
    Public Class IndicatorCollection
        Implements IEnumerable
        Private ReadOnly owner As Document
        Friend ReadOnly Items As New List(Of LineIndicator)

        Friend Sub New(ByVal owner As Document)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As LineIndicator
            Get
                Return Items(index)
            End Get
        End Property

        Public Sub Add(ByVal indicator As LineIndicator, ByVal lineIndex As Integer)
            indicator.LineIndex = Math.Max(0, Math.Min(lineIndex, owner.Lines.Count - 1))
            Items.Add(indicator)
            owner.OnViewChanged()
        End Sub

        Public Sub Clear()
            Items.Clear()
            owner.OnViewChanged()
        End Sub

        ''' <summary>Removes the indicators of that name.</summary>
        Public Sub Clear(ByVal name As String)
            Items.RemoveAll(Function(i) i.Name = name)
            owner.OnViewChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>The indicators of one line.</summary>
    Public Class LineIndicatorCollection
        Private ReadOnly owner As Document
        Private ReadOnly line As Integer
        Friend Sub New(ByVal owner As Document, ByVal line As Integer)
            Me.owner = owner
            Me.line = line
        End Sub
        Public Function Contains(ByVal name As String) As Boolean
            Return owner.Indicators.Items.Exists(Function(i) i.LineIndex = line AndAlso i.Name = name)
        End Function
        Public Sub Clear(ByVal name As String)
            owner.Indicators.Items.RemoveAll(Function(i) i.LineIndex = line AndAlso i.Name = name)
            owner.OnViewChanged()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return owner.Indicators.Items.Where(Function(i) i.LineIndex = line).Count()
            End Get
        End Property
    End Class

    Public Class DocumentLine
        Private ReadOnly owner As Document
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property StartOffset As Integer
        ''' <summary>The offset just past the line's text, before its line terminator.</summary>
        Public ReadOnly Property EndOffset As Integer
        Friend Sub New(ByVal owner As Document, ByVal index As Integer, ByVal startOffset As Integer, ByVal endOffset As Integer)
            Me.owner = owner
            Me.Index = index
            Me.StartOffset = startOffset
            Me.EndOffset = endOffset
        End Sub
        Public ReadOnly Property Text As String
            Get
                Return owner.Text.Substring(StartOffset, EndOffset - StartOffset)
            End Get
        End Property
        Public ReadOnly Property Indicators As LineIndicatorCollection
            Get
                Return New LineIndicatorCollection(owner, Index)
            End Get
        End Property
    End Class

    Public Class DocumentLineCollection
        Private ReadOnly owner As Document
        Friend Sub New(ByVal owner As Document)
            Me.owner = owner
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return owner.LineStarts.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As DocumentLine
            Get
                Dim starts As List(Of Integer) = owner.LineStarts
                Dim s As Integer = starts(index)
                Dim t As String = owner.Text
                Dim e As Integer = If(index + 1 < starts.Count, starts(index + 1), t.Length)
                While e > s AndAlso (t(e - 1) = ControlChars.Lf OrElse t(e - 1) = ControlChars.Cr)
                    e -= 1
                End While
                Return New DocumentLine(owner, index, s, e)
            End Get
        End Property
    End Class

    ''' <summary>One undoable change: at Offset, OldText was replaced by NewText.</summary>
    Friend Class UndoEntry
        Public Name As String
        Public Offset As Integer
        Public OldText As String
        Public NewText As String
        Public Sealed As Boolean
    End Class

    ''' <summary>The names of the undo or redo actions; index Count - 1 is the next one.</summary>
    Public Class UndoableActionStack
        Friend ReadOnly Items As New List(Of UndoEntry)
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Function GetName(ByVal index As Integer) As String
            Return Items(index).Name
        End Function
    End Class

    Public Class UndoRedoManager
        Private ReadOnly owner As Document
        Public ReadOnly Property UndoStack As New UndoableActionStack()
        Public ReadOnly Property RedoStack As New UndoableActionStack()

        Friend Sub New(ByVal owner As Document)
            Me.owner = owner
        End Sub

        Public ReadOnly Property CanUndo As Boolean
            Get
                Return UndoStack.Count > 0
            End Get
        End Property

        Public ReadOnly Property CanRedo As Boolean
            Get
                Return RedoStack.Count > 0
            End Get
        End Property

        Public Sub Undo()
            If Not CanUndo OrElse owner.ReadOnly Then Return
            Dim en As UndoEntry = UndoStack.Items(UndoStack.Count - 1)
            UndoStack.Items.RemoveAt(UndoStack.Count - 1)
            RedoStack.Items.Add(en)
            en.Sealed = True
            owner.Apply(en.Offset, en.NewText.Length, en.OldText, True)
        End Sub

        Public Sub Redo()
            If Not CanRedo OrElse owner.ReadOnly Then Return
            Dim en As UndoEntry = RedoStack.Items(RedoStack.Count - 1)
            RedoStack.Items.RemoveAt(RedoStack.Count - 1)
            UndoStack.Items.Add(en)
            owner.Apply(en.Offset, en.OldText.Length, en.NewText, True)
        End Sub

        Friend Sub Record(ByVal name As String, ByVal offset As Integer, ByVal oldText As String, ByVal newText As String)
            RedoStack.Items.Clear()
            Dim top As UndoEntry = If(UndoStack.Count > 0, UndoStack.Items(UndoStack.Count - 1), Nothing)
            ' Typing goes into one action until the caret jumps or a line ends.
            If top IsNot Nothing AndAlso Not top.Sealed AndAlso (name = "Typing" OrElse name = "Delete") AndAlso top.Name = "Typing" Then
                If oldText.Length = 0 AndAlso offset = top.Offset + top.NewText.Length AndAlso Not newText.Contains(vbLf) Then
                    top.NewText &= newText
                    Return
                End If
                If newText.Length = 0 AndAlso top.NewText.Length >= oldText.Length AndAlso offset + oldText.Length = top.Offset + top.NewText.Length Then
                    top.NewText = top.NewText.Substring(0, top.NewText.Length - oldText.Length)
                    Return
                End If
            End If
            If top IsNot Nothing Then top.Sealed = True
            UndoStack.Items.Add(New UndoEntry With {.Name = name, .Offset = offset, .OldText = oldText, .NewText = newText})
        End Sub

        Friend Sub Clear()
            UndoStack.Items.Clear()
            RedoStack.Items.Clear()
        End Sub

        ''' <summary>Ends the current typing action, so that the next typing starts a new one.</summary>
        Friend Sub Seal()
            If UndoStack.Count > 0 Then UndoStack.Items(UndoStack.Count - 1).Sealed = True
        End Sub
    End Class

    ''' <summary>A collapsible region; EndOffset is the offset of its last character.</summary>
    Public Class OutliningNode
        Friend ReadOnly Children As New List(Of OutliningNode)
        Friend ParentNode As OutliningNode
        Public Property StartOffset As Integer
        Public Property EndOffset As Integer
        Public Property Expanded As Boolean = True

        Friend Sub New(ByVal startOffset As Integer, ByVal endOffset As Integer)
            Me.StartOffset = startOffset
            Me.EndOffset = endOffset
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Children.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OutliningNode
            Get
                Return Children(index)
            End Get
        End Property

        Public Sub ToggleExpansion()
            Expanded = Not Expanded
        End Sub

        ''' <summary>The innermost node below this one that holds offset, or Nothing.</summary>
        Public Function FindNodeRecursive(ByVal offset As Integer) As OutliningNode
            For Each c As OutliningNode In Children
                If c.StartOffset <= offset AndAlso offset <= c.EndOffset Then
                    Return If(c.FindNodeRecursive(offset), c)
                End If
            Next
            Return Nothing
        End Function

        Public Sub CollapseDescendants()
            For Each c As OutliningNode In Children
                c.Expanded = False
                c.CollapseDescendants()
            Next
        End Sub

        Public Sub ExpandDescendants()
            For Each c As OutliningNode In Children
                c.Expanded = True
                c.ExpandDescendants()
            Next
        End Sub

        Friend Sub Insert(ByVal node As OutliningNode)
            For Each c As OutliningNode In Children
                If c.StartOffset <= node.StartOffset AndAlso node.EndOffset <= c.EndOffset AndAlso c IsNot node Then
                    c.Insert(node)
                    Return
                End If
            Next
            For Each c As OutliningNode In Children.ToArray()
                If node.StartOffset <= c.StartOffset AndAlso c.EndOffset <= node.EndOffset Then
                    Children.Remove(c)
                    node.Children.Add(c)
                    c.ParentNode = node
                End If
            Next
            node.ParentNode = Me
            Children.Add(node)
            Children.Sort(Function(a, b) a.StartOffset.CompareTo(b.StartOffset))
        End Sub

        Friend Sub CollectCollapsed(ByVal doc As Document, ByVal lines As HashSet(Of Integer))
            For Each c As OutliningNode In Children
                If Not c.Expanded Then lines.Add(doc.OffsetToPosition(c.StartOffset).Line)
                c.CollectCollapsed(doc, lines)
            Next
        End Sub

        Friend Sub Shift(ByVal offset As Integer, ByVal delta As Integer)
            For Each c As OutliningNode In Children
                If c.StartOffset > offset Then c.StartOffset = Math.Max(offset, c.StartOffset + delta)
                If c.EndOffset >= offset Then c.EndOffset = Math.Max(c.StartOffset, c.EndOffset + delta)
                c.Shift(offset, delta)
            Next
        End Sub
    End Class

    ''' <summary>The outlining of a document: automatic (from the language's semantic parser) or manual.</summary>
    Public Class DocumentOutlining
        Private ReadOnly owner As Document
        Private _mode As OutliningMode = OutliningMode.None
        Private _root As New OutliningNode(0, 0)
        Friend Dirty As Boolean = True

        Friend Sub New(ByVal owner As Document)
            Me.owner = owner
        End Sub

        Public Property Mode As OutliningMode
            Get
                Return _mode
            End Get
            Set(ByVal value As OutliningMode)
                If value = OutliningMode.None Then _root = New OutliningNode(0, 0)
                _mode = value
                Dirty = True
            End Set
        End Property

        Public ReadOnly Property RootNode As OutliningNode
            Get
                If _mode = OutliningMode.Automatic AndAlso Dirty Then Rebuild()
                _root.EndOffset = owner.Text.Length
                Return _root
            End Get
        End Property

        Private Sub Rebuild()
            Dirty = False
            Dim collapsed As New HashSet(Of Integer)
            _root.CollectCollapsed(owner, collapsed)
            Dim root As New OutliningNode(0, owner.Text.Length)
            Dim parser As SemanticParser = owner.Language.SemanticParser
            If parser IsNot Nothing Then
                Dim blocks As List(Of ActiproSoftware.Drawing.Range) = parser.FindBlocks(owner)
                blocks.Sort(Function(a, b) If(a.Min <> b.Min, a.Min.CompareTo(b.Min), b.Max.CompareTo(a.Max)))
                For Each r As ActiproSoftware.Drawing.Range In blocks
                    Dim n As New OutliningNode(r.Min, r.Max)
                    n.Expanded = Not collapsed.Contains(owner.OffsetToPosition(r.Min).Line)
                    root.Insert(n)
                Next
            End If
            _root = root
        End Sub

        Public Sub Clear()
            _root = New OutliningNode(0, owner.Text.Length)
            Dirty = False
        End Sub

        ''' <summary>Removes node; with removeChildren False its children move up to its parent.</summary>
        Public Sub Remove(ByVal node As OutliningNode, ByVal removeChildren As Boolean)
            Dim parent As OutliningNode = node.ParentNode
            If parent Is Nothing Then Return
            parent.Children.Remove(node)
            If Not removeChildren Then
                For Each c As OutliningNode In node.Children
                    parent.Insert(c)
                Next
            End If
        End Sub

        ''' <summary>Expands every node that holds the range.</summary>
        Public Sub EnsureVisible(ByVal startOffset As Integer, ByVal endOffset As Integer)
            Dim n As OutliningNode = RootNode.FindNodeRecursive(startOffset)
            While n IsNot Nothing AndAlso n IsNot _root
                n.Expanded = True
                n = n.ParentNode
            End While
            n = RootNode.FindNodeRecursive(endOffset)
            While n IsNot Nothing AndAlso n IsNot _root
                n.Expanded = True
                n = n.ParentNode
            End While
        End Sub

        Friend Function AddNode(ByVal startOffset As Integer, ByVal endOffset As Integer) As OutliningNode
            Dim n As New OutliningNode(startOffset, endOffset)
            RootNode.Insert(n)
            Return n
        End Function

        Friend Sub OnTextChanged(ByVal offset As Integer, ByVal delta As Integer)
            If _mode = OutliningMode.Automatic Then
                Dirty = True
            Else
                _root.Shift(offset, delta)
            End If
        End Sub
    End Class

    ''' <summary>The text an editor shows and edits, with its language, tokens, undo history and indicators.</summary>
    Public Class Document
        Private _text As String = ""
        Private _language As SyntaxLanguage = SyntaxLanguage.PlainText
        Private _tokens As TokenCollection
        Private ReadOnly tokenLock As New Object()
        Friend LineStarts As New List(Of Integer) From {0}
        ''' <summary>The modification mark colour of each line (Color.Empty: unchanged).</summary>
        Friend LineMarks As New List(Of Color) From {Color.Empty}

        Public ReadOnly Property Lines As DocumentLineCollection
        Public ReadOnly Property Indicators As IndicatorCollection
        Public ReadOnly Property UndoRedo As UndoRedoManager
        Public ReadOnly Property Outlining As DocumentOutlining
        Private _readOnly As Boolean
        Private _multiline As Boolean = True

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(ByVal value As Boolean)
                _readOnly = value
                OnViewChanged()
            End Set
        End Property

        ''' <summary>False: one line only (line breaks are dropped).</summary>
        Public Property Multiline As Boolean
            Get
                Return _multiline
            End Get
            Set(ByVal value As Boolean)
                _multiline = value
                OnViewChanged()
            End Set
        End Property
        Public Property AutoCaseCorrectEnabled As Boolean
        Public Property LineModificationMarkingEnabled As Boolean
        Public Property LineModificationMarkingColor As Color = Color.Yellow

        ''' <summary>After every change: offset, deleted and inserted text, and whether undo/redo made it.</summary>
        Friend Event Changed(ByVal e As DocumentModificationEventArgs, ByVal byUndo As Boolean)
        Friend Event UndoRedoStateChanged As EventHandler
        Friend Event LanguageLoading(ByVal e As SyntaxLanguageEventArgs)
        Friend Event LanguageLoaded(ByVal e As SyntaxLanguageEventArgs)
        ''' <summary>Indicators or marks changed: views redraw.</summary>
        Friend Event ViewChanged As EventHandler

        Public Sub New()
            Lines = New DocumentLineCollection(Me)
            Indicators = New IndicatorCollection(Me)
            UndoRedo = New UndoRedoManager(Me)
            Outlining = New DocumentOutlining(Me)
        End Sub

        ''' <summary>The whole text. Setting it starts a new history: no undo, no modification marks.</summary>
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                If Not Multiline Then value = value.Replace(vbCr, "").Replace(vbLf, "")
                Apply(0, _text.Length, value, False)
                UndoRedo.Clear()
                For i As Integer = 0 To LineMarks.Count - 1
                    LineMarks(i) = Color.Empty
                Next
                RaiseEvent UndoRedoStateChanged(Me, EventArgs.Empty)
                OnViewChanged()
            End Set
        End Property

        Public ReadOnly Property Language As SyntaxLanguage
            Get
                Return _language
            End Get
        End Property

        ''' <summary>The tokens of the text, lexed again after each change.</summary>
        Public ReadOnly Property Tokens As TokenCollection
            Get
                SyncLock tokenLock
                    If _tokens Is Nothing Then _tokens = New TokenCollection(Lexer.Lex(_language, _text))
                    Return _tokens
                End SyncLock
            End Get
        End Property

        Public Function GetTokenStream(ByVal index As Integer) As TokenStream
            Return New TokenStream(Tokens, index)
        End Function

        Public Function GetTextStream(ByVal offset As Integer) As TextStream
            Return New TextStream(Tokens, offset)
        End Function

        Public Function GetSubstring(ByVal offset As Integer, ByVal length As Integer) As String
            Return _text.Substring(offset, length)
        End Function

        Public Function PositionToOffset(ByVal position As Position) As Integer
            Dim line As DocumentLine = Lines(Math.Max(0, Math.Min(position.Line, LineStarts.Count - 1)))
            Return Math.Min(line.StartOffset + Math.Max(0, position.Character), line.EndOffset)
        End Function

        Friend Function OffsetToPosition(ByVal offset As Integer) As Position
            offset = Math.Max(0, Math.Min(offset, _text.Length))
            Dim i As Integer = LineStarts.BinarySearch(offset)
            If i < 0 Then i = (Not i) - 1
            Return New Position(i, offset - LineStarts(i))
        End Function

        Public Sub LoadLanguageFromXml(ByVal path As String, ByVal encryptionKey As Integer)
            ' The encryption key is ignored in this stub and the file is read as a plain language
            ' definition, whereas the SyntaxEditor library uses the key to read an encrypted
            ' definition.
            SetLanguage(SyntaxLanguage.FromXml(path))
        End Sub

        ''' <summary>Back to plain text.</summary>
        Public Sub ResetLanguage()
            SetLanguage(SyntaxLanguage.PlainText)
        End Sub

        Private Sub SetLanguage(ByVal lang As SyntaxLanguage)
            If lang IsNot SyntaxLanguage.PlainText Then RaiseEvent LanguageLoading(New SyntaxLanguageEventArgs(lang))
            _language = lang
            Reparse()
            If lang IsNot SyntaxLanguage.PlainText Then RaiseEvent LanguageLoaded(New SyntaxLanguageEventArgs(lang))
        End Sub

        ''' <summary>Lexes the text again.</summary>
        Public Sub Reparse()
            SyncLock tokenLock
                _tokens = Nothing
            End SyncLock
            Outlining.Dirty = True
            OnViewChanged()
        End Sub

        ''' <summary>Replaces length characters at offset, as one undoable action.</summary>
        Friend Sub Replace(ByVal offset As Integer, ByVal length As Integer, ByVal newText As String, ByVal undoName As String)
            Dim old As String = _text.Substring(offset, length)
            ' Only the part that really changes is replaced, so marks and indicators stay where they are.
            Dim p As Integer = 0
            While p < old.Length AndAlso p < newText.Length AndAlso old(p) = newText(p)
                p += 1
            End While
            Dim s As Integer = 0
            While s < old.Length - p AndAlso s < newText.Length - p AndAlso old(old.Length - 1 - s) = newText(newText.Length - 1 - s)
                s += 1
            End While
            If p = old.Length AndAlso p = newText.Length Then Return
            old = old.Substring(p, old.Length - p - s)
            newText = newText.Substring(p, newText.Length - p - s)
            UndoRedo.Record(undoName, offset + p, old, newText)
            Apply(offset + p, old.Length, newText, False)
        End Sub

        Friend Sub Apply(ByVal offset As Integer, ByVal length As Integer, ByVal newText As String, ByVal byUndo As Boolean)
            Dim old As String = _text.Substring(offset, length)
            Dim firstLine As Integer = OffsetToPosition(offset).Line
            Dim lastLine As Integer = OffsetToPosition(offset + length).Line
            _text = _text.Substring(0, offset) & newText & _text.Substring(offset + length)
            Dim oldCount As Integer = LineStarts.Count
            LineStarts = New List(Of Integer) From {0}
            For i As Integer = 0 To _text.Length - 1
                Dim c As Char = _text(i)
                If c = ControlChars.Lf OrElse (c = ControlChars.Cr AndAlso (i + 1 >= _text.Length OrElse _text(i + 1) <> ControlChars.Lf)) Then LineStarts.Add(i + 1)
            Next
            Dim added As Integer = LineStarts.Count - oldCount
            ' Lines after the change keep their marks and indicators; the changed lines are marked.
            If added > 0 Then
                LineMarks.InsertRange(lastLine + 1, Enumerable.Repeat(Color.Empty, added))
            ElseIf added < 0 Then
                LineMarks.RemoveRange(firstLine + 1, -added)
            End If
            If LineModificationMarkingEnabled Then
                For i As Integer = firstLine To Math.Min(lastLine + added, LineMarks.Count - 1)
                    LineMarks(i) = LineModificationMarkingColor
                Next
            End If
            For Each ind As LineIndicator In Indicators.Items
                If ind.LineIndex > lastLine Then
                    ind.LineIndex += added
                ElseIf ind.LineIndex > firstLine AndAlso added < 0 Then
                    ind.LineIndex = Math.Max(firstLine, Math.Min(ind.LineIndex, lastLine + added))
                End If
            Next
            SyncLock tokenLock
                _tokens = Nothing
            End SyncLock
            Outlining.OnTextChanged(offset, newText.Length - length)
            RaiseEvent Changed(New DocumentModificationEventArgs(Me, offset, old, newText), byUndo)
            RaiseEvent UndoRedoStateChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnViewChanged()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Lines marked with oldColor get newColor (after a save, changed lines turn to saved).</summary>
        Public Sub ChangeLineModificationMarkColor(ByVal oldColor As Color, ByVal newColor As Color)
            For i As Integer = 0 To LineMarks.Count - 1
                If LineMarks(i).ToArgb() = oldColor.ToArgb() AndAlso Not LineMarks(i).IsEmpty Then LineMarks(i) = newColor
            Next
            OnViewChanged()
        End Sub

        Public Sub LoadFile(ByVal path As String)
            Text = File.ReadAllText(path)
        End Sub

        Public Sub LoadFile(ByVal path As String, ByVal encoding As Encoding)
            Text = File.ReadAllText(path, encoding)
        End Sub

        Public Sub SaveFile(ByVal path As String, ByVal lineEndStyle As LineEndStyle)
            SaveFile(path, New UTF8Encoding(False), lineEndStyle)
        End Sub

        Public Sub SaveFile(ByVal path As String, ByVal encoding As Encoding, ByVal lineEndStyle As LineEndStyle)
            File.WriteAllText(path, WithLineEnds(_text, lineEndStyle), encoding)
        End Sub

        Private Shared Function WithLineEnds(ByVal text As String, ByVal style As LineEndStyle) As String
            Dim nl As String = If(style = LineEndStyle.CrLf, vbCrLf, If(style = LineEndStyle.Lf, vbLf, vbCr))
            Return text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, nl)
        End Function

        ''' <summary>Writes the text as HTML, each token in the colours of its style.</summary>
        Public Sub SaveFileAsHtml(ByVal path As String, ByVal exportType As HtmlExportType, ByVal lineEndStyle As LineEndStyle)
            Dim sb As New StringBuilder()
            If exportType = HtmlExportType.Complete Then sb.Append("<html>" & vbLf & "<head><title>" & Net.WebUtility.HtmlEncode(_language.Key) & "</title></head>" & vbLf & "<body>" & vbLf)
            sb.Append("<pre style=""font-family: Courier New, monospace;"">")
            For Each t As Token In Tokens
                Dim enc As String = Net.WebUtility.HtmlEncode(t.Text)
                Dim st As LanguageStyle = _language.GetStyle(t.StyleKey)
                If st Is Nothing OrElse enc.Length = 0 Then
                    sb.Append(enc)
                Else
                    Dim css As New StringBuilder()
                    If Not st.ForeColor.IsEmpty Then css.Append("color: " & ColorTranslator.ToHtml(st.ForeColor) & ";")
                    If Not st.BackColor.IsEmpty Then css.Append("background-color: " & ColorTranslator.ToHtml(st.BackColor) & ";")
                    If st.Bold Then css.Append("font-weight: bold;")
                    If st.Italic Then css.Append("font-style: italic;")
                    sb.Append("<span style=""" & css.ToString() & """>" & enc & "</span>")
                End If
            Next
            sb.Append("</pre>")
            If exportType = HtmlExportType.Complete Then sb.Append(vbLf & "</body>" & vbLf & "</html>" & vbLf)
            File.WriteAllText(path, WithLineEnds(sb.ToString(), lineEndStyle), New UTF8Encoding(False))
        End Sub

        ''' <summary>Writes the text as RTF in font, each token in the colours of its style.</summary>
        Public Sub SaveFileAsRtf(ByVal path As String, ByVal font As Font, ByVal lineEndStyle As LineEndStyle)
            Dim colors As New List(Of Color)
            Dim body As New StringBuilder()
            For Each t As Token In Tokens
                If t.Text.Length = 0 Then Continue For
                Dim st As LanguageStyle = _language.GetStyle(t.StyleKey)
                Dim open As String = "", close As String = ""
                If st IsNot Nothing Then
                    If Not st.ForeColor.IsEmpty Then
                        Dim ci As Integer = colors.FindIndex(Function(c) c.ToArgb() = st.ForeColor.ToArgb())
                        If ci < 0 Then colors.Add(st.ForeColor) : ci = colors.Count - 1
                        open &= "\cf" & (ci + 1) : close &= "\cf0"
                    End If
                    If st.Bold Then open &= "\b" : close &= "\b0"
                    If st.Italic Then open &= "\i" : close &= "\i0"
                End If
                If open.Length > 0 Then body.Append(open & " ")
                For Each ch As Char In t.Text
                    Select Case ch
                        Case "\"c, "{"c, "}"c : body.Append("\" & ch)
                        Case ControlChars.Cr
                        Case ControlChars.Lf : body.Append("\par" & vbLf)
                        Case ControlChars.Tab : body.Append("\tab ")
                        Case Else
                            If AscW(ch) > 127 Then body.Append("\u" & CShort(AscW(ch) - If(AscW(ch) > 32767, 65536, 0)) & "?") Else body.Append(ch)
                    End Select
                Next
                If close.Length > 0 Then body.Append(close & " ")
            Next
            Dim f As Font = If(font, New Font(FontFamily.GenericMonospace, 10))
            Dim sb As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0\fmodern " & f.Name & ";}}" & vbLf & "{\colortbl ;")
            For Each c As Color In colors
                sb.Append("\red" & c.R & "\green" & c.G & "\blue" & c.B & ";")
            Next
            sb.Append("}" & vbLf & "\f0\fs" & CInt(f.SizeInPoints * 2) & " ")
            sb.Append(body.ToString())
            sb.Append("}")
            File.WriteAllText(path, WithLineEnds(sb.ToString(), lineEndStyle), Encoding.ASCII)
        End Sub

    End Class

End Namespace
