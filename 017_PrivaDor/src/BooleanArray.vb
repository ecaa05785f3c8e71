' Shows up to twelve on/off display controls for a list of I/O values and enables only as many of
' them as there are values. GPLSetIOAddr is the main entry point. It copies the caller's values
' into boolList, records the robot number, sets the channel count through GPLSetNumOfChannels, and
' then calls UpdateDataIDDisplay, which pushes each stored value into the display at the same
' position. The label and description properties are separate pass-throughs that read and write
' control text, and callers can set them at any time.
Option Explicit On 

Public Class BooleanArray
    ''' <summary>
    ''' Holds the robot number last passed to GPLSetIOAddr; nothing else in this class reads it.
    ''' </summary>
    Dim RobotSelect As Integer = 0
    ''' <summary>
    ''' Last count given to GPLSetNumOfChannels, stored even when it is outside 1 to 12.
    ''' </summary>
    Dim numOfChannels As Integer = 0
    ''' <summary>
    ''' Declared with upper bound 12, so it starts with 13 zero entries; GPLSetIOAddr resizes it to
    ''' exactly NumAddr entries.
    ''' </summary>
    Dim boolList(12) As Integer

    ''' <summary>
    ''' Enables the first Num displays and disables the rest, so the enabled ones always form a
    ''' contiguous run starting at BooleanDisplay1. For example, Num = 4 enables displays 1 to 4 and
    ''' disables 5 to 12.
    ''' </summary>
    Public WriteOnly Property GPLSetNumOfChannels() As Integer
        Set(ByVal Num As Integer)
            'Activate the proper number of items
            Select Case Num
                ' Each case sets all twelve displays explicitly, so a smaller count turns off
                ' displays that a previous larger count had enabled.
                Case 1
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = False
                    Me.BooleanDisplay3.Enabled = False
                    Me.BooleanDisplay4.Enabled = False
                    Me.BooleanDisplay5.Enabled = False
                    Me.BooleanDisplay6.Enabled = False
                    Me.BooleanDisplay7.Enabled = False
                    Me.BooleanDisplay8.Enabled = False
                    Me.BooleanDisplay9.Enabled = False
                    Me.BooleanDisplay10.Enabled = False
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 2
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = False
                    Me.BooleanDisplay4.Enabled = False
                    Me.BooleanDisplay5.Enabled = False
                    Me.BooleanDisplay6.Enabled = False
                    Me.BooleanDisplay7.Enabled = False
                    Me.BooleanDisplay8.Enabled = False
                    Me.BooleanDisplay9.Enabled = False
                    Me.BooleanDisplay10.Enabled = False
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 3
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = False
                    Me.BooleanDisplay5.Enabled = False
                    Me.BooleanDisplay6.Enabled = False
                    Me.BooleanDisplay7.Enabled = False
                    Me.BooleanDisplay8.Enabled = False
                    Me.BooleanDisplay9.Enabled = False
                    Me.BooleanDisplay10.Enabled = False
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 4
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = True
                    Me.BooleanDisplay5.Enabled = False
                    Me.BooleanDisplay6.Enabled = False
                    Me.BooleanDisplay7.Enabled = False
                    Me.BooleanDisplay8.Enabled = False
                    Me.BooleanDisplay9.Enabled = False
                    Me.BooleanDisplay10.Enabled = False
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 5
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = True
                    Me.BooleanDisplay5.Enabled = True
                    Me.BooleanDisplay6.Enabled = False
                    Me.BooleanDisplay7.Enabled = False
                    Me.BooleanDisplay8.Enabled = False
                    Me.BooleanDisplay9.Enabled = False
                    Me.BooleanDisplay10.Enabled = False
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 6
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = True
                    Me.BooleanDisplay5.Enabled = True
                    Me.BooleanDisplay6.Enabled = True
                    Me.BooleanDisplay7.Enabled = False
                    Me.BooleanDisplay8.Enabled = False
                    Me.BooleanDisplay9.Enabled = False
                    Me.BooleanDisplay10.Enabled = False
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 7
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = True
                    Me.BooleanDisplay5.Enabled = True
                    Me.BooleanDisplay6.Enabled = True
                    Me.BooleanDisplay7.Enabled = True
                    Me.BooleanDisplay8.Enabled = False
                    Me.BooleanDisplay9.Enabled = False
                    Me.BooleanDisplay10.Enabled = False
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 8
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = True
                    Me.BooleanDisplay5.Enabled = True
                    Me.BooleanDisplay6.Enabled = True
                    Me.BooleanDisplay7.Enabled = True
                    Me.BooleanDisplay8.Enabled = True
                    Me.BooleanDisplay9.Enabled = False
                    Me.BooleanDisplay10.Enabled = False
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 9
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = True
                    Me.BooleanDisplay5.Enabled = True
                    Me.BooleanDisplay6.Enabled = True
                    Me.BooleanDisplay7.Enabled = True
                    Me.BooleanDisplay8.Enabled = True
                    Me.BooleanDisplay9.Enabled = True
                    Me.BooleanDisplay10.Enabled = False
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 10
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = True
                    Me.BooleanDisplay5.Enabled = True
                    Me.BooleanDisplay6.Enabled = True
                    Me.BooleanDisplay7.Enabled = True
                    Me.BooleanDisplay8.Enabled = True
                    Me.BooleanDisplay9.Enabled = True
                    Me.BooleanDisplay10.Enabled = True
                    Me.BooleanDisplay11.Enabled = False
                    Me.BooleanDisplay12.Enabled = False
                Case 11
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = True
                    Me.BooleanDisplay5.Enabled = True
                    Me.BooleanDisplay6.Enabled = True
                    Me.BooleanDisplay7.Enabled = True
                    Me.BooleanDisplay8.Enabled = True
                    Me.BooleanDisplay9.Enabled = True
                    Me.BooleanDisplay10.Enabled = True
                    Me.BooleanDisplay11.Enabled = True
                    Me.BooleanDisplay12.Enabled = False
                ' Twelve is the largest count handled. Zero, negative values and values above 12
                ' match no case, so every display keeps the enabled state it already had.
                Case 12
                    Me.BooleanDisplay1.Enabled = True
                    Me.BooleanDisplay2.Enabled = True
                    Me.BooleanDisplay3.Enabled = True
                    Me.BooleanDisplay4.Enabled = True
                    Me.BooleanDisplay5.Enabled = True
                    Me.BooleanDisplay6.Enabled = True
                    Me.BooleanDisplay7.Enabled = True
                    Me.BooleanDisplay8.Enabled = True
                    Me.BooleanDisplay9.Enabled = True
                    Me.BooleanDisplay10.Enabled = True
                    Me.BooleanDisplay11.Enabled = True
                    Me.BooleanDisplay12.Enabled = True
            End Select
            ' Label visibility follows the enabled state of the matching display. Only displays 1
            ' to 6 have labels tied to them here, so displays 7 to 12 change with no label update.
            ' This step reads Enabled after the Select, so it also covers counts that matched no
            ' case.
            Me.lbl1.Visible = Me.BooleanDisplay1.Enabled
            Me.lbl2.Visible = Me.BooleanDisplay2.Enabled
            Me.lbl3.Visible = Me.BooleanDisplay3.Enabled
            Me.lbl4.Visible = Me.BooleanDisplay4.Enabled
            Me.lbl5.Visible = Me.BooleanDisplay5.Enabled
            Me.lbl6.Visible = Me.BooleanDisplay6.Enabled
            ' Recorded after the controls are updated, whether or not Num matched a case.
            numOfChannels = Num

        End Set
    End Property

    ''' <summary>
    ''' Loads NumAddr values from IoArray and refreshes the controls. IoArray must hold at least
    ''' NumAddr entries, or the copy loop throws when it reads past the end. With NumAddr = 0, ReDim
    ''' to upper bound -1 gives an empty array, the channel setter changes no enabled state, and the
    ''' refresh returns at once.
    ''' </summary>
    Public Sub GPLSetIOAddr(ByVal SelRobot As Integer, ByVal IoArray As Integer(), ByVal NumAddr As Integer)
        Dim i As Integer

        'Display the controls
        ReDim Me.boolList(NumAddr - 1)
        ' Copies the values one at a time, so boolList keeps its own storage. Later changes the
        ' caller makes to IoArray do not reach the displays until the next call.
        For i = 0 To NumAddr - 1
            Me.boolList(i) = IoArray(i)
        Next

        RobotSelect = SelRobot
        ' Goes through the write-only property so the enabling logic in its setter runs, not just
        ' the field assignment.
        GPLSetNumOfChannels = NumAddr
        ' Must run after the copy, because it reads boolList to set each display's state.
        UpdateDataIDDisplay()
    End Sub

    Public Sub GplDeactivate()

    End Sub

    ''' <summary>
    ''' Passes straight through to the text of lbl1; setting it does not change whether the label is
    ''' visible.
    ''' </summary>
    Public Property GPLLabel1() As String
        Get
            Return Me.lbl1.Text
        End Get
        Set(ByVal Value As String)
            Me.lbl1.Text = Value
        End Set
    End Property 'GPLLabel1

    ''' <summary>
    ''' Same pass-through pattern as GPLLabel1, for lbl2.
    ''' </summary>
    Public Property GPLLabel2() As String
        Get
            Return Me.lbl2.Text
        End Get
        Set(ByVal Value As String)
            Me.lbl2.Text = Value
        End Set
    End Property 'GPLLabel2

    ''' <summary>
    ''' Same pass-through pattern, for lbl3.
    ''' </summary>
    Public Property GPLLabel3() As String
        Get
            Return Me.lbl3.Text
        End Get
        Set(ByVal Value As String)
            Me.lbl3.Text = Value
        End Set
    End Property 'GPLLabel3

    ''' <summary>
    ''' Same pass-through pattern, for lbl4.
    ''' </summary>
    Public Property GPLLabel4() As String
        Get
            Return Me.lbl4.Text
        End Get
        Set(ByVal Value As String)
            Me.lbl4.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through pattern, for lbl5.
    ''' </summary>
    Public Property GPLLabel5() As String
        Get
            Return Me.lbl5.Text
        End Get
        Set(ByVal Value As String)
            Me.lbl5.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through pattern, for lbl6, the last display that has a label.
    ''' </summary>
    Public Property GPLLabel6() As String
        Get
            Return Me.lbl6.Text
        End Get
        Set(ByVal Value As String)
            Me.lbl6.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Despite the Set in its name, this is a read/write property over the text of lblDescription.
    ''' </summary>
    Public Property GPLSetDescription() As String
        Get
            Return Me.lblDescription.Text
        End Get
        Set(ByVal Value As String)
            Me.lblDescription.Text = Value
        End Set
    End Property 'GPLSetDescription

    ''' <summary>
    ''' Copies boolList into the displays by position: index 0 goes to BooleanDisplay1, up to index
    ''' 11 going to BooleanDisplay12. Displays past the end of boolList are not touched, so they
    ''' keep the state they had before. For example, after a four-value load, displays 5 to 12 keep
    ''' their old states even though the channel setter has disabled them.
    ''' </summary>
    Private Sub UpdateDataIDDisplay()
        Dim i As Integer

        ' Stops early for an empty list, which GPLSetIOAddr produces when NumAddr is 0.
        If Me.boolList.Length = 0 Then
            Exit Sub
        End If
        'Display the information
        For i = 0 To Me.boolList.Length - 1
            ' The index picks the matching control by position. Indices 12 and above match no case
            ' and are skipped, so a list longer than twelve entries only updates the first twelve
            ' displays.
            Select Case i
                Case 0
                    Me.BooleanDisplay1.GplSetState = Me.boolList(i)
                Case 1
                    Me.BooleanDisplay2.GplSetState = Me.boolList(i)
                Case 2
                    Me.BooleanDisplay3.GplSetState = Me.boolList(i)
                Case 3
                    Me.BooleanDisplay4.GplSetState = Me.boolList(i)
                Case 4
                    Me.BooleanDisplay5.GplSetState = Me.boolList(i)
                Case 5
                    Me.BooleanDisplay6.GplSetState = Me.boolList(i)
                Case 6
                    Me.BooleanDisplay7.GplSetState = Me.boolList(i)
                Case 7
                    Me.BooleanDisplay8.GplSetState = Me.boolList(i)
                Case 8
                    Me.BooleanDisplay9.GplSetState = Me.boolList(i)
                Case 9
                    Me.BooleanDisplay10.GplSetState = Me.boolList(i)
                Case 10
                    Me.BooleanDisplay11.GplSetState = Me.boolList(i)
                Case 11
                    Me.BooleanDisplay12.GplSetState = Me.boolList(i)
            End Select
        Next
    End Sub

End Class
