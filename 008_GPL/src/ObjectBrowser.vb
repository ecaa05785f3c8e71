' This control fills a tree view from a list of Keyword entries and shows the details and help
' link of whichever node is selected. GPLActivate must be called first: it stores the image list,
' the keyword list and the application path, then builds the tree. InitTreeview nests each keyword
' under the node that GetReferenceTo finds for its MemberOf value and filters keywords by the
' current display mode, which the three menu handlers change before rebuilding. Selecting a node
' copies its keyword's fields into the labels and puts its help link in the link label's Tag,
' which OpenLink later reads to open the help file.
Option Compare Binary
Option Explicit On

Imports GDSCommon

Public Class ObjectBrowser

    ''' <summary>
    ''' The image list and keyword list are set before initControl runs, because the tree build
    ''' reads the keyword list and the node ImageIndex values refer to the image list.
    ''' </summary>
    Public Sub GPLActivate(ByVal il As ImageList, ByVal GPLClassArray As ArrayList, ByVal AppDirectory As String)
        Me.tvObjects.ImageList = il
        GPLClassObjects = GPLClassArray
        GPLModule.AppPath = AppDirectory
        initControl()
    End Sub

    Public Sub GPLOpenHelp()
        'display master help file.
        Dim MyHelpFile As String = "root\welcome.htm"
        Dim oprNav As HelpNavigator = HelpNavigator.Topic
        Dim myForm As Form = HelpOwner()
        Help.ShowHelp(myForm, GDSHelpFile, oprNav, MyHelpFile)

    End Sub

    Private helpOwnerForm As Form

    ''' <summary>
    ''' Reuses one hidden Form as the owner of the help window and creates a new one only when none
    ''' exists yet or the previous one has been disposed.
    ''' </summary>
    Private Function HelpOwner() As Form
        If helpOwnerForm Is Nothing OrElse helpOwnerForm.IsDisposed Then helpOwnerForm = New Form
        Return helpOwnerForm
    End Function

    ''' <summary>
    ''' Searches only the top-level nodes, comparing text without regard to case. An empty
    ''' PropertyName collapses the tree and then selects and expands the object node. Otherwise each
    ''' child's text is split at '=', space or '(' and its first piece is compared, so "Width = 10"
    ''' and "Move(x, y)" are matched as "Width" and "Move". When nothing matches, the selection is
    ''' left unchanged.
    ''' </summary>
    Public Sub GPLShowObject(ByVal ObjectName As String, ByVal PropertyName As String)
        Dim n As TreeNode
        Dim n2 As TreeNode
        Dim strProp() As String
        For Each n In Me.tvObjects.Nodes
            If n.Text.ToLower = ObjectName.ToLower Then
                If PropertyName.Length = 0 Then
                    Me.tvObjects.CollapseAll()
                    Me.tvObjects.SelectedNode = n
                    n.Expand()
                    n.EnsureVisible()
                    Exit Sub
                End If

                For Each n2 In n.Nodes
                    strProp = n2.Text.Split(New Char() {"="c, " "c, "("c})
                    If strProp.Length > 0 Then
                        If strProp(0).ToLower = PropertyName.ToLower Then
                            Me.tvObjects.SelectedNode = n2
                            n2.EnsureVisible()
                            Exit Sub

                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub GPLDeactivate()

    End Sub
    Private Sub initControl()
        Me.lblDescription.Text = ""
        Me.lblDisplay.Text = ""
        Me.lblMember.Text = ""
        InitTreeview()

    End Sub
    Private Sub InitTreeview()
        Me.tvObjects.Nodes.Clear()

        Dim parentNode As TreeNode

        Try
            Me.tbObjects.Visible = isUserObjects
            For Each k As Keyword In GplClassObjects
                ' Keywords whose Hidden value is 2 are skipped in every display mode.
                If k.Hidden = 2 Then Continue For
                Select Case tvDisplaymode
                    Case displayMode.ALL
                        Dim newNode As New System.Windows.Forms.TreeNode
                        newNode.ImageIndex = k.ImageIndex
                        newNode.SelectedImageIndex = k.ImageIndex
                        newNode.Text = k.Display
                        newNode.Tag = k.Output
                        ' Only nodes added earlier can be found, so a parent keyword must come
                        ' before its members in the list. A keyword whose parent is not found goes
                        ' to the root only if its Output is non-empty, and is dropped otherwise.
                        parentNode = GetReferenceTo(k.MemberOf, Me.tvObjects.Nodes)
                        If Not parentNode Is Nothing Then
                            parentNode.Nodes.Add(newNode)
                        Else
                            If k.Output.Length > 0 Then
                                Me.tvObjects.Nodes.Add(newNode)
                            End If
                        End If
                    Case displayMode.GPL
                        ' GPL mode drops user keywords, USER mode keeps only them, and ALL keeps
                        ' both.
                        If k.isUser Then Continue For
                        Dim newNode As New System.Windows.Forms.TreeNode
                        newNode.ImageIndex = k.ImageIndex
                        newNode.SelectedImageIndex = k.ImageIndex
                        newNode.Text = k.Display
                        newNode.Tag = k.Output
                        parentNode = GetReferenceTo(k.MemberOf, Me.tvObjects.Nodes)
                        If Not parentNode Is Nothing Then
                            parentNode.Nodes.Add(newNode)
                        Else
                            If k.Output.Length > 0 Then
                                Me.tvObjects.Nodes.Add(newNode)
                            End If
                        End If
                    Case displayMode.USER
                        If k.isUser Then
                            Dim newNode As New System.Windows.Forms.TreeNode
                            newNode.ImageIndex = k.ImageIndex
                            newNode.SelectedImageIndex = k.ImageIndex
                            newNode.Text = k.Display
                            newNode.Tag = k.Output
                            parentNode = GetReferenceTo(k.MemberOf, Me.tvObjects.Nodes)
                            If Not parentNode Is Nothing Then
                                parentNode.Nodes.Add(newNode)
                            Else
                                If k.Output.Length > 0 Then
                                    Me.tvObjects.Nodes.Add(newNode)
                                End If
                            End If
                        End If
                End Select
            Next
        Catch ex As Exception
            ' The nodes were cleared before the loop, so after an exception the tree holds only
            ' the nodes added before the failure.
            MessageBox.Show(ex.Message, "Error Initializing TreeView", MessageBoxButtons.OK)
            Exit Sub
        End Try


    End Sub
    ''' <summary>
    ''' This is a depth-first search. A node matches only when both its Tag (the keyword's Output)
    ''' and its FullPath equal NodeName, ignoring case. For a child node, FullPath joins the parent
    ''' texts with the tree's PathSeparator; with the default separator, a child "Left" under "Form"
    ''' has the FullPath "Form\Left".
    ''' </summary>
    Private Function GetReferenceTo(ByVal NodeName As String, ByRef Nodes As TreeNodeCollection) As TreeNode
        For Each n As TreeNode In Nodes
            If n.Tag.ToLower = NodeName.ToLower And n.FullPath.ToLower = NodeName.ToLower Then Return n
            If n.Nodes.Count > 0 Then
                n = GetReferenceTo(NodeName, n.Nodes)
                If Not n Is Nothing Then Return n
            End If
        Next

        Return Nothing
    End Function

    Private Sub lblLinkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLinkHelp.LinkClicked
        OpenLink()
    End Sub

    Private Sub OpenLink()

        Dim notFound As Boolean = False
        Dim MyHelpFile As String
        ' When the selection had no keyword match, the Tag is Nothing, so the welcome page opens
        ' and a warning is shown after the help window.
        If Me.lblLinkHelp.Tag Is Nothing Then
            MyHelpFile = "root\welcome.htm"
            notFound = True
        Else
            MyHelpFile = CType(Me.lblLinkHelp.Tag, String)
        End If


        Dim oprNav As HelpNavigator = HelpNavigator.Topic
        Dim myForm As Form = HelpOwner()
        Help.ShowHelp(myForm, GDSHelpFile, oprNav, MyHelpFile)

        If notFound Then MessageBox.Show("Direct help for this item does not exist.  However, you may search through the help system for similar matches.", "No Help Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)

    End Sub

    Private Sub tvObjects_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvObjects.AfterSelect
        ' Finds the keyword for the selected node by its Display text. For a root node, the first
        ' keyword with that Display is taken whatever its MemberOf; for a child node, the parent
        ' node's text must also equal MemberOf, ignoring case.
        Dim selectedText As String = e.Node.Text
        Dim parent As String = ""
        If Not e.Node.Parent Is Nothing Then
            parent = e.Node.Parent.Text
        End If

        If parent Is Nothing Then parent = ""
        Dim k As Keyword = Nothing
        Dim match As Boolean = False
        For Each k In GplClassObjects
            If parent.Length = 0 Then
                If k.Display.ToLower <> selectedText.ToLower Then Continue For
                match = True
                Exit For
            End If

            If parent.ToLower = k.MemberOf.ToLower AndAlso _
                    k.Display.ToLower = selectedText.ToLower Then
                match = True
                Exit For
            End If
        Next

        If match = True Then
            Me.lblDescription.Text = "Description: " & k.Description
            Me.lblDisplay.Text = k.Display
            Me.lblMember.Text = "Member Of: " & k.MemberOf
            Me.lblLinkHelp.Tag = k.HelpLink

        Else
            Me.lblDescription.Text = ""
            Me.lblMember.Text = ""
            Me.lblDisplay.Text = ""
            Me.lblLinkHelp.Tag = Nothing
        End If
    End Sub


    Private Sub tvObjects_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tvObjects.DoubleClick
        If tvObjects.SelectedNode Is Nothing Then Exit Sub
        ' Double-clicking a root node does nothing; only child nodes open their help link.
        If tvObjects.SelectedNode.Parent Is Nothing Then Exit Sub
        OpenLink()
    End Sub

    Private Sub MenuDisplayAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDisplayAll.Click
        ' Each menu handler sets the mode and then rebuilds the whole tree from the keyword list,
        ' which also drops the current selection.
        tvDisplaymode = GPL.displayMode.ALL
        InitTreeview()

    End Sub

    Private Sub MenuDisplayGPL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDisplayGPL.Click
        tvDisplaymode = GPL.displayMode.GPL
        InitTreeview()
    End Sub

    Private Sub menuDisplayUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDisplayUser.Click
        tvDisplaymode = GPL.displayMode.USER
        InitTreeview()
    End Sub
End Class
