' Browses the files on a remote controller over FTP in a tree view, using an FTPClient handed in
' by the host form. The host calls PlActivate to pass credentials, the passive/active choice and
' the client, and the tree is then filled from the root listing. Expanding a directory node lists
' that directory on demand through getGPLDirectory. Toolbar buttons, the context menu and
' double-click all go through ExecuteAppAction, which downloads, previews or deletes the selected
' file and tells the host through the PlFileEditRequest and PlFileRemoved events. Each remote
' operation sets the connect mode, logs in again, and offers a reconnect-and-retry through
' CheckForTimeout when the error number is 5.
Imports EnterpriseDT.Net.Ftp
Imports System.IO

Public Class fileManager

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The toolbar handler parses button Tag strings against these member names, so renaming a
    ''' member breaks any button whose Tag still holds the old name.
    ''' </summary>
    Private Enum AppAction
        FileEdit
        FilePreview
        FileRemove
        FileConnect
    End Enum

    ''' <summary>
    ''' Raised after a file has been downloaded for editing; fData holds the file text, or an empty
    ''' string if the download failed.
    ''' </summary>
    Public Event PlFileEditRequest(ByVal fPath As String, ByVal fData As String, ByVal ftype As Integer, ByVal isReadOnly As Boolean, ByVal ProjectList() As String, ByVal SkipLoadIfModified As Boolean)
    ''' <summary>
    ''' Raised with the tree path of a file chosen for removal, so the host can react to it.
    ''' </summary>
    Public Event PlFileRemoved(ByVal fPath As String)
    ''' <summary>
    ''' Entry point from the host: stores the connection details and the shared FTPClient, then
    ''' rebuilds the tree if Connected is True or disables the control if not.
    ''' </summary>
    Public Sub PlActivate(ByVal IpAddress As String, ByVal UserName As String, ByVal Password As String, _
                        ByVal Connected As Boolean, ByVal Gplftp As FTPClient, ByVal UsePassive As Boolean)
        LastIpAddress = IpAddress
        LastUserName = UserName
        LastPassword = Password
        IsConnected = Connected
        UsePassiveFtp = UsePassive
        ftp = Gplftp
        Console.WriteLine("FILEMODE = " & UsePassiveFtp.ToString)
        initcontrol()
    End Sub

    ''' <summary>
    ''' With Mode True the tree is cleared and refilled from the root listing; with Mode False the
    ''' control is only marked disconnected. Both paths end in setConditionals, which enables or
    ''' disables the controls.
    ''' </summary>
    Public Sub PlConnection(ByVal Mode As Boolean, ByVal IpAddress As String, ByVal UserName As String, ByVal UserPassword As String)
        Try
            If Mode Then
                LastIpAddress = IpAddress
                LastUserName = UserName
                LastPassword = UserPassword
                tvFTP.Nodes.Clear()
                ' A Nothing parent node tells getGPLDirectory to add entries at the top level of
                ' the tree.
                Dim sNode As TreeNode = Nothing
                getGPLDirectory("", sNode)
                IsConnected = True
            Else
                IsConnected = False
            End If
        Catch
            IsConnected = False
        End Try
        setConditionals()
    End Sub
    ''' <summary>
    ''' Shared by the user declining a reconnect, a failed connect and a failed preview; initcontrol
    ''' then sees IsConnected False and disables the controls.
    ''' </summary>
    Public Sub PlDeactivate()
        tvFTP.Nodes.Clear()
        IsConnected = False
        initcontrol()
    End Sub
    ''' <summary>
    ''' Downloads RootBase &amp; FilePath into the local file gpl.tmp and reads it into FileData. If
    ''' the download fails and no retry happens, FileData keeps whatever the caller passed in.
    ''' </summary>
    Public Sub PlGetFile(ByVal FilePath As String, ByRef FileData As String)
        Dim CompletePath As String
        ' The loop runs once unless CheckForTimeout asks for a retry; Continue Do repeats the
        ' whole login and transfer, and Exit Do ends it after success or a reported error.
        Do
            Try
                CompletePath = RootBase & FilePath
                If UsePassiveFtp Then
                    ftp.ConnectMode = FTPConnectMode.PASV
                Else
                    ftp.ConnectMode = FTPConnectMode.ACTIVE
                End If
                ftp.Login(LastUserName, LastPassword)
                ftp.TransferType = FTPTransferType.BINARY
                ftp.Get("gpl.tmp", CompletePath)
                Dim dReader As StreamReader = File.OpenText("gpl.tmp")
                FileData = dReader.ReadToEnd()
                dReader.Close()
            Catch ex As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    Continue Do    'try again
                End If
                MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' Writes FileData to the local gpl.tmp and uploads it to RootBase &amp; FilePath. WriteLine
    ''' adds a line break after the data, so the uploaded file ends with one.
    ''' </summary>
    Public Sub PlPutFile(ByVal FilePath As String, ByVal FileData As String)
        Do
            Try
                Dim CompletePath As String = RootBase & FilePath
                ftp.Login(LastUserName, LastPassword)
                If UsePassiveFtp Then
                    ftp.ConnectMode = FTPConnectMode.PASV
                Else
                    ftp.ConnectMode = FTPConnectMode.ACTIVE
                End If
                ftp.TransferType = FTPTransferType.BINARY
                ' CreateText overwrites any earlier gpl.tmp, so each upload sends only this call's
                ' data.
                Dim dWriter As StreamWriter = File.CreateText("gpl.tmp")
                dWriter.WriteLine(FileData)
                dWriter.Close()
                ftp.Put("gpl.tmp", CompletePath)
            Catch ex As Exception
                Dim eRetry As Boolean = False
                CheckForTimeout(Err, eRetry)
                If eRetry = True Then
                    Continue Do    'try again
                End If
                MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' Deletes the remote file only if the user answers Yes to the confirmation, and uses the same
    ''' retry loop as the transfer methods.
    ''' </summary>
    Public Sub PlRemoveFile(ByVal FilePath As String)
        Do
            Try
                If UsePassiveFtp Then
                    ftp.ConnectMode = FTPConnectMode.PASV
                Else
                    ftp.ConnectMode = FTPConnectMode.ACTIVE
                End If
                ftp.Login(LastUserName, LastPassword)
                Dim completePath As String = RootBase & FilePath
                Dim myMessage As String = "This will remove the file from the controller" & vbCrLf
                myMessage &= "permanetly and cannot be undone." & vbCrLf
                myMessage &= "Are you sure you want to remove the file:" & vbCrLf
                myMessage &= completePath & "?"
                If MessageBox.Show(myMessage, "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    ftp.Delete(completePath)
                End If
            Catch ex As FTPException
                ' A 257 reply from the delete is accepted as done, with no retry and no message.
                If ex.ReplyCode = 257 Then
                    'o.k. in GPL for some reason the file is dealt with as a directory
                Else
                    Dim eRetry As Boolean = False
                    CheckForTimeout(Err, eRetry)
                    If eRetry = True Then
                        Continue Do    'try again
                    End If
                    MessageBox.Show(ex.Message, "Transfer Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Read-only view of the connection flag kept by PlConnection, PlDeactivate, connect and the
    ''' activation call.
    ''' </summary>
    Public ReadOnly Property IsConnectedToGPL() As Boolean
        Get
            Return IsConnected
        End Get
    End Property
    ''' <summary>
    ''' Runs after PlActivate and PlDeactivate. When connected it reuses the stored credentials to
    ''' reload the tree from its root.
    ''' </summary>
    Private Sub initcontrol()
        If IsConnected Then
            PlConnection(True, LastIpAddress, LastUserName, LastPassword)
        Else
            PlConnection(False, "", "", "")
        End If
        setConditionals()
    End Sub
    ''' <summary>
    ''' When disconnected the tree is also emptied, so no stale listing stays visible in a disabled
    ''' control.
    ''' </summary>
    Private Sub setConditionals()
        If IsConnected Then
            tbPreview.Enabled = True
            tbEdit.Enabled = True
            tvFTP.Enabled = True
        Else
            tbPreview.Enabled = False
            tbEdit.Enabled = False
            tvFTP.Nodes.Clear()
            tvFTP.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Drops any current session with QuitImmediately before connecting to the host again; it does
    ''' not log in, because every later operation calls Login itself. A failed connect shows the
    ''' error and deactivates the control.
    ''' </summary>
    Private Sub connect(ByVal host As String)
        Try
            ' Passing True clears the debug box first, and displayMessage pumps pending messages
            ' so the text can show before the blocking connect.
            displayMessage("Connecting, Please stand by ...", True)

            ftp.QuitImmediately()
            'connect to remote host
            ftp.RemoteHost = host
            If UsePassiveFtp Then
                ftp.ConnectMode = FTPConnectMode.PASV
            Else
                ftp.ConnectMode = FTPConnectMode.ACTIVE
            End If
            ftp.Connect()
            displayMessage("Connection complete", False)
            IsConnected = True

        Catch ex As Exception
            displayMessage(ex.Message, False)
            PlDeactivate()
        End Try
    End Sub
    ''' <summary>
    ''' Lists one remote directory and adds its entries under tNode, or at the top of the tree when
    ''' tNode is Nothing. root is a tree FullPath such as "lib\sub"; it becomes "lib\sub\", and an
    ''' empty root becomes ".".
    ''' </summary>
    Private Sub getGPLDirectory(ByVal root As String, ByVal tNode As TreeNode)
        Dim dirlist As New ArrayList
        Dim pdirl As pDirEntry
        Dim entryType As String

        Try
            If root.Length Then
                If root.Substring(root.Length - 1, 1) <> "\" Then
                    root &= "\"     'verify last letter is \ folder sep.
                End If
            Else
                root = "."  'start at current directory
            End If
            ' Login retry loop: a declined or failed reconnect shows the error and leaves the
            ' method before the listing is read.
            Do
                Dim eRetry As Boolean = False
                Try
                    If UsePassiveFtp Then
                        ftp.ConnectMode = FTPConnectMode.PASV
                    Else
                        ftp.ConnectMode = FTPConnectMode.ACTIVE
                    End If
                    ftp.Login(LastUserName, LastPassword)
                Catch ex As Exception
                    CheckForTimeout(Err, eRetry)
                    If eRetry = True Then
                        Continue Do    'try again
                    End If
                    MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub    'must of timed out, bail out and get outta here
                End Try
                Exit Do
            Loop
            ftp.TransferType = FTPTransferType.ASCII
            Dim tmppio As New PSystemIO
            dirlist = tmppio.GetDirectories(root)
            If IsDebugOn And dirlist.Count > 0 Then
                For Each pdirl In dirlist
                    displayMessage(pdirl.EntryName & pdirl.EntryType, False)
                Next
                displayMessage("---", False)
            End If
        Catch ex As Exception
            displayMessage(ex.Message & Err.Number, False)
            MessageBox.Show(ex.Message, "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub    'must of timed out, bail out and get outta here
        End Try

        ' Removes the "dummy" placeholder or older children of the expanded node before adding
        ' fresh entries. The top level is not cleared here; PlConnection clears it before calling
        ' this method.
        RemoveChildOfNode(tNode)
        If dirlist.Count Then
            ' First pass adds only directories, so they always sit above files under the same
            ' parent. Each directory gets a "dummy" child so the tree shows an expand sign and
            ' raises BeforeExpand, which loads the real contents.
            For Each pdirl In dirlist
                Dim mNode As New TreeNode
                entryType = pdirl.EntryType
                Select Case entryType
                    Case "rofile", "rwfile"
                    Case "dir"
                        mNode.ImageIndex = 0
                        mNode.SelectedImageIndex = 0
                        mNode.Tag = pdirl.EntryType
                        mNode.Text = pdirl.EntryName
                        If tNode Is Nothing Then
                            tvFTP.Nodes.Add(mNode)
                            If mNode.Tag = "dir" Then
                                mNode.Nodes.Add("dummy")
                            End If
                        Else
                            tNode.Nodes.Add(mNode)
                            If mNode.Tag = "dir" Then
                                mNode.Nodes.Add("dummy")
                            End If
                        End If
                    Case Else
                        Continue For   'nobody we know anyway
                End Select
            Next
            ' Second pass adds the "rofile" and "rwfile" entries with an icon chosen from the
            ' extension; entries of any other type are skipped in both passes.
            For Each pdirl In dirlist
                Dim mNode As New TreeNode
                entryType = pdirl.EntryType
                Select Case entryType
                    Case "rwfile", "rofile"
                        mNode.ImageIndex = GetImageIndex(pdirl.EntryName)
                        mNode.SelectedImageIndex = GetImageIndex(pdirl.EntryName)
                        mNode.Tag = pdirl.EntryType
                        mNode.Text = pdirl.EntryName
                    Case "dir"
                        Continue For
                    Case Else
                        Continue For   'nobody we know anyway
                End Select
                If tNode Is Nothing Then
                    tvFTP.Nodes.Add(mNode)
                    If mNode.Tag = "dir" Then
                        mNode.Nodes.Add("dummy")
                    End If
                Else
                    tNode.Nodes.Add(mNode)
                    If mNode.Tag = "dir" Then
                        mNode.Nodes.Add("dummy")
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Picks an image list index from the text after the last dot, compared in lower case.
    ''' "index.HTML" gives 5, "a.b.gif" gives 2, and "readme" has a single part, so it gets 1.
    ''' </summary>
    Private Function GetImageIndex(ByVal FileName As String) As Integer
        Dim FileParts() As String = FileName.Split(".".ToCharArray)
        Dim Fext As String
        If FileParts.Length > 1 Then
            Fext = FileParts(FileParts.Length - 1).ToLower
            Select Case Fext
                Case "gif", "jpg", "jpeg", "png"
                    Return 2    'actually a graphic file
                Case "htm", "html", "js", "css", "asp"
                    Return 5    'actually a web file
                Case "gp", "gpl", "pl"
                    Return 3    'code file
                Case "txt"
                    Return 4    'just a plain old textfile
                Case Else
                    Return 1    'down @ the bottom, source listing of some sort.
            End Select
        End If
        Return 1    'down @ the bottom, no file extention probably a source listing of some sort.
    End Function
    ''' <summary>
    ''' Called from catch blocks with the VB Err object, which holds the caught exception's number.
    ''' Only number 5 is treated as a lost connection: Yes reconnects and sets eRetry, No
    ''' deactivates the control. Any other number leaves eRetry False, so the caller shows its own
    ''' error.
    ''' </summary>
    Private Sub CheckForTimeout(ByRef Er As ErrObject, ByRef eRetry As Boolean)
        eRetry = False
        If Er.Number = 5 Then   'we have no connection, reconnect?
            Dim myMessage As String = "You connection to the controller has timmed out." & vbCrLf
            myMessage &= "Would you like to re-connect to the controller?"
            If MessageBox.Show(myMessage, "Connection Timeout", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                connect(LastIpAddress)
                eRetry = True
            Else
                'user doesn't want to reconnect, turn control off
                PlDeactivate()  'turn off the control.
            End If
        End If
    End Sub
    ''' <summary>
    ''' The child count is read once and the first child is removed that many times; 3 children give
    ''' j from 0 to 2, which is three removals, leaving none. A Nothing node is ignored.
    ''' </summary>
    Private Sub RemoveChildOfNode(ByRef cNode As TreeNode)
        If cNode Is Nothing Then Exit Sub
        Dim i As Integer = cNode.Nodes.Count - 1
        For j As Integer = 0 To i
            cNode.Nodes.Item(0).Remove()
        Next
    End Sub
    ''' <summary>
    ''' Writes to txtDebug only when IsDebugOn is set; otherwise messages are discarded.
    ''' </summary>
    Private Sub displayMessage(ByVal message As String, ByVal clear As Boolean)
        If IsDebugOn Then
            If clear Then
                txtDebug.Text = ""
                Application.DoEvents()
            End If
            txtDebug.AppendText(message & vbCrLf)
        End If
    End Sub

    Private Sub tvFTP_BeforeExpand(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) _
                                   Handles tvFTP.BeforeExpand
        ' Only nodes tagged "dir" trigger a listing; their FullPath, joined with the tree's "\"
        ' separator, becomes the directory path sent to getGPLDirectory.
        Dim aType As String = e.Node.Tag
        Select Case aType
            Case "file"

            Case "dir"
                Dim cDir As String = e.Node.FullPath
                getGPLDirectory(cDir, e.Node)
        End Select
    End Sub
    ''' <summary>
    ''' Directory nodes are excluded here, so a double-click on one leaves it to the tree's expand
    ''' and collapse.
    ''' </summary>
    Private Sub tvFTP_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFTP.DoubleClick
        'preform the edit action.
        If tvFTP.SelectedNode.Tag <> "dir" Then
            ExecuteAppAction(AppAction.FileEdit)
        End If
    End Sub
    ''' <summary>
    ''' Downloads the selected file into the local tmpfile.txt and shows its text in a modal
    ''' QuickView. The file is read from the tree's FullPath as it stands, without the RootBase
    ''' prefix used by PlGetFile. A failure that is not retried deactivates the whole control.
    ''' </summary>
    Private Sub gplPreviewFile(ByVal sNode As TreeNode)
        If tvFTP.SelectedNode.Tag <> "dir" Then
            Dim fdata As String
            Dim viewfile As QuickView
            Do
                Try
                    Dim tmpFile As String = tvFTP.SelectedNode.FullPath
                    If UsePassiveFtp Then
                        ftp.ConnectMode = FTPConnectMode.PASV
                    Else
                        ftp.ConnectMode = FTPConnectMode.ACTIVE
                    End If
                    ftp.Login(LastUserName, LastPassword)
                    ftp.TransferType = FTPTransferType.BINARY
                    ftp.Get("tmpfile.txt", tmpFile)
                    Dim sReader As StreamReader = File.OpenText("tmpfile.txt")
                    fdata = sReader.ReadToEnd()
                    sReader.Close()
                Catch ex As Exception
                    Dim eRetry As Boolean = False
                    CheckForTimeout(Err, eRetry)
                    If eRetry = True Then
                        Continue Do    'try again
                    End If
                    PlDeactivate()
                    Exit Sub
                End Try
                Exit Do
            Loop
            viewfile = New QuickView
            viewfile.txtView.Text = fdata
            viewfile.ShowDialog()
        Else
            MessageBox.Show("The selection is not a file", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Every action works on tvFTP.SelectedNode, which the MouseDown handler sets to the node under
    ''' the cursor before a menu or double-click acts on it.
    ''' </summary>
    Private Sub ExecuteAppAction(ByVal action As AppAction)
        Select Case action
            Case AppAction.FileEdit
                Dim filePath As String = tvFTP.SelectedNode.FullPath
                Dim FileData As String = ""
                PlGetFile(filePath, FileData)
                ' The edit request passes Resource.RemoteFTP as the file type, marks the file
                ' writable and sends no project list.
                RaiseEvent PlFileEditRequest(filePath, FileData, Resource.RemoteFTP, False, Nothing, False)
            Case AppAction.FilePreview
                gplPreviewFile(tvFTP.SelectedNode)
            ' The event is raised and the node removed from the tree after PlRemoveFile returns,
            ' whatever the user answered in its confirmation. Selection moves to the parent first
            ' so a node stays selected.
            Case AppAction.FileRemove
                PlRemoveFile(tvFTP.SelectedNode.FullPath)
                RaiseEvent PlFileRemoved(tvFTP.SelectedNode.FullPath)
                Dim tNode As TreeNode = tvFTP.SelectedNode
                If tNode.Parent IsNot Nothing Then
                    tvFTP.SelectedNode = tNode.Parent
                End If
                tNode.Remove()
            Case AppAction.FileConnect
                PlConnection(True, LastIpAddress, LastUserName, LastPassword)
        End Select
    End Sub
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ' Each toolbar button's Tag must spell an AppAction member, for example "FilePreview";
            ' any other text makes Enum.Parse throw, and the error is shown below. FileConnect is
            ' reached only through this path.
            Dim actionType As AppAction = [Enum].Parse(GetType(AppAction), e.Button.Tag.ToString)
            ExecuteAppAction(actionType)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Toolbar Button Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tvFTP_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvFTP.MouseDown
        ' Selecting on any mouse button makes a right-click pick the node the context menu will
        ' act on; clicking empty space returns Nothing and clears the selection.
        tvFTP.SelectedNode = tvFTP.GetNodeAt(e.X, e.Y)
    End Sub
    ''' <summary>
    ''' The context menu items go through ExecuteAppAction, so they behave the same as the matching
    ''' toolbar buttons.
    ''' </summary>
    Private Sub cmEditMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmEditMenuItem.Click
        ExecuteAppAction(AppAction.FileEdit)
    End Sub
    Private Sub cmRemoveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmRemoveMenuItem.Click
        ExecuteAppAction(AppAction.FileRemove)
    End Sub
    Private Sub cmPreviewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmPreviewMenuItem.Click
        ExecuteAppAction(AppAction.FilePreview)
    End Sub
End Class
