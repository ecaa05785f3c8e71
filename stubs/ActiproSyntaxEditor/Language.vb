' Stands in for the ActiproSoftware SyntaxEditor control (ActiproSoftware.SyntaxEditor), which
' cannot be had: languages read from an XML language definition, the lexer that turns a document
' into tokens, and the token and text streams that PEdit reads.
'
' The language definition file read here:
'   <SyntaxLanguage Key="GPL">
'     <Properties><Property Key="Copyright" Value="..."/></Properties>
'     <Triggers><KeyPressTrigger Key="MemberListTrigger" Character="."/></Triggers>
'     <Styles><Style Key="ReservedWordStyle" ForeColor="Blue" Bold="False"/></Styles>
'     <States>
'       <State Key="DefaultState">
'         <PatternGroups>
'           <ExplicitPatternGroup TokenKey="ReservedWordToken" Style="ReservedWordStyle"
'                                 CaseSensitivity="AutoCorrect" Patterns="Dim Public Private"/>
'           <ExplicitPatternGroup TokenKey="..."><ExplicitPatterns>a b c</ExplicitPatterns></ExplicitPatternGroup>
'           <RegexPatternGroup TokenKey="NumberToken" Style="NumberStyle" PatternValue="\d+"/>
'         </PatternGroups>
'         <ChildStates><ChildState Key="CommentState"/></ChildStates>
'       </State>
'       <State Key="CommentState" TokenKey="CommentDefaultToken" Style="CommentStyle">
'         <Scopes><Scope>
'           <ExplicitPatternGroup Type="StartScope" TokenKey="CommentStartToken" PatternValue="'"/>
'           <RegexPatternGroup Type="EndScope" TokenKey="CommentEndToken" PatternValue="(?={LineTerminatorMacro}|$)"/>
'         </Scope></Scopes>
'       </State>
'     </States>
'   </SyntaxLanguage>
' Text that no pattern of the first state takes is split into LineTerminatorToken, WhitespaceToken,
' IdentifierToken, NumberToken, OpenParenthesisToken, CloseParenthesisToken and one-character
' PunctuationToken tokens; the document ends with an EndOfDocumentToken.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace ActiproSoftware.SyntaxEditor

    ''' <summary>
    ''' Reads a language from its XML definition into styles, triggers, properties and lexer states,
    ''' then links each state to its child states by key. Text is lexed with a stack of states. In a
    ''' nested state, its end scope is tried first. In any state, the start scopes of its child
    ''' states come next, then the state's own pattern groups. Leftover characters in a nested state
    ''' gather into one token of that state's key. Tokens are found by offset with a binary search
    ''' over start offsets. Blocks are found by pairing each block word with a later "End" and the
    ''' same word, which also closes any blocks still open inside it.
    ''' </summary>
    Public Class LanguageProperty
        Public ReadOnly Property Key As String
        Public ReadOnly Property Value As String
        Public Sub New(ByVal key As String, ByVal value As String)
            Me.Key = key
            Me.Value = value
        End Sub
    End Class

    Public Class LanguagePropertyCollection
        Private ReadOnly items As New Dictionary(Of String, LanguageProperty)(StringComparer.OrdinalIgnoreCase)
        Default Public ReadOnly Property Item(ByVal key As String) As LanguageProperty
            Get
                Dim p As LanguageProperty = Nothing
                items.TryGetValue(key, p)
                Return p
            End Get
        End Property
        Friend Sub Add(ByVal p As LanguageProperty)
            items(p.Key) = p
        End Sub
    End Class

    Public Class SyntaxLanguageCollection
        Inherits List(Of SyntaxLanguage)
        Public Overrides Function ToString() As String
            Return String.Join(", ", Me.Select(Function(l) l.Key))
        End Function
    End Class

    ''' <summary>A parser that finds the blocks a language's documents are outlined by.</summary>
    Public MustInherit Class SemanticParser
        ''' <summary>The blocks of the document, each from the start of its first line to the end of its last.</summary>
        Friend MustOverride Function FindBlocks(ByVal document As Document) As List(Of ActiproSoftware.Drawing.Range)
    End Class

    ''' <summary>Finds Visual Basic style blocks: Module, Class, Sub, Function ... up to their End line.</summary>
    Public Class SemanticVBDotNetParser
        Inherits SemanticParser

        Private Shared ReadOnly BlockWords As String() = {"namespace", "module", "class", "structure", "interface", "enum", "sub", "function", "property"}

        Friend Overrides Function FindBlocks(ByVal document As Document) As List(Of ActiproSoftware.Drawing.Range)
            Dim result As New List(Of ActiproSoftware.Drawing.Range)
            Dim open As New List(Of KeyValuePair(Of String, Integer))
            Dim prevWord As String = ""
            Dim tokens As TokenCollection = document.Tokens
            For i As Integer = 0 To tokens.Count - 1
                Dim t As Token = tokens(i)
                If t.Key = "LineTerminatorToken" Then prevWord = "" : Continue For
                If t.Key = "WhitespaceToken" OrElse t.Key.StartsWith("Comment") OrElse t.Key.StartsWith("String") Then Continue For
                Dim w As String = t.Text.ToLowerInvariant()
                If Array.IndexOf(BlockWords, w) >= 0 Then
                    Dim line As Integer = document.OffsetToPosition(t.StartOffset).Line
                    If prevWord = "end" Then
                        For k As Integer = open.Count - 1 To 0 Step -1
                            If open(k).Key = w Then
                                Dim lastLine As DocumentLine = document.Lines(line)
                                result.Add(New ActiproSoftware.Drawing.Range(open(k).Value, Math.Max(lastLine.EndOffset - 1, open(k).Value)))
                                open.RemoveRange(k, open.Count - k)
                                Exit For
                            End If
                        Next
                    ElseIf prevWord <> "exit" AndAlso prevWord <> "declare" AndAlso prevWord <> "." Then
                        open.Add(New KeyValuePair(Of String, Integer)(w, document.Lines(line).StartOffset))
                    End If
                End If
                prevWord = w
            Next
            Return result
        End Function
    End Class

    Friend Class LanguageStyle
        Public ForeColor As Color = Color.Empty
        Public BackColor As Color = Color.Empty
        Public Bold As Boolean
        Public Italic As Boolean
    End Class

    Friend Class PatternGroup
        Public TokenKey As String
        Public StyleKey As String
        Public ScopeType As String = ""
        Public CaseSensitive As Boolean = True
        Public AutoCorrect As Boolean
        Public Words As New Dictionary(Of String, String)(StringComparer.Ordinal)
        Public Symbols As New List(Of String)
        Public Regex As Regex

        ''' <summary>The length matched at pos, or -1.</summary>
        Public Function Match(ByVal text As String, ByVal pos As Integer) As Integer
            If Regex IsNot Nothing Then
                Dim m As Match = Regex.Match(text, pos)
                Return If(m.Success, m.Length, -1)
            End If
            If pos < text.Length AndAlso Lexer.IsWordChar(text(pos)) Then
                If pos > 0 AndAlso Lexer.IsWordChar(text(pos - 1)) Then Return -1
                Dim e As Integer = pos
                While e < text.Length AndAlso Lexer.IsWordChar(text(e))
                    e += 1
                End While
                Dim w As String = text.Substring(pos, e - pos)
                If Words.ContainsKey(If(CaseSensitive, w, w.ToLowerInvariant())) Then Return e - pos
            End If
            For Each s As String In Symbols
                If String.Compare(text, pos, s, 0, s.Length, Not CaseSensitive) = 0 AndAlso pos + s.Length <= text.Length Then
                    If Lexer.IsWordChar(s(s.Length - 1)) AndAlso pos + s.Length < text.Length AndAlso Lexer.IsWordChar(text(pos + s.Length)) Then Continue For
                    Return s.Length
                End If
            Next
            Return -1
        End Function

        Public Sub AddPattern(ByVal p As String)
            If p.Length = 0 Then Return
            If p.All(AddressOf Lexer.IsWordChar) Then
                Words(If(CaseSensitive, p, p.ToLowerInvariant())) = p
            Else
                Symbols.Add(p)
                Symbols.Sort(Function(a, b) b.Length.CompareTo(a.Length))
            End If
        End Sub
    End Class

    Friend Class LexState
        Public Key As String
        Public TokenKey As String
        Public StyleKey As String
        Public Groups As New List(Of PatternGroup)
        Public StartScope As PatternGroup
        Public EndScope As PatternGroup
        Public ChildKeys As New List(Of String)
        Public Children As New List(Of LexState)
    End Class

    Friend NotInheritable Class Lexer
        Public Shared Function IsWordChar(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c
        End Function

        Private Shared ReadOnly Macros As String(,) = {
            {"{LineTerminatorMacro}", "(?:\r\n|\n|\r)"}, {"{WhitespaceMacro}", "[ \t]"},
            {"{LineTerminatorWhitespaceMacro}", "[ \t\r\n]"}, {"{AlphaMacro}", "[A-Za-z]"},
            {"{DigitMacro}", "[0-9]"}, {"{AlphaNumericMacro}", "[A-Za-z0-9]"},
            {"{WordMacro}", "[A-Za-z0-9_]"}, {"{NonWordMacro}", "[^A-Za-z0-9_]"}}

        Public Shared Function ExpandMacros(ByVal pattern As String) As String
            For i As Integer = 0 To Macros.GetLength(0) - 1
                pattern = pattern.Replace(Macros(i, 0), Macros(i, 1))
            Next
            Return pattern
        End Function

        ''' <summary>Splits text into tokens with the states of language; the last token ends the document.</summary>
        Public Shared Function Lex(ByVal language As SyntaxLanguage, ByVal text As String) As List(Of Token)
            Dim tokens As New List(Of Token)
            Dim stack As New List(Of LexState)
            If language.States.Count > 0 Then stack.Add(language.States(0))
            Dim pos As Integer = 0
            Dim defStart As Integer = -1
            Dim flush = Sub()
                            If defStart >= 0 Then
                                Dim st As LexState = stack(stack.Count - 1)
                                tokens.Add(New Token(language, If(st.TokenKey, "DefaultToken"), st.StyleKey, text.Substring(defStart, pos - defStart), defStart))
                                defStart = -1
                            End If
                        End Sub
            While pos < text.Length
                Dim n As Integer
                If stack.Count > 1 Then
                    Dim cur As LexState = stack(stack.Count - 1)
                    n = If(cur.EndScope Is Nothing, -1, cur.EndScope.Match(text, pos))
                    If n >= 0 Then
                        flush()
                        If n > 0 Then tokens.Add(New Token(language, cur.EndScope.TokenKey, If(cur.EndScope.StyleKey, cur.StyleKey), text.Substring(pos, n), pos))
                        pos += n
                        stack.RemoveAt(stack.Count - 1)
                        Continue While
                    End If
                End If
                Dim matched As Boolean = False
                If stack.Count > 0 Then
                    Dim cur As LexState = stack(stack.Count - 1)
                    For Each child As LexState In cur.Children
                        n = If(child.StartScope Is Nothing, -1, child.StartScope.Match(text, pos))
                        If n > 0 Then
                            flush()
                            tokens.Add(New Token(language, child.StartScope.TokenKey, If(child.StartScope.StyleKey, child.StyleKey), text.Substring(pos, n), pos))
                            pos += n
                            stack.Add(child)
                            matched = True
                            Exit For
                        End If
                    Next
                    If matched Then Continue While
                    For Each g As PatternGroup In cur.Groups
                        n = g.Match(text, pos)
                        If n > 0 Then
                            flush()
                            tokens.Add(New Token(language, g.TokenKey, g.StyleKey, text.Substring(pos, n), pos))
                            pos += n
                            matched = True
                            Exit For
                        End If
                    Next
                    If matched Then Continue While
                End If
                If stack.Count > 1 Then
                    If defStart < 0 Then defStart = pos
                    pos += 1
                    Continue While
                End If
                ' Built-in splitting of what the language leaves.
                Dim c As Char = text(pos)
                Dim e As Integer = pos + 1
                Dim key As String
                If c = ControlChars.Cr OrElse c = ControlChars.Lf Then
                    If c = ControlChars.Cr AndAlso e < text.Length AndAlso text(e) = ControlChars.Lf Then e += 1
                    key = "LineTerminatorToken"
                ElseIf c = " "c OrElse c = ControlChars.Tab Then
                    While e < text.Length AndAlso (text(e) = " "c OrElse text(e) = ControlChars.Tab)
                        e += 1
                    End While
                    key = "WhitespaceToken"
                ElseIf Char.IsDigit(c) Then
                    While e < text.Length AndAlso (IsWordChar(text(e)) OrElse text(e) = "."c)
                        e += 1
                    End While
                    key = "NumberToken"
                ElseIf IsWordChar(c) Then
                    While e < text.Length AndAlso IsWordChar(text(e))
                        e += 1
                    End While
                    key = "IdentifierToken"
                ElseIf c = "("c Then
                    key = "OpenParenthesisToken"
                ElseIf c = ")"c Then
                    key = "CloseParenthesisToken"
                Else
                    key = "PunctuationToken"
                End If
                tokens.Add(New Token(language, key, Nothing, text.Substring(pos, e - pos), pos))
                pos = e
            End While
            flush()
            tokens.Add(New Token(language, "EndOfDocumentToken", Nothing, "", text.Length))
            Return tokens
        End Function
    End Class

    ''' <summary>A language: its states and patterns, styles, triggers, properties and auto-replace entries.</summary>
    Public Class SyntaxLanguage
        Public ReadOnly Property Key As String
        Public ReadOnly Property Properties As New LanguagePropertyCollection()
        Public ReadOnly Property AutoReplace As New AutoReplaceEntryCollection()
        Public Property SemanticParser As SemanticParser
        Friend ReadOnly Triggers As New List(Of Trigger)
        Friend ReadOnly Styles As New Dictionary(Of String, LanguageStyle)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly States As New List(Of LexState)
        ''' <summary>Words whose case is corrected as typed, by lower-case spelling.</summary>
        Friend ReadOnly CaseCorrect As New Dictionary(Of String, String)

        Friend Sub New(ByVal key As String)
            Me.Key = key
        End Sub

        Public Shared Function GetLanguageCollection(ByVal language As SyntaxLanguage) As SyntaxLanguageCollection
            Dim c As New SyntaxLanguageCollection()
            If language IsNot Nothing Then c.Add(language)
            Return c
        End Function

        Friend Shared ReadOnly Property PlainText As New SyntaxLanguage("PlainText")

        Friend Function GetStyle(ByVal key As String) As LanguageStyle
            Dim s As LanguageStyle = Nothing
            If key IsNot Nothing Then Styles.TryGetValue(key, s)
            Return s
        End Function

        Friend Shared Function FromXml(ByVal path As String) As SyntaxLanguage
            Dim x As New XmlDocument()
            x.Load(path)
            Try
                Dim root As XmlElement = x.DocumentElement
                Dim lang As New SyntaxLanguage(If(root.GetAttribute("Key"), "").Trim())
                If lang.Key.Length = 0 Then Throw New FormatException("The language has no Key.")
                For Each el As XmlElement In root.SelectNodes("//*")
                    Select Case el.LocalName
                        Case "Property"
                            lang.Properties.Add(New LanguageProperty(el.GetAttribute("Key"), el.GetAttribute("Value")))
                        Case "Style"
                            Dim s As New LanguageStyle()
                            If el.HasAttribute("ForeColor") Then s.ForeColor = ColorTranslator.FromHtml(el.GetAttribute("ForeColor"))
                            If el.HasAttribute("BackColor") Then s.BackColor = ColorTranslator.FromHtml(el.GetAttribute("BackColor"))
                            s.Bold = String.Equals(el.GetAttribute("Bold"), "True", StringComparison.OrdinalIgnoreCase)
                            s.Italic = String.Equals(el.GetAttribute("Italic"), "True", StringComparison.OrdinalIgnoreCase)
                            lang.Styles(el.GetAttribute("Key")) = s
                        Case "State"
                            lang.States.Add(ReadState(lang, el))
                        Case Else
                            If el.LocalName.EndsWith("Trigger") AndAlso el.HasAttribute("Character") AndAlso el.GetAttribute("Character").Length > 0 Then
                                lang.Triggers.Add(New Trigger(el.GetAttribute("Key"), el.GetAttribute("Character")(0)))
                            End If
                    End Select
                Next
                For Each st As LexState In lang.States
                    For Each k As String In st.ChildKeys
                        Dim child As LexState = lang.States.Find(Function(s) s.Key = k)
                        If child IsNot Nothing Then st.Children.Add(child)
                    Next
                Next
                Return lang
            Catch ex As Exception
                Throw New InvalidLanguageDefinitionException("Invalid language definition " & path & ": " & ex.Message, ex)
            End Try
        End Function

        Private Shared Function ReadState(ByVal lang As SyntaxLanguage, ByVal el As XmlElement) As LexState
            Dim st As New LexState With {.Key = el.GetAttribute("Key"), .TokenKey = NullIfEmpty(el.GetAttribute("TokenKey")), .StyleKey = NullIfEmpty(el.GetAttribute("Style"))}
            For Each g As XmlElement In el.SelectNodes("*[local-name()='PatternGroups' or local-name()='Scopes']//*[local-name()='ExplicitPatternGroup' or local-name()='RegexPatternGroup']")
                Dim pg As New PatternGroup With {.TokenKey = If(NullIfEmpty(g.GetAttribute("TokenKey")), st.TokenKey), .StyleKey = NullIfEmpty(g.GetAttribute("Style")), .ScopeType = g.GetAttribute("Type")}
                Dim cs As String = g.GetAttribute("CaseSensitivity")
                pg.CaseSensitive = Not (cs = "Insensitive" OrElse cs = "AutoCorrect")
                pg.AutoCorrect = (cs = "AutoCorrect")
                Dim value As String = g.GetAttribute("PatternValue")
                If g.LocalName = "RegexPatternGroup" Then
                    Dim opts As RegexOptions = If(pg.CaseSensitive, RegexOptions.None, RegexOptions.IgnoreCase)
                    pg.Regex = New Regex("\G(?:" & Lexer.ExpandMacros(value) & ")", opts Or RegexOptions.Multiline)
                Else
                    pg.AddPattern(value)
                    Dim list As String = g.GetAttribute("Patterns")
                    Dim inner As XmlNode = g.SelectSingleNode("*[local-name()='ExplicitPatterns']")
                    If inner IsNot Nothing Then list &= " " & inner.InnerText
                    For Each p As String In list.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                        pg.AddPattern(p)
                        If pg.AutoCorrect AndAlso p.All(AddressOf Lexer.IsWordChar) Then lang.CaseCorrect(p.ToLowerInvariant()) = p
                    Next
                End If
                Select Case pg.ScopeType
                    Case "StartScope" : st.StartScope = pg
                    Case "EndScope" : st.EndScope = pg
                    Case Else : st.Groups.Add(pg)
                End Select
            Next
            For Each c As XmlElement In el.SelectNodes("*[local-name()='ChildStates']/*")
                st.ChildKeys.Add(c.GetAttribute("Key"))
            Next
            Return st
        End Function

        Private Shared Function NullIfEmpty(ByVal s As String) As String
            Return If(String.IsNullOrEmpty(s), Nothing, s)
        End Function
    End Class

    ''' <summary>One token of a document. EndOffset is the offset of its last character.</summary>
    Public Class Token
        Public ReadOnly Property Language As SyntaxLanguage
        Public ReadOnly Property Key As String
        Public ReadOnly Property Text As String
        Public ReadOnly Property StartOffset As Integer
        Friend ReadOnly StyleKey As String

        Friend Sub New(ByVal language As SyntaxLanguage, ByVal key As String, ByVal styleKey As String, ByVal text As String, ByVal startOffset As Integer)
            Me.Language = language
            Me.Key = key
            Me.StyleKey = styleKey
            Me.Text = text
            Me.StartOffset = startOffset
        End Sub

        Public ReadOnly Property Length As Integer
            Get
                Return Text.Length
            End Get
        End Property

        Public ReadOnly Property EndOffset As Integer
            Get
                Return StartOffset + Math.Max(Text.Length - 1, 0)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Key & " """ & Text & """ @" & StartOffset
        End Function
    End Class

    ''' <summary>The tokens of a document, in order.</summary>
    Public Class TokenCollection
        Implements IEnumerable(Of Token)
        Private ReadOnly items As List(Of Token)

        Friend Sub New(ByVal items As List(Of Token))
            Me.items = items
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Token
            Get
                Return items(index)
            End Get
        End Property

        ''' <summary>The index of the token that holds the character at offset.</summary>
        Public Function IndexOf(ByVal offset As Integer) As Integer
            Dim lo As Integer = 0, hi As Integer = items.Count - 1
            If offset <= 0 Then Return 0
            While lo < hi
                Dim mid As Integer = (lo + hi + 1) \ 2
                If items(mid).StartOffset <= offset Then lo = mid Else hi = mid - 1
            End While
            Return lo
        End Function

        Public Function GetTokenAtOffset(ByVal offset As Integer) As Token
            Return items(IndexOf(offset))
        End Function

        Public Function GetEnumerator() As IEnumerator(Of Token) Implements IEnumerable(Of Token).GetEnumerator
            Return items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

    ''' <summary>Reads tokens forward and backward from a position (a token index).</summary>
    Public Class TokenStream
        Implements IDisposable
        Private tokens As TokenCollection
        Private pos As Integer

        Friend Sub New(ByVal tokens As TokenCollection, ByVal index As Integer)
            Me.tokens = tokens
            Position = index
        End Sub

        Public Property Position As Integer
            Get
                Return pos
            End Get
            Set(ByVal value As Integer)
                pos = Math.Max(0, Math.Min(value, tokens.Count))
            End Set
        End Property

        Public ReadOnly Property IsPastEnd As Boolean
            Get
                Return pos >= tokens.Count
            End Get
        End Property

        ''' <summary>Returns the token at Position and moves past it; past the end, the last token.</summary>
        Public Function Read() As Token
            If pos >= tokens.Count Then Return tokens(tokens.Count - 1)
            pos += 1
            Return tokens(pos - 1)
        End Function

        ''' <summary>Lets go of the tokens read.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            tokens = New TokenCollection(New List(Of Token) From {tokens(tokens.Count - 1)})
            pos = 0
        End Sub

        ''' <summary>Moves back one token and returns it; at the start, the first token.</summary>
        Public Function ReadReverse() As Token
            If pos > 0 Then pos -= 1
            Return tokens(Math.Min(pos, tokens.Count - 1))
        End Function
    End Class

    ''' <summary>A place in a document's text and the token there.</summary>
    Public Class TextStream
        Private ReadOnly tokens As TokenCollection
        Public Property Offset As Integer

        Friend Sub New(ByVal tokens As TokenCollection, ByVal offset As Integer)
            Me.tokens = tokens
            Me.Offset = offset
        End Sub

        Public ReadOnly Property CurrentToken As Token
            Get
                Return tokens.GetTokenAtOffset(Offset)
            End Get
        End Property
    End Class

End Namespace
