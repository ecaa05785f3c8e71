Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The editor's object editor (.gpo files) and Jog To window against a fake controller.
''' </summary>
<Collection("PEdit")>
Public Class PEditObjectTests

    ''' <summary>
    ''' Sample holds a Location declaration, a String array Names(1) filled in a StringVariable
    ''' block, and an IntegerVariable block for Count that has no Public declaration. Every editor
    ''' test loads it under the key "arm". The round-trip test expects "Public Count As Integer" in
    ''' the regenerated text, so the editor derives that declaration from the IntegerVariable block.
    ''' </summary>
    Private Const Sample As String =
        "Module arm" & vbCrLf & "  Public Pick As Location" & vbCrLf & "  Public Names(1) As String" & vbCrLf & "  Public Init" & vbCrLf &
        "    '<StringVariable>Names,1" & vbCrLf & "    Names(0) = ""left""" & vbCrLf & "    Names(1) = ""right""" & vbCrLf & "    '</StringVariable>" & vbCrLf &
        "    '<IntegerVariable>Count" & vbCrLf & "    Count = 7" & vbCrLf & "    '</IntegerVariable>" & vbCrLf

    ''' <summary>The editor's controller connection (module Globals, within the program).</summary>
    Private Shared ReadOnly Comm As TcpGplEdit.Communications =
        GetType(PEdit.pEdit).Assembly.GetType("PEdit.Globals").GetProperty("GPLCOMM").GetValue(Nothing)

    ''' <summary>The generated text without its timestamp line.</summary>
    Private Shared Function Body(ByVal text As String) As String
        ' Splitting on LF alone leaves each line's trailing CR in place, so rejoining with LF
        ' restores the original line ends. Only the lines that begin with 'Created: are dropped.
        ' StartsWith checks position zero, so an indented 'Created: line is kept.
        Return String.Join(vbLf, text.Split(CChar(vbLf)).Where(Function(l) Not l.StartsWith("'Created:")))
    End Function

    ''' <summary>Text read into the object editor and written out again comes back unchanged.</summary>
    <Fact>
    Public Sub ObjectTextDecodesAndEncodesBackUnchanged()
        ' No form hosts the editor here, because only its indexer is used: setting edit("arm")
        ' decodes the text and reading it encodes it again.
        Using edit As New PEdit.GplMotionObjectEdit
            edit("arm") = Sample
            Dim first As String = edit("arm")
            ' The array element line and the derived Count declaration show that both variable
            ' blocks were decoded before the first encoding.
            Assert.Contains("Names(1) = ""right""", first)
            Assert.Contains("Public Count As Integer", first)
            ' The second pass feeds the generated text back in. The comparison goes through Body,
            ' so only the timestamp line may differ between the two encodings.
            edit("arm") = first
            Assert.Equal(Body(first), Body(edit("arm")))
        End Using
    End Sub

    ''' <summary>Set Memory writes the selected variable element into the controller's global.</summary>
    <Fact>
    Public Sub SetMemorySendsTheSelectedVariableAsAGlobal()
        ' The editor asks for the number of robots (data ID 111): one.
        Using fake As New FakeController(Function(l) If(l.StartsWith("Set Global"), Nothing,
                                             FakeController.Reply(If(l.StartsWith("PD "), l.Substring(3) & ",""Robots""=1", "0"))))
            ' Comm is the editor's own shared connection, read by reflection from PEdit.Globals,
            ' so the editor's code talks to this FakeController. Set Global lines get no reply. A
            ' "PD " request is answered with its own arguments followed by ,"Robots"=1, and every
            ' other line gets "0".
            Assert.True(Comm.Connect("127.0.0.1", fake.Port))
            Try
                ' Like every test here that clicks tree nodes or buttons, this one hosts the
                ' editor on a shown form before loading the text.
                Using form As New Form, edit As New PEdit.GplMotionObjectEdit
                    form.Controls.Add(edit)
                    form.Show()
                    edit("arm") = Sample
                    ' "Names(1)" is the second array element, whose value in Sample is "right".
                    ClickNode(edit, "Names(1)")
                    ' Passing True makes Controls.Find search nested children. Single fails the
                    ' test if the button is missing or its name occurs twice.
                    edit.Controls.Find("btnSetMemory", True).OfType(Of Button)().Single().PerformClick()
                    ' Received is read under SyncLock on the list itself, as in every test that
                    ' inspects it.
                    SyncLock fake.Received
                        ' Assert.Contains on a list looks for an element equal to the whole
                        ' string. The command must therefore arrive as exactly "Set Global
                        ' Names(1) ", with its trailing space, and the value as a separate line:
                        ' "right" followed by Chr(26).
                        Assert.Contains("Set Global Names(1) ", fake.Received)
                        Assert.Contains("right" & Chr(26), fake.Received)
                    End SyncLock
                End Using
            Finally
                ' The shared connection is dropped even when an assertion throws, so the next test
                ' in the non-parallel "PEdit" collection starts unconnected.
                Comm.DisConnect()
            End Try
        End Using
    End Sub

    ''' <summary>The editor on a form, with the user's click on the named node in its tree.</summary>
    Private Shared Function ClickNode(ByVal edit As PEdit.GplMotionObjectEdit, ByVal text As String) As TreeView
        ' Every node is expanded before the search. AllNodes recurses, so the match may lie at any
        ' depth. First throws when no node's text equals the given text exactly.
        Dim tree As TreeView = edit.Controls.Find("tvObjects", True).OfType(Of TreeView)().Single()
        tree.ExpandAll()
        tree.SelectedNode = AllNodes(tree.Nodes).First(Function(n) n.Text = text)
        ' Control.OnClick is protected, so it is invoked by reflection to raise the tree's Click
        ' after SelectedNode is set. Whatever handles that Click sees the node just selected.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {EventArgs.Empty})
        Return tree
    End Function

    ''' <summary>A deleted variable, once the user answers OK, leaves the tree and the text.</summary>
    <Fact>
    Public Sub DeletingAVariableTakesItOutOfTheTreeAndTheText()
        Using form As New Form, edit As New PEdit.GplMotionObjectEdit
            form.Controls.Add(edit)
            form.Show()
            edit("arm") = Sample
            Dim tree As TreeView = ClickNode(edit, "Count")
            ' The answering timer starts before PerformClick, because a modal confirmation keeps
            ' PerformClick from returning until it closes. It is stopped right after so it cannot
            ' answer a later dialog.
            Dim ok As Timer = AnswerDialogs(DialogResult.OK)
            edit.Controls.Find("btnRemove", True).OfType(Of Button)().Single().PerformClick()
            ok.Stop()
            ' The tree and the encoded text are checked separately. "Count" must be absent as a
            ' substring of the whole text, which covers both its declaration and its assignment.
            Assert.DoesNotContain(AllNodes(tree.Nodes), Function(n) n.Text = "Count")
            Assert.DoesNotContain("Count", edit("arm"))
        End Using
    End Sub

    ''' <summary>A selected variable's value stands in the property grid, under its category.</summary>
    <Fact>
    Public Sub TheVariablesValueStandsInThePropertyGrid()
        Using form As New Form, edit As New PEdit.GplMotionObjectEdit
            form.Controls.Add(edit)
            form.Show()
            edit("arm") = Sample
            ClickNode(edit, "Count")
            Dim grid As PropertyGrid = edit.Controls.Find("PropertyGrid1", True).OfType(Of PropertyGrid)().Single()
            ' The loop climbs from the selected row to the grid's root. The next line takes the
            ' root's grandchildren, which are the property rows under each category, so "Value" is
            ' found whatever its category. Single fails if two categories each hold a Value row.
            Dim root As GridItem = grid.SelectedGridItem
            While root.Parent IsNot Nothing : root = root.Parent : End While
            Dim items As IEnumerable(Of GridItem) = root.GridItems.Cast(Of GridItem)().SelectMany(Function(c) c.GridItems.Cast(Of GridItem)())
            ' "7" is the value assigned to Count in Sample's IntegerVariable block.
            Assert.Equal("7", items.Single(Function(i) i.Label = "Value").Value)
        End Using
    End Sub

    ''' <summary>
    ''' AllNodes yields nodes depth-first in pre-order: each node, then all of its descendants. An
    ''' empty collection yields nothing.
    ''' </summary>
    Private Shared Function AllNodes(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    ''' <summary>
    ''' Jog To hands the helper program its start point and destination through its globals, and
    ''' the helper program it loads ships beside the editor as a project.
    ''' </summary>
    <Fact>
    Public Sub JogToStartsTheHelperProgramThroughItsGlobals()
        ' The helper project must be copied beside the test binaries under Gde_jogto. ReadAllText
        ' throws if the file is missing, which fails the test before any connection is made.
        Dim proj As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Gde_jogto", "Project.gpr")
        Assert.Contains("ProjectSource=""Gde_jogto.gpl""", IO.File.ReadAllText(proj))
        ' Set Global lines go unanswered, and every other line gets "0".
        Using fake As New FakeController(Function(l) If(l.StartsWith("Set Global"), Nothing, FakeController.Reply("0")))
            Assert.True(Comm.Connect("127.0.0.1", fake.Port))
            Try
                Using dlg As New PEdit.dlgJogTo
                    ' Only LocationName and X are set, so the other coordinates keep their
                    ' defaults.
                    Dim loc As New PEdit.GplMotionObjectEdit.MotionLocationDefinition With {.LocationName = "Pick", .X = 12.5}
                    dlg.GplActivate(loc, 1)
                    SyncLock fake.Received
                        ' SkipWhile finds the first "Set Global JtLoc.x" line, and Take(2) pairs
                        ' it with the very next line. The value must follow directly, written as
                        ' 12.5 with a point and ended by Chr(26).
                        Assert.Equal(New String() {"Set Global JtLoc.x Gde_jogto", "12.5" & Chr(26)},
                                     fake.Received.SkipWhile(Function(l) Not l.StartsWith("Set Global JtLoc.x")).Take(2))
                        ' For JtCmd and SetBack only presence is checked, not their order relative
                        ' to the coordinates.
                        Assert.Contains("Set Global JtCmd Gde_jogto", fake.Received)
                        Assert.Contains("SetBack" & Chr(26), fake.Received)
                    End SyncLock
                End Using
            Finally
                Comm.DisConnect()
            End Try
        End Using
    End Sub

    ''' <summary>On a system that writes "," as its decimal point, coordinates keep "." in the text, so
    ''' each call keeps its six arguments.</summary>
    <Fact>
    Public Sub FractionsKeepTheirPointUnderACommaCulture()
        ' The thread's culture is saved and restored in Finally; otherwise de-DE would carry over
        ' into later tests on the same thread.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE, 10.5 formats as "10,5", which would add a comma inside the XYZ argument
        ' list.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Using edit As New PEdit.GplMotionObjectEdit
                edit("arm") = "Module arm" & vbCrLf &
                    "    '<MotionFrame>Tray" & vbCrLf & "    Tray.Loc.XYZ(10.5,0,0,0,0,0)" & vbCrLf & "    '</MotionFrame>" & vbCrLf &
                    "    '<MotionLocation>Pick" & vbCrLf & "    Pick.XYZ(1.5,2.25,3,0,90.5,0)" & vbCrLf & "    Pick.ZClearance = 0.5" & vbCrLf & "    '</MotionLocation>" & vbCrLf
                ' Reading the indexer encodes the text. The checks cover a frame's Loc.XYZ, a
                ' location's XYZ with fractions in several positions, and a scalar assignment. The
                ' vbCrLf after "0.5" ensures the value ends the line.
                Dim text As String = edit("arm")
                Assert.Contains("Tray.Loc.XYZ(10.5,0,0,0,0,0)", text)
                Assert.Contains("Pick.XYZ(1.5,2.25,3,0,90.5,0)", text)
                Assert.Contains("Pick.ZClearance = 0.5" & vbCrLf, text)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>A controller that reports no robots leaves the jog panel's robot list empty.</summary>
    <Fact>
    Public Sub JogPanelStandsWithNoRobots()
        ' Every line is answered here, Set Global included. A "PD " request gets its arguments
        ' echoed with ,"Value"=0.
        Using fake As New FakeController(Function(l) FakeController.Reply(If(l.StartsWith("PD "), l.Substring(3) & ",""Value""=0", "0")))
            Assert.True(Comm.Connect("127.0.0.1", fake.Port))
            Try
                Using jog As New PEdit.JogControl
                    ' The control is handed the shared connection before GplDeActivate, and the
                    ' robot combo box must then hold no items.
                    jog.GplInitComm(Comm)
                    jog.GplDeActivate()
                    Assert.Empty(jog.Controls.Find("cbRobotSelect", True).OfType(Of ComboBox)().Single().Items)
                End Using
            Finally
                Comm.DisConnect()
            End Try
        End Using
    End Sub

    ''' <summary>Jog To stands a position reply of fewer than six values, and a pointer leaving Jog
    ''' Back when no location is set.</summary>
    <Fact>
    Public Sub JogToStandsAShortPositionAndNoLocation()
        ' A "PD " request is answered with a single value, 5.
        Using fake As New FakeController(Function(l) FakeController.Reply(If(l.StartsWith("PD "), l.Substring(3) & ",""Value""=5", "0")))
            Assert.True(Comm.Connect("127.0.0.1", fake.Port))
            Try
                Using jog As New PEdit.JogToControl
                    jog.GPlupdateCurrentPos()
                    ' X shows the single value with three decimals and a trailing space.
                    Assert.Equal("5.000 ", jog.Controls.Find("lblXpos", True).Single().Text)
                End Using
            Finally
                Comm.DisConnect()
            End Try
        End Using
        ' The second part needs no connection, so it runs after the first Using block has
        ' disconnected.
        Using jog As New PEdit.JogToControl
            jog.GplSetLocDest(Nothing, 1)
            ' OnMouseLeave is protected and is invoked by reflection on btnJogBack. With a Nothing
            ' location, the test expects an empty lblName and no exception.
            GetType(Control).GetMethod("OnMouseLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(jog.Controls.Find("btnJogBack", True).Single(), {EventArgs.Empty})
            Assert.Equal("", jog.Controls.Find("lblName", True).Single().Text)
        End Using
    End Sub

    ''' <summary>Teach Location and Jog To take the location's name under the caret, also where a ")"
    ''' closes the call around it.</summary>
    <Fact>
    Public Sub TeachLocationAndJogToTakeTheNameInsideACall()
        Using edit As New PEdit.GEdit
            ' GPL.xml is read from the source tree, four levels above the output folder, so that
            ' path must exist when the tests run.
            edit.SyntaxEditor1.Document.LoadLanguageFromXml(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "016_PEdit", "src", "GPL.xml"), 0)
            edit.SyntaxEditor1.Document.Text = "Move.Loc(Pick)" & vbCrLf
            ' Offset 9 falls just after "(" at the start of "Pick", and the ")" at offset 13
            ' closes the call.
            edit.SyntaxEditor1.SelectedView.Selection.StartOffset = 9
            Dim taught As String = Nothing
            AddHandler edit.GPLEditorTeachLoc, Sub(name As String, pos As Integer) taught = name
            ' EditorTeachLocation_Click is private, so it is invoked by reflection with a Nothing
            ' sender.
            GetType(PEdit.GEdit).GetMethod("EditorTeachLocation_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(edit, {Nothing, EventArgs.Empty})
            Assert.Equal("Pick", taught)
            Dim jogged As String = Nothing
            AddHandler edit.GPLEditorJogTo, Sub(name As String, pos As Integer) jogged = name
            ' Jog To goes through the public GplJogTo with the same caret and must raise
            ' GPLEditorJogTo with the same name.
            edit.GplJogTo()
            Assert.Equal("Pick", jogged)
        End Using
    End Sub

    ''' <summary>Set with a destination value that is not a number sends no part of the point, keeps
    ''' the point as it was and leaves the jog buttons off.</summary>
    <Fact>
    Public Sub JogToSetRefusesADestinationThatIsNotANumber()
        ' Set Global lines go unanswered, and every other line gets "0".
        Using fake As New FakeController(Function(l) If(l.StartsWith("Set Global"), Nothing, FakeController.Reply("0")))
            Assert.True(Comm.Connect("127.0.0.1", fake.Port))
            Try
                Using form As New Form, jog As New PEdit.JogToControl
                    form.Controls.Add(jog)
                    form.Show()
                    ' The lines sent while the destination is set are cleared, so the later check
                    ' sees only what Set sends.
                    jog.GplSetLocDest(New PEdit.GplMotionObjectEdit.MotionLocationDefinition With {.LocationName = "Pick", .X = 1}, 1)
                    SyncLock fake.Received
                        fake.Received.Clear()
                    End SyncLock
                    ' X holds a valid number and only Y does not, so the check shows that the
                    ' refusal covers the whole point, not just Y.
                    jog.Controls.Find("txtDestX", True).Single().Text = "2"
                    jog.Controls.Find("txtDestY", True).Single().Text = "abc"
                    Dim ok As Timer = AnswerDialogs(DialogResult.OK)
                    jog.Controls.Find("btnSet", True).OfType(Of Button)().Single().PerformClick()
                    ok.Stop()
                    SyncLock fake.Received
                        Assert.DoesNotContain(fake.Received, Function(l) l.StartsWith("Set Global JtLoc"))
                    End SyncLock
                    ' X stays 1.0F (a Single) although txtDestX reads "2", so no coordinate was
                    ' taken from the boxes.
                    Assert.Equal(1.0F, jog.GplLocDest.X)
                    Assert.False(jog.Controls.Find("btnHoldToJog", True).Single().Enabled)
                End Using
            Finally
                Comm.DisConnect()
            End Try
        End Using
    End Sub

    ''' <summary>The array prompt does not accept an array whose depth box was cleared, and Cancel in
    ''' Change Array Depth leaves the array as it was.</summary>
    <Fact>
    Public Sub AClearedArrayDepthIsNotAcceptedAndCancelKeepsTheArray()
        ' ShowDialog runs a modal loop, and the WinForms Timer ticks on the same UI thread inside
        ' it. The first tick clicks OK with the depth box empty, and the second sets Cancel.
        ' ShowDialog returns Cancel only if the OK click left the dialog open.
        Using dlg As New PEdit.dlgPromptArray
            dlg.GplAskUser = "Tray"
            dlg.GplIsArray = True
            dlg.Controls.Find("txtArrayDepth", True).Single().Text = ""
            Dim ticks As Integer = 0
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   ticks += 1
                                   If ticks = 1 Then
                                       dlg.Controls.Find("btnOK", True).OfType(Of Button)().Single().PerformClick()
                                   Else
                                       dlg.DialogResult = DialogResult.Cancel
                                   End If
                               End Sub
            t.Start()
            Assert.Equal(DialogResult.Cancel, dlg.ShowDialog())
            t.Stop()
        End Using
        Using form As New Form, edit As New PEdit.GplMotionObjectEdit
            form.Controls.Add(edit)
            form.Show()
            edit("arm") = Sample
            ClickNode(edit, "Names(1)")
            ' Every dlgPromptArray the menu item opens has its depth box cleared and is then
            ' cancelled.
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   ' ToArray takes a snapshot, so the loop never enumerates
                                   ' OpenForms while closing forms may change it.
                                   For Each f As PEdit.dlgPromptArray In Application.OpenForms.OfType(Of PEdit.dlgPromptArray)().ToArray()
                                       f.Controls.Find("txtArrayDepth", True).Single().Text = ""
                                       f.DialogResult = DialogResult.Cancel
                                   Next
                               End Sub
            t.Start()
            ' ArrayDepthMenuItem_Click is private and is invoked by reflection. Its prompt is
            ' answered by the timer above.
            GetType(PEdit.GplMotionObjectEdit).GetMethod("ArrayDepthMenuItem_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(edit, {Nothing, EventArgs.Empty})
            t.Stop()
            ' The array declaration must keep its bound of 1 after the cancelled change.
            Assert.Contains("Public Names(1) As String", edit("arm"))
        End Using
    End Sub

End Class
