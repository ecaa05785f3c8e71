Imports TcpGplEdit

Partial Public Class GplOutput

    ''' <summary>
    ''' Count of line feeds held in reOutput. Every path that clears or replaces the text resets
    ''' or recounts it, so trimming starts at the right size.
    ''' </summary>
    Private lineCount As Integer = 0
    Public Event GPLOpenEditor(ByVal File As String, ByVal LineNumber As Integer)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "AppEvents"

    ' Update screen with new info
    Public Sub GPLOutputSet(ByVal data As String)
        ' Count the number of newlines
        Dim il As Integer

        ' Recounted from zero because data replaces the whole buffer.
        lineCount = 0
        il = data.IndexOf(vbLf)
        While il >= 0
            lineCount = lineCount + 1
            il = data.IndexOf(vbLf, il + 1)
        End While

        Me.reOutput.Clear()
        ' call AppendText, easy to use and will be faster
        reOutput.AppendText(data)
    End Sub

    ' Add data to the output window
    Public Sub GPLOutputAppend(ByVal data As String)

        ' 1 - Make sure we are not adding too many lines to the output buffer, if we
        '     are then remove some of the earliest lines
        Dim extra As Integer
        Dim il As Integer
        Dim Lines As Integer

        ' Count the number of newlines
        il = data.IndexOf(vbLf)
        While il >= 0
            lineCount = lineCount + 1
            il = data.IndexOf(vbLf, il + 1)
        End While

        ' How many extra lines do we need to remove
        extra = lineCount - 2100

        ' Are we adding more than the 100 extra lines
        If (extra > 0) Then
            ' Remove lines so that we are ok
            ' First find the first line feed
            il = reOutput.Text.IndexOf(vbLf) + 1

            ' Past 2100 lines the buffer is cut back to about 2000. At 2150, extra is 50, the
            ' loop runs 150 times and il ends past the 151st line feed.
            For Lines = 1 To extra + 100
                ' Did we find a line feed ?
                If (il <= 0) Then Exit For

                ' Update to point past next line feed.
                Dim nextIl As Integer = reOutput.Text.IndexOf(vbLf, il) + 1
                If (nextIl <= 0) Then Exit For
                il = nextIl
            Next
            If (il <= 0) Then Lines = 0
            ' After a completed loop, Lines is extra + 101, which matches the number of lines
            ' cut.
            lineCount = lineCount - Lines


            reOutput.Text = reOutput.Text.Substring(il)
        End If
        ' Trimming runs before the append, so only older text is dropped.
        reOutput.AppendText(data)

    End Sub


    ' GPL Window is opening
    Public Sub GPLActivate(ByVal GplComm As Communications, ByVal isCon As Boolean)

    End Sub

    ' GPL Window is closing
    Public Sub GPLDeactivate()
        Me.reOutput.Clear()
        lineCount = 0
    End Sub

    Public Sub GPLCompilerError(ByVal MsgObj As Communications.CmdStatus)
        Try
            Me.lvCompileResults.Items.Clear()
            ' Rows come only from a negative status; otherwise the emptied list hides the
            ' panel.
            If MsgObj.objStatusCode < 0 Then
                UpdateCompilerErrors(MsgObj)
            End If
            ' Visible set here only where we parse the return from comm.
            pnlCompile.Visible = (lvCompileResults.Items.Count > 0)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UpdateCompilerErrors(ByVal MsgObj As Communications.CmdStatus)
        Dim items() As String
        Dim item() As String

        items = MsgObj.objResults.Replace(vbCr, "").Split(vbLf)
        For n = 0 To items.Length - 1
            ' Search for :( because some gpl code has ":(" in the message.
            If InStr(items(n), ":(") > 0 Then
                ' Fields are file, line, then description from the next two fields only. Fewer
                ' than four fields are skipped.
                item = items(n).Split(":")
                If item.Length < 4 Then Continue For
                Dim col As ListViewItem = New ListViewItem
                col.Text = item(0)
                col.SubItems.Add(item(1))
                col.SubItems.Add(item(2) + "," + item(3))

                lvCompileResults.Items.Add(col)
            End If
        Next
    End Sub

#End Region

    Private Sub cmClearMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmClearMenuItem.Click
        Me.reOutput.Clear()
        lineCount = 0
    End Sub

    Private Sub cmCopyMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmCopyMenuItem.Click
        reOutput.Copy()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        pnlCompile.Visible = Not pnlCompile.Visible
    End Sub

    Private Sub lvCompileResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvCompileResults.DoubleClick
        ' With no selection or a non-numeric Line column, the exception is caught and no event
        ' is raised.
        Try
            Dim File As String = lvCompileResults.SelectedItems(0).Text
            Dim LineNumber As Integer = CInt(lvCompileResults.SelectedItems(0).SubItems(1).Text)

            RaiseEvent GPLOpenEditor(File, LineNumber)
        Catch ex As Exception

        End Try
    End Sub
End Class
