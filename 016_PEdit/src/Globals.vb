' Holds the editor's shared state as module-level fields: connection flags, document tracking
' lists, icons, enums and a symbol cache for projects. It also provides lookup routines over that
' cache and two wrappers that read and write data items through the single GPLCOMM connection. The
' cache is nested: ProjectCache holds CacheProjectList entries, each ProjectComponents list holds
' CacheObjectList entries, and each GPLObject list holds CacheObjectDef entries. The lookups
' identify a project by name and path, ignoring case, plus an exact ProjectType. The data wrappers
' need GPLCOMM to be active and report any failure as -999.
Imports ActiproSoftware.Shared
Imports ActiproSoftware.Products.SyntaxEditor
Imports Microsoft.Win32
Imports System.IO
Imports EnterpriseDT.Net.Ftp
Imports System.Drawing.Icon
Imports System.Web


Module Globals

    ''' <summary>
    ''' These start empty; this module only declares them and never fills them.
    ''' </summary>
    Public GplTitle As String = ""
    Public GplVersion As String = ""
    Public GplDate As String = ""
    Public GplCopyright As String = ""
    Public GplDescription As String = ""
    Public GplCodeBase As String = ""

    '...Globals stuff....
    Public GDE_Activated As Integer = 0
    Public GPLFormTitle As String = "Guidance Development Environment"
    Public GPLTrackList As New ArrayList
    Public GPLTrackCurrent As GPLTrackItem
    Public GPLTrackHistory As New ArrayList
    Public GPLTrackLastLine As Integer = 0
    Public GPLHistoryCurrent As Integer = 0
    Public StatusIsModified As Boolean = False

    ''' <summary>
    ''' Captured once, when the module is first initialized, from the process's current directory
    ''' with a trailing backslash added; later changes to the current directory do not update it.
    ''' </summary>
    Public GPLAppPath As String = System.IO.Directory.GetCurrentDirectory() & "\"
    Public GPLlayoutFolder As String = "layouts\"
    Public GPLlayoutDefault As String = "default.lyt"
    Public GPLLayoutLast As String = "last.lyt"
    Public GPLConnected As Boolean = False
    Public GPLControllerVersion As String = ""
    Public GPLkeywords As New ArrayList 'used for debug tooltips
    ''' <summary>
    ''' Seconds since midnight from the Visual Basic Timer, sampled once at module initialization.
    ''' </summary>
    Public GPLheartbeatTime As Double = Microsoft.VisualBasic.Timer
    Public GPLtoggle As Integer = 0
    Public GPLDebugRefresh As Boolean = False
    Public GPLBreakOnException As Boolean = False
    Public ThreadInfo As New ArrayList
    Public ProjectInfo As New ArrayList
    ''' <summary>
    ''' The three icon files must exist in GPLAppPath when the module is first touched, because
    ''' these fields load them during module initialization and a missing file makes that
    ''' initialization fail.
    ''' </summary>
    Public iconFlash As System.Drawing.Icon = New System.Drawing.Icon(GPLAppPath & "di_flash.ico")
    Public iconMemory As System.Drawing.Icon = New System.Drawing.Icon(GPLAppPath & "di_memory.ico")
    Public iconLocal As System.Drawing.Icon = New System.Drawing.Icon(GPLAppPath & "di_local.ico")
    Public GPLSelectedProject As String = ""
    Public Enum ControlType
        Editor = 0
        Debugger = 1
        Transform = 2
        WebBrowser = 3
    End Enum
    Public Enum Resource
        PClocal = 0
        RemoteFlash = 1
        RemoteMemory = 2
        PFileLocal = 3
        PFileFlash = 4
        PFileMemory = 5
        CFileLocal = 6
        CFileFlash = 7
        CFileMemory = 8
        RemoteFTP = 9
    End Enum
    Public Enum chrMode
        none = 0
        filter = 1
        hex = 2
        dec = 3
        tooltip = 4
    End Enum

    Public Enum DocImageIndex
        icnPrecise = 0
        icnPLdocument = 1
        icnNetworkDrive = 2
        icnProject = 3
        icnIE = 4
        FileLocal = 5
        FileFlash = 6
        FileMemory = 7
        Explorer = 8
        icnIE2 = 15
    End Enum
    Public JogTopName As String = "Gde_jogto"

    Public copyLocation As GplMotionObjectEdit.MotionLocationDefinition
    Public copyFrame As GplMotionObjectEdit.MotionFrameDefinition
    Public copyProfile As GplMotionObjectEdit.MotionProfileDefinition
    Public copyType As GplMotionObjectEdit.ObjectType

    ''' <summary>
    ''' Declared WithEvents so its events can be handled with Handles clauses; ReadDataId and
    ''' WriteDataId below both go through this single instance.
    ''' </summary>
    Public WithEvents GPLCOMM As New TcpGplEdit.Communications
    Public GPLFTP As New FTPClient
    Public LastTypeObject As String = ""


  
    'exception
    Public EPrefix As String = "e"
    Public EPrefixProtect As String = "p"
    Public Ecounter As Integer = 0
    Public EToggle As Boolean = False

    Public IEDoc As ActiproSoftware.DockableWindow.DWDocumentWindow

    Class GPLHistoryItem
        Public tagName As String
        Public fileName As String
        Public path As String
        Public origin As Resource
        Public lineNumber As Integer
        Public linepos As Integer
    End Class

    ''' <summary>
    ''' Describes one tracked document by tag, file name, path, origin and control type. Each
    ''' property only wraps a private field without validation. CacheObjectList inherits from it so
    ''' that a cached component carries the Path returned by CacheSearchForLocation.
    ''' </summary>
    Public Class GPLTrackItem
        Private TName As String = ""
        Private FName As String = ""
        Private Pth As String = ""
        Private Modified As Boolean = False
        Private Origin As Resource
        Private Type As ControlType
        Private NumberOfLines As Integer = 0
        Public Property NumOfLines() As Integer
            Get
                Return NumberOfLines
            End Get
            Set(ByVal Value As Integer)
                NumberOfLines = Value
            End Set
        End Property
        <System.ComponentModel.DefaultValue(0), _
        System.ComponentModel.Description("The ID used to identify this document. It must be unique")> _
        Public Property TagName() As String
            Get
                Return TName
            End Get
            Set(ByVal Value As String)
                TName = Value
            End Set
        End Property
        Public Property FileName() As String
            Get
                Return FName
            End Get
            Set(ByVal Value As String)
                FName = Value
            End Set
        End Property
        Public Property Path() As String
            Get
                Return Pth
            End Get
            Set(ByVal Value As String)
                Pth = Value
            End Set
        End Property
        Public Property IsModified() As Boolean
            Get
                Return Modified
            End Get
            Set(ByVal Value As Boolean)
                Modified = Value
            End Set
        End Property
        Public Property OriginIs() As Resource
            Get
                Return Origin
            End Get
            Set(ByVal Value As Resource)
                Origin = Value
            End Set
        End Property
        Public Property ControlType() As ControlType
            Get
                Return Type
            End Get
            Set(ByVal Value As ControlType)
                Type = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds CacheProjectList entries. Adding the same project twice is not prevented, so the
    ''' lookups below may meet duplicates and act on the first one in list order.
    ''' </summary>
    Public ProjectCache As New ArrayList
    Public Sub CacheClear()
        ProjectCache.Clear()
    End Sub

    '   Routine returns a reference to the
    '   cache object. It'll be up to caller
    '   to determine what to do
    Public Function CacheGetReference(ByVal ProjectName As String, ByVal ProjectPath As String, ByVal ProjectType As Integer) As CacheProjectList
        ' Names and paths are compared after ToLower, but the type must match exactly; for example
        ' "Arm" and "ARM" with the same path and type match, while the same name with another type
        ' does not.
        For Each obj As CacheProjectList In Globals.ProjectCache
            If obj.ProjectName.ToLower = ProjectName.ToLower Then
                If obj.ProjectPath.ToLower = ProjectPath.ToLower Then
                    If obj.ProjectType = ProjectType Then Return obj
                End If
            End If
        Next
        ' Nothing means no cached project has that name, path and type, so the caller must check
        ' before using the result.
        Return Nothing
    End Function

    ''' <summary>
    ''' Re-finds the project in the cache by the same key rather than by reference, then scans its
    ''' components and their objects in list order. It returns the ObjectType of the first object
    ''' whose name matches VariableName ignoring case, or "" when nothing matches. ProjectObject
    ''' must not be Nothing, since its fields are read directly.
    ''' </summary>
    Public Function CacheSearchProject(ByRef ProjectObject As CacheProjectList, ByVal VariableName As String) As String
        For Each obj As CacheProjectList In Globals.ProjectCache
            If ProjectObject.ProjectName.ToLower = obj.ProjectName.ToLower Then
                If ProjectObject.ProjectPath.ToLower = obj.ProjectPath.ToLower Then
                    If ProjectObject.ProjectType = obj.ProjectType Then
                        'Same project
                        For Each obj2 As CacheObjectList In obj.ProjectComponents
                            For Each obj3 As CacheObjectDef In obj2.GPLObject
                                ' Unnamed entries are skipped so that ToLower is never called on
                                ' Nothing.
                                If Not obj3.ObjectName Is Nothing Then
                                    If obj3.ObjectName.ToLower = VariableName.ToLower Then
                                        Return obj3.ObjectType
                                    End If
                                End If
                            Next
                        Next
                    End If
                End If
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Uses the same search as CacheSearchProject, but on the first match it fills four ByRef
    ''' results instead of returning only the type.
    ''' </summary>
    Public Sub CacheSearchForLocation(ByRef ProjectObject As CacheProjectList, ByVal VariableName As String, ByRef ReturnFile As String, ByRef ReturnRes As Integer, ByRef ReturnType As String, ByRef ReturnOffset As Integer)
        For Each obj As CacheProjectList In Globals.ProjectCache
            If ProjectObject.ProjectName.ToLower = obj.ProjectName.ToLower Then
                If ProjectObject.ProjectPath.ToLower = obj.ProjectPath.ToLower Then
                    If ProjectObject.ProjectType = obj.ProjectType Then
                        'Same project
                        For Each obj2 As CacheObjectList In obj.ProjectComponents
                            For Each obj3 As CacheObjectDef In obj2.GPLObject
                                If Not obj3.ObjectName Is Nothing Then
                                    If obj3.ObjectName.ToLower = VariableName.ToLower Then
                                        ReturnOffset = obj3.ObjectOffset
                                        ReturnType = obj3.ObjectType
                                        ReturnFile = obj2.Path
                                        ' ReturnRes gets the owning project's ProjectType, not the
                                        ' component's OriginIs value.
                                        ReturnRes = obj.ProjectType
                                        Exit Sub
                                    End If
                                End If
                            Next
                        Next
                    End If
                End If
            End If
        Next
        ' When nothing matches, all four outputs are reset, so an empty ReturnFile tells the
        ' caller the lookup failed.
        ReturnOffset = 0
        ReturnType = ""
        ReturnFile = ""
        ReturnRes = 0
    End Sub
    Public Class CacheProjectList
        Public ProjectName As String = ""
        Public ProjectPath As String = ""
        Public ProjectType As Integer = 0
        Public ProjectComponents As New ArrayList
    End Class
    Public Class CacheObjectList
        Inherits GPLTrackItem
        ''' <summary>
        ''' This list is not created here. It must be assigned before the component is added to
        ''' ProjectComponents, because both search routines run For Each over it and would fail on
        ''' Nothing.
        ''' </summary>
        Public GPLObject As ArrayList 'It will contain CacheObjectDef
    End Class
    Public Class CacheObjectDef
        Public ObjectName As String
        Public ObjectType As String
        Public ObjectOffset As Integer
        Public ObjectIsProcedure As Boolean
    End Class

    ''' <summary>
    ''' When GPLCOMM is inactive, or when DataIdGet throws, Stt is set to -999 and the result is
    ''' "0". Because "0" can also be a genuine value, callers must test Stt rather than the returned
    ''' string.
    ''' </summary>
    Public Function ReadDataId(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As String
        If GPLCOMM.IsActive = False Then
            Stt = -999
            ReadDataId = "0"
            Exit Function
        End If
        Try
            Dim m_databloc As New TcpGplEdit.Communications.DataIDObj
            m_databloc.objDataID = DataID
            m_databloc.objDataUnit1 = Unit1
            m_databloc.objDataUnit2 = Unit2
            m_databloc.objArrayIdx = ArrayIdx
            GPLCOMM.DataIdGet(m_databloc)
            Stt = 0
            ' The value is read back from the same request object that DataIdGet received.
            Return m_databloc.objDataValue
        Catch ex As Exception
            Stt = -999
            Return "0"
        End Try
    End Function
    ''' <summary>
    ''' Returns -999 when the connection is inactive or DataIdPut throws. Otherwise it returns
    ''' whatever status code DataIdPut left in the request object, so -999 is shared by both local
    ''' failure cases.
    ''' </summary>
    Public Function WriteDataId(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal data As String) As Integer
        If GPLCOMM.IsActive = False Then
            Return -999
        End If
        Try
            Dim m_databloc As New TcpGplEdit.Communications.DataIDObj
            m_databloc.objDataID = DataID
            m_databloc.objDataUnit1 = Unit1
            m_databloc.objDataUnit2 = Unit2
            m_databloc.objArrayIdx = ArrayIdx
            m_databloc.objDataValue = data
            GPLCOMM.DataIdPut(m_databloc)
            Return m_databloc.objStatusCode
        Catch ex As Exception
            Return -999
        End Try
    End Function

End Module
