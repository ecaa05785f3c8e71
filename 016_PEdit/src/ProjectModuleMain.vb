' Saves and loads user preferences as a small text file in GDSCommon.GDSCommon.AppDir, and appends
' messages to a log file. Each setting is stored on its own line as "*key,value". SavePreferences
' writes these lines, and LoadPreferences reads them back by matching the key, ignoring case, and
' assigning the text after the first comma to the matching GDSCommon.GDSCommon field. Lines that
' do not start with "*" are skipped on load, which is why the two header lines written by
' SavePreferences begin with an apostrophe.
Imports ActiproSoftware.Products.DockableWindow
Imports System.Drawing.Printing
Imports System.Security.Principal
Imports System.ComponentModel
Imports Outlook = ActiproSoftware.Products.Navigation.TreeView
Imports ActiproSoftware.Products.SyntaxEditor
Imports System.IO
Imports System.Xml.Serialization
Imports System.Web


Module ProjectModuleMain

    Public Sub SavePreferences(ByVal ResFile As String)
        Dim m_pathname = GDSCommon.GDSCommon.AppDir
        Try
            ' CreateText replaces any existing file of that name, so each save rewrites the whole
            ' preference set.
            Dim sw As StreamWriter = File.CreateText(m_pathname & "\" & ResFile)
            Dim s1 As String = ""
            Dim index As Integer
            sw.WriteLine("'Sample Robotics Preference File")
            sw.WriteLine("'Created:" & Now)

            sw.WriteLine("*ipaddress," & GDSCommon.GDSCommon.IpAddress)
            ' Blank project folder entries are left out, so a reload rebuilds the array with only
            ' the non-empty folders.
            For index = 0 To GDSCommon.GDSCommon.projectFolder.Length - 1
                If GDSCommon.GDSCommon.projectFolder(index).Length <> 0 Then
                    sw.WriteLine("*projectfolder," & GDSCommon.GDSCommon.projectFolder(index))
                End If
            Next
            ' The key carries the array index, for example "*projectfolderhistory2,<folder>".
            ' LoadPreferences only recognizes indexes 0 through 4, so history entries past index 4
            ' are written but never read back.
            For index = 0 To GDSCommon.GDSCommon.projectFolderHistory.Length - 1
                sw.WriteLine("*projectfolderhistory" & index & "," & GDSCommon.GDSCommon.projectFolderHistory(index))
            Next
            sw.WriteLine("*flashpartition," & GDSCommon.GDSCommon.prefFlashPartition)
            sw.WriteLine("*showstatus," & GDSCommon.GDSCommon.ShowStatusBar)
            ' Boolean settings are written with ToString as "True" or "False", which is the text
            ' LoadPreferences later assigns back.
            sw.WriteLine("*showtoolbar," & GDSCommon.GDSCommon.ShowToolBar.ToString)
            sw.WriteLine("*maximizeonstart," & GDSCommon.GDSCommon.MaximizeOnStart.ToString)
            sw.WriteLine("*autoprompt," & GDSCommon.GDSCommon.AutoPrompt.ToString)
            sw.WriteLine("*autohelp," & GDSCommon.GDSCommon.AutoBrowserHelp.ToString)
            sw.WriteLine("*logenable," & GDSCommon.GDSCommon.LogComEnabled.ToString)
            sw.WriteLine("*logfilename," & GDSCommon.GDSCommon.LogFileName)
            sw.WriteLine("*winheight," & GDSCommon.GDSCommon.WinLastHeight.ToString)
            sw.WriteLine("*winwidth," & GDSCommon.GDSCommon.WinLastWidth.ToString)
            sw.WriteLine("*softestop," & GDSCommon.GDSCommon.SoftEstopActive.ToString)
            sw.WriteLine("*usewebprompts," & GDSCommon.GDSCommon.UseWebPrompts.ToString)
            sw.WriteLine("*usehoveredit," & GDSCommon.GDSCommon.UseHoverWhileEditing.ToString)
            sw.WriteLine("*usepassiveftp," & GDSCommon.GDSCommon.UsePassiveFTP.ToString)
            sw.WriteLine("*editorfontsize," & GDSCommon.GDSCommon.EditorFontSize.ToString)
            sw.WriteLine("*editorfontisbold," & GDSCommon.GDSCommon.EditorFontIsBold.ToString)
            sw.WriteLine("*isautobackenabled," & GDSCommon.GDSCommon.isAutoBackEnabled.ToString)
            sw.WriteLine("*autobackfolder," & GDSCommon.GDSCommon.AutoBackFolder)
            sw.WriteLine("*savewithutf8bom," & GDSCommon.GDSCommon.SaveWithUTF8BOM.ToString)
            sw.Close()
        Catch ex As Exception
            ' Any failure while creating or writing the file ends the save at that point and is
            ' shown to the user in a message box.
            MessageBox.Show(Err.Description, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub LoadPreferences(ByVal ResFile As String)
        Dim m_pathname = GDSCommon.GDSCommon.AppDir
        Try
            ' The Using block closes the reader even when parsing throws. Any exception, including
            ' a missing file, ends loading silently and keeps the values already assigned.
            Using sr As StreamReader = File.OpenText(m_pathname & "\" & ResFile)
            Dim s1 As String = ""
            Dim index As Integer = 0
            Dim sPart() As String

            While sr.Peek <> -1
                s1 = sr.ReadLine()
                ' default to 2 tokens of variable and value    
                If s1.Length > 0 Then
                    ' For example, "*winheight,600" becomes "winheight,600" after TrimStart and
                    ' splits into "winheight" and "600".
                    If s1.Substring(0, 1) = "*" Then
                        s1 = s1.TrimStart("*")
                        ' Only the first comma-separated part after the key is used, so a value
                        ' that contains a comma is cut short. A line with no comma makes sPart(1)
                        ' throw, which stops the rest of the load.
                        sPart = s1.Split(",")
                        Select Case sPart(0).ToLower
                            Case "ipaddress" : GDSCommon.GDSCommon.IpAddress = sPart(1)
                            Case "projectfolder"
                                ' The array is resized to index + 1 for each projectfolder line,
                                ' so three such lines leave it with length 3 and overwrite its
                                ' previous contents in order.
                                ReDim Preserve GDSCommon.GDSCommon.projectFolder(index)
                                GDSCommon.GDSCommon.projectFolder(index) = sPart(1)
                                index = index + 1
                            ' These slots are assigned without resizing, so projectFolderHistory
                            ' must already have at least five elements.
                            Case "projectfolderhistory0" : GDSCommon.GDSCommon.projectFolderHistory(0) = sPart(1)
                            Case "projectfolderhistory1" : GDSCommon.GDSCommon.projectFolderHistory(1) = sPart(1)
                            Case "projectfolderhistory2" : GDSCommon.GDSCommon.projectFolderHistory(2) = sPart(1)
                            Case "projectfolderhistory3" : GDSCommon.GDSCommon.projectFolderHistory(3) = sPart(1)
                            Case "projectfolderhistory4" : GDSCommon.GDSCommon.projectFolderHistory(4) = sPart(1)
                            Case "flashpartition" : GDSCommon.GDSCommon.prefFlashPartition = sPart(1)
                            Case "showstatus" : GDSCommon.GDSCommon.ShowStatusBar = sPart(1)
                            Case "showtoolbar" : GDSCommon.GDSCommon.ShowToolBar = sPart(1)
                            Case "maximizeonstart" : GDSCommon.GDSCommon.MaximizeOnStart = sPart(1)
                            Case "autoprompt" : GDSCommon.GDSCommon.AutoPrompt = sPart(1)
                            Case "autohelp" : GDSCommon.GDSCommon.AutoBrowserHelp = sPart(1)
                            Case "logenable" : GDSCommon.GDSCommon.LogComEnabled = sPart(1)
                            Case "logfilename" : GDSCommon.GDSCommon.LogFileName = sPart(1)
                            Case "winheight" : GDSCommon.GDSCommon.WinLastHeight = sPart(1)
                            Case "winwidth" : GDSCommon.GDSCommon.WinLastWidth = sPart(1)
                            Case "softestop" : GDSCommon.GDSCommon.SoftEstopActive = sPart(1)
                            Case "usewebprompts" : GDSCommon.GDSCommon.UseWebPrompts = sPart(1)
                            Case "usehoveredit" : GDSCommon.GDSCommon.UseHoverWhileEditing = sPart(1)
                            Case "usepassiveftp" : GDSCommon.GDSCommon.UsePassiveFTP = sPart(1)
                            Case "editorfontsize" : GDSCommon.GDSCommon.EditorFontSize = sPart(1)
                            Case "editorfontisbold" : GDSCommon.GDSCommon.EditorFontIsBold = sPart(1)
                            Case "isautobackenabled" : GDSCommon.GDSCommon.isAutoBackEnabled = sPart(1)
                            Case "autobackfolder" : GDSCommon.GDSCommon.AutoBackFolder = sPart(1)
                            Case "savewithutf8bom" : GDSCommon.GDSCommon.SaveWithUTF8BOM = sPart(1)
                        End Select
                    End If
                End If
            End While
            End Using
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' AppendText creates the file if it does not exist. Each entry is prefixed with the current
    ''' date and time and a comma.
    ''' </summary>
    Public Sub LogMessageToFile(ByVal FileName As String, ByVal Message As String)
        Dim sw As StreamWriter = File.AppendText(FileName)
        ' Write adds no line break, so the caller must end Message with one if entries are to
        ' appear on separate lines.
        sw.Write(Now & "," & Message)
        sw.Close()
    End Sub

End Module
