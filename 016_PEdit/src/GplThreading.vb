' Shows the controller's threads in a list view, one row per thread with state, status, project,
' file and line columns, and turns a chosen row into a GPLOpenAtLine event for the host.
' GPLActivate must run first, because it stores the Communications object that GPLUpdateThread
' queries. Full refreshes read the shared Globals.ThreadInfo collection instead of querying the
' controller. The toolbar and list are enabled only while the connection is active.
Imports TcpGplEdit
Public Class GplThreading
    Private GPL As Communications
    Private isUpdating As Boolean = False

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Gpl Functions
    Public Sub GPLActivate(ByVal GplComm As Communications, ByVal isCon As Boolean)
        Me.GPL = GplComm
        Me.initControl()
    End Sub
    Public Sub GPLDeactivate()
        Me.lvThreads.Items.Clear()
        Me.lvThreads.Enabled = False
        Me.tbMain.Enabled = False
    End Sub
    Public Sub GPLUpdateThread(ByVal ThreadName As String)
        If Not Me.GPL.IsActive Then Return
        ' The isUpdating flag drops any call that arrives while an earlier update is still
        ' running, so the list is never rebuilt twice at once. The Finally block clears the flag
        ' even if ThreadShow throws.
        If isUpdating Then Return
        isUpdating = True
        Me.lvThreads.BeginUpdate()
        Try
        Dim obj As Communications.ThreadStatusObj = Me.GPL.ThreadShow(ThreadName)
        ' A negative status code means the thread query failed, and the list is left untouched.
        If obj.objStatusCode >= 0 Then
            Dim isFound As Boolean = False
            Dim item As ListViewItem
            ' Names match case-insensitively, so an existing row for "Main" is replaced by fresh
            ' data for "main". Only the first match is removed, and a thread not yet listed is
            ' simply appended.
            For Each item In lvThreads.Items
                If item.Text.ToLower = ThreadName.ToLower Then
                    isFound = True
                    item.Remove()
                    Exit For
                End If
            Next
            item = New ListViewItem()
            item.Text = obj.objThreadName
            Me.lvThreads.Items.Add(item)
            ' The subitem order must match refreshThreads and the indexes read in
            ' lvThreads_DoubleClick: 1 state, 2 status, 3 project, 4 file, 5 line.
            item.SubItems.Add(obj.objThreadState.ToString)
            item.SubItems.Add(obj.objThreadStatus & ", " & obj.objThreadStatusString)
            item.SubItems.Add(obj.objProjectName)
            item.SubItems.Add(obj.objFileName)
            item.SubItems.Add(obj.objLineNumber)
            Me.lvThreads.Sort()
        End If
        Finally
            Me.lvThreads.EndUpdate()
            isUpdating = False
        End Try
    End Sub
    Public Sub GPLThreadRemoved()
        MessageBox.Show("Not Implemented")
    End Sub
    Public Sub GPLRefreshThreads()
        Me.refreshThreads()
    End Sub

    'Gpl Events
    Public Event GPLOpenAtLine(ByVal ProjectName As String, ByVal FileName As String, ByVal FileNumber As Integer, ByVal Threadname As String)

    ''' <summary>
    ''' Fills the list when the connection is active, and otherwise empties and disables the view
    ''' just as GPLDeactivate does.
    ''' </summary>
    Private Sub initControl()
        If Me.GPL.IsActive Then
            Me.lvThreads.Enabled = True
            Me.tbMain.Enabled = True
            Me.refreshThreads()
        Else
            Me.lvThreads.Items.Clear()
            Me.lvThreads.Enabled = False
            Me.tbMain.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds every row from Globals.ThreadInfo and tints each row by state: white for idle,
    ''' yellow for paused, light green for running and red on error, while other states keep the
    ''' default color. Any exception goes to the console, and the list keeps the rows added before
    ''' the exception.
    ''' </summary>
    Private Sub refreshThreads()
        Try
            Dim item As ListViewItem
            Me.lvThreads.Items.Clear()
            Dim tObj As Communications.ThreadStatusObj
            For Each tObj In Globals.ThreadInfo
                item = New ListViewItem()
                item.Text = tObj.objThreadName
                Me.lvThreads.Items.Add(item)
                item.SubItems.Add(tObj.objThreadState.ToString)
                item.SubItems.Add(tObj.objThreadStatus & ", " & tObj.objThreadStatusString)
                item.SubItems.Add(tObj.objProjectName)
                item.SubItems.Add(tObj.objFileName)
                item.SubItems.Add(tObj.objLineNumber)
                Select Case tObj.objThreadState
                    Case TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Idle
                        item.BackColor = Color.White
                    Case TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Paused
                        item.BackColor = Color.Yellow
                    Case TcpGplEdit.Communications.ThreadStatusObj.ThreadState.Running
                        item.BackColor = Color.LightGreen
                    Case TcpGplEdit.Communications.ThreadStatusObj.ThreadState.ThreadError
                        item.BackColor = Color.Red
                End Select
            Next
        Catch ex As Exception
            System.Console.WriteLine(ex.Message & " refreshThreads Error")
        End Try
    End Sub
    Private Sub tbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMain.ButtonClick
        ' Only the button tagged FileRefresh does anything.
        Select Case e.Button.Tag
            Case "FileRefresh"
                Me.refreshThreads()
        End Select
    End Sub
    Private Sub lvThreads_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvThreads.SelectedIndexChanged

    End Sub
    Private Sub lvThreads_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvThreads.DoubleClick
        Dim item As ListViewItem
        For Each item In Me.lvThreads.SelectedItems
            Dim LineNum As Integer
            Dim FileName As String
            ' The project column is the default, but a file column such as "Proj/Main.gpl"
            ' overrides it, giving project "Proj" and file "Main.gpl". Any parts after a second
            ' slash are ignored.
            Dim ProjectName As String = item.SubItems(3).Text
            Dim responseName As String = item.SubItems(4).Text
            If InStr(responseName, "/") Then
                Dim files() As String = responseName.Split("/")
                ProjectName = files(0)
                FileName = files(1)
            Else
                FileName = responseName
            End If
            ' The line column text is converted implicitly to Integer, so non-numeric text throws
            ' here.
            LineNum = item.SubItems(5).Text
            Dim ThreadName As String
            ThreadName = item.Text
            ' One event is raised for each selected row.
            RaiseEvent GPLOpenAtLine(ProjectName, FileName, LineNum, ThreadName)
        Next
    End Sub
    Private Sub gotoMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gotoMenuItem.Click
        ' The menu reuses the double-click handler, which ignores its arguments and works only
        ' from the current selection.
        Me.lvThreads_DoubleClick(New Object(), New EventArgs())
    End Sub
End Class
