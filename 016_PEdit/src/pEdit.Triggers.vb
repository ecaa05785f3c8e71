' Supplies IntelliPrompt completion lists for GPL documents by handling the editor's Trigger
' event. For a member-list trigger it reads tokens backward from the caret to rebuild the dotted
' expression being typed and lists matching entries from GPLkeywords. When nothing matches, it
' tries to resolve the first name of that expression to a type: first from a Dim or Const in the
' current procedure, then from a declaration that comes before the first Sub or Function, then
' from the project cache. After each resolution it repeats the keyword lookup. For the XML comment
' trigger it shows a fixed list of documentation tags.
Imports System.IO
Imports ActiproSoftware.SyntaxEditor
Imports System.Runtime.InteropServices


Partial Public Class pEdit
    Inherits System.Windows.Forms.Form

#Region "Triggers"

    ''' <summary>
    ''' Runs for every trigger the editor raises, and e.Trigger.Key selects the branch. The
    ''' member-list branch shares LastTypeObject, GPLkeywords and GPLTrackCurrent with the rest of
    ''' the form.
    ''' </summary>
    Private Sub editor_Trigger(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.TriggerEventArgs) Handles editor.Trigger

        Try
            ' Documents in any other language get no list at all, whatever the trigger was.
            If editor.Document.Language.Key = "GPL" Then
                Select Case e.Trigger.Key
                    Case "MemberListTrigger"
                        ' Opens a token stream at the token that holds the character just before
                        ' the caret, so the backward read starts at the text the user has just
                        ' typed.
                        Dim stream As TokenStream = editor.Document.GetTokenStream(editor.Document.Tokens.IndexOf(editor.SelectedView.Selection.EndOffset - 1))
                        Dim Member As String = String.Empty
                        ' tokenCNT counts the dots that are added to Member during the backward
                        ' read.
                        Dim tokenCNT As Integer = 0
                        ' parencount drops below zero while the read is inside a closed pair of
                        ' parentheses. At depth zero, every token is either added to Member or
                        ' ends the read.
                        Dim parencount As Integer = 0
                        ' Each token is prepended, so the expression comes out in reading order.
                        ' For example, obj.Items(2) yields obj.Items, because the argument and
                        ' both parentheses are passed over while parencount is negative. Setting
                        ' Position to 0 is how each case ends the read.
                        Do While stream.Position > 0
                            Dim currentToken As Token = stream.ReadReverse()
                            Select Case currentToken.Key
                                Case "IdentifierToken", "NativeTypeToken", "ClassNameToken"
                                    If parencount = 0 Then Member = currentToken.Text & Member
                                ' Only a single "." keeps the chain going. Any other punctuation
                                ' at depth zero, such as a comma or an operator, marks the start
                                ' of the expression.
                                Case "PunctuationToken"
                                    If parencount = 0 Then
                                        If (currentToken.Length = 1) And (currentToken.Text = ".") Then
                                            Member = currentToken.Text & Member
                                            tokenCNT = tokenCNT + 1
                                        Else
                                            stream.Position = 0
                                        End If
                                    End If
                                Case "CloseParenthesisToken"
                                    parencount = parencount - 1
                                ' An open parenthesis seen at depth zero means the caret sits
                                ' inside an argument list, such as Foo(x., so the read stops there
                                ' and only x is kept.
                                Case "OpenParenthesisToken"
                                    If parencount < 0 Then
                                        parencount = parencount + 1
                                    Else
                                        stream.Position = 0
                                    End If
                                Case "LineTerminatorToken"
                                    stream.Position = 0
                                ' At depth zero, any other token kind (keywords, literals and so
                                ' on) ends the expression. Inside parentheses, such tokens are
                                ' skipped.
                                Case Else
                                    If parencount = 0 Then
                                        stream.Position = 0
                                    End If
                            End Select
                        Loop
                        ' enteredloop is shared by the local and global declaration searches
                        ' across passes of the While. After one of them has resolved a type, a
                        ' later match jumps to the next stage instead of restarting the While
                        ' again.
                        Dim enteredloop As Boolean = False
                        Dim part() As String
                        Dim firstpart As String
                        ' Each pass tries the current Member against the keyword list. If that
                        ' fails, it tries to turn Member into a type-qualified name and loops
                        ' again. The loop ends when a list is shown, when no keywords are loaded,
                        ' or when the cache returns no name.
                        While (Member.Length > 0)
                            Dim members As IntelliPromptMemberList = editor.IntelliPrompt.MemberList
                            members.ImageList = ActiproSoftware.SyntaxEditor.SyntaxEditor.ReflectionImageList
                            members.Clear()
                            If GPLkeywords Is Nothing Then Exit While
                            For Each k As GPL.Keyword In GPLkeywords
                                ' A keyword is listed if it is not hidden, its Name contains
                                ' Member (ignoring case), and its MemberOf equals the last
                                ' dot-separated segment of Member. For example, Member "Robot"
                                ' matches a keyword named "Robot.Speed" whose MemberOf is "Robot".
                                If (k.Hidden <> 1) AndAlso (InStr(k.Name.ToLower, Member.ToLower) > 0) Then
                                    Dim mbr() As String = Member.Split(New Char() {"."c})
                                    If (mbr(mbr.Length - 1).ToLower = k.MemberOf.ToLower) Then members.Add(New IntelliPromptMemberListItem(k.Output, k.ImageIndex, k.Display & ": " & k.Description))
                                End If
                            Next
                            ' Lets pending window messages run between lookup stages, so the form
                            ' keeps repainting while the token scans run.
                            System.Windows.Forms.Application.DoEvents()
                            If members.Count > 0 Then
                                ' Stores the expression that produced the shown list in
                                ' LastTypeObject, which is form state outside this handler.
                                LastTypeObject = Member
                                members.Show()
                                Exit While
                            Else
                                ' TEST FOR LOCAL VARIABLE (dim/const)
                                Dim LocalStream As TokenStream = editor.Document.GetTokenStream(editor.Document.Tokens.IndexOf(editor.SelectedView.Selection.EndOffset - 1))
                                ' Identifiers and type names are skipped, and other token kinds
                                ' are ignored. Reaching Sub or Function ends the scan, so
                                ' declarations in earlier procedures are never considered.
                                Do While LocalStream.Position > 0
                                    Dim localtoken As Token = LocalStream.ReadReverse()
                                    Select Case localtoken.Key
                                        Case "IdentifierToken", "NativeTypeToken"
                                            Continue Do
                                        Case "ReservedWordToken", "SubReservedWordToken"
                                            If localtoken.Text.ToLower = "sub" Then Exit Do
                                            If localtoken.Text.ToLower = "function" Then Exit Do
                                            If (localtoken.Text.ToLower = "dim") Or (localtoken.Text.ToLower = "const") Then
                                                ' backup holds the stream position at the Dim or
                                                ' Const. If this declaration turns out to be for
                                                ' some other name, the backward scan resumes from
                                                ' here.
                                                Dim backup As Integer = LocalStream.Position
                                                part = Member.Split(New [Char]() {"."c})
                                                firstpart = part(0)
                                                ' Reads forward from the Dim/Const until it reaches
                                                ' firstpart, then until it reaches As, then until
                                                ' the next identifier, class or native type token.
                                                ' That token is taken as the declared type.
                                                Do While LocalStream.Position > 0
                                                    localtoken = LocalStream.Read
                                                    If localtoken.Key.ToLower = "endofdocumenttoken" Then
                                                        GoTo nextstep
                                                    End If
                                                    If (localtoken.Text.ToLower = firstpart.ToLower) Then
                                                        Do While LocalStream.Position > 0
                                                            localtoken = LocalStream.Read
                                                            If (localtoken.Key = "EndOfDocumentToken") Then GoTo nextstep
                                                            If (localtoken.Text.ToLower = "as") Then
                                                                Do While LocalStream.Position > 0
                                                                    localtoken = LocalStream.Read
                                                                    Select Case localtoken.Key
                                                                        Case "IdentifierToken", "ClassNameToken", "NativeTypeToken"
                                                                            ' Member is replaced by the declared type name. For
                                                                            ' Dim r As Robot with r typed, Member becomes Robot.
                                                                            Member = localtoken.Text
                                                                            ' A second resolution skips to the global search.
                                                                            ' Note that Member has already been overwritten with
                                                                            ' the type just read.
                                                                            If (enteredloop = True) Then GoTo nextstep
                                                                            enteredloop = True
                                                                            ' Remaining segments are put back after the type.
                                                                            ' r.Arm becomes Robot.Arm. If a keyword has exactly
                                                                            ' that name and an empty Output, Member becomes that
                                                                            ' keyword's MemberOf, so a chained member is
                                                                            ' resolved one level.
                                                                            If part.Length > 1 Then
                                                                                For pp As Integer = 1 To part.Length - 1
                                                                                    Member = Member & "." & part(pp)
                                                                                Next
                                                                                For Each Item As GPL.Keyword In GPLkeywords
                                                                                    If (Item.Name.ToLower = Member.ToLower) AndAlso (Item.Output.Length = 0) Then
                                                                                        Member = Item.MemberOf : Exit For
                                                                                    End If
                                                                                Next
                                                                            End If
                                                                            ' Restarts the While, so the keyword lookup runs
                                                                            ' with the resolved Member.
                                                                            Continue While
                                                                        Case "EndOfDocumentToken"
                                                                            GoTo nextstep
                                                                    End Select
                                                                Loop
                                                            End If
                                                        Loop
                                                    End If
                                                    ' FOR CONSTANTS GET NAME AND MOVE ON
                                                    If (localtoken.Text.ToLower = "as") Then
                                                        LocalStream.Position = backup
                                                        Exit Do
                                                    End If
                                                Loop
                                            End If
                                    End Select
                                Loop
' Reached when the local search finds nothing, hits the end of the document, or resolves a second
' time.
nextstep:
                                System.Windows.Forms.Application.DoEvents()
                                ' TEST FOR PUBLIC GLOBAL VARIABLE
                                LocalStream.Position = 1
                                Do While LocalStream.Position > 0
                                    Dim localtoken As Token = LocalStream.Read
                                    Select Case localtoken.Key
                                        Case "EndOfDocumentToken"
                                            Exit Do
                                        Case "IdentifierToken", "NativeTypeToken"
                                            Continue Do
                                        Case "ReservedWordToken", "SubReservedWordToken"
                                            If localtoken.Text.ToLower = "sub" Then Exit Do
                                            If localtoken.Text.ToLower = "function" Then Exit Do
                                            ' Public and Private count as declaration keywords
                                            ' here, along with Dim and Const. The procedure-level
                                            ' search accepts only Dim and Const.
                                            If (localtoken.Text.ToLower = "dim") Or (localtoken.Text.ToLower = "private") Or (localtoken.Text.ToLower = "public") Or (localtoken.Text.ToLower = "const") Then
                                                Dim backup As Integer = LocalStream.Position
                                                part = Member.Split(New [Char]() {"."c})
                                                firstpart = part(0)
                                                ' Same forward match as the local search: name, then
                                                ' As, then type. It also gives up on reaching a Sub
                                                ' or Function, so the match never runs into
                                                ' procedure bodies.
                                                Do While LocalStream.Position > 0
                                                    localtoken = LocalStream.Read
                                                    If localtoken.Key.ToLower = "endofdocumenttoken" Then
                                                        GoTo nextstep2
                                                    End If
                                                    If localtoken.Text.ToLower = "sub" Then GoTo nextstep2
                                                    If localtoken.Text.ToLower = "function" Then GoTo nextstep2
                                                    If (localtoken.Text.ToLower = firstpart.ToLower) Then
                                                        Do While LocalStream.Position > 0
                                                            localtoken = LocalStream.Read
                                                            If (localtoken.Key = "EndOfDocumentToken") Then GoTo nextstep2
                                                            If (localtoken.Text.ToLower = "as") Then
                                                                Do While LocalStream.Position > 0
                                                                    localtoken = LocalStream.Read
                                                                    Select Case localtoken.Key
                                                                        Case "IdentifierToken", "ClassNameToken", "NativeTypeToken"
                                                                            ' Resolves Member the same way as the local search.
                                                                            ' It uses the same guard, so a second resolution
                                                                            ' moves on to the cache search.
                                                                            Member = localtoken.Text
                                                                            If (enteredloop = True) Then GoTo nextstep2
                                                                            enteredloop = True
                                                                            If part.Length > 1 Then
                                                                                For pp As Integer = 1 To part.Length - 1
                                                                                    Member = Member & "." & part(pp)
                                                                                Next
                                                                                For Each Item As GPL.Keyword In GPLkeywords
                                                                                    If (Item.Name.ToLower = Member.ToLower) AndAlso (Item.Output.Length = 0) Then
                                                                                        Member = Item.MemberOf : Exit For
                                                                                    End If
                                                                                Next
                                                                            End If
                                                                            ' Reruns the keyword lookup with the type found
                                                                            ' among the top-of-document declarations.
                                                                            Continue While
                                                                        Case "EndOfDocumentToken"
                                                                            GoTo nextstep2
                                                                    End Select
                                                                Loop
                                                            End If
                                                        Loop
                                                    End If
                                                    ' FOR CONSTANTS GET NAME AND MOVE ON
                                                    If (localtoken.Text.ToLower = "as") Then
                                                        LocalStream.Position = backup
                                                        Exit Do
                                                    End If
                                                Loop
                                            End If
                                    End Select
                                Loop
' Reached when neither declaration search resolved the name.
nextstep2:
                                ' TEST FOR LOCAL CACHE PROJECT
                                System.Windows.Forms.Application.DoEvents()
                                ' Describes the current file's project (name, path and origin from
                                ' GPLTrackCurrent.Path) so the cache search runs against that
                                ' project.
                                Dim cproject As CacheProjectList
                                cproject = New CacheProjectList
                                cproject.ProjectName = GetProjectName(GPLTrackCurrent.Path)
                                cproject.ProjectPath = GetProjectPath(GPLTrackCurrent.Path)
                                cproject.ProjectType = GPLTrackCurrent.OriginIs
                                part = Member.Split(New [Char]() {"."c})
                                firstpart = part(0)
                                ' Looks up the first segment of the expression in the cached
                                ' project data. A Nothing or empty result means the name cannot be
                                ' resolved, so the While ends without showing a list.
                                Dim fullname As String = CacheSearchProject(cproject, firstpart)
                                If fullname Is Nothing OrElse fullname.Length <= 0 Then Exit While
                                ' The cached full name replaces the first segment, and any later
                                ' segments are appended. A keyword with that exact name and an
                                ' empty Output again maps Member to its MemberOf.
                                Member = fullname
                                ' The cache stage does not touch enteredloop. The While then
                                ' retests the new Member against the keywords on its next pass.
                                If part.Length > 1 Then
                                    For pp As Integer = 1 To part.Length - 1
                                        Member = Member & "." & part(pp)
                                    Next
                                    For Each Item As GPL.Keyword In GPLkeywords
                                        If (Item.Name.ToLower = Member.ToLower) AndAlso (Item.Output.Length = 0) Then
                                            Member = Item.MemberOf : Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End While


                    ' Offers the standard XML documentation tags when the XML comment trigger
                    ' fires. It does not look at any tokens.
                    Case "XMLCommentTagListTrigger"

                        Dim members As IntelliPromptMemberList = editor.IntelliPrompt.MemberList
                        members.ImageList = ActiproSoftware.SyntaxEditor.SyntaxEditor.ReflectionImageList
                        ' Every tag uses the same image index from the reflection image list.
                        Dim imageIndex As Integer = 33
                        members.Clear()
                        members.Add(New IntelliPromptMemberListItem("c", imageIndex, "Indicates that text within the tag should be marked as code.  Use &lt;code&gt; to indicate multiple lines as code."))
                        members.Add(New IntelliPromptMemberListItem("code", imageIndex, "Indicates multiple lines as code. Use &lt;c&gt; to indicate that text within a description should be marked as code."))
                        members.Add(New IntelliPromptMemberListItem("example", imageIndex, "Specifies an example of how to use a method or other library member."))
                        ' Items built with five arguments give text to insert before and after the
                        ' caret on completion. For example, param leaves the caret between the
                        ' quotes of name="".
                        members.Add(New IntelliPromptMemberListItem("exception", imageIndex, "Specifies which exceptions a class can throw.", "exception cref=""", """"))
                        members.Add(New IntelliPromptMemberListItem("include", imageIndex, "Refers to comments in another file that describe the types and members in your source code.", "include file='", "' path='[@name=""""]'/>"))
                        members.Add(New IntelliPromptMemberListItem("list", imageIndex, "Provides a container for list items.", "list type=""", """"))
                        members.Add(New IntelliPromptMemberListItem("listheader", imageIndex, "Defines the heading row of either a table or definition list."))
                        members.Add(New IntelliPromptMemberListItem("item", imageIndex, "Defines an item in a table or definition list."))
                        members.Add(New IntelliPromptMemberListItem("term", imageIndex, "A term to define, which will be defined in text."))
                        members.Add(New IntelliPromptMemberListItem("description", imageIndex, "Either an item in a bullet or numbered list or the definition of a term."))
                        members.Add(New IntelliPromptMemberListItem("para", imageIndex, "Provides a paragraph container."))
                        members.Add(New IntelliPromptMemberListItem("param", imageIndex, "Describes one of the parameters for the method.", "param name=""", """/>"))
                        members.Add(New IntelliPromptMemberListItem("paramref", imageIndex, "Indicates that a word is a parameter.", "paramref name=""", """/>"))
                        members.Add(New IntelliPromptMemberListItem("permission", imageIndex, "Documents the access of a member.", "permission cref=""", """"))
                        members.Add(New IntelliPromptMemberListItem("remarks", imageIndex, "Specifies overview information about a class or other type."))
                        members.Add(New IntelliPromptMemberListItem("returns", imageIndex, "Describes the return value for a method declaration."))
                        members.Add(New IntelliPromptMemberListItem("see", imageIndex, "Specifies a link from within text.", "see cref=""", """/>"))
                        members.Add(New IntelliPromptMemberListItem("seealso", imageIndex, "Specifies the text that you might want to appear in a See Also section.", "seealso cref=""", """/>"))
                        members.Add(New IntelliPromptMemberListItem("summary", imageIndex, "Describes a member for a type."))
                        members.Add(New IntelliPromptMemberListItem("value", imageIndex, "Describes the value for a property declaration."))
                        ' The list has just been filled with twenty fixed items, so it is always
                        ' shown here.
                        If members.Count > 0 Then members.Show()
                End Select
            End If

        Catch ex As Exception

            ' catch errors here
            Console.WriteLine("{0}: {1}", "Trigger Error", ex.Message)
        End Try

    End Sub

#End Region

End Class
