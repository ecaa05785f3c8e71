Imports System.IO

Namespace GDSCommon

    ''' <summary>
    ''' Settings and paths that the editor, the update tools and the configuration parts share.
    ''' The programs load and save these through their own preference files.
    ''' </summary>
    Public Module GDSCommon

        Public AppDir As String = Application.StartupPath
        Public FilePreferences As String = "Preferences.gpr"

        Public IpAddress As String = ""
        Public IsConnected As Boolean = False
        Public projectFolder() As String = {""}
        Public projectFolderHistory() As String = {"", "", "", "", ""}
        Public prefFlashPartition As String = "/flash"

        Public ShowStatusBar As Boolean = True
        Public ShowToolBar As Boolean = True
        Public MaximizeOnStart As Boolean = False
        Public AutoPrompt As Boolean = True
        Public AutoBrowserHelp As Boolean = False
        Public LogComEnabled As Boolean = False
        Public LogFileName As String = "GplComm.log"
        Public WinLastHeight As Integer = 0
        Public WinLastWidth As Integer = 0
        Public WinDefHeight As Integer = 700
        Public WinDefWidth As Integer = 1000
        Public WinIgnoreSize As Boolean = False
        Public SoftEstopActive As Boolean = False
        Public UseWebPrompts As Boolean = False
        Public UseHoverWhileEditing As Boolean = True
        Public UsePassiveFTP As Boolean = True
        Public EditorFontSize As Single = 10
        Public EditorFontIsBold As Boolean = False
        Public isAutoBackEnabled As Boolean = False
        Public AutoBackFolder As String = AppDir & "\backup\"
        Public SaveWithUTF8BOM As Boolean = True

        ''' <summary>The program's folder, ending in a backslash.</summary>
        Public Function GDSSharedPath() As String
            Return AppDir & "\"
        End Function

        ''' <summary>The library folder beside the program, ending in a backslash.</summary>
        Public Function GDSLibPath() As String
            Return AppDir & "\Library\"
        End Function

        Public Function GDSHelpFile() As String
            Return AppDir & "\GDS.chm"
        End Function

        ''' <summary>True when an OEM logo ships in the Oem folder.</summary>
        Public Function GDSIsOEM() As Boolean
            Return File.Exists(GDSSharedPath() & "Oem\oem_logo.jpg")
        End Function

        ''' <summary>The prefix of debug trace lines: the time of day.</summary>
        Public Function PMonTag() As String
            Return Now.ToString("HH:mm:ss.fff") & " "
        End Function

    End Module

    ''' <summary>
    ''' Settings of the configuration program (a class, so that importing the namespace does not
    ''' make its names clash with the editor's). Those that the editor has too are the same
    ''' settings, so that the shared dialogs and the preference file agree.
    ''' </summary>
    Public NotInheritable Class GCUPreferences
        Public Shared LibraryFolder As String = ""
        Public Shared RemoteFtpLibrary As String = ""
        Public Shared Property IpAddress() As String
            Get
                Return GDSCommon.IpAddress
            End Get
            Set(ByVal value As String)
                GDSCommon.IpAddress = value
            End Set
        End Property
        Public Shared Property projectFolderHistory() As String()
            Get
                Return GDSCommon.projectFolderHistory
            End Get
            Set(ByVal value As String())
                GDSCommon.projectFolderHistory = value
            End Set
        End Property
        Public Shared Property MaximizeOnStart() As Boolean
            Get
                Return GDSCommon.MaximizeOnStart
            End Get
            Set(ByVal value As Boolean)
                GDSCommon.MaximizeOnStart = value
            End Set
        End Property
        Public Shared Property AutoPrompt() As Boolean
            Get
                Return GDSCommon.AutoPrompt
            End Get
            Set(ByVal value As Boolean)
                GDSCommon.AutoPrompt = value
            End Set
        End Property
        Public Shared Property LogComEnabled() As Boolean
            Get
                Return GDSCommon.LogComEnabled
            End Get
            Set(ByVal value As Boolean)
                GDSCommon.LogComEnabled = value
            End Set
        End Property
        Public Shared Property LogFileName() As String
            Get
                Return GDSCommon.LogFileName
            End Get
            Set(ByVal value As String)
                GDSCommon.LogFileName = value
            End Set
        End Property
        Public Shared Property WinLastHeight() As Integer
            Get
                Return GDSCommon.WinLastHeight
            End Get
            Set(ByVal value As Integer)
                GDSCommon.WinLastHeight = value
            End Set
        End Property
        Public Shared Property WinLastWidth() As Integer
            Get
                Return GDSCommon.WinLastWidth
            End Get
            Set(ByVal value As Integer)
                GDSCommon.WinLastWidth = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The program's log: one file in the program's folder, each line stamped with the time.
    ''' </summary>
    Public Class LogFile
        Private Shared logPath As String = ""

        Public Shared Sub Create(ByVal Name As String)
            Try
                logPath = Path.Combine(Application.StartupPath, Name & ".log")
                File.WriteAllText(logPath, "")
            Catch ex As Exception
                logPath = ""
            End Try
        End Sub

        Public Shared Sub WriteLine(ByVal Text As String)
            If logPath = "" Then Return
            Try
                SyncLock GetType(LogFile)
                    File.AppendAllText(logPath, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Text & Environment.NewLine)
                End SyncLock
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Namespace
