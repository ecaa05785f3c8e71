Imports System.IO
Imports GPL
Imports Xunit

''' <summary>
''' The keyword browser (GPL.ObjectBrowser) with the keyword list that GPL.KeywordBrowser reads.
''' </summary>
Public Class GplTests

    ''' <summary>
    ''' Returns the texts of the top-level tree nodes only, in display order.
    ''' </summary>
    Private Shared Function Roots(ByVal ob As ObjectBrowser) As String()
        Return ob.tvObjects.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    <Fact>
    Public Sub ShippedKeywords_ShowAndSelect()
        ' The parameterless constructor reads the keyword list shipped with the program.
        Dim list As ArrayList = New KeywordBrowser().GetKeywordList()
        Assert.True(list.Count > 0)
        Using f As New Form, ob As New ObjectBrowser
            f.Controls.Add(ob)
            f.Show()
            ob.GPLActivate(New ImageList, list, AppContext.BaseDirectory)
            Assert.Equal(New String() {"Location", "Math", "Profile"}, Roots(ob))
            ' With the shipped list the display-mode toolbar stays hidden; with the user list
            ' below it is visible.
            Assert.False(ob.tbObjects.Visible)

            ' A member is found by the name before its arguments, and its details are shown.
            ob.GPLShowObject("math", "SIN")
            Assert.Equal("Sin(expression) As Double", ob.tvObjects.SelectedNode.Text)
            Assert.Equal("Sin(expression) As Double", ob.lblDisplay.Text)
            Assert.Equal("Member Of: Math", ob.lblMember.Text)
            ' Sin has no help path, so the help link has no Tag.
            Assert.Null(ob.lblLinkHelp.Tag)
            ' An object name that is not in the tree leaves the selection as it was.
            ob.GPLShowObject("Nothing", "")
            Assert.Equal("Sin(expression) As Double", ob.tvObjects.SelectedNode.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DisplayMode_AllGplUser()
        Dim file As String = Path.GetTempFileName()
        ' Fields are tab-separated. Lines marked with a leading apostrophe are skipped, so 6 lines
        ' give 5 keywords. The seventh field marks a keyword as hidden (2), and the eighth marks
        ' it as a user keyword (1).
        IO.File.WriteAllLines(file, {"' test list",
            "Math" & vbTab & vbTab & "Math" & vbTab & "Math" & vbTab & "d" & vbTab & "h\math.htm" & vbTab & "0" & vbTab & "0" & vbTab & "0",
            "Mine" & vbTab & vbTab & "Mine" & vbTab & "Mine" & vbTab & "d" & vbTab & vbTab & "0" & vbTab & "1" & vbTab & "0",
            "Mine.Go" & vbTab & "Mine" & vbTab & "Go" & vbTab & "Go()" & vbTab & "d" & vbTab & vbTab & "0" & vbTab & "1" & vbTab & "1",
            "Secret" & vbTab & vbTab & "Secret" & vbTab & "Secret" & vbTab & "d" & vbTab & vbTab & "2" & vbTab & "0" & vbTab & "0",
            "Orphan" & vbTab & "None" & vbTab & vbTab & "Orphan" & vbTab & "d" & vbTab & vbTab & "0" & vbTab & "0" & vbTab & "0"})
        Dim list As ArrayList = New KeywordBrowser(file).GetKeywordList()
        ' The list is already in memory, so the file can be removed before the browser uses it.
        IO.File.Delete(file)
        Assert.Equal(5, list.Count)
        Using f As New Form, ob As New ObjectBrowser
            f.Controls.Add(ob)
            f.Show()
            ob.GPLActivate(New ImageList, list, AppContext.BaseDirectory)
            ' Hidden 2 never shows; a keyword without parent or output is dropped.
            Assert.Equal(New String() {"Math", "Mine"}, Roots(ob))
            Assert.True(ob.tbObjects.Visible)
            ob.menuDisplayUser.PerformClick()
            ' User mode shows only the keyword with 1 in the eighth field, with Go as its single
            ' child.
            Assert.Equal(New String() {"Mine"}, Roots(ob))
            Assert.Equal(1, ob.tvObjects.Nodes(0).Nodes.Count)
            ob.MenuDisplayGPL.PerformClick()
            Assert.Equal(New String() {"Math"}, Roots(ob))
            ob.tvObjects.SelectedNode = ob.tvObjects.Nodes(0)
            ' The help path from the sixth field is kept in the link's Tag.
            Assert.Equal("h\math.htm", ob.lblLinkHelp.Tag)
            ob.MenuDisplayAll.PerformClick()
            ' All mode brings back both visible roots.
            Assert.Equal(2, ob.tvObjects.Nodes.Count)
        End Using
    End Sub

End Class
