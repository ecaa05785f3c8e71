Imports System.IO
Imports System.Reflection
Imports Pproject
Imports Xunit

''' <summary>
''' The project manager (Pproject.PreciseProject) as the editor starts it, on a PC project folder
''' and against an FTP server (pyftpdlib) on loopback that serves the controller's flash.
''' </summary>
Public Class PprojectTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "pproj" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The trailing "/" matters because paths are built by joining strings (for example folder
    ''' &amp; "Project.gpr"). The PC root's label also shows the path with this slash.
    ''' </summary>
    Private ReadOnly pc As String = Path.Combine(root, "pc") & "/"
    Private ReadOnly form As New Form
    Private ReadOnly pp As PreciseProject
    ''' <summary>
    ''' Set only by the tests that start an FTP server, which is why Dispose checks it for Nothing.
    ''' </summary>
    Private server As Process

    ''' <summary>
    ''' The file has a free first line, then ProjectBegin … ProjectEnd with CRLF endings.
    ''' ProjectLibrary is read as ProjectReference. The copy test expects the copied file to equal
    ''' this constant exactly.
    ''' </summary>
    Private Const Gpr As String = "'1/1/2026" & vbCrLf & "ProjectBegin" & vbCrLf & "ProjectName=""Demo""" & vbCrLf &
        "ProjectStart=""Main""" & vbCrLf & "ProjectLibrary=""Lib1""" & vbCrLf & "ProjectSource=""Main.gpl""" & vbCrLf &
        "ProjectSource=""GModule.gpo""" & vbCrLf & "ProjectEnd" & vbCrLf

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(pc, "Demo"))
        ' The server is rooted at "ftp", so a copy to the flash lands under ftp/flash/projects.
        Directory.CreateDirectory(Path.Combine(root, "ftp", "flash", "projects"))
        File.WriteAllText(Path.Combine(pc, "Demo", "Project.gpr"), Gpr)
        ' Main.gpl ends in CRLF. Edit hands the text over without that final CRLF, while the copy
        ' to the flash keeps it.
        File.WriteAllText(Path.Combine(pc, "Demo", "Main.gpl"), "Module GPL" & vbCrLf & "End Module" & vbCrLf)
        File.WriteAllText(Path.Combine(pc, "Demo", "GModule.gpo"), "'objects" & vbCrLf)
        ' The module's connection state outlives a control; each test starts offline.
        isConnected = False
        ' ftp is module-level state like isConnected, so it is cleared before the control is
        ' created for this test.
        ftp = Nothing
        pp = New PreciseProject
        form.Controls.Add(pp)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' The process is killed without waiting. Any error from deleting the folder is swallowed,
        ' so cleanup never fails a test.
        If server IsNot Nothing Then server.Kill()
        Try
            Directory.Delete(root, True)
        Catch
        End Try
    End Sub

    Private Function Tree() As TreeView
        Return pp.tvProjects
    End Function

    ''' <summary>
    ''' Searches only the given level, not children of children. It returns the first node whose
    ''' text matches, or Nothing.
    ''' </summary>
    Private Function Find(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub ProjectFile_ReadWriteRoundTrip()
        Dim folder As String = Path.Combine(pc, "Demo") & "/"
        ' GetComponentList reads Project.gpr in the folder and, as a side effect, fills the
        ' module's ProjectDefinition, which the next asserts read.
        Assert.Equal(New String() {"Main.gpl", "GModule.gpo"}, GetComponentList(Resource.PFileLocal, folder))
        Assert.Equal("Demo", ProjectDefinition.ProjectName)
        Assert.Equal("Main", ProjectDefinition.ProjectStart)
        Assert.Equal(New String() {"Lib1"}, ProjectDefinition.ProjectReference)

        ' Written back and read again, the definition is the same and the file does not grow.
        ProjectDefinition.ProjectSource = New String() {"Main.gpl", Nothing, "GModule.gpo", "Extra.gpl"}
        ' The Nothing entry is dropped on the way out: the re-read list has three names, not four.
        ' The first line and the ProjectEnd line are written back as well.
        PutFile(Resource.PFileLocal, folder, "Project.gpr", EncodeProjectStream(ProjectDefinition), False)
        Dim written As String = File.ReadAllText(folder & "Project.gpr")
        Assert.Equal(New String() {"Main.gpl", "GModule.gpo", "Extra.gpl"}, GetComponentList(Resource.PFileLocal, folder))
        Assert.Equal("Lib1", ProjectDefinition.ProjectReference(0))
        PutFile(Resource.PFileLocal, folder, "Project.gpr", EncodeProjectStream(ProjectDefinition), False)
        ' A second write of the same definition gives a file of the same length, so nothing is
        ' appended or duplicated.
        Assert.Equal(written.Length, File.ReadAllText(folder & "Project.gpr").Length)
        Assert.EndsWith("ProjectEnd" & vbCrLf, written)
        Assert.StartsWith("'1/1/2026" & vbCrLf, written)

        ' Reading starts at the second line and stops at ProjectEnd; without ProjectBegin nothing is read.
        Dim def As New ProjectDef
        ' Trace: X.gpl, the first line, is skipped. A.gpl is taken even though it comes before
        ' ProjectBegin. ProjectEnd stops the read, so B.gpl is never reached. ProjectBegin has to
        ' be present, but its position does not matter.
        DecodeProjectStream("ProjectSource=""X.gpl""" & vbLf & "ProjectSource=""A.gpl""" & vbLf & "ProjectBegin" & vbLf & "ProjectEnd" & vbLf & "ProjectSource=""B.gpl""", def)
        Assert.Equal(New String() {"A.gpl"}, def.ProjectSource)
        DecodeProjectStream("x" & vbLf & "ProjectSource=""A.gpl""", def)
        ' def is reused. A stream with no ProjectBegin gives a one-element array holding Nothing,
        ' not an empty array, and the earlier A.gpl is not kept.
        Assert.Equal(New String() {Nothing}, def.ProjectSource)
    End Sub

    <Fact>
    Public Sub BuildTreeView_PcFolder()
        Directory.CreateDirectory(Path.Combine(pc, "Other"))
        ' Other's project file names no sources, so expanding it later gives no children.
        File.WriteAllText(Path.Combine(pc, "Other", "Project.gpr"), "ProjectBegin" & vbCrLf & "ProjectEnd" & vbCrLf)
        ' Two PC folders, no FTP client and the connected flag False, so the tree is built
        ' offline.
        pp.GPLActivate(New String() {root & "/", pc}, New String(4) {}, "127.0.0.1", New TcpGplEdit.Communications, Nothing, False, True, "")
        ' Offline: one root per PC folder, no flash root, no memory panel; children come on expand.
        Assert.Equal(2, Tree.Nodes.Count)
        Dim pcRoot As TreeNode = Tree.Nodes(1)
        ' The label numbers folders from 0 by their place in the array, so the second folder, pc,
        ' is shown as "PC (1)".
        Assert.Equal("PC (1): " & pc, pcRoot.Text)
        Assert.Equal(Resource.PClocal, CType(pcRoot.Tag, Resource))
        Assert.False(pp.pnlMemory.Visible)
        ' The one child is the placeholder that expanding the root replaces.
        Assert.Equal(1, pcRoot.Nodes.Count)
        pcRoot.Expand()
        Assert.Equal(New String() {"Demo", "Other"}, pcRoot.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Dim demo As TreeNode = Find(pcRoot.Nodes, "Demo")
        Assert.Equal(Resource.PFileLocal, CType(demo.Tag, Resource))
        demo.Expand()
        ' Files are listed in name order, so GModule.gpo comes before Main.gpl, although
        ' Project.gpr names Main.gpl first.
        Assert.Equal(New String() {"GModule.gpo", "Main.gpl"}, demo.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.True(demo.Nodes.Cast(Of TreeNode).All(Function(n) CType(n.Tag, Resource) = Resource.CFileLocal))
        Dim other As TreeNode = Find(pcRoot.Nodes, "Other")
        other.Expand()
        Assert.Equal(0, other.Nodes.Count)

        ' Edit raises the file's text with the project's file list.
        Dim edited As String = Nothing
        Dim list() As String = Nothing
        AddHandler pp.PlFileEditRequest, Sub(f, d, o, dbg, pl, skip)
                                             edited = d
                                             list = pl
                                         End Sub
        Tree.SelectedNode = Find(demo.Nodes, "Main.gpl")
        pp.FileEdit.PerformClick()
        ' The edit text has lost Main.gpl's final CRLF.
        Assert.Equal("Module GPL" & vbCrLf & "End Module", edited)
        ' The list passed with the edit holds the project's two ProjectSource names.
        Assert.Equal(2, list.Length)
        ' Edit is offered for files only.
        Assert.True(pp.FileEdit.Enabled)
        Tree.SelectedNode = demo
        ' Selecting a project node disables Edit and leaves New enabled.
        Assert.False(pp.FileEdit.Enabled)
        Assert.True(pp.FileNewItem.Enabled)
    End Sub

    <Fact>
    Public Sub CopyProject_PcToFlashOverFtp()
        ' The doubled braces put a literal "{port}" into the arguments. userName and userPassword
        ' come from the Pproject module, so the server accepts the login the project manager
        ' makes. -w turns on write access, which the copy needs.
        Dim ftp As EnterpriseDT.Net.Ftp.FTPClient = FtpTestServer.Start(String.Format("-m pyftpdlib -i 127.0.0.1 -p {{port}} -w -d ""{0}"" -u {1} -P {2}",
            Path.Combine(root, "ftp"), userName, userPassword), server)
        ' Connected and given a client, the tree puts the flash root first, at index 0, and the PC
        ' root at index 1.
        pp.GPLActivate(New String() {pc}, New String(4) {}, "127.0.0.1", New TcpGplEdit.Communications, ftp, True, True, "")
        Dim flashRoot As TreeNode = Tree.Nodes(0)
        Assert.Equal(Resource.RemoteFlash, CType(flashRoot.Tag, Resource))
        Dim pcRoot As TreeNode = Tree.Nodes(1)
        ' The PC root is expanded so the Demo node exists before it is copied.
        pcRoot.Expand()

        ' The copy that a drop of the PC project on the flash root makes.
        pp.copyProject(Find(pcRoot.Nodes, "Demo"), flashRoot, -1)
        Dim copied As String = Path.Combine(root, "ftp", "flash", "projects", "Demo")
        Assert.Equal("Module GPL" & vbCrLf & "End Module" & vbCrLf, File.ReadAllText(Path.Combine(copied, "Main.gpl")))
        ' Project.gpr arrives unchanged, first line included.
        Assert.Equal(Gpr, File.ReadAllText(Path.Combine(copied, "Project.gpr")))
        Assert.True(File.Exists(Path.Combine(copied, "GModule.gpo")))

        ' The flash root lists it, and its files come from its project file.
        flashRoot.Expand()
        Dim onFlash As TreeNode = Find(flashRoot.Nodes, "Demo")
        onFlash.Expand()
        ' The flash project's children come from its copied project file and, as on the PC, are
        ' sorted by name.
        Assert.Equal(New String() {"GModule.gpo", "Main.gpl"}, onFlash.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.Equal(Resource.CFileFlash, CType(onFlash.Nodes(0).Tag, Resource))
    End Sub

    ''' <summary>Raises DragOver on the project tree with a node dragged over another.</summary>
    Private Function DropEffect(ByVal dragged As TreeNode, ByVal target As TreeNode) As DragDropEffects
        ' The point lies two pixels inside the target node. It is converted to screen coordinates
        ' because DragEventArgs carries screen X and Y.
        Dim p As Point = Tree.PointToScreen(New Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        ' The TreeNode is wrapped in a DataObject. With Copy as the only allowed effect, the
        ' handler can answer only Copy or None.
        Dim e As New DragEventArgs(New DataObject(dragged), 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy)
        ' OnDragOver is protected, so it is called through reflection; this raises DragOver
        ' without a real mouse drag.
        GetType(TreeView).GetMethod("OnDragOver", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Tree, New Object() {e})
        Return e.Effect
    End Function

    <Fact>
    Public Sub DragOver_WhatMayDropWhere()
        Directory.CreateDirectory(Path.Combine(root, "pc2", "Two"))
        File.WriteAllText(Path.Combine(root, "pc2", "Two", "Project.gpr"), "ProjectBegin" & vbCrLf & "ProjectEnd" & vbCrLf)
        pp.GPLActivate(New String() {pc, Path.Combine(root, "pc2") & "/"}, New String(4) {}, "127.0.0.1", New TcpGplEdit.Communications, Nothing, False, True, "")
        ' Two PC roots and no flash root, since this test runs offline.
        Dim pc0 As TreeNode = Tree.Nodes(0)
        Dim pc1 As TreeNode = Tree.Nodes(1)
        ' Both roots are expanded so that their project nodes exist.
        pc1.Expand()
        pc0.Expand()
        Dim demo As TreeNode = Find(pc0.Nodes, "Demo")
        Dim two As TreeNode = Find(pc1.Nodes, "Two")
        demo.Expand()
        Dim main As TreeNode = Find(demo.Nodes, "Main.gpl")

        Assert.Equal(DragDropEffects.Copy, DropEffect(demo, pc1))    ' a project to another PC folder
        Assert.Equal(DragDropEffects.None, DropEffect(demo, pc0))    ' not where it is
        Assert.Equal(DragDropEffects.None, DropEffect(demo, two))    ' not into a project
        Assert.Equal(DragDropEffects.Copy, DropEffect(main, two))    ' a file into another project
        Assert.Equal(DragDropEffects.None, DropEffect(main, demo))   ' not into its own
        Assert.Equal(DragDropEffects.None, DropEffect(main, pc1))    ' not onto a folder
    End Sub

    <Fact>
    Public Sub PutFile_ToAMissingFlashFolderThrowsInsteadOfReturningAsWritten()
        Dim ftp As EnterpriseDT.Net.Ftp.FTPClient = FtpTestServer.Start(String.Format("-m pyftpdlib -i 127.0.0.1 -p {{port}} -w -d ""{0}"" -u {1} -P {2}",
            Path.Combine(root, "ftp"), userName, userPassword), server)
        ' Only flash/projects exists on the server, so /flash/missing/ has no folder to upload
        ' into.
        pp.GPLActivate(New String() {pc}, New String(4) {}, "127.0.0.1", New TcpGplEdit.Communications, ftp, True, True, "")
        ' Every attempt gets 550; after the third the upload gives up, without asking (a guard answers any box).
        Dim t As Timer = DialogAnswer.AnswerDialogs(DialogResult.No)
        Try
            Assert.Throws(Of EnterpriseDT.Net.Ftp.FTPException)(Sub() PutFile(Resource.RemoteFlash, "/flash/missing/", "Main.gpl", "Module GPL", False))
        Finally
            t.Stop()
        End Try
        ' The failed upload leaves no file behind on the server.
        Assert.False(File.Exists(Path.Combine(root, "ftp", "flash", "missing", "Main.gpl")))
    End Sub

End Class
