' Lets the user pick a robot and one of its motors from two combo boxes filled with data read from
' the controller through GPLCOMM. GplActivate must be called once communication is active. It
' reads the robot count and names, fills the robot list and selects the first robot, which in turn
' loads that robot's motor names and selects the first motor. Choosing a motor writes the choice
' back to the controller, reads whether the axis is valid, updates the warning label and raises
' GPLSelectionChanged. Every read and write is skipped while GPLCOMM is inactive.
Imports System.Windows.Forms.PropertyGrid
Imports PacManager
Imports TcpGplEdit

Public Class RobotAxisSelect
    Inherits System.Windows.Forms.UserControl

    'Declare event structure
    Public Event GPLSelectionChanged(ByVal Robot As Integer, ByVal Axis As Integer, ByVal ControlID As Integer)

    'Fields
    Private SelectedRobot As Integer
    Private SelectedAxis As Integer
    ''' <summary>
    ''' Holds the result of the last validity read for the selected axis; UpdateState may force it
    ''' to True.
    ''' </summary>
    Private AxisIsValid As Boolean

    Private IgnoreAxisValid As Boolean = False
    Private NumberOfRobots As Integer
    Private RobotNames() As String
    ''' <summary>
    ''' Sent with GPLSelectionChanged so that a handler shared by several instances can tell them
    ''' apart.
    ''' </summary>
    Private ID As Integer = 0

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Does nothing unless GPLCOMM is already active, so it must be called after communication is
    ''' up.
    ''' </summary>
    Public Sub GplActivate()
        InitRobotSelect()
    End Sub

    Public Property GplIgnoreAxisState() As Boolean
        Get
            Return IgnoreAxisValid
        End Get
        Set(ByVal Value As Boolean)
            IgnoreAxisValid = Value
        End Set
    End Property

    Public Property GplControlID() As Integer
        Get
            Return ID
        End Get
        Set(ByVal Value As Integer)
            ID = Value
        End Set
    End Property

    Public ReadOnly Property GplSelectRobot() As Integer
        Get
            Return SelectedRobot
        End Get
    End Property

    Public ReadOnly Property GplSelectAxis() As Integer
        Get
            Return SelectedAxis
        End Get
    End Property

    Public ReadOnly Property GplAxisIsValid() As Boolean
        Get
            Return AxisIsValid
        End Get
    End Property

    Private Sub InitRobotSelect()
        If GPLCOMM.IsActive Then
            Dim DataID As New Communications.DataIDObj
            Dim Index As Integer
            DataID.objDataID = 111
            GPLCOMM.DataIdGet(DataID)
            NumberOfRobots = CInt(DataID.objDataValue)
            ' Names are kept 1-based, so the array has NumberOfRobots + 1 slots; for 2 robots it
            ' has indices 0 to 2, and 0 is unused.
            ReDim RobotNames(NumberOfRobots)
            For Index = 1 To NumberOfRobots
                DataID.objDataID = 2002
                DataID.objDataUnit1 = Index
                GPLCOMM.DataIdGet(DataID)
                RobotNames(Index) = DataID.objDataValue
            Next

            SelectedRobot = 1
            If cbRobotSel.Items.Count > 0 Then cbRobotSel.SelectedIndex = 0
            cbRobotSel.Items.Clear()
            For Index = 1 To NumberOfRobots
                Dim ItemString As String
                ItemString = "Robot" & CStr(Index) & ": " & RobotNames(Index)
                cbRobotSel.Items.Add(ItemString)
            Next

            ' Setting the index raises cbRobotSel_SelectedIndexChanged, which loads the motors of
            ' robot 1; with no robots reported the list stays empty and nothing is selected.
            If cbRobotSel.Items.Count > 0 Then cbRobotSel.SelectedIndex = SelectedRobot - 1
        End If
    End Sub

    Private Sub cbRobotSel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRobotSel.SelectedIndexChanged
        If GPLCOMM.IsActive Then
            ' The combo index starts at 0 but robot numbers start at 1, so index 0 selects robot
            ' 1.
            SelectedRobot = cbRobotSel.SelectedIndex + 1

            Try
                Dim DataID As New Communications.DataIDObj
                DataID.objDataUnit1 = SelectedRobot
                DataID.objArrayIdx = 0

                DataID.objDataID = 2000
                GPLCOMM.DataIdGet(DataID)
                Dim NumberOfAxis As Integer = CInt(DataID.objDataValue)

                cbAxisSel.Items.Clear()

                DataID.objDataID = 2012
                DataID.objDataUnit1 = SelectedRobot
                DataID.objArrayIdx = 0
                GPLCOMM.DataIdGet(DataID)
                ' The motor names arrive as one comma-separated string, and each entry is trimmed
                ' of quotes and spaces, so "A", "B" gives Mtr1: A and Mtr2: B.
                Dim NameList() As String = DataID.objDataValue.Split(CChar(","))

                Dim ind As Integer
                For ind = 1 To NumberOfAxis
                    ' If the controller returns fewer names than axes, the extra axes get no
                    ' entry.
                    If NameList.Length >= ind Then
                        NameList(ind - 1) = NameList(ind - 1).Trim(CChar(""""), CChar(" "))
                        cbAxisSel.Items.Add("Mtr" & CStr(ind) & ": " & NameList(ind - 1))
                    End If
                Next ind

                ' Clear set the index back to -1, so this raises cbAxisSel_SelectedIndexChanged
                ' for motor 1. If no motors were listed, this line throws and the Catch reports
                ' it.
                cbAxisSel.SelectedIndex = 0
                ' Only a read result of 1 marks the axis as valid.
                If ReadDataIdInt(2013, SelectedRobot, 0, SelectedAxis, 0) = 1 Then
                    AxisIsValid = True
                Else
                    AxisIsValid = False
                End If
                UpdateState()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Wizard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub cbAxisSel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbAxisSel.SelectedIndexChanged
        If GPLCOMM.IsActive Then
            ' The chosen motor number is written back to the controller before any other state
            ' changes.
            SelectedAxis = cbAxisSel.SelectedIndex + 1
            Try
                WriteDataID(14500, SelectedRobot, 0, 0, CStr(SelectedAxis))
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Wizard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' If the write fails, the validity, the label and the event are all left
                ' untouched.
                Return
            End Try
            If ReadDataIdInt(2013, SelectedRobot, 0, SelectedAxis, 0) = 1 Then
                AxisIsValid = True
            Else
                AxisIsValid = False
            End If
            UpdateState()
            RaiseEvent GPLSelectionChanged(SelectedRobot, SelectedAxis, ID)
        End If
    End Sub

    Private Sub UpdateState()
        ' Either override below makes every axis valid; otherwise the last read decides what the
        ' label shows.
        If IgnoreAxisValid = True Then
            AxisIsValid = True
        End If

        'If GPL Controller Version is less than 2 allow all axes
        If CDbl(GPLControllerVersion) < 2 Then
            AxisIsValid = True
        End If

        If AxisIsValid Then
            lblAxisState.Text = ""
            lblAxisState.BackColor = SystemColors.Control
        Else
            lblAxisState.Text = "*Note: Axis data on remote node."
            lblAxisState.BackColor = Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Sends the packed values with DataIdPut only while GPLCOMM is active, and rethrows errors so
    ''' the caller can report them.
    ''' </summary>
    Private Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        If GPLCOMM.IsActive Then
            Try
                Dim DataIdObj As New Communications.DataIDObj
                DataIdObj.objDataID = DataID
                DataIdObj.objDataUnit1 = Unit1
                DataIdObj.objDataUnit2 = Unit2
                DataIdObj.objArrayIdx = ArrayIdx
                DataIdObj.objDataValue = Value
                GPLCOMM.DataIdPut(DataIdObj)
            Catch ex As Exception
                Throw
            End Try
        End If
    End Sub
End Class
