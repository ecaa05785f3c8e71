' User control that shows and edits six integer data values for one robot axis over the GPLCOMM
' link, and polls three input states while editing is allowed. updateDisplay reads a status value,
' enables or disables the text boxes, fills them and starts or stops a 300 ms timer. Each timer
' tick decodes three input bits into labels. An edit is committed when a box loses focus or Enter
' is pressed: it is written with WriteDataID and then re-read through a fresh updateDisplay. Every
' read and write here passes SelectedRobot as first unit, 0 as second unit and SelectedAxis as
' array index.
Option Strict On
Imports System.Math
Imports TcpGplEdit
<Assembly: CLSCompliant(True)> 
Public Class HallConfigControl
    Inherits System.Windows.Forms.UserControl

    Enum GplOperationMode
        CurrentLoopTestMode = 0
        PositionLoopTestMode = 1
    End Enum

    ''' <summary>
    ''' Robot and axis used by every read and write below; changing them alone does not refresh the
    ''' display.
    ''' </summary>
    Public SelectedRobot As Integer
    Public SelectedAxis As Integer
    ''' <summary>
    ''' True while updateDisplay is refreshing, and left True after an inactive refresh, so edits
    ''' are ignored until an active refresh clears it.
    ''' </summary>
    Private noUpdate As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Starts with boxes disabled and showing N/C, provided the link is already up.
        updateDisplay(False)
    End Sub

    ''' <summary>
    ''' Unlike GPLSelectedAxis, this setter does not refresh, so set the robot before the axis.
    ''' </summary>
    Public WriteOnly Property GPLSelectedRobot() As Integer
        Set(ByVal Value As Integer)
            SelectedRobot = Value
        End Set
    End Property

    Public WriteOnly Property GPLSelectedAxis() As Integer
        Set(ByVal Value As Integer)
            SelectedAxis = Value
            updateDisplay(True)
        End Set
    End Property

    ''' <summary>
    ''' Both selections are stored before the refresh so it reads from the new robot and axis.
    ''' </summary>
    Public Sub GplActivate(ByVal isActive As Boolean, ByVal Robot As Integer, ByVal Axis As Integer)
        SelectedRobot = Robot
        SelectedAxis = Axis
        If isActive Then
            updateDisplay(True)
        Else
            updateDisplay(False)
        End If
    End Sub

    Property GplTitle() As String
        Get
            Return gbHallConfig.Text
        End Get
        Set(ByVal Value As String)
            gbHallConfig.Text = Value
        End Set
    End Property

    Private Function ValidateInput(ByVal input As String) As Boolean
        'validate input as numerical data only 
        If Not IsNumeric(input) Then
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return True
        End If
    End Function
#Region " Control Event Handlers "

    ''' <summary>
    ''' Commits one edited box: empty or non-numeric text is not written, and the data ID comes from
    ''' the box name.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt10750.LostFocus, txt10751.LostFocus, txt10752.LostFocus, txt10753.LostFocus, txt10754.LostFocus, txt10755.LostFocus
        If Not noUpdate Then
            Dim control As TextBox = CType(sender, TextBox)
            If control.Text.Length = 0 Then Exit Sub 'exit routine if user has removed all info from textbox Leave intact for validate input to pick up as an error
            If Not ValidateInput(control.Text) Then Exit Sub 'exit routine...
            Dim myID As Integer = GetIDNumber(control.Name)
            WriteDataID(myID, SelectedRobot, 0, SelectedAxis, control.Text)
            ' Re-reading shows what the controller actually holds after the write.
            updateDisplay(True)
        End If
    End Sub

    ''' <summary>
    ''' Drops the first three characters of the name, so "txt10752" gives 10752; a name that is too
    ''' short or not numeric gives 0.
    ''' </summary>
    Private Function GetIDNumber(ByVal ControlName As String) As Integer
        Try
            Return CInt(ControlName.Substring(3, ControlName.Length - 3))
        Catch ex As Exception
            Return 0
        End Try

    End Function

    Private Sub updateDisplay(ByVal isActive As Boolean)

        If GPLCOMM.IsActive Then

            ' Editing is allowed only when this status reads exactly 2; any other value forces the
            ' inactive path.
            Dim gplStatus As Integer = ReadDataIdInt(10108, SelectedRobot, 0, SelectedAxis, 0)

            If isActive Then
                If gplStatus = 2 Then
                    TimerUpdate.Interval = 300
                    TimerUpdate.Enabled = True
                Else
                    TimerUpdate.Enabled = False
                    isActive = False
                End If
            Else
                isActive = False
                TimerUpdate.Enabled = False
            End If

            ' Blocks the LostFocus handler while boxes are being refreshed.
            noUpdate = True

            txt10750.Enabled = isActive
            txt10751.Enabled = isActive
            txt10752.Enabled = isActive
            txt10753.Enabled = isActive
            txt10754.Enabled = isActive
            txt10755.Enabled = isActive

            lblIn1.Enabled = isActive
            lblIn2.Enabled = isActive
            lblIn3.Enabled = isActive

            If isActive Then
                ' One status variable is shared by all six reads; each successful read resets it
                ' to 0, so each check sees only the read just before it.
                Dim stt As Integer = 0
                txt10750.Text = CStr(ReadDataIdInt(10750, SelectedRobot, 0, SelectedAxis, stt))
                ' A failed read shows N/C and disables just that box, leaving the others editable.
                If stt <> 0 Then txt10750.Text = "N/C" : txt10750.Enabled = False
                txt10751.Text = CStr(ReadDataIdInt(10751, SelectedRobot, 0, SelectedAxis, stt))
                If stt <> 0 Then txt10751.Text = "N/C" : txt10751.Enabled = False
                txt10752.Text = CStr(ReadDataIdInt(10752, SelectedRobot, 0, SelectedAxis, stt))
                If stt <> 0 Then txt10752.Text = "N/C" : txt10752.Enabled = False
                txt10753.Text = CStr(ReadDataIdInt(10753, SelectedRobot, 0, SelectedAxis, stt))
                If stt <> 0 Then txt10753.Text = "N/C" : txt10753.Enabled = False
                txt10754.Text = CStr(ReadDataIdInt(10754, SelectedRobot, 0, SelectedAxis, stt))
                If stt <> 0 Then txt10754.Text = "N/C" : txt10754.Enabled = False
                txt10755.Text = CStr(ReadDataIdInt(10755, SelectedRobot, 0, SelectedAxis, stt))
                If stt <> 0 Then txt10755.Text = "N/C" : txt10755.Enabled = False
                noUpdate = False
            Else
                txt10750.Text = "N/C"
                txt10751.Text = "N/C"
                txt10752.Text = "N/C"
                txt10753.Text = "N/C"
                txt10754.Text = "N/C"
                txt10755.Text = "N/C"
                ' Clears the input indicators so stale ON/OFF states are not shown while polling
                ' is stopped.
                lblIn1.Text = "" : lblIn2.Text = "" : lblIn3.Text = ""
                lblIn1.BackColor = Me.BackColor : lblIn2.BackColor = Me.BackColor : lblIn3.BackColor = Me.BackColor
            End If
        End If
    End Sub

    Private Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        If GPLCOMM.IsActive Then
            Try
                Dim objArg As New Communications.DataIDObj
                With objArg
                    .objDataID = DataID
                    .objDataUnit1 = Unit1
                    .objDataUnit2 = Unit2
                    .objArrayIdx = ArrayIdx
                    .objDataValue = Value
                End With
                ' Exceptions from the put are swallowed, so a failed write shows up only as the
                ' old value returning on the refresh that follows.
                GPLCOMM.DataIdPut(objArg)
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' Reads one data value as an integer and reports failure through Stt as -999 with a result of
    ''' 0. When the link is down nothing is assigned, so the result is the default 0 and Stt keeps
    ''' whatever the caller passed.
    ''' </summary>
    Private Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer
        If GPLCOMM.IsActive Then
            Try
                Dim objArg As New Communications.DataIDObj
                With objArg
                    .objDataID = DataID
                    .objDataUnit1 = Unit1
                    .objDataUnit2 = Unit2
                    .objArrayIdx = ArrayIdx
                End With

                GPLCOMM.DataIdGet(objArg)
                Stt = 0

                Return CInt(objArg.objDataValue)

            Catch ex As Exception
                Stt = -999
                Return 0
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same as ReadDataIdInt but converts the value to Single.
    ''' </summary>
    Private Function ReadDataIdSng(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Single
        If GPLCOMM.IsActive Then
            Try
                Dim objArg As New Communications.DataIDObj
                With objArg
                    .objDataID = DataID
                    .objDataUnit1 = Unit1
                    .objDataUnit2 = Unit2
                    .objArrayIdx = ArrayIdx
                End With

                GPLCOMM.DataIdGet(objArg)
                Stt = 0

                Return CSng(objArg.objDataValue)

            Catch ex As Exception
                Stt = -999
                Return 0.0
            End Try
        End If
    End Function

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt10750.KeyDown, txt10751.KeyDown, txt10752.KeyDown, txt10753.KeyDown, txt10754.KeyDown, txt10755.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter commits the value through the same path as leaving the box, without moving
            ' focus.
            txt_LostFocus(sender, e)
        End If
    End Sub

#End Region
    Private Sub TimerUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpdate.Tick
        If GPLCOMM.IsActive Then
            'Get the current window value
            Dim stt As Integer = 0
            ' Keeps bits 5 to 7 and scales them down to 0 to 7. For a raw 160: 160 And 224 is 160,
            ' 160/31 is about 5.16, and CInt gives 5 (binary 101). That sets In1 ON, In2 OFF and
            ' In3 ON.
            Dim curStep As Integer = CInt((ReadDataIdInt(12600, SelectedRobot, 0, SelectedAxis, stt) And 224) / 31)
            ' A failed read leaves the step and input labels as they were.
            If stt <> 0 Then Exit Sub
            lblStep.Text = curStep.ToString()

            ' Each indicator follows one bit of the step: bit value 1 for In1, 2 for In2 and 4 for
            ' In3.
            If (curStep And 1) = 1 Then
                lblIn1.Text = "ON"
                lblIn1.BackColor = Color.LightGreen
            Else
                lblIn1.Text = "OFF"
                lblIn1.BackColor = Color.White
            End If
            If (curStep And 2) = 2 Then
                lblIn2.Text = "ON"
                lblIn2.BackColor = Color.LightGreen
            Else
                lblIn2.Text = "OFF"
                lblIn2.BackColor = Color.White
            End If
            If (curStep And 4) = 4 Then
                lblIn3.Text = "ON"
                lblIn3.BackColor = Color.LightGreen
            Else
                lblIn3.Text = "OFF"
                lblIn3.BackColor = Color.White
            End If
        End If
    End Sub

End Class
