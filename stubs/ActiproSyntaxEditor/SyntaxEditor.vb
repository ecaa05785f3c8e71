' Stands in for the ActiproSoftware SyntaxEditor control (ActiproSoftware.SyntaxEditor), which
' cannot be had: the editor control. A multi-line TextBox shows and takes the text; the document
' keeps the text, undo history and tokens. A margin at the left draws the line indicators, the
' line numbers and the line modification marks.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

Namespace ActiproSoftware.SyntaxEditor

    Public Class SyntaxEditor
        Inherits UserControl

        Friend ReadOnly Box As EditorTextBox
        Private ReadOnly margin As MarginPanel
        Private ReadOnly memberBox As ListBox
        Private ReadOnly tips As New ToolTip()
        Private ReadOnly poll As New Timer() With {.Interval = 150}
        Private _document As Document
        Private fromView As Boolean
        Private updatingBox As Boolean
        Private pendingChar As Char = ChrW(0)
        Private lastSel As New Point(-1, -1)
        Private lastFirstVisible As Integer = -1
        Private lastOrigin As Point
        Private hoverPoint As Point
        Private hoverSince As DateTime
        Private hoverDone As Boolean
        Private inQuickInfo As Boolean
        Private memberWordStart As Integer

        Public ReadOnly Property SelectedView As EditorView
        Public ReadOnly Property Caret As Caret
        Public ReadOnly Property IntelliPrompt As IntelliPrompt
        Public ReadOnly Property PrintSettings As PrintSettings

        Public Event DocumentTextChanged(ByVal sender As Object, ByVal e As DocumentModificationEventArgs)
        Public Event DocumentSyntaxLanguageLoading(ByVal sender As Object, ByVal e As SyntaxLanguageEventArgs)
        Public Event DocumentSyntaxLanguageLoaded(ByVal sender As Object, ByVal e As SyntaxLanguageEventArgs)
        Public Event DocumentUndoRedoStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Public Event IncrementalSearch(ByVal sender As Object, ByVal e As IncrementalSearchEventArgs)
        Public Event IndicatorMarginClick(ByVal sender As Object, ByVal e As IndicatorMarginClickEventArgs)
        Public Event IntelliPromptQuickInfoRequested(ByVal sender As Object, ByVal e As IntelliPromptQuickInfoEventArgs)
        Public Event IntelliPromptMemberListClosing(ByVal sender As Object, ByVal e As CancelEventArgs)
        Public Event OverwriteModeChanged(ByVal sender As Object, ByVal e As EventArgs)
        Public Event SelectionChanged(ByVal sender As Object, ByVal e As SelectionEventArgs)
        Public Event SmartIndent(ByVal sender As Object, ByVal e As SmartIndentEventArgs)
        Public Event AutoReplacePerformed(ByVal sender As Object, ByVal e As AutoReplaceEventArgs)
        Public Event CustomDataObjectText(ByVal sender As Object, ByVal e As CustomDataObjectTextEventArgs)
        Public Event Trigger(ByVal sender As Object, ByVal e As TriggerEventArgs)

        Public Sub New()
            Box = New EditorTextBox(Me) With {.Multiline = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .AcceptsTab = True, .AcceptsReturn = True, .HideSelection = False, .BorderStyle = BorderStyle.None, .AllowDrop = True}
            margin = New MarginPanel(Me)
            memberBox = New ListBox() With {.Visible = False, .DrawMode = DrawMode.OwnerDrawFixed, .IntegralHeight = False, .Size = New Size(260, 150)}
            Controls.Add(memberBox)
            Controls.Add(Box)
            Controls.Add(margin)
            MyBase.BackColor = SystemColors.Window
            Font = New Font(FontFamily.GenericMonospace, 9.75!)
            SelectedView = New EditorView(Me)
            Caret = New Caret(Me)
            IntelliPrompt = New IntelliPrompt(Me)
            PrintSettings = New PrintSettings(Me)
            Document = New Document()
            AddHandler Box.TextChanged, AddressOf Box_TextChanged
            AddHandler Box.KeyDown, AddressOf Box_KeyDown
            AddHandler Box.KeyPress, AddressOf Box_KeyPress
            AddHandler Box.KeyUp, AddressOf Box_KeyUp
            AddHandler Box.MouseDown, AddressOf Box_MouseDown
            AddHandler Box.MouseUp, AddressOf Box_MouseUp
            AddHandler Box.MouseMove, AddressOf Box_MouseMove
            AddHandler Box.MouseWheel, Sub(s, e) OnMouseWheel(e)
            AddHandler Box.MouseLeave, Sub(s, e) OnMouseLeave(e)
            AddHandler Box.Click, Sub(s, e) OnClick(e)
            AddHandler Box.DragEnter, AddressOf Box_DragEnter
            AddHandler Box.DragDrop, AddressOf Box_DragDrop
            AddHandler memberBox.DrawItem, AddressOf MemberBox_DrawItem
            AddHandler memberBox.DoubleClick, Sub(s, e) CommitMemberList()
            AddHandler memberBox.SelectedIndexChanged, AddressOf MemberBox_SelectedIndexChanged
            AddHandler poll.Tick, AddressOf Poll_Tick
            AddHandler Box.SizeChanged, Sub(s, e) If Box.Height <> ClientSize.Height AndAlso Not inLayout Then PerformLayout()
            poll.Start()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then poll.Dispose() : tips.Dispose()
            MyBase.Dispose(disposing)
        End Sub

#Region "Properties"

        <Browsable(False)>
        Public Property Document As Document
            Get
                Return _document
            End Get
            Set(ByVal value As Document)
                If value Is Nothing OrElse value Is _document Then Return
                If _document IsNot Nothing Then
                    RemoveHandler _document.Changed, AddressOf Document_Changed
                    RemoveHandler _document.UndoRedoStateChanged, AddressOf Document_UndoRedoStateChanged
                    RemoveHandler _document.LanguageLoading, AddressOf Document_LanguageLoading
                    RemoveHandler _document.LanguageLoaded, AddressOf Document_LanguageLoaded
                    RemoveHandler _document.ViewChanged, AddressOf Document_ViewChanged
                End If
                _document = value
                AddHandler _document.Changed, AddressOf Document_Changed
                AddHandler _document.UndoRedoStateChanged, AddressOf Document_UndoRedoStateChanged
                AddHandler _document.LanguageLoading, AddressOf Document_LanguageLoading
                AddHandler _document.LanguageLoaded, AddressOf Document_LanguageLoaded
                AddHandler _document.ViewChanged, AddressOf Document_ViewChanged
                SetBoxText(_document.Text)
                Document_ViewChanged(Nothing, EventArgs.Empty)
            End Set
        End Property

        <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return If(Document Is Nothing, "", Document.Text)
            End Get
            Set(ByVal value As String)
                If Document IsNot Nothing Then Document.Text = value
            End Set
        End Property

        Private _lineNumbers As Boolean
        Public Property LineNumberMarginVisible As Boolean
            Get
                Return _lineNumbers
            End Get
            Set(ByVal value As Boolean)
                _lineNumbers = value
                margin.Relayout()
            End Set
        End Property

        Private _indicatorMargin As Boolean = True
        Public Property IndicatorMarginVisible As Boolean
            Get
                Return _indicatorMargin
            End Get
            Set(ByVal value As Boolean)
                _indicatorMargin = value
                margin.Relayout()
            End Set
        End Property

        Private _selectionMargin As Integer = 10
        Public Property SelectionMarginWidth As Integer
            Get
                Return _selectionMargin
            End Get
            Set(ByVal value As Integer)
                _selectionMargin = value
                margin.Relayout()
            End Set
        End Property

        Public Property HideSelection As Boolean
            Get
                Return Box.HideSelection
            End Get
            Set(ByVal value As Boolean)
                Box.HideSelection = value
            End Set
        End Property

        Public Property AcceptsTab As Boolean
            Get
                Return Box.AcceptsTab
            End Get
            Set(ByVal value As Boolean)
                Box.AcceptsTab = value
            End Set
        End Property

        Private _overwrite As Boolean
        ''' <summary>True: typed characters replace the ones after the caret (the Insert key toggles it).</summary>
        Public Property OverwriteMode As Boolean
            Get
                Return _overwrite
            End Get
            Set(ByVal value As Boolean)
                If value = _overwrite Then Return
                _overwrite = value
                RaiseEvent OverwriteModeChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ' Display settings that this editor keeps but does not draw.
        Public Property BracketHighlightingVisible As Boolean
        Public Property ContentDividersVisible As Boolean
        Public Property ContentDividerDashStyle As Drawing2D.DashStyle
        Public Property ContentDividerColor As Color = Color.Gray
        Public Property UnicodeEnabled As Boolean

        ' Splits: the positions are kept; the editor shows one view.
        Public Property SplitType As SyntaxEditorSplitType = SyntaxEditorSplitType.None
        Public Property HorizontalSplitPosition As Integer
        Public Property VerticalSplitPosition As Integer

        Public ReadOnly Property HasHorizontalSplit As Boolean
            Get
                Return HorizontalSplitPosition > 0
            End Get
        End Property

        Public ReadOnly Property HasVerticalSplit As Boolean
            Get
                Return VerticalSplitPosition > 0
            End Get
        End Property

        Private Shared _reflectionImages As ImageList
        ''' <summary>The shared icons of member lists: 48 glyphs, six per kind (class, structure,
        ''' interface, enumeration, method, property, field, event) in six colours.</summary>
        Public Shared ReadOnly Property ReflectionImageList As ImageList
            Get
                If _reflectionImages Is Nothing Then
                    Dim il As New ImageList() With {.ImageSize = New Size(16, 16), .ColorDepth = ColorDepth.Depth32Bit}
                    Dim tints As Color() = {Color.SteelBlue, Color.DarkViolet, Color.SeaGreen, Color.DarkOrange, Color.Firebrick, Color.Goldenrod}
                    For i As Integer = 0 To 47
                        Dim bmp As New Bitmap(16, 16)
                        Using g As Graphics = Graphics.FromImage(bmp), b As New SolidBrush(tints(i Mod 6))
                            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                            Select Case i \ 6
                                Case 0 : g.FillRectangle(b, 2, 4, 12, 9)
                                Case 1 : g.FillRectangle(b, 3, 3, 10, 10) : g.DrawRectangle(Pens.Black, 3, 3, 10, 10)
                                Case 2 : g.FillEllipse(b, 3, 3, 10, 10)
                                Case 3 : g.FillRectangle(b, 2, 2, 6, 6) : g.FillRectangle(b, 8, 8, 6, 6)
                                Case 4 : g.FillPolygon(b, {New Point(8, 1), New Point(15, 8), New Point(8, 15), New Point(1, 8)})
                                Case 5 : g.FillRectangle(b, 2, 6, 12, 4) : g.FillRectangle(b, 6, 2, 4, 12)
                                Case 6 : g.FillPolygon(b, {New Point(2, 13), New Point(8, 2), New Point(14, 13)})
                                Case Else : g.FillPolygon(b, {New Point(9, 1), New Point(3, 9), New Point(8, 9), New Point(6, 15), New Point(13, 6), New Point(8, 6)})
                            End Select
                        End Using
                        il.Images.Add(bmp)
                    Next
                    _reflectionImages = il
                End If
                Return _reflectionImages
            End Get
        End Property

        Private inLayout As Boolean

        ''' <summary>The margin at the left, the text box in the rest (the text box can resize itself on a font change).</summary>
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            inLayout = True
            Try
                margin.SetBounds(0, 0, margin.Width, ClientSize.Height)
                Box.SetBounds(margin.Width, 0, Math.Max(0, ClientSize.Width - margin.Width), ClientSize.Height)
            Finally
                inLayout = False
            End Try
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            If memberBox.Visible Then CloseMemberList() ' an open list can't be repainted with a new item height
            KerningFonts.LeaveOut(Font)
            Box.Font = Font
            memberBox.Font = Font
            memberBox.ItemHeight = Math.Min(Math.Max(Font.Height, 17), 255) ' a ListBox item is 255 pixels at most
            margin.Relayout()
            PerformLayout()
        End Sub

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            Box.BackColor = BackColor
        End Sub

        Protected Overrides Sub OnContextMenuChanged(ByVal e As EventArgs)
            MyBase.OnContextMenuChanged(e)
            Box.ContextMenu = ContextMenu
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Box.Focus()
        End Sub

#End Region

#Region "Outlining, printing"

        ''' <summary>Brings the outlining up to date with the document.</summary>
        Public Sub RefreshOutlining()
            Document.Outlining.Dirty = True
            margin.Invalidate()
        End Sub

        ''' <summary>
        ''' Both offsets are ignored in this stub, which only marks the whole document's outlining
        ''' as needing a refresh and repaints the margin, unlike Actipro's overload, which refreshes
        ''' the outlining of the given offset range.
        ''' </summary>
        Public Sub RefreshOutlining(ByVal startOffset As Integer, ByVal endOffset As Integer)
            RefreshOutlining()
        End Sub

        ''' <summary>Prints the document, first asking for the printer when showDialog is True.</summary>
        Public Sub Print(ByVal showDialog As Boolean)
            If showDialog Then
                Using dlg As New PrintDialog() With {.Document = PrintSettings.PrintDocument, .UseEXDialog = True}
                    If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                End Using
            End If
            PrintSettings.PrintDocument.Print()
        End Sub

        ''' <summary>Shows the printed pages; with no printer installed, as they would print on a Letter page.</summary>
        Public Sub PrintPreview()
            If PrinterSettings.InstalledPrinters.Count > 0 Then
                Using dlg As New PrintPreviewDialog() With {.Document = PrintSettings.PrintDocument, .Width = 800, .Height = 700}
                    dlg.ShowDialog(FindForm())
                End Using
                Return
            End If
            Dim pagesPanel As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.DimGray}
            For Each bmp As Bitmap In PrintSettings.RenderPages()
                pagesPanel.Controls.Add(New PictureBox() With {.Image = bmp, .Size = New Size(bmp.Width \ 2, bmp.Height \ 2), .SizeMode = PictureBoxSizeMode.Zoom, .Margin = New Padding(10)})
            Next
            Using f As New Form() With {.Text = "Print Preview - " & PrintSettings.DocumentTitle, .Size = New Size(480, 700), .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False}
                f.Controls.Add(pagesPanel)
                f.ShowDialog(FindForm())
            End Using
        End Sub

#End Region

#Region "Document to text box"

        Private Sub SetBoxText(ByVal text As String)
            updatingBox = True
            Try
                Box.Text = text
                Box.Select(0, 0)
            Finally
                updatingBox = False
            End Try
            margin.Relayout()
        End Sub

        Private Sub Document_Changed(ByVal e As DocumentModificationEventArgs, ByVal byUndo As Boolean)
            If Not fromView Then
                If e.Offset = 0 AndAlso e.DeletedText.Length = Box.TextLength AndAlso Not byUndo Then
                    SetBoxText(_document.Text)
                Else
                    updatingBox = True
                    Try
                        Dim ro As Boolean = Box.ReadOnly
                        Box.ReadOnly = False
                        Box.Select(e.Offset, e.DeletedText.Length)
                        Box.SelectedText = e.InsertedText
                        Box.ReadOnly = ro
                        If Box.Text <> _document.Text Then Box.Text = _document.Text
                        Box.BackColor = BackColor
                        Box.Invalidate()
                    Finally
                        updatingBox = False
                    End Try
                    If byUndo Then SelectRange(e.Offset + e.InsertedText.Length, e.Offset + e.InsertedText.Length) : Box.ScrollToCaret()
                End If
            End If
            margin.Relayout()
            RaiseEvent DocumentTextChanged(Me, e)
        End Sub

        Private Sub Document_UndoRedoStateChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent DocumentUndoRedoStateChanged(Me, e)
        End Sub

        Private Sub Document_LanguageLoading(ByVal e As SyntaxLanguageEventArgs)
            RaiseEvent DocumentSyntaxLanguageLoading(Me, e)
        End Sub

        Private Sub Document_LanguageLoaded(ByVal e As SyntaxLanguageEventArgs)
            RaiseEvent DocumentSyntaxLanguageLoaded(Me, e)
        End Sub

        Private Sub Document_ViewChanged(ByVal sender As Object, ByVal e As EventArgs)
            If InvokeRequired Then BeginInvoke(New EventHandler(AddressOf Document_ViewChanged), sender, e) : Return
            If Box.ReadOnly <> _document.ReadOnly Then Box.ReadOnly = _document.ReadOnly
            If Box.Multiline <> _document.Multiline Then
                Box.Multiline = _document.Multiline
                Box.ScrollBars = If(_document.Multiline, ScrollBars.Both, ScrollBars.None)
            End If
            Box.BackColor = BackColor
            margin.Relayout()
        End Sub

#End Region

#Region "Text box to document"

        ''' <summary>The user changed the text box: the same change goes into the document.</summary>
        Private Sub Box_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If updatingBox Then Return
            Dim n As String = Box.Text, o As String = _document.Text
            If n = o Then Return
            Dim caretPos As Integer = Box.SelectionStart
            Dim p As Integer = 0
            Dim maxP As Integer = Math.Min(Math.Min(o.Length, n.Length), caretPos)
            While p < maxP AndAlso o(p) = n(p)
                p += 1
            End While
            Dim s As Integer = 0
            While s < o.Length - p AndAlso s < n.Length - p AndAlso o(o.Length - 1 - s) = n(n.Length - 1 - s)
                s += 1
            End While
            Dim inserted As String = n.Substring(p, n.Length - p - s)
            fromView = True
            Try
                _document.Replace(p, o.Length - p - s, inserted, If(inserted.Length = 0, "Delete", "Typing"))
            Finally
                fromView = False
            End Try
            Dim typed As Char = pendingChar
            pendingChar = ChrW(0)
            If typed <> ChrW(0) AndAlso inserted = typed.ToString() Then AfterTyped(typed, p + 1)
            If memberBox.Visible Then FilterMemberList()
            CheckSelection()
        End Sub

        ''' <summary>After a typed character: triggers, auto-replace and case correction.</summary>
        Private Sub AfterTyped(ByVal typed As Char, ByVal caretOffset As Integer)
            Dim lang As SyntaxLanguage = _document.Language
            If Not Lexer.IsWordChar(typed) Then
                Dim ws As Integer = WordStart(caretOffset - 1)
                Dim word As String = _document.Text.Substring(ws, caretOffset - 1 - ws)
                If word.Length > 0 Then
                    Dim en As AutoReplaceEntry = lang.AutoReplace.Find(word)
                    If en IsNot Nothing Then
                        ReplaceRange(ws, word.Length, en.ReplaceText, "Auto Replace")
                        SelectRange(ws + en.ReplaceText.Length + 1, ws + en.ReplaceText.Length + 1)
                        RaiseEvent AutoReplacePerformed(Me, New AutoReplaceEventArgs(en, ws))
                    ElseIf CorrectCase(ws, caretOffset - 1) Then
                        SelectRange(caretOffset, caretOffset)
                    End If
                End If
            End If
            For Each t As Trigger In lang.Triggers
                If t.Character = typed Then RaiseEvent Trigger(Me, New TriggerEventArgs(t))
            Next
        End Sub

        Private Function WordStart(ByVal wordEnd As Integer) As Integer
            While wordEnd > 0 AndAlso Lexer.IsWordChar(_document.Text(wordEnd - 1))
                wordEnd -= 1
            End While
            Return wordEnd
        End Function

        ''' <summary>Corrects the case of a keyword from ws to wordEnd, in code only; True when it did.</summary>
        Private Function CorrectCase(ByVal ws As Integer, ByVal wordEnd As Integer) As Boolean
            Dim word As String = _document.Text.Substring(ws, wordEnd - ws)
            Dim corrected As String = Nothing
            If word.Length = 0 OrElse Not _document.AutoCaseCorrectEnabled OrElse Not _document.Language.CaseCorrect.TryGetValue(word.ToLowerInvariant(), corrected) OrElse corrected = word OrElse Not IsCode(wordEnd) Then Return False
            ReplaceRange(ws, word.Length, corrected, "Auto Case Correct")
            Return True
        End Function

        ''' <summary>Whether the word that ends at wordEnd is code, as its line lexes up to there: not in a
        ''' comment or string, nor after a string's opening quote whose closing quote is not typed yet.</summary>
        Private Function IsCode(ByVal wordEnd As Integer) As Boolean
            Dim ls As Integer = _document.Text.LastIndexOfAny({ControlChars.Cr, ControlChars.Lf}, wordEnd - 1) + 1
            Dim tokens As List(Of Token) = Lexer.Lex(_document.Language, _document.Text.Substring(ls, wordEnd - ls))
            Dim word As Token = tokens(tokens.Count - 2)
            Return Not word.Key.StartsWith("Comment") AndAlso Not word.Key.StartsWith("String") AndAlso tokens.Where(Function(t) t.Text = """").Count() Mod 2 = 0
        End Function

        Private Sub Box_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            OnKeyDown(e)
            If e.Handled Then Return
            If memberBox.Visible Then
                Select Case e.KeyCode
                    Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown
                        Dim i As Integer = memberBox.SelectedIndex
                        Dim stepSize As Integer = If(e.KeyCode = Keys.PageUp OrElse e.KeyCode = Keys.PageDown, 8, 1)
                        i += If(e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.PageUp, -stepSize, stepSize)
                        memberBox.SelectedIndex = Math.Max(0, Math.Min(i, memberBox.Items.Count - 1))
                        e.Handled = True : e.SuppressKeyPress = True
                    Case Keys.Enter, Keys.Tab
                        CommitMemberList()
                        e.Handled = True : e.SuppressKeyPress = True
                    Case Keys.Escape
                        CloseMemberList()
                        e.Handled = True : e.SuppressKeyPress = True
                    Case Keys.Left, Keys.Right, Keys.Home, Keys.End
                        CloseMemberList()
                End Select
                If e.Handled Then Return
            End If
            If e.KeyCode = Keys.Escape Then tips.Hide(Box)
            If SelectedView.FindReplace.IncrementalSearch.Active Then
                If e.KeyCode = Keys.Back Then
                    SelectedView.FindReplace.IncrementalSearch.RemoveChar()
                    e.Handled = True : e.SuppressKeyPress = True
                    Return
                End If
                If e.KeyCode <> Keys.ShiftKey AndAlso e.KeyCode <> Keys.ControlKey AndAlso e.KeyCode <> Keys.Menu AndAlso
                   (e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Enter OrElse e.Control OrElse e.Alt OrElse
                    (e.KeyCode >= Keys.PageUp AndAlso e.KeyCode <= Keys.Down) OrElse e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Tab) Then
                    SelectedView.FindReplace.IncrementalSearch.Active = False
                    If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Enter Then e.Handled = True : e.SuppressKeyPress = True
                    If e.Control Then Return
                End If
            End If
        End Sub

        ''' <summary>Keys the editor itself acts on, before the text box does.</summary>
        Friend Function HandleCommandKey(ByVal keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Control Or Keys.Z : Document.UndoRedo.Undo()
                Case Keys.Control Or Keys.Y, Keys.Control Or Keys.Shift Or Keys.Z : Document.UndoRedo.Redo()
                Case Keys.Control Or Keys.X, Keys.Shift Or Keys.Delete : SelectedView.CutToClipboard()
                Case Keys.Control Or Keys.C, Keys.Control Or Keys.Insert : SelectedView.CopyToClipboard()
                Case Keys.Control Or Keys.V, Keys.Shift Or Keys.Insert : SelectedView.PasteFromClipboard()
                Case Keys.Control Or Keys.A : SelectedView.Selection.SelectAll()
                Case Keys.Insert : OverwriteMode = Not OverwriteMode
                Case Keys.Tab, Keys.Shift Or Keys.Tab
                    If memberBox.Visible OrElse Not Box.AcceptsTab Then Return False
                    Dim sel As Selection = SelectedView.Selection
                    If keyData = Keys.Tab AndAlso _document.OffsetToPosition(sel.FirstOffset).Line = _document.OffsetToPosition(sel.LastOffset).Line Then Return False
                    If keyData = Keys.Tab Then SelectedView.Indent() Else SelectedView.Outdent()
                Case Keys.Enter
                    If memberBox.Visible OrElse SelectedView.FindReplace.IncrementalSearch.Active OrElse Not _document.Multiline OrElse _document.ReadOnly Then Return False
                    NewLineWithIndent()
                Case Else
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>Enter: a new line indented like the current one (SmartIndent may change it).</summary>
        Private Sub NewLineWithIndent()
            Dim sel As Selection = SelectedView.Selection
            Dim first As Integer = sel.FirstOffset, last As Integer = sel.LastOffset
            If CorrectCase(WordStart(first), first) Then SelectRange(first, last)
            Dim line As DocumentLine = _document.Lines(_document.OffsetToPosition(sel.FirstOffset).Line)
            Dim lead As String = Regex.Match(line.Text, "^[ \t]*").Value
            lead = lead.Substring(0, Math.Min(lead.Length, sel.FirstOffset - line.StartOffset))
            Dim cols As Integer = 0
            For Each c As Char In lead
                cols = If(c = ControlChars.Tab, (cols \ 4 + 1) * 4, cols + 1)
            Next
            Dim e As New SmartIndentEventArgs(cols)
            RaiseEvent SmartIndent(Me, e)
            If e.IndentAmount <> cols Then lead = New String(" "c, Math.Max(0, e.IndentAmount))
            Dim nl As String = If(_document.Text.Contains(vbCrLf) OrElse Not _document.Text.Contains(vbLf), vbCrLf, vbLf)
            Dim at As Integer = sel.FirstOffset
            ReplaceRange(at, sel.LastOffset - at, nl & lead, "Typing")
            SelectRange(at + nl.Length + lead.Length, at + nl.Length + lead.Length)
            Box.ScrollToCaret()
        End Sub

        Private Sub Box_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            OnKeyPress(e)
            If e.Handled Then Return
            Dim search As IncrementalSearch = SelectedView.FindReplace.IncrementalSearch
            If search.Active Then
                If Not Char.IsControl(e.KeyChar) Then search.AddChar(e.KeyChar)
                e.Handled = True
                Return
            End If
            If Char.IsControl(e.KeyChar) OrElse _document.ReadOnly Then Return
            If memberBox.Visible AndAlso Not Lexer.IsWordChar(e.KeyChar) Then CloseMemberList()
            If _overwrite AndAlso Box.SelectedText.Length = 0 Then
                Dim at As Integer = Box.SelectionStart
                If at < _document.Text.Length AndAlso _document.Text(at) <> ControlChars.Cr AndAlso _document.Text(at) <> ControlChars.Lf Then Box.Select(at, 1)
            End If
            pendingChar = e.KeyChar
        End Sub

        Private Sub Box_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            OnKeyUp(e)
            CheckSelection()
        End Sub

        Private Sub Box_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            OnMouseUp(e)
            CheckSelection()
        End Sub

        Private Sub Box_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            If memberBox.Visible Then CloseMemberList()
            If SelectedView.FindReplace.IncrementalSearch.Active Then SelectedView.FindReplace.IncrementalSearch.Active = False
            tips.Hide(Box)
            ' A click ends the hover: quick info comes again once the mouse has moved.
            hoverPoint = e.Location
            hoverDone = True
            Document.UndoRedo.Seal()
            ' A right click outside the selection moves the caret there, so the context menu acts on the clicked word.
            If e.Button = MouseButtons.Right Then
                Dim at As Integer = CharIndexAt(e.Location)
                Dim sel As Selection = SelectedView.Selection
                ' (after the text box has handled the click itself)
                If at >= 0 AndAlso (at < sel.FirstOffset OrElse at > sel.LastOffset) Then BeginInvoke(New Action(Sub() SelectRange(at, at)))
            End If
            OnMouseDown(e)
        End Sub

        Private Sub Box_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            If e.Location <> hoverPoint Then
                hoverPoint = e.Location
                hoverSince = DateTime.Now
                If hoverDone Then tips.Hide(Box)
                hoverDone = False
            End If
            OnMouseMove(e)
            If e.Button <> MouseButtons.None Then CheckSelection()
        End Sub

        Private Sub Box_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
            If Not _document.ReadOnly AndAlso (e.Data.GetDataPresent(DataFormats.Text) OrElse e.Data.GetDataPresent(DataFormats.FileDrop)) Then e.Effect = DragDropEffects.Copy
        End Sub

        Private Sub Box_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
            Dim at As Integer = CharIndexFromPosition(Box.PointToClient(New Point(e.X, e.Y)))
            Dim text As String = If(TryCast(e.Data.GetData(DataFormats.Text), String), "")
            Dim args As New CustomDataObjectTextEventArgs(DataObjectTextSource.DragDrop, e.Data, text)
            RaiseEvent CustomDataObjectText(Me, args)
            If String.IsNullOrEmpty(args.Text) Then Return
            ReplaceRange(at, 0, args.Text, "Drag and Drop")
            SelectRange(at, at + args.Text.Length)
        End Sub

        ''' <summary>Raises SelectionChanged when the caret or selection moved; also ends typing actions.</summary>
        Friend Sub CheckSelection()
            Dim now As New Point(Box.SelectionStart, Box.SelectedText.Length)
            If now = lastSel Then Return
            Dim typedOn As Boolean = (now.Y = 0 AndAlso lastSel.Y = 0 AndAlso Math.Abs(now.X - lastSel.X) <= 1)
            If Not typedOn Then Document.UndoRedo.Seal()
            lastSel = now
            Dim caretOffset As Integer = Caret.Offset
            Dim pos As Position = _document.OffsetToPosition(caretOffset)
            Dim lineText As String = _document.Lines(pos.Line).Text
            Dim col As Integer = 0
            For i As Integer = 0 To Math.Min(pos.Character, lineText.Length) - 1
                col = If(lineText(i) = ControlChars.Tab, (col \ 4 + 1) * 4, col + 1)
            Next
            RaiseEvent SelectionChanged(Me, New SelectionEventArgs(New Position(pos.Line + 1, pos.Character + 1), col + 1))
        End Sub

        Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs)
            If Not Box.IsHandleCreated OrElse Not Visible Then Return
            Dim first As Integer = CharIndexFromPosition(New Point(1, 1))
            Dim origin As Point = Box.GetPositionFromCharIndex(0)
            If first <> lastFirstVisible OrElse origin <> lastOrigin Then lastFirstVisible = first : lastOrigin = origin : margin.Invalidate()
            CheckSelection()
            ' Quick info when the mouse rests on a token.
            If Not hoverDone AndAlso Not inQuickInfo AndAlso (DateTime.Now - hoverSince).TotalMilliseconds > 600 AndAlso
               Box.ClientRectangle.Contains(hoverPoint) AndAlso Box.ClientRectangle.Contains(Box.PointToClient(MousePosition)) Then
                hoverDone = True
                Dim at As Integer = CharIndexAt(hoverPoint)
                If at < 0 OrElse at >= _document.Text.Length Then Return
                Dim tk As Token = _document.Tokens.GetTokenAtOffset(at)
                If tk.Key = "WhitespaceToken" OrElse tk.Key = "LineTerminatorToken" OrElse tk.Length = 0 Then Return
                Dim args As New IntelliPromptQuickInfoEventArgs(tk, at)
                inQuickInfo = True
                Try
                    RaiseEvent IntelliPromptQuickInfoRequested(Me, args)
                Finally
                    inQuickInfo = False
                End Try
                If Not String.IsNullOrEmpty(args.ToolTipText) AndAlso Box.PointToClient(MousePosition) = hoverPoint Then
                    tips.Show(PlainText(args.ToolTipText), Box, hoverPoint.X + 8, hoverPoint.Y + 18, 10000)
                End If
            End If
        End Sub

        ''' <summary>The scroll offset that the text box leaves out of its conversions below (Mono: the position of character 0); none where it answers as .NET does.</summary>
        Private ReadOnly Property UncountedScroll As Size
            Get
                Dim p As Point = Box.GetPositionFromCharIndex(0)
                Return New Size(Math.Max(0, p.X), Math.Max(0, p.Y))
            End Get
        End Property

        ''' <summary>Box.GetCharIndexFromPosition, with the scroll offset counted.</summary>
        Private Function CharIndexFromPosition(ByVal pt As Point) As Integer
            Return Box.GetCharIndexFromPosition(pt + UncountedScroll)
        End Function

        ''' <summary>Box.GetPositionFromCharIndex, with the scroll offset taken off, where Mono adds it.</summary>
        Private Function PositionFromCharIndex(ByVal at As Integer) As Point
            Dim skew As Size = UncountedScroll
            Return Box.GetPositionFromCharIndex(at) - skew - skew
        End Function

        ''' <summary>The offset of the character under a point of the text box (not the nearest gap between characters).</summary>
        Private Function CharIndexAt(ByVal pt As Point) As Integer
            Dim at As Integer = CharIndexFromPosition(pt)
            If at > 0 AndAlso at <= _document.Text.Length AndAlso PositionFromCharIndex(at).X > pt.X Then
                Dim c As Char = _document.Text(at - 1)
                If c <> ControlChars.Lf AndAlso c <> ControlChars.Cr Then at -= 1
            End If
            Return at
        End Function

        ''' <summary>The text of tip markup: line breaks kept, tags dropped, entities decoded.</summary>
        Friend Shared Function PlainText(ByVal markup As String) As String
            Dim s As String = Regex.Replace(markup, "<br\s*/?>", vbLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<[^>]*>", "")
            Return Net.WebUtility.HtmlDecode(s)
        End Function

#End Region

#Region "Editing helpers"

        ''' <summary>One undoable change made by the editor.</summary>
        Friend Sub ReplaceRange(ByVal offset As Integer, ByVal length As Integer, ByVal newText As String, ByVal undoName As String)
            If _document.ReadOnly Then Return
            _document.Replace(offset, length, newText, undoName)
        End Sub

        Private anchorOffset As Integer
        Private caretOffsetKept As Integer

        ''' <summary>Selects from anchor to caret (either order).</summary>
        Friend Sub SelectRange(ByVal anchor As Integer, ByVal caretAt As Integer)
            Dim len As Integer = _document.Text.Length
            anchor = Math.Max(0, Math.Min(anchor, len))
            caretAt = Math.Max(0, Math.Min(caretAt, len))
            anchorOffset = anchor
            caretOffsetKept = caretAt
            If InvokeRequired Then
                BeginInvoke(New Action(Sub() Box.Select(Math.Min(anchor, caretAt), Math.Abs(caretAt - anchor))))
            Else
                Box.Select(Math.Min(anchor, caretAt), Math.Abs(caretAt - anchor))
                CheckSelection()
            End If
            selCache = New Point(Math.Min(anchor, caretAt), Math.Abs(caretAt - anchor))
        End Sub

        Private selCache As Point

        ''' <summary>Anchor and caret of the selection.</summary>
        Friend Sub GetSelection(ByRef anchor As Integer, ByRef caretAt As Integer)
            Dim st As Integer, ln As Integer
            If InvokeRequired OrElse Not Box.IsHandleCreated Then
                st = selCache.X : ln = selCache.Y
            Else
                st = Box.SelectionStart : ln = Box.SelectedText.Length
                selCache = New Point(st, ln)
            End If
            If Math.Min(anchorOffset, caretOffsetKept) = st AndAlso Math.Abs(caretOffsetKept - anchorOffset) = ln Then
                anchor = anchorOffset : caretAt = caretOffsetKept
            Else
                anchor = st : caretAt = st + ln
            End If
            Dim len As Integer = _document.Text.Length
            anchor = Math.Min(anchor, len) : caretAt = Math.Min(caretAt, len)
        End Sub

        Friend ReadOnly Property FirstVisibleLine As Integer
            Get
                Return _document.OffsetToPosition(Math.Max(0, CharIndexFromPosition(New Point(1, 1)))).Line
            End Get
        End Property

        Friend Function LineTop(ByVal line As Integer) As Integer
            Dim first As Integer = FirstVisibleLine
            Dim firstY As Integer = PositionFromCharIndex(_document.Lines(first).StartOffset).Y
            Return firstY + (line - first) * LineHeight
        End Function

        ''' <summary>The height of a text line, measured in the text box where it has two lines.</summary>
        Friend ReadOnly Property LineHeight As Integer
            Get
                If _document.Lines.Count > 1 AndAlso Box.IsHandleCreated Then
                    Dim h As Integer = Box.GetPositionFromCharIndex(_document.Lines(1).StartOffset).Y - Box.GetPositionFromCharIndex(0).Y
                    If h > 0 Then Return h
                End If
                Return Math.Max(Font.Height, 1)
            End Get
        End Property

        Friend Sub ShowInfoTip(ByVal text As String, ByVal offset As Integer)
            Dim p As Point = PositionFromCharIndex(Math.Min(offset, _document.Text.Length))
            tips.Show(text, Box, p.X, p.Y + LineHeight + 2, 8000)
        End Sub

#End Region

#Region "Member list"

        Friend Sub ShowMemberList()
            Dim list As IntelliPromptMemberList = IntelliPrompt.MemberList
            Dim items As List(Of IntelliPromptMemberListItem) = list.ToList()
            items.Sort(Function(a, b) String.Compare(a.Text, b.Text, StringComparison.OrdinalIgnoreCase))
            memberBox.Items.Clear()
            If items.Count = 0 Then Return
            memberBox.Items.AddRange(items.ToArray())
            ' A short list is only as tall as its items, so one placed above the caret stays beside it.
            memberBox.Height = Math.Min(150, items.Count * memberBox.ItemHeight + memberBox.Height - memberBox.ClientSize.Height)
            Dim caretAt As Integer = Caret.Offset
            memberWordStart = WordStart(caretAt)
            Dim p As Point = PositionFromCharIndex(caretAt)
            p.Offset(Box.Left, Box.Top + LineHeight + 2)
            If p.Y + memberBox.Height > ClientSize.Height Then p.Y = Math.Max(0, p.Y - memberBox.Height - LineHeight - 4)
            If p.X + memberBox.Width > ClientSize.Width Then p.X = Math.Max(0, ClientSize.Width - memberBox.Width)
            memberBox.Location = p
            memberBox.Visible = True
            memberBox.BringToFront()
            FilterMemberList()
            If memberBox.SelectedIndex < 0 Then memberBox.SelectedIndex = 0
            Box.Focus()
        End Sub

        ''' <summary>Selects the first item that starts with the word typed so far.</summary>
        Private Sub FilterMemberList()
            Dim caretAt As Integer = Caret.Offset
            If caretAt < memberWordStart Then CloseMemberList() : Return
            Dim typed As String = _document.Text.Substring(memberWordStart, caretAt - memberWordStart)
            If typed.Length = 0 Then Return
            For i As Integer = 0 To memberBox.Items.Count - 1
                If DirectCast(memberBox.Items(i), IntelliPromptMemberListItem).Text.StartsWith(typed, StringComparison.OrdinalIgnoreCase) Then
                    memberBox.SelectedIndex = i
                    Return
                End If
            Next
        End Sub

        Friend ReadOnly Property MemberListSelectedItem As IntelliPromptMemberListItem
            Get
                Return TryCast(memberBox.SelectedItem, IntelliPromptMemberListItem)
            End Get
        End Property

        Friend ReadOnly Property MemberListVisible As Boolean
            Get
                Return memberBox.Visible
            End Get
        End Property

        Private Function CloseMemberList() As Boolean
            Dim e As New CancelEventArgs()
            RaiseEvent IntelliPromptMemberListClosing(Me, e)
            If e.Cancel Then Return False
            memberBox.Visible = False
            tips.Hide(Box)
            Box.Focus()
            Return True
        End Function

        ''' <summary>Puts the chosen item in place of the word typed so far.</summary>
        Private Sub CommitMemberList()
            Dim item As IntelliPromptMemberListItem = MemberListSelectedItem
            If Not CloseMemberList() OrElse item Is Nothing Then Return
            Dim caretAt As Integer = Caret.Offset
            Dim pre As String = If(String.IsNullOrEmpty(item.AutoCompletePreText), item.Text, item.AutoCompletePreText)
            Dim post As String = If(item.AutoCompletePostText, "")
            ReplaceRange(memberWordStart, caretAt - memberWordStart, pre & post, "IntelliPrompt Member List")
            SelectRange(memberWordStart + pre.Length, memberWordStart + pre.Length)
        End Sub

        Private Sub MemberBox_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            If e.Index < 0 Then Return
            e.DrawBackground()
            Dim item As IntelliPromptMemberListItem = DirectCast(memberBox.Items(e.Index), IntelliPromptMemberListItem)
            Dim il As ImageList = IntelliPrompt.MemberList.ImageList
            If il IsNot Nothing AndAlso item.ImageIndex >= 0 AndAlso item.ImageIndex < il.Images.Count Then
                e.Graphics.DrawImage(il.Images(item.ImageIndex), e.Bounds.X + 1, e.Bounds.Y + (e.Bounds.Height - 16) \ 2, 16, 16)
            End If
            TextRenderer.DrawText(e.Graphics, item.Text, e.Font, New Point(e.Bounds.X + 20, e.Bounds.Y + 1), e.ForeColor)
        End Sub

        Private Sub MemberBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As IntelliPromptMemberListItem = MemberListSelectedItem
            If item Is Nothing OrElse String.IsNullOrEmpty(item.Description) Then tips.Hide(Box) : Return
            Dim r As Rectangle = memberBox.GetItemRectangle(memberBox.SelectedIndex)
            tips.Show(PlainText(item.Description), Box, memberBox.Right - Box.Left + 4, memberBox.Top + r.Top, 8000)
        End Sub

#End Region

        ''' <summary>Mono's TextBox records a font in the static table kerning_fonts of System.Windows.Forms.Line
        ''' when a line's whole measure and its characters' measures differ (a line of blanks, a tab after
        ''' text); from then on, positions on lines in that font count each tab twice, while the text is
        ''' drawn with each tab once. The table is swapped for one that keeps the editor's fonts out, so
        ''' their lines take the per-character path, whose positions match the drawing. Where the field
        ''' doesn't exist (.NET Framework), nothing is done.</summary>
        Private Class KerningFonts
            Inherits Hashtable
            Private Shared ReadOnly leftOut As New HashSet(Of Integer)

            Private Sub New(ByVal fonts As Hashtable)
                MyBase.New(fonts)
            End Sub

            Public Shared Sub LeaveOut(ByVal f As Font)
                Dim field As Reflection.FieldInfo = GetType(TextBox).Assembly.GetType("System.Windows.Forms.Line")?.GetField("kerning_fonts", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
                If field Is Nothing Then Return
                Dim table As KerningFonts = TryCast(field.GetValue(Nothing), KerningFonts)
                If table Is Nothing Then table = New KerningFonts(CType(field.GetValue(Nothing), Hashtable)) : field.SetValue(Nothing, table)
                leftOut.Add(f.GetHashCode())
                table.Remove(f.GetHashCode())
            End Sub

            Public Overrides Sub Add(ByVal key As Object, ByVal value As Object)
                If Not leftOut.Contains(CInt(key)) Then MyBase.Add(key, value)
            End Sub
        End Class

        ''' <summary>The text box of the editor: the editor's own keys go to the editor first.
        ''' (Its SelectionLength is not relied on: across line ends it can be wrong; SelectedText is right.)</summary>
        Friend Class EditorTextBox
            Inherits TextBox
            Private ReadOnly owner As SyntaxEditor
            Public Sub New(ByVal owner As SyntaxEditor)
                Me.owner = owner
            End Sub
            Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
                If owner.HandleCommandKey(keyData) Then Return True
                Return MyBase.ProcessCmdKey(msg, keyData)
            End Function
            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                If (keyData And Keys.KeyCode) = Keys.Tab AndAlso AcceptsTab Then Return True
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class

        ''' <summary>The margin: indicators, line numbers, modification marks.</summary>
        Friend Class MarginPanel
            Inherits Control
            Private ReadOnly owner As SyntaxEditor
            Private Const IndicatorWidth As Integer = 18
            Public Sub New(ByVal owner As SyntaxEditor)
                Me.owner = owner
                SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
                BackColor = SystemColors.Control
            End Sub

            Private ReadOnly Property NumberWidth As Integer
                Get
                    If Not owner._lineNumbers Then Return 0
                    Dim digits As Integer = Math.Max(3, owner.Document.Lines.Count.ToString().Length)
                    Return TextRenderer.MeasureText(New String("0"c, digits), owner.Font).Width + 4
                End Get
            End Property

            Public Sub Relayout()
                If owner.Document Is Nothing Then Return
                Dim w As Integer = If(owner._indicatorMargin, IndicatorWidth, 0) + NumberWidth + If(owner.Document.LineModificationMarkingEnabled, 4, 0) + owner._selectionMargin
                If Width <> w Then Width = w : owner.PerformLayout()
                Invalidate()
            End Sub

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                Dim doc As Document = owner.Document
                Dim g As Graphics = e.Graphics
                g.Clear(BackColor)
                If Not owner.Box.IsHandleCreated Then Return
                Dim first As Integer = owner.FirstVisibleLine
                Dim h As Integer = owner.LineHeight
                Dim y As Integer = owner.LineTop(first)
                Dim numX As Integer = If(owner._indicatorMargin, IndicatorWidth, 0)
                Dim markX As Integer = numX + NumberWidth
                Dim indicators As LineIndicator() = doc.Indicators.Items.OrderBy(Function(i) i.Priority).ToArray()
                For line As Integer = first To doc.Lines.Count - 1
                    If y > Height Then Exit For
                    If owner._indicatorMargin Then
                        For Each ind As LineIndicator In indicators
                            If ind.LineIndex = line Then ind.Draw(g, New Rectangle(1, y + (h - 16) \ 2, 16, 16))
                        Next
                    End If
                    If owner._lineNumbers Then
                        TextRenderer.DrawText(g, (line + 1).ToString(), owner.Font, New Rectangle(numX, y, NumberWidth - 2, h), Color.Teal, TextFormatFlags.Right Or TextFormatFlags.NoPadding)
                    End If
                    If doc.LineModificationMarkingEnabled AndAlso line < doc.LineMarks.Count AndAlso Not doc.LineMarks(line).IsEmpty Then
                        Using b As New SolidBrush(doc.LineMarks(line))
                            g.FillRectangle(b, markX, y, 4, h)
                        End Using
                    End If
                    y += h
                Next
            End Sub

            Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
                MyBase.OnMouseDown(e)
                Dim doc As Document = owner.Document
                Dim line As Integer = owner.FirstVisibleLine + (e.Y - owner.LineTop(owner.FirstVisibleLine)) \ owner.LineHeight
                If line < 0 OrElse line >= doc.Lines.Count Then Return
                If owner._indicatorMargin AndAlso e.X < IndicatorWidth Then
                    owner.RaiseIndicatorMarginClick(New IndicatorMarginClickEventArgs(line, e.Button))
                Else
                    Dim ln As DocumentLine = doc.Lines(line)
                    Dim nextStart As Integer = If(line + 1 < doc.Lines.Count, doc.Lines(line + 1).StartOffset, ln.EndOffset)
                    owner.SelectRange(ln.StartOffset, nextStart)
                End If
                owner.Box.Focus()
            End Sub
        End Class

        Friend Sub RaiseIndicatorMarginClick(ByVal e As IndicatorMarginClickEventArgs)
            RaiseEvent IndicatorMarginClick(Me, e)
        End Sub

        Friend Sub RaiseIncrementalSearch(ByVal e As IncrementalSearchEventArgs)
            RaiseEvent IncrementalSearch(Me, e)
        End Sub

        Friend Sub RaiseCustomDataObjectText(ByVal e As CustomDataObjectTextEventArgs)
            RaiseEvent CustomDataObjectText(Me, e)
        End Sub

    End Class

    ''' <summary>The caret of an editor.</summary>
    Public Class Caret
        Private ReadOnly owner As SyntaxEditor
        Friend Sub New(ByVal owner As SyntaxEditor)
            Me.owner = owner
        End Sub

        Public Property Offset As Integer
            Get
                Dim a As Integer, c As Integer
                owner.GetSelection(a, c)
                Return c
            End Get
            Set(ByVal value As Integer)
                owner.SelectRange(value, value)
            End Set
        End Property

        ''' <summary>Zero-based line and character of the caret.</summary>
        Public ReadOnly Property Position As Position
            Get
                Return owner.Document.OffsetToPosition(Offset)
            End Get
        End Property

        ''' <summary>
        ''' In this stub InsertWidth is only stored: the caret is the text box's own and its width
        ''' never changes, unlike Actipro, where this value sets how wide the caret is drawn in
        ''' insert mode.
        ''' </summary>
        Public Property InsertWidth As Byte = 1
    End Class

    ''' <summary>Settings for printing an editor's document.</summary>
    Public Class PrintSettings
        Private ReadOnly owner As SyntaxEditor
        Private _doc As PrintDocument
        Private nextLine As Integer
        Private page As Integer
        Public Property DocumentTitle As String = ""

        Friend Sub New(ByVal owner As SyntaxEditor)
            Me.owner = owner
        End Sub

        ''' <summary>Prints the lines with their numbers, the title and page number at the top of each page.</summary>
        Public ReadOnly Property PrintDocument As PrintDocument
            Get
                If _doc Is Nothing Then
                    _doc = New PrintDocument()
                    AddHandler _doc.BeginPrint, Sub(s, e)
                                                    nextLine = 0
                                                    page = 0
                                                    _doc.DocumentName = DocumentTitle
                                                End Sub
                    AddHandler _doc.PrintPage, AddressOf PrintPage
                End If
                Return _doc
            End Get
        End Property

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            e.HasMorePages = DrawPage(e.Graphics, e.MarginBounds)
        End Sub

        ''' <summary>The pages as printed on Letter paper with one-inch margins, at 100 dots per inch.</summary>
        Friend Function RenderPages() As List(Of Bitmap)
            Dim pages As New List(Of Bitmap)
            nextLine = 0
            page = 0
            Do
                Dim bmp As New Bitmap(850, 1100)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    g.PageUnit = GraphicsUnit.Display
                    pages.Add(bmp)
                    If Not DrawPage(g, New Rectangle(100, 100, 650, 900)) Then Exit Do
                End Using
            Loop
            Return pages
        End Function

        ''' <summary>Draws the next page in r (hundredths of an inch); True while lines are left.</summary>
        Private Function DrawPage(ByVal g As Graphics, ByVal r As Rectangle) As Boolean
            page += 1
            Dim doc As Document = owner.Document
            Using f As New Font(owner.Font.FontFamily, 9), bold As New Font(owner.Font.FontFamily, 9, FontStyle.Bold)
                Dim h As Single = f.GetHeight(g)
                g.DrawString(DocumentTitle, bold, Brushes.Black, r.Left, r.Top - 2 * h)
                Dim pg As String = "Page " & page
                g.DrawString(pg, bold, Brushes.Black, r.Right - g.MeasureString(pg, bold).Width, r.Top - 2 * h)
                g.DrawLine(Pens.Black, r.Left, r.Top - h * 0.7!, r.Right, r.Top - h * 0.7!)
                Dim numW As Single = g.MeasureString(New String("0"c, Math.Max(3, doc.Lines.Count.ToString().Length) + 1), f).Width
                Dim y As Single = r.Top
                Dim clip As New RectangleF(r.Left + numW, 0, r.Width - numW, h)
                While nextLine < doc.Lines.Count AndAlso y + h <= r.Bottom
                    g.DrawString((nextLine + 1).ToString(), f, Brushes.Gray, r.Left, y)
                    clip.Y = y
                    g.DrawString(doc.Lines(nextLine).Text.Replace(vbTab, "    "), f, Brushes.Black, clip, New StringFormat(StringFormatFlags.NoWrap))
                    y += h
                    nextLine += 1
                End While
            End Using
            Return nextLine < doc.Lines.Count
        End Function
    End Class

End Namespace
