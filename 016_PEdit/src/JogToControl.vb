' A WinForms panel that sends one destination point to the robot controller and jogs toward it
' while a button is held. GplSetLocDest loads the point into seven text boxes, pushes it to the
' controller as JtLoc globals and records the current joint angles as the jog-back point. Edits in
' the boxes disable jogging until Set sends them or Cancel restores them. A jog button's MouseDown
' writes speed, path mode and a JtCmd command and starts a heartbeat timer, and MouseUp issues a
' soft stop. timerUpdate polls the position labels and the jtErr status text, and every
' GplSetGlobal or GplGetGlobal call passes pName and runs only while GPLCOMM reports active.
Imports TcpGplEdit
Imports PEdit.GplMotionObjectEdit
Imports TCPGplEdit.Communications
Imports System.Math

Partial Public Class JogToControl
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' When False, the next timerUpdate tick disables the panels and stops the timer; only the
    ''' GplActivate setter turns it back on.
    ''' </summary>
    Public GplAutoUpdate As Boolean = True
    ''' <summary>
    ''' Destination shown in the boxes and sent to the controller. GplSetLocDest replaces it with
    ''' the caller's object, so UpdateLocObject writes edits into that same object.
    ''' </summary>
    Public GplLocDest As New MotionLocationDefinition
    ''' <summary>
    ''' Only its six angles are used: GplSetLocDest fills them from the joint labels and
    ''' displayGoBack shows them.
    ''' </summary>
    Public GplGoBack As New MotionLocationDefinition
    Public GplGoBackActive As Boolean = False
    ''' <summary>
    ''' Robot number passed to ReadDataId as the first unit, shown in txtRobot and written to the
    ''' controller as JtRob.
    ''' </summary>
    Public GplRobot As Integer = 1

    Private pName As String = JogTopName
    ''' <summary>
    ''' True while the boxes hold edits not yet sent; UpdateConditionals sets every button from it.
    ''' </summary>
    Private isChanged As Boolean = False
    ''' <summary>
    ''' Starts True, so text set before the first GplSetLocDest is not taken as an edit.
    ''' GplSetLocDest sets it True while it fills the boxes and False at its end.
    ''' </summary>
    Private noUpdate As Boolean = True
    Private noUpdateEnter As Boolean = False

    ''' <summary>
    ''' The getter always returns False whatever was set. The setter starts or stops timerUpdate
    ''' according to Value and always enables timerIsActive.
    ''' </summary>
    Public Property GplActivate() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            GplAutoUpdate = Value
            timerUpdate.Enabled = GplAutoUpdate
            timerIsActive.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' The boxes are filled before UpdateLocObject, so it reads back and sends the new point. They
    ''' are also filled before UpdateConditionals, so the jog buttons open with isChanged False.
    ''' </summary>
    Public Sub GplSetLocDest(ByVal Location As MotionLocationDefinition, ByVal selRob As Integer)
        Me.GplRobot = selRob
        noUpdate = True
        isChanged = False
        GplLocDest = Location
        Me.updateFormFields()
        Me.UpdateLocObject()
        Me.UpdateConditionals()
        If GPLCOMM.IsActive Then
            ' SetBack is sent, then the joint labels as last refreshed by timerUpdate are copied
            ' into GplGoBack. A label that will not convert stops the copy there and leaves that
            ' angle and the later ones as they were.
            GPLCOMM.GplSetGlobal("JtCmd", "SetBack", pName)
            Try
                GplGoBack.Angle01 = CSng(lblJt1.Text)
                GplGoBack.Angle02 = CSng(lblJt2.Text)
                GplGoBack.Angle03 = CSng(lblJt3.Text)
                GplGoBack.Angle04 = CSng(lblJt4.Text)
                GplGoBack.Angle05 = CSng(lblJt5.Text)
                GplGoBack.Angle06 = CSng(lblJt6.Text)
            Catch ex As Exception
            End Try
        End If
        ' Edit tracking starts only now, after all programmatic text changes are done.
        noUpdate = False
    End Sub

    ''' <summary>
    ''' The same seven boxes serve both kinds of point: captions switch between X to Roll and JT1 to
    ''' JT6, and ZClearance appears in both. With no location, every box shows 0.000 and the name
    ''' and robot are blank.
    ''' </summary>
    Private Sub updateFormFields()
        If Not (GplLocDest Is Nothing) Then
            If (GplLocDest.Type = LocationType.Cartesian) Then
                lbldX.Text = "X"
                lbldY.Text = "Y"
                lbldZ.Text = "Z"
                lbldYaw.Text = "Yaw"
                lbldPitch.Text = "Pitch"
                lbldRoll.Text = "Roll"
                txtDestX.Text = Format(GplLocDest.X, "0.000")
                txtDestY.Text = Format(GplLocDest.Y, "0.000")
                txtDestZ.Text = Format(GplLocDest.Z, "0.000")
                txtDestYaw.Text = Format(GplLocDest.Yaw, "0.000")
                txtDestPitch.Text = Format(GplLocDest.Pitch, "0.000")
                txtDestRoll.Text = Format(GplLocDest.Roll, "0.000")
                txtDestZClearance.Text = Format(GplLocDest.ZClearance, "0.000")
            Else
                lbldX.Text = "JT1"
                lbldY.Text = "JT2"
                lbldZ.Text = "JT3"
                lbldYaw.Text = "JT4"
                lbldPitch.Text = "JT5"
                lbldRoll.Text = "JT6"
                txtDestX.Text = Format(GplLocDest.Angle01, "0.000")
                txtDestY.Text = Format(GplLocDest.Angle02, "0.000")
                txtDestZ.Text = Format(GplLocDest.Angle03, "0.000")
                txtDestYaw.Text = Format(GplLocDest.Angle04, "0.000")
                txtDestPitch.Text = Format(GplLocDest.Angle05, "0.000")
                txtDestRoll.Text = Format(GplLocDest.Angle06, "0.000")
                txtDestZClearance.Text = Format(GplLocDest.ZClearance, "0.000")
            End If
            lblName.Text = GplLocDest.LocationName
            txtRobot.Text = Me.GplRobot
        Else
            txtDestX.Text = Format(0, "0.000")
            txtDestY.Text = Format(0, "0.000")
            txtDestZ.Text = Format(0, "0.000")
            txtDestYaw.Text = Format(0, "0.000")
            txtDestPitch.Text = Format(0, "0.000")
            txtDestRoll.Text = Format(0, "0.000")
            txtDestZClearance.Text = Format(0, "0.000")
            lblName.Text = ""
            txtRobot.Text = ""
        End If
        ' Set stays off until an edit turns it on through UpdateConditionals.
        btnSet.Enabled = False
    End Sub

    ''' <summary>
    ''' The first tick that finds the link down or auto update off disables the panels, refreshes
    ''' the labels once (clearing them if disconnected) and stops the timer. It stays off until
    ''' GplActivate is set again.
    ''' </summary>
    Private Sub timerUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerUpdate.Tick
        If GPLCOMM.IsActive And GplAutoUpdate Then
            pnlJog.Enabled = True
            pnlCurrentPosition.Enabled = True
            pnlDestination.Enabled = True
            GPlupdateCurrentPos()
        Else
            pnlJog.Enabled = False
            pnlCurrentPosition.Enabled = False
            pnlDestination.Enabled = False
            GPlupdateCurrentPos()
            timerUpdate.Enabled = False
        End If
    End Sub

    Public Sub GPlupdateCurrentPos()
        Dim location As String
        Dim sngPos As Single
        Dim stt As Integer

        ' The first reply fills the X to Roll labels and the second fills JT1 to JT6. A failed
        ' read returns "0", so X shows 0.000 and the other five show only a space.
        If GPLCOMM.IsActive Then
            ' Expects six comma-separated numbers. Each is reformatted as "0.000", so "12.5"
            ' becomes "12.500". A shorter reply leaves the missing labels blank.
            location = ReadDataId(3506, Me.GplRobot, 0, 0, stt)

            Dim split() As String
            Dim i As Integer

            split = location.Split(New Char() {","c})
            For i = 0 To split.Length - 1
                sngPos = split(i)
                split(i) = Format(sngPos, "0.000")
            Next
            If split.Length < 6 Then ReDim Preserve split(5)
            lblXpos.Text = split(0) & " "
            lblYpos.Text = split(1) & " "
            lblZpos.Text = split(2) & " "
            lblYawPos.Text = split(3) & " "
            lblPitchPos.Text = split(4) & " "
            lblRollPos.Text = split(5) & " "

            ' Unlike the first reply, missing entries become empty strings so the Length tests
            ' below work, and a blank entry keeps its label's old text. For "10,20,30", JT1 to JT3
            ' show 10.000, 20.000 and 30.000 and JT4 to JT6 are untouched.
            location = ReadDataId(3504, Me.GplRobot, 0, 0, stt)
            split = location.Split(New Char() {","c})
            If split.Length < 6 Then
                ReDim Preserve split(5)
                For i = 0 To split.Length - 1
                    If split(i) Is Nothing Then
                        split(i) = ""
                    End If
                Next
            End If

            For i = 0 To split.Length - 1
                If split(i) <> "" Then
                    sngPos = split(i)
                    split(i) = Format(sngPos, "0.000")
                End If
            Next
            If split(0).Length <> 0 Then lblJt1.Text = split(0) & " "
            If split(1).Length <> 0 Then lblJt2.Text = split(1) & " "
            If split(2).Length <> 0 Then lblJt3.Text = split(2) & " "
            If split(3).Length <> 0 Then lblJt4.Text = split(3) & " "
            If split(4).Length <> 0 Then lblJt5.Text = split(4) & " "
            If split(5).Length <> 0 Then lblJt6.Text = split(5) & " "

            Dim stgMsg As MessageObj
            ' The colour depends on the jtErr text. A match must sit past position 0, because the
            ' tests need IndexOf above 0, so text starting with "active" falls through to the
            ' number test.
            stgMsg = GPLCOMM.GplGetGlobal("jtErr", pName)
            lblError.Text = stgMsg.objData.Trim
            If lblError.Text.Length = 0 Then
                lblError.BackColor = SystemColors.Control
            ElseIf lblError.Text.IndexOf("active") > 0 Then
                lblError.BackColor = Color.LightGreen
            ElseIf lblError.Text.IndexOf("complete") > 0 Then
                lblError.BackColor = Color.Cyan
            Else
                ' The first space-separated word is read as an integer. "-3 Timeout" turns the
                ' label yellow; a non-negative or non-numeric word leaves the previous colour.
                Dim errstg() As String
                errstg = lblError.Text.Split(" ")
                Try
                    If CInt(errstg(0)) < 0 Then
                        lblError.BackColor = Color.Yellow
                    End If
                Catch ex As Exception

                End Try
            End If
        Else
            ' Disconnected: the position labels are blanked and the destination boxes reset to
            ' 0.000.
            lblXpos.Text = ""
            lblYpos.Text = ""
            lblZpos.Text = ""
            lblYawPos.Text = ""
            lblPitchPos.Text = ""
            lblRollPos.Text = ""
            lblJt1.Text = ""
            lblJt2.Text = ""
            lblJt3.Text = ""
            lblJt4.Text = ""
            lblJt5.Text = ""
            lblJt6.Text = ""
            txtDestX.Text = Format(0, "0.000")
            txtDestY.Text = Format(0, "0.000")
            txtDestZ.Text = Format(0, "0.000")
            txtDestYaw.Text = Format(0, "0.000")
            txtDestPitch.Text = Format(0, "0.000")
            txtDestRoll.Text = Format(0, "0.000")
            txtDestZClearance.Text = Format(0, "0.000")
        End If
    End Sub

    ''' <summary>
    ''' Sets the ID, both unit numbers and the array index on a DataIDObj, and GPLCOMM.DataIdGet
    ''' fills objDataValue. Stt is 0 on success. When the link is down or the call throws, Stt is
    ''' -999 and "0" is returned, which still parses as a number for callers.
    ''' </summary>
    Public Function ReadDataId(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As String
        Dim DataObj As New DataIDObj

        If GPLCOMM.IsActive = False Then
            Stt = -999
            Return "0"
        End If
        Try
            DataObj.objDataID = DataID
            DataObj.objDataUnit1 = Unit1
            DataObj.objDataUnit2 = Unit2
            DataObj.objArrayIdx = ArrayIdx
            GPLCOMM.DataIdGet(DataObj)
            Stt = 0
            Return DataObj.objDataValue
        Catch ex As Exception
            Stt = -999
            Return "0"
        End Try

    End Function

    ''' <summary>
    ''' All seven box handlers work the same way. Once noUpdate is False, any text change marks the
    ''' point edited and swaps the buttons to Set and Cancel.
    ''' </summary>
    Private Sub txtDestX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestX.TextChanged
        If noUpdate Then Exit Sub
        isChanged = True
        UpdateConditionals()
    End Sub

    Private Sub txtDestY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestY.TextChanged
        If noUpdate Then Exit Sub
        isChanged = True
        UpdateConditionals()
    End Sub

    Private Sub txtDestZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestZ.TextChanged
        If noUpdate Then Exit Sub
        isChanged = True
        UpdateConditionals()
    End Sub

    Private Sub txtDestYaw_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestYaw.TextChanged
        If noUpdate Then Exit Sub
        isChanged = True
        UpdateConditionals()
    End Sub

    Private Sub txtDestPitch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestPitch.TextChanged
        If noUpdate Then Exit Sub
        isChanged = True
        UpdateConditionals()
    End Sub

    Private Sub txtDestRoll_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestRoll.TextChanged
        If noUpdate Then Exit Sub
        isChanged = True
        UpdateConditionals()
    End Sub

    Private Sub txtDestZClearance_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestZClearance.TextChanged
        If noUpdate Then Exit Sub
        isChanged = True
        UpdateConditionals()
    End Sub

    ''' <summary>
    ''' Pending edits turn the three jog buttons off and Set and Cancel on. A jog can start only
    ''' after Set has sent the edited point or Cancel has restored the loaded one.
    ''' </summary>
    Private Sub UpdateConditionals()
        If isChanged Then
            btnHoldToJog.Enabled = False
            btnJogAbove.Enabled = False
            btnJogBack.Enabled = False
            btnSet.Enabled = True
            btnCancel.Enabled = True
            btnSet.BackColor = Color.LightBlue
        Else
            btnHoldToJog.Enabled = True
            btnJogAbove.Enabled = True
            btnJogBack.Enabled = True
            btnSet.Enabled = False
            btnCancel.Enabled = False
            btnSet.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when a box will not convert. Any other exception in either block is
    ''' caught without a message, and the method still turns Set off and returns True.
    ''' </summary>
    Private Function UpdateLocObject() As Boolean

        ' Every box is converted once before any field is stored, so a value that is not a number
        ' leaves the point as it was: the user is told, nothing is sent and False is returned.
        Try
            For Each box As TextBox In New TextBox() {txtDestX, txtDestY, txtDestZ, txtDestYaw, txtDestPitch, txtDestRoll, txtDestZClearance}
                Dim value As Single = CSng(box.Text)
            Next
            ' Cartesian points store the boxes in X to Roll, and other types store them in Angle01
            ' to Angle06. Text takes the name label, which updateFormFields filled from
            ' LocationName.
            If GplLocDest.Type = LocationType.Cartesian Then
                GplLocDest.X = CSng(txtDestX.Text)
                GplLocDest.Y = CSng(txtDestY.Text)
                GplLocDest.Z = CSng(txtDestZ.Text)
                GplLocDest.Yaw = CSng(txtDestYaw.Text)
                GplLocDest.Pitch = CSng(txtDestPitch.Text)
                GplLocDest.Roll = CSng(txtDestRoll.Text)
            Else
                GplLocDest.Angle01 = CSng(txtDestX.Text)
                GplLocDest.Angle02 = CSng(txtDestY.Text)
                GplLocDest.Angle03 = CSng(txtDestZ.Text)
                GplLocDest.Angle04 = CSng(txtDestYaw.Text)
                GplLocDest.Angle05 = CSng(txtDestPitch.Text)
                GplLocDest.Angle06 = CSng(txtDestRoll.Text)
            End If
            GplLocDest.ZClearance = CSng(txtDestZClearance.Text)
            GplLocDest.Text = lblName.Text
        Catch ex As InvalidCastException
            MessageBox.Show("The destination values must be numbers", "Operation Aborted", MessageBoxButtons.OK)
            Return False
        Catch ex As Exception

        End Try

        Try
            If GPLCOMM.IsActive Then
                ' Type and Text are written first, then the coordinates that match Type. ZWorld
                ' and Config cannot be edited here and are sent as the location already holds
                ' them.
                GPLCOMM.GplSetGlobal("JtLoc.Type", GplLocDest.Type, pName)
                GPLCOMM.GplSetGlobal("JtLoc.Text", GplLocDest.Text, pName)
                If GplLocDest.Type = LocationType.Cartesian Then
                    GPLCOMM.GplSetGlobal("JtLoc.x", GplLocDest.X, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.y", GplLocDest.Y, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.z", GplLocDest.Z, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.pitch", GplLocDest.Pitch, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.yaw", GplLocDest.Yaw, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.roll", GplLocDest.Roll, pName)
                Else
                    GPLCOMM.GplSetGlobal("JtLoc.Angle(1)", GplLocDest.Angle01, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.Angle(2)", GplLocDest.Angle02, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.Angle(3)", GplLocDest.Angle03, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.Angle(4)", GplLocDest.Angle04, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.Angle(5)", GplLocDest.Angle05, pName)
                    GPLCOMM.GplSetGlobal("JtLoc.Angle(6)", GplLocDest.Angle06, pName)
                End If
                GPLCOMM.GplSetGlobal("JtLoc.ZClearance", GplLocDest.ZClearance, pName)
                GPLCOMM.GplSetGlobal("JtLoc.ZWorld", GplLocDest.ZWorld, pName)
                GPLCOMM.GplSetGlobal("JtLoc.Config", GplLocDest.Config, pName)
                GPLCOMM.GplSetGlobal("JtRob", Me.GplRobot, pName)
            End If
        Catch ex As Exception
        End Try

        btnSet.Enabled = False
        Return True
    End Function

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        ' A value that is not a number keeps the edit open and the jog buttons off.
        If Not UpdateLocObject() Then Exit Sub
        ' The edit is cleared only after a successful send, and this turns the jog buttons back
        ' on.
        isChanged = False
        UpdateConditionals()
    End Sub

    ''' <summary>
    ''' Jogging runs only while the button is held: the heartbeat timer starts here and MouseUp
    ''' stops it with a soft stop. Speed and the straight-line flag ("1" when rbStraight is checked,
    ''' "0" otherwise) are written before JtCmd, so they are in place when the command is set.
    ''' </summary>
    Private Sub btnHoldToJog_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnHoldToJog.MouseDown
        If GPLCOMM.IsActive Then
            timerHeartbeat.Enabled = True
            GPLCOMM.GplSetGlobal("JtSpeed", HsJogSpeed.Value, pName)
            If rbStraight.Checked Then
                GPLCOMM.GplSetGlobal("JtStraight", "1", pName)
            Else
                GPLCOMM.GplSetGlobal("JtStraight", "0", pName)
            End If
            GPLCOMM.GplSetGlobal("JtCmd", "JogTo", pName)
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as hold-to-jog, but the command is JogAbove.
    ''' </summary>
    Private Sub btnJogAbove_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnJogAbove.MouseDown
        If GPLCOMM.IsActive Then
            timerHeartbeat.Enabled = True
            GPLCOMM.GplSetGlobal("JtSpeed", HsJogSpeed.Value, pName)
            If rbStraight.Checked Then
                GPLCOMM.GplSetGlobal("JtStraight", "1", pName)
            Else
                GPLCOMM.GplSetGlobal("JtStraight", "0", pName)
            End If
            GPLCOMM.GplSetGlobal("JtCmd", "JogAbove", pName)
        End If
    End Sub

    ''' <summary>
    ''' Same sequence again, with the JogBack command.
    ''' </summary>
    Private Sub btnJogBack_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnJogBack.MouseDown
        If GPLCOMM.IsActive Then
            timerHeartbeat.Enabled = True
            GPLCOMM.GplSetGlobal("JtSpeed", HsJogSpeed.Value, pName)
            If rbStraight.Checked Then
                GPLCOMM.GplSetGlobal("JtStraight", "1", pName)
            Else
                GPLCOMM.GplSetGlobal("JtStraight", "0", pName)
            End If
            GPLCOMM.GplSetGlobal("JtCmd", "JogBack", pName)
        End If
    End Sub

    ''' <summary>
    ''' Shared by all three jog buttons. Releasing one issues SoftEstop before the heartbeat stops,
    ''' then clears jtErr on the controller as well as the label.
    ''' </summary>
    Private Sub btnHoldToJog_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnHoldToJog.MouseUp, btnJogAbove.MouseUp, btnJogBack.MouseUp
        If GPLCOMM.IsActive Then
            GPLCOMM.SoftEstop()
            timerHeartbeat.Enabled = False
            GPLCOMM.GplSetGlobal("jtErr", "", pName)
            lblError.Text = ""
        Else
            lblError.Text = "Not Connected"
        End If
    End Sub

    ''' <summary>
    ''' Writes jtHeartbeat as "1" on every tick while a jog button is held. If the link drops, the
    ''' timer turns itself off.
    ''' </summary>
    Private Sub timerHeartbeat_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerHeartbeat.Tick
        If GPLCOMM.IsActive Then
            GPLCOMM.GplSetGlobal("jtHeartbeat", "1", pName)
        Else
            timerHeartbeat.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' updateFormFields rewrites the boxes while noUpdate is False, which fires TextChanged and
    ''' sets isChanged. The reset must come after it, or Set and Cancel would stay on.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        updateFormFields()
        isChanged = False
        UpdateConditionals()
    End Sub

    ''' <summary>
    ''' Hovering over Jog Back previews the angles captured in GplSetLocDest.
    ''' </summary>
    Private Sub btnJogBack_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJogBack.MouseEnter
        displayGoBack(True)
    End Sub

    Private Sub btnJogBack_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJogBack.MouseLeave
        displayGoBack(False)
    End Sub

    ''' <summary>
    ''' While the pointer is over Jog Back, this shows the stored start angles in place of the point
    ''' name. Leaving restores LocationName, or an empty name when there is no location.
    ''' </summary>
    Private Sub displayGoBack(ByVal isEnabled As Boolean)
        If isEnabled Then
            gbJt1.Text = Format(GplGoBack.Angle01, "0.000")
            gbJt2.Text = Format(GplGoBack.Angle02, "0.000")
            gbJt3.Text = Format(GplGoBack.Angle03, "0.000")
            gbJt4.Text = Format(GplGoBack.Angle04, "0.000")
            gbJt5.Text = Format(GplGoBack.Angle05, "0.000")
            gbJt6.Text = Format(GplGoBack.Angle06, "0.000")
            lblName.Text = "Jog Back To Original Point"
            pnlGoBack.Visible = True
        Else
            pnlGoBack.Visible = False
            lblName.Text = If(GplLocDest Is Nothing, "", GplLocDest.LocationName)
        End If
    End Sub

End Class
