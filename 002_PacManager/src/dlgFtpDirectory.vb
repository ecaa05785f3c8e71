' Lets the user pick files from one remote FTP directory and returns the chosen file names in
' Result. The constructor stores the directory and compiles the name filter. The Load handler
' opens the connection and fills the list through BuildList. Each selection change rebuilds Result
' and enables or disables Select. GetFile reuses the same connection, so it and BuildList only
' work after Load has connected.
Imports System.Windows.Forms
Imports EnterpriseDT.Net.Ftp

Public Class dlgFtpDirectory
    ''' <summary>
    ''' One list box row: display text shown through listdisplay, the bare file name copied into
    ''' Result, and the directory path joined to the name with a backslash.
    ''' </summary>
    Private Class FileListEntry
        Public display As String
        Public name As String
        Public path As String

        Public Sub New(ByVal disp As String, ByVal narg As String, ByVal parg As String)
            Me.display = disp
            Me.name = narg
            Me.path = parg
        End Sub

        Public ReadOnly Property listdisplay() As String
            Get
                Return Me.display
            End Get
        End Property

    End Class


    Private path As String
    Private regexp As Text.RegularExpressions.Regex

    Private ftp As EnterpriseDT.Net.Ftp.FTPConnection

    Public Result As String() = Nothing

    ''' <summary>
    ''' Defaults read by the Load handler, so a caller can replace them after construction but
    ''' before the dialog is shown.
    ''' </summary>
    Public address As String = "203.0.113.10"
    Public user As String = "ftpuser@downloads.example"
    Public password As String = "YOUR_FTP_PASSWORD"


    Public Sub New(ByVal path_arg As String, ByVal pattern_arg As String)
        Call MyBase.New()
        InitializeComponent()
        ' This must match FileListEntry's listdisplay property, or entries show as the class name.
        Me.lbDir.DisplayMember = "listdisplay"
        Me.path = path_arg
        ' An empty pattern becomes ".*", which lets every file name through.
        If (pattern_arg = "") Then
            pattern_arg = ".*"
        End If
        ' The anchors make the whole name match, and the group keeps alternation inside them:
        ' pattern "a|b" accepts "a" or "B" but not "abc".
        Me.regexp = New System.Text.RegularExpressions.Regex("^(?:" & pattern_arg & ")$", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Compiled)
    End Sub

    Private Sub BuildList()
        ' Lists the working directory set in Load; a Nothing result leaves the current items
        ' untouched.
        Dim list As String() = Me.ftp.GetFiles()
        If (list IsNot Nothing) Then
            Call Me.lbDir.BeginUpdate()
            Call Me.lbDir.Items.Clear()
            Dim name As String
            For Each name In list
                If (Me.regexp.IsMatch(name)) Then
                    ' The shown text comes from GetGplName, while the raw name is kept for Result.
                    Call Me.lbDir.Items.Add(New FileListEntry(GetGplName(name), name, Me.path & "\" & name))
                End If
            Next
            Call Me.lbDir.EndUpdate()
        End If
    End Sub


    Public Sub GetFile(ByVal localfile As String, ByVal remotefile As String)
        Dim dlg As New dlgStatus
        Try
            dlg.Owner = FindForm()
            dlg.Show()
            dlg.SetStatus = "Downloading " & GetNameFromPath(localfile) & " ..."

            ' The status text above names the local file, not the remote one.
            Me.ftp.DownloadFile(localfile, remotefile)

            dlg.Close()
        Catch eee As Exception
            ' The status window is closed before the error box so it does not stay on screen
            ' behind it; Dispose below runs on both paths.
            dlg.Close()
            MessageBox.Show(eee.Message, "FTP Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        dlg.Dispose()
    End Sub

    Private Sub lbDir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDir.SelectedIndexChanged
        Dim count As Integer = Me.lbDir.SelectedItems.Count
        If (count > 0) Then
            ' Result is rebuilt on every change in SelectedItems order, so Select is only enabled
            ' while at least one name is held.
            ReDim Me.Result(0 To count - 1)
            Dim i As Integer
            For i = 0 To count - 1
                ' Items come back as Object, so Name binds late to the FileListEntry field at run time.
                Me.Result(i) = Me.lbDir.SelectedItems(i).Name
            Next
            Me.butSelect.Enabled = True
        Else
            Me.Result = Nothing
            Me.butSelect.Enabled = False
        End If
    End Sub

    Private Sub butSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelect.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Call Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Call Me.Close()
    End Sub

    Private Sub dlgFtpDirectory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.ftp = New FTPConnection()
            Me.ftp.ServerAddress = Me.address
            Me.ftp.UserName = Me.user
            Me.ftp.Password = Me.password
            Me.ftp.ConnectMode = FTPConnectMode.PASV
            Call Me.ftp.Connect()
            ' Relative names from GetFiles and later downloads resolve against this directory.
            Call Me.ftp.ChangeWorkingDirectory(Me.path)
            Call Me.BuildList()


        Catch ft As Exception
            ' Any failure to connect, change directory or list shows the message and leaves the
            ' dialog open with an empty list.
            Call System.Windows.Forms.MessageBox.Show(ft.Message, "FTP Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
        End Try
    End Sub
End Class
