Module ModulePCUCmdServer

  '*****************************************************************************
  '* Remote command IDs
  '*****************************************************************************
  Dim cmdId As Integer = 1810
  Dim arg1Id As Integer = 1811
  Dim arg2Id As Integer = 1812
  Dim arg3Id As Integer = 1813
  Dim arg4Id As Integer = 1814

  Dim replyId As Integer = 1869

  Dim replyStr1 As Integer = 1815
  Dim replyStr2 As Integer = 1816

  Dim cmdBusy As Boolean = False

  '*****************************************************************************
  '* Command and Response dataclasses
  '*****************************************************************************
  Public Class PCommand
    Public CmdOut As String
    Public argOut1 As String
    Public argOut2 As String
    Public argOut3 As String
    Public argOut4 As String
  End Class
  Public Class PResponse
    Public CmdReply As Integer
    Public ReplyData1 As String
    Public ReplyData2 As String
    Public replyStt As Integer
  End Class

  Sub PCmdClear()

  End Sub

  '*****************************************************************************
  '* Send a command to PCU and wait for reply  acknoleadge
  '* PC then needs to do a repeat read on reply data if present
  '*****************************************************************************
  Function PCmdSend(ByVal Cmd As PCommand) As PResponse
    Dim rsp As New PResponse
    Dim Stt As Integer

    If GPLCOMM.IsActive = False Then
      rsp.replyStt = -1
      Return rsp
    End If
    ' DoEvents in the wait loops below lets UI events call this again before the first call
    ' returns, so a second call is refused here rather than overwriting the data slots.
    If cmdBusy = True Then
      rsp.replyStt = -1
      Return rsp
    End If
    cmdBusy = True

    Try
      ' The arguments are written before the command, so they are already in their slots when the
      ' command appears.
      ProjectModuleMain.WriteDataIDStr(arg1Id, 0, 0, 0, Cmd.argOut1)
      ProjectModuleMain.WriteDataIDStr(arg2Id, 0, 0, 0, Cmd.argOut2)
      ProjectModuleMain.WriteDataIDStr(arg3Id, 0, 0, 0, Cmd.argOut3)
      ProjectModuleMain.WriteDataIDStr(arg4Id, 0, 0, 0, Cmd.argOut4)
      ProjectModuleMain.WriteDataIDStr(cmdId, 0, 0, 0, Cmd.CmdOut)

      ' Polls every 200 ms until the command slot reads back empty, meaning the controller has
      ' taken the command. A command not taken within 5 seconds ends the call as an exception.
      Dim cnt As Integer = 0
      While ProjectModuleMain.ReadDataId(cmdId, 0, 0, 0, Stt).Length > 0
        System.Threading.Thread.Sleep(200)
        System.Windows.Forms.Application.DoEvents()
        cnt += 1
        If cnt > 25 Then Throw New TimeoutException("The controller did not take the command.")
      End While

      ' Then waits for the reply slot to change from 1.
      While ProjectModuleMain.ReadDataIdSng(replyId, 0, 0, 0, Stt) = 1
        System.Threading.Thread.Sleep(100)
        System.Windows.Forms.Application.DoEvents()
      End While

      rsp.CmdReply = ProjectModuleMain.ReadDataIdSng(replyId, 0, 0, 0, Stt)
      rsp.ReplyData1 = ProjectModuleMain.ReadDataId(replyStr1, 0, 0, 0, Stt)
      rsp.ReplyData2 = ProjectModuleMain.ReadDataId(replyStr2, 0, 0, 0, Stt)
      ' Status from the last read. -1 also means no link, a call already in progress, or an
      ' exception.
      rsp.replyStt = Stt

      cmdBusy = False
    Catch ex As Exception
      rsp.replyStt = -1
    End Try
    cmdBusy = False
    Return rsp
  End Function

  '*****************************************************************************
  '* Unload remote command server
  '*****************************************************************************
  Sub PcuUnloadServer()
    If GPLCOMM.IsActive = True Then
      Try
        ' The thread is stopped before the project is unloaded.
        GPLCOMM.ThreadStop("Pcu_cmd_server")
        GPLCOMM.UnloadProject("Pcu_cmd_server")
      Catch ex As Exception
        MessageBox.Show(ex.Message, "Server Unload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End If
  End Sub

  '**************************************************************************************
  '* Copy header files to FTP server
  '* Select and/or create target folder
  '**************************************************************************************
  Function PUCCopyCmdServer(ByVal owner As System.Windows.Forms.IWin32Window) As Integer
    Dim LocalPath As String = Globals.PcuAppPath + "GPL\Pcu_cmd_server"
    Dim RemotePath As String = "GPL/Pcu_cmd_server"

    'show status form
    dlgStt = New dlgStatus
    dlgStt.Owner = owner
    dlgStt.Show()

    Try
      ' The folder is created before any file is put into it.
      ModuleFTP.FtpMakeFolder(RemotePath)

      FtpPutDirect(LocalPath + "\", RemotePath + "\", "Functions.gpl")
      FtpPutDirect(LocalPath + "\", RemotePath + "\", "Iofunctions.gpl")
      FtpPutDirect(LocalPath + "\", RemotePath + "\", "Moduleglobal.gpl")
      FtpPutDirect(LocalPath + "\", RemotePath + "\", "Webcmd.gpl")
      FtpPutDirect(LocalPath + "\", RemotePath + "\", "Gplcmd.gpl")
      FtpPutDirect(LocalPath + "\", RemotePath + "\", "Main.gpl")
      FtpPutDirect(LocalPath + "\", RemotePath + "\", "Project.gpr")
    Catch ex As Exception
      dlgStt.Hide()
      Return -1
    End Try

    dlgStt.Hide()

    Return 0
  End Function

  Function IsProjectLoaded(ByVal ProjectName As String) As Boolean
    'get list of all loaded projects and check if named project is in the list
    Dim Projects() As String = GetFldProjectList("GPL")
    Dim i As Integer
    For i = 0 To Projects.Length - 1
      ' The first empty entry is treated as the end of the list.
      If Projects(i) Is Nothing Then Return False
      ' Names match regardless of case.
      If Projects(i).ToLower = ProjectName.ToLower Then Return True
    Next
    Return False

  End Function

End Module
