' Drives a row of up to twelve DioRead child controls and six labels on a user control, turning on
' as many channels as the caller supplies addresses for. GPLSetIOAddr copies the addresses into
' ioList. It then sets the channel count through the write-only GPLSetNumOfChannels property,
' which enables the first N DioRead controls and disables the rest, and finally calls
' UpdateDataIDDisplay. That method, only when IsConnected is true, passes each stored address to
' the DioRead at the same position through GPlActivate. GplDeactivate calls GPlActivate(False, 0,
' 0) on all twelve, and the text properties pass straight through to the description and channel
' labels.
Imports GdsCommon
Public Class DioArray
    Private RobotSelect As Integer = 0
    Private numOfChannels As Integer = 0
    ''' <summary>
    ''' Declared with upper bound 12, so it starts with 13 zero entries; GPLSetIOAddr replaces it
    ''' with an array sized to the address count, and UpdateDataIDDisplay walks whatever length it
    ''' holds.
    ''' </summary>
    Private ioList(12) As Integer

    ''' <summary>
    ''' InitializeComponent must run before any other member is used, since every property and
    ''' method here reads or writes the labels and DioRead controls directly.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Holds no value of its own; reading and writing go straight to lblDescription.Text.
    ''' </summary>
    Property GPLSetDescription() As String
        Get

            Return lblDescription.Text
        End Get
        Set(ByVal Value As String)
            lblDescription.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Enables DioRead1 through DioReadN for N from 1 to 12 and disables the rest, so 4 enables
    ''' controls 1 to 4 and disables 5 to 12. Values outside 1 to 12, such as 0 from an empty
    ''' address list or 13 and up, match no Case, so every control keeps its previous enabled state
    ''' while numOfChannels still takes the new value.
    ''' </summary>
    WriteOnly Property GPLSetNumOfChannels() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 1
                    DioRead1.Enabled = True
                    DioRead2.Enabled = False
                    DioRead3.Enabled = False
                    DioRead4.Enabled = False
                    DioRead5.Enabled = False
                    DioRead6.Enabled = False
                    DioRead7.Enabled = False
                    DioRead8.Enabled = False
                    DioRead9.Enabled = False
                    DioRead10.Enabled = False
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 2
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = False
                    DioRead4.Enabled = False
                    DioRead5.Enabled = False
                    DioRead6.Enabled = False
                    DioRead7.Enabled = False
                    DioRead8.Enabled = False
                    DioRead9.Enabled = False
                    DioRead10.Enabled = False
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 3
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = False
                    DioRead5.Enabled = False
                    DioRead6.Enabled = False
                    DioRead7.Enabled = False
                    DioRead8.Enabled = False
                    DioRead9.Enabled = False
                    DioRead10.Enabled = False
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 4
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = True
                    DioRead5.Enabled = False
                    DioRead6.Enabled = False
                    DioRead7.Enabled = False
                    DioRead8.Enabled = False
                    DioRead9.Enabled = False
                    DioRead10.Enabled = False
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 5
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = True
                    DioRead5.Enabled = True
                    DioRead6.Enabled = False
                    DioRead7.Enabled = False
                    DioRead8.Enabled = False
                    DioRead9.Enabled = False
                    DioRead10.Enabled = False
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 6
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = True
                    DioRead5.Enabled = True
                    DioRead6.Enabled = True
                    DioRead7.Enabled = False
                    DioRead8.Enabled = False
                    DioRead9.Enabled = False
                    DioRead10.Enabled = False
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 7
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = True
                    DioRead5.Enabled = True
                    DioRead6.Enabled = True
                    DioRead7.Enabled = True
                    DioRead8.Enabled = False
                    DioRead9.Enabled = False
                    DioRead10.Enabled = False
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 8
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = True
                    DioRead5.Enabled = True
                    DioRead6.Enabled = True
                    DioRead7.Enabled = True
                    DioRead8.Enabled = True
                    DioRead9.Enabled = False
                    DioRead10.Enabled = False
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 9
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = True
                    DioRead5.Enabled = True
                    DioRead6.Enabled = True
                    DioRead7.Enabled = True
                    DioRead8.Enabled = True
                    DioRead9.Enabled = True
                    DioRead10.Enabled = False
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 10
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = True
                    DioRead5.Enabled = True
                    DioRead6.Enabled = True
                    DioRead7.Enabled = True
                    DioRead8.Enabled = True
                    DioRead9.Enabled = True
                    DioRead10.Enabled = True
                    DioRead11.Enabled = False
                    DioRead12.Enabled = False
                Case 11
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = True
                    DioRead5.Enabled = True
                    DioRead6.Enabled = True
                    DioRead7.Enabled = True
                    DioRead8.Enabled = True
                    DioRead9.Enabled = True
                    DioRead10.Enabled = True
                    DioRead11.Enabled = True
                    DioRead12.Enabled = False
                Case 12
                    DioRead1.Enabled = True
                    DioRead2.Enabled = True
                    DioRead3.Enabled = True
                    DioRead4.Enabled = True
                    DioRead5.Enabled = True
                    DioRead6.Enabled = True
                    DioRead7.Enabled = True
                    DioRead8.Enabled = True
                    DioRead9.Enabled = True
                    DioRead10.Enabled = True
                    DioRead11.Enabled = True
                    DioRead12.Enabled = True
            End Select

            ' Label visibility copies the enabled state just set, so it also keeps the old state
            ' when no Case matched; only lbl1 to lbl6 are tied here, so channels 7 to 12 change
            ' with no label change.
            lbl1.Visible = DioRead1.Enabled
            lbl2.Visible = DioRead2.Enabled
            lbl3.Visible = DioRead3.Enabled
            lbl4.Visible = DioRead4.Enabled
            lbl5.Visible = DioRead5.Enabled
            lbl6.Visible = DioRead6.Enabled

            numOfChannels = Value

        End Set
    End Property


    ''' <summary>
    ''' Copies the first NumAddr entries of IoArray, so IoArray must hold at least that many or the
    ''' copy throws IndexOutOfRangeException; extra entries are ignored. Example: NumAddr 3 with
    ''' IoArray {10, 20, 30, 40} gives ioList {10, 20, 30}, enables DioRead1 to DioRead3, shows lbl1
    ''' to lbl3, and, if connected, activates those three with 10, 20 and 30.
    ''' </summary>
    Public Sub GPLSetIOAddr(ByVal SelRobot As Integer, ByVal IoArray() As Integer, ByVal NumAddr As Integer)
        ' ReDim without Preserve drops the old addresses; NumAddr 0 gives ReDim ioList(-1), an
        ' empty array, so nothing is activated afterwards.
        ReDim ioList(NumAddr - 1)
        Dim i As Integer
        For i = 0 To NumAddr - 1
            ioList(i) = IoArray(i)
        Next i
        RobotSelect = SelRobot
        ' Assigning the property runs its setter, so enabled controls and visible labels are
        ' updated before UpdateDataIDDisplay activates anything.
        GPLSetNumOfChannels = NumAddr
        UpdateDataIDDisplay()
    End Sub
    ''' <summary>
    ''' Sends False with zero for both numeric arguments to all twelve controls, whatever the
    ''' current channel count, and without checking IsConnected.
    ''' </summary>
    Public Sub GplDeactivate()
        DioRead1.GPlActivate(False, 0, 0)
        DioRead2.GPlActivate(False, 0, 0)
        DioRead3.GPlActivate(False, 0, 0)
        DioRead4.GPlActivate(False, 0, 0)
        DioRead5.GPlActivate(False, 0, 0)
        DioRead6.GPlActivate(False, 0, 0)
        DioRead7.GPlActivate(False, 0, 0)
        DioRead8.GPlActivate(False, 0, 0)
        DioRead9.GPlActivate(False, 0, 0)
        DioRead10.GPlActivate(False, 0, 0)
        DioRead11.GPlActivate(False, 0, 0)
        DioRead12.GPlActivate(False, 0, 0)
    End Sub

    ''' <summary>
    ''' Each GPLLabelN getter returns by assigning to the property name, which VB treats as the
    ''' return value; both directions work on lblN.Text directly.
    ''' </summary>
    Property GPLLabel1() As String
        Get
            GPLLabel1 = lbl1.Text
        End Get
        Set(ByVal Value As String)
            lbl1.Text = Value
        End Set
    End Property
    Property GPLLabel2() As String
        Get
            GPLLabel2 = lbl2.Text
        End Get
        Set(ByVal Value As String)
            lbl2.Text = Value
        End Set
    End Property
    Property GPLLabel3() As String
        Get
            GPLLabel3 = lbl3.Text
        End Get
        Set(ByVal Value As String)
            lbl3.Text = Value
        End Set
    End Property
    Property GPLLabel4() As String
        Get
            GPLLabel4 = lbl4.Text
        End Get
        Set(ByVal Value As String)
            lbl4.Text = Value
        End Set
    End Property
    Property GPLLabel5() As String
        Get
            GPLLabel5 = lbl5.Text
        End Get
        Set(ByVal Value As String)
            lbl5.Text = Value
        End Set
    End Property
    Property GPLLabel6() As String
        Get
            GPLLabel6 = lbl6.Text
        End Get
        Set(ByVal Value As String)
            lbl6.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Pairs index i of ioList with the DioRead at position i + 1 and activates it with that
    ''' address and 500 as the third argument. When IsConnected is false nothing is activated, so
    ''' GPLSetIOAddr then only stores the addresses and sets the enabled states.
    ''' </summary>
    Private Sub UpdateDataIDDisplay()
        Dim i As Integer
        If IsConnected Then
            ' Length is converted to Boolean, so any nonzero count is True and an empty ioList
            ' skips the loop.
            If ioList.Length Then
                For i = 0 To ioList.Length - 1
                    ' Indices 12 and above match no Case, so when more than twelve addresses were
                    ' stored the extras are skipped without an error.
                    Select Case i
                        Case 0
                            DioRead1.GPlActivate(True, ioList(i), 500)
                        Case 1
                            DioRead2.GPlActivate(True, ioList(i), 500)
                        Case 2
                            DioRead3.GPlActivate(True, ioList(i), 500)
                        Case 3
                            DioRead4.GPlActivate(True, ioList(i), 500)
                        Case 4
                            DioRead5.GPlActivate(True, ioList(i), 500)
                        Case 5
                            DioRead6.GPlActivate(True, ioList(i), 500)
                        Case 6
                            DioRead7.GPlActivate(True, ioList(i), 500)
                        Case 7
                            DioRead8.GPlActivate(True, ioList(i), 500)
                        Case 8
                            DioRead9.GPlActivate(True, ioList(i), 500)
                        Case 9
                            DioRead10.GPlActivate(True, ioList(i), 500)
                        Case 10
                            DioRead11.GPlActivate(True, ioList(i), 500)
                        Case 11
                            DioRead12.GPlActivate(True, ioList(i), 500)

                    End Select
                Next i

            End If
        End If
     
    End Sub

End Class
