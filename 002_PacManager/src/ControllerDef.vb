Imports System.ComponentModel

''' <summary>
''' A controller configuration: controller.pac and one RobotDef per robot (robotNN.pac and
''' calibNN.pac), robot n at RobotPacArray(n - 1).
''' </summary>
Public Class ControllerDef
    Public File As String = ""
    Public controllerPAC As New PacFileObject
    Public RobotPacArray As New ArrayList   ' of RobotDef
    Public isModified As Boolean = False

    <Category("1. Identity"), Description("109, Controller name")> _
    Public Property ControllerName() As String
        Get
            Return controllerPAC(109)
        End Get
        Set(ByVal Value As String)
            controllerPAC.SetPdbNumS(109, 0, Value)
        End Set
    End Property

    ''' <summary>116 holds each robot's kinematic module; the robots end at the first 0.</summary>
    <Category("2. Configuration"), Description("116, Number of robots")> _
    Public ReadOnly Property NumOfRobots() As Integer
        Get
            Dim n As Integer = 0
            Dim code As Integer
            While controllerPAC.GetPdbNum(116, n, code) <> 0 AndAlso code >= 0
                n += 1
            End While
            Return n
        End Get
    End Property

    ''' <summary>One node per value of 151 (serial number) and 152 (IP address).</summary>
    <Category("2. Configuration"), Description("151, Number of nodes")> _
    Public Property NumOfNodes() As Integer
        Get
            If controllerPAC.pdbNumS(151).Length = 0 Then Return 0
            Return controllerPAC.pdbNumS(151).Split(","c).Length
        End Get
        Set(ByVal Value As Integer)
            For Each id As Integer In New Integer() {151, 152}
                Dim vals() As String = controllerPAC.pdbNumS(id).Split(","c)
                ReDim Preserve vals(Math.Max(Value, 1) - 1)
                For i As Integer = 0 To vals.Length - 1
                    If vals(i) Is Nothing Then vals(i) = """"""
                Next
                controllerPAC.SetPdb(id, String.Join(",", vals))
            Next
        End Set
    End Property

    ''' <summary>The kinematic module of robot robotNum (1-based), 0 when there is none.</summary>
    Default Public ReadOnly Property RobotType(ByVal robotNum As Integer) As Integer
        Get
            Dim code As Integer
            Return CInt(controllerPAC.GetPdbNum(116, robotNum - 1, code))
        End Get
    End Property

    ''' <summary>"Robot n: name" per loaded robot; with bShowConfig "* " marks one not configured.</summary>
    Public Function RobotNameArray(ByVal bShowConfig As Boolean) As String()
        Dim names(RobotPacArray.Count - 1) As String
        For i As Integer = 0 To RobotPacArray.Count - 1
            Dim rd As RobotDef = CType(RobotPacArray(i), RobotDef)
            Dim ss As String = "Robot " & rd.RobotNum & ": " & rd.RobotName
            If bShowConfig Then
                If rd.RobotIsConfigured Then ss = "  " & ss Else ss = "* " & ss
            End If
            names(i) = ss
        Next
        Return names
    End Function
End Class
