''' <summary>
''' Lets the user pick one robot from a drop-down list filled over the GPL controller connection,
''' and reports each pick to the host through an event. GplActivate must be called once the
''' connection is active. It reads the robot count and each robot name through GPLCOMM.DataIdGet,
''' fills cbRobotSel, and selects the first entry. Each selection change turns the zero-based list
''' index into a one-based robot number, stored in SelectedRobot and exposed by GplSelectRobot. It
''' then raises GPLSelectionChanged with GplControlID, so a host can tell several controls apart.
''' </summary>
Public Class RobotOnlySelect
    Inherits System.Windows.Forms.UserControl

#Region " GPL Communication Module "
#Region " Variables "

    Private SelectedRobot As Integer
    Private NumberOfRobots As Integer
    ''' <summary>
    ''' Robot names are stored from index 1 and slot 0 stays unused, so a robot number indexes the
    ''' array directly.
    ''' </summary>
    Private RobotNames() As String
    Private ID As Integer = 0

#End Region
#Region " Event "

    Public Event GPLSelectionChanged(ByVal Robot As Integer, ByVal Axis As Integer, ByVal ControlID As Integer)

#End Region
#Region " Procedure "

    Public Sub GplActivate()

        Call InitRobotSelect()

    End Sub

#End Region
#Region " ID Number "

    Property GplControlID() As Integer
        Get
            Return ID
        End Get
        Set(ByVal Value As Integer)
            ID = Value
        End Set
    End Property

#End Region
#Region " Robot Select "

    ReadOnly Property GplSelectRobot() As Integer
        Get
            Return SelectedRobot
        End Get
    End Property

#End Region
#End Region
#Region " Initialize Program "

    Private Sub InitRobotSelect()

        If (GPLCOMM.IsActive = True) Then

            ' Get Robot Names.
            Dim GplData As TcpGplEdit.Communications.DataIDObj
            GplData = New TcpGplEdit.Communications.DataIDObj
            GplData.objDataID = 111
            GPLCOMM.DataIdGet(GplData)
            NumberOfRobots = CInt(GplData.objDataValue)
            ' The array gets slots 0 to NumberOfRobots. With zero robots both loops are skipped
            ' and the list stays empty.
            ReDim RobotNames(NumberOfRobots)
            For a As Integer = 1 To NumberOfRobots
                ' One DataIDObj is reused for every request, so the ID and unit are set again on
                ' each pass, with the unit selecting robot a.
                GplData.objDataID = 2002
                GplData.objDataUnit1 = a
                GPLCOMM.DataIdGet(GplData)
                RobotNames(a) = GplData.objDataValue
            Next

            ' Assign initial values.
            SelectedRobot = 1

            ' Initialize controls.
            If (Me.cbRobotSel.Items.Count > 0) Then Me.cbRobotSel.SelectedIndex = 0

            ' Robot Pull-down world.
            Me.cbRobotSel.Items.Clear()
            For a As Integer = 1 To NumberOfRobots
                Dim Name As String = "Robot" & CStr(a) & ": " & RobotNames(a)
                Me.cbRobotSel.Items.Add(Name)
            Next
            If (Me.cbRobotSel.Items.Count > 0) Then
                ' For example, SelectedRobot 1 selects index 0, "Robot1: …". Setting the index
                ' raises SelectedIndexChanged, so the event also fires during activation.
                Me.cbRobotSel.SelectedIndex = SelectedRobot - 1
            End If

        End If

    End Sub

#End Region
#Region " Select Robot "

    Private Sub cbRobotSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRobotSel.SelectedIndexChanged

        ' While the connection is inactive, changing the selection neither updates SelectedRobot
        ' nor raises the event.
        If (GPLCOMM.IsActive = True) Then

            ' Get selected robot
            SelectedRobot = Me.cbRobotSel.SelectedIndex + 1

            Try
                ' Any exception thrown by a handler of this event is caught here and shown in a
                ' message box.
                RaiseEvent GPLSelectionChanged(SelectedRobot, 1, GplControlID)

            Catch ex As Exception

                MessageBox.Show(ex.Message, "Wizard Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If

    End Sub

#End Region
#Region " Write Lanlera CIM Variable "

    ''' <summary>
    ''' Writes happen only while the connection is active. If DataIdPut throws, the method returns
    ''' without reporting anything.
    ''' </summary>
    Private Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)

        If (GPLCOMM.IsActive = True) Then

            Try
                ' Write Lanlera CIM variable.
                Dim GplData As TcpGplEdit.Communications.DataIDObj
                GplData = New TcpGplEdit.Communications.DataIDObj
                GplData.objDataID = DataID
                GplData.objDataUnit1 = Unit1
                GplData.objDataUnit2 = Unit2
                GplData.objArrayIdx = ArrayIdx
                GplData.objDataValue = Value
                GPLCOMM.DataIdPut(GplData)

            Catch ex As Exception
                Exit Sub

            End Try

        End If

    End Sub

#End Region
#Region ""

    Private Sub gbRobotAxis_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbRobotAxis.Enter

    End Sub

#End Region

End Class
