Imports System.IO
Imports EnterpriseDT.Net.Ftp
Imports Xunit

''' <summary>
''' Pftp.fileManager against an FTP server (pyftpdlib) started on loopback for each test, serving
''' a folder that holds "flash". Like the controller, the server takes "\" between folders.
''' </summary>
Public Class PftpTests
    Implements IDisposable

    ''' <summary>
    ''' The test server is started with these credentials and PlActivate logs in with them, so the
    ''' two must match.
    ''' </summary>
    Private Const User As String = "robotuser"
    Private Const Password As String = "gpl"
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets its own temporary root and
    ''' Dispose deletes only that one.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "pftp" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Filled in by FtpTestServer.Start in the constructor; Dispose stops it before the folder
    ''' under it is deleted.
    ''' </summary>
    Private ReadOnly server As Process
    ''' <summary>
    ''' fileManager is a control, so it is hosted on a shown form; that way its tree and context
    ''' menu exist when the tests use them.
    ''' </summary>
    Private ReadOnly form As New Form
    Private ReadOnly fm As New Pftp.fileManager

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(root, "flash"))
        ' The file ends in a bare LF, so the edit test can check that the text arrives byte for
        ' byte, with no line-ending conversion.
        File.WriteAllText(Path.Combine(root, "flash", "a.gpl"), "Module A" & vbLf)
        ' "elradfmw" gives the pyftpdlib user every permission, which the upload and delete tests
        ' need in order to write and remove files under root.
        Dim ftp As FTPClient = FtpTestServer.Start(FtpTestServer.BackslashArgs("127.0.0.1", "{port}", User, Password, root, "elradfmw"), server)
        form.Controls.Add(fm)
        form.Show()
        fm.PlActivate("127.0.0.1", User, Password, True, ftp, True)
    End Sub

    ''' <summary>
    ''' Single throws if the file manager ever holds no TreeView or more than one, which fails every
    ''' test that goes through this property.
    ''' </summary>
    Private ReadOnly Property Tree As TreeView
        Get
            Return fm.Controls.OfType(Of TreeView)().Single()
        End Get
    End Property

    <Fact>
    Public Sub BrowseExpandsFoldersLazilyAndEditSendsTheFileText()
        ' Before it is expanded, a folder holds one placeholder child named "dummy". Expanding it
        ' swaps that child for the real listing, which is a.gpl here.
        Dim flash As TreeNode = Tree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "flash")
        Assert.Equal("dummy", flash.Nodes.Cast(Of TreeNode)().Single().Text)
        flash.Expand()
        Dim file As TreeNode = flash.Nodes.Cast(Of TreeNode)().Single()
        Assert.Equal("a.gpl", file.Text)

        Dim edited As String = Nothing, editedPath As String = Nothing
        ' Only the path and the text are kept; the other event arguments are ignored.
        AddHandler fm.PlFileEditRequest, Sub(p, d, t, ro, pl, skip)
                                             editedPath = p
                                             edited = d
                                         End Sub
        Tree.SelectedNode = file
        ' Menu item 0 is the Edit entry. The asserts right after the click rely on
        ' PlFileEditRequest having been raised before PerformClick returns.
        Tree.ContextMenu.MenuItems(0).PerformClick()
        ' The path is relative to the served root and uses "\" as the separator.
        Assert.Equal("flash\a.gpl", editedPath)
        Assert.Equal("Module A" & vbLf, edited)
    End Sub

    <Fact>
    Public Sub PutFileWritesTheControllerFileAndGetFileReadsItBack()
        fm.PlPutFile("flash\b.gpl", "Module B")
        ' The text was sent without a line ending and is stored with Environment.NewLine added, so
        ' "Module B" becomes "Module B" plus that newline on disk.
        Assert.Equal("Module B" & Environment.NewLine, File.ReadAllText(Path.Combine(root, "flash", "b.gpl")))
        Dim data As String = ""
        ' data is filled in through the argument, and the text read back equals the stored text,
        ' newline included.
        fm.PlGetFile("flash\b.gpl", data)
        Assert.Equal("Module B" & Environment.NewLine, data)
    End Sub

    <Fact>
    Public Sub RemoveDeletesTheFileOnceConfirmed()
        ' Answers the confirmation box with Yes.
        Dim t As New Timer With {.Interval = 100}
        ' The list is copied with ToList because setting DialogResult can close a form, which
        ' would change OpenForms while it is being enumerated. Every form except the host form is
        ' answered with Yes.
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f IsNot form Then f.DialogResult = DialogResult.Yes
                               Next
                           End Sub
        t.Start()
        fm.PlRemoveFile("flash\a.gpl")
        ' The timer is stopped once the call returns, so it cannot answer dialogs after this
        ' point.
        t.Stop()
        Assert.False(File.Exists(Path.Combine(root, "flash", "a.gpl")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' Kill is called only if the process is still running. WaitForExit makes sure the server
        ' has let go of the folder before Directory.Delete runs.
        If Not server.HasExited Then server.Kill()
        server.WaitForExit()
        Directory.Delete(root, True)
    End Sub
End Class
