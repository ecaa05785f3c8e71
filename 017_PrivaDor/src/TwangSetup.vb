' Provides a setup panel for one robot axis that refreshes four child controls and reads and
' writes data IDs through GPLCOMM. Callers set GPLSelectedRobot and GPLSelectedAxis and then call
' UpdateDisplay. That call points every child at the same robot and axis and then refreshes each
' one. The read helpers report success or failure through a ByRef status instead of throwing, and
' the write helper reports errors in a message box.
Imports System.Windows.Forms

Public Class TwangSetup
    Inherits System.Windows.Forms.UserControl

    Public SelectedRobot As Integer
    Public SelectedAxis As Integer
    Dim noUpdate As Boolean = False
    Private StartAngle As Integer = 0
    ''' <summary>
    ''' Stays at 0.001 until it is replaced through GPLAdjustAmount.
    ''' </summary>
    Dim AdjustAmount As Single = 0.001

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitControl()
    End Sub

#End Region

#Region " Public Structure & Properties "
    ''' <summary>
    ''' Setting this does not refresh anything, so UpdateDisplay must follow before the children
    ''' show the new robot.
    ''' </summary>
    Public WriteOnly Property GPLSelectedRobot() As Integer
        Set(ByVal Value As Integer)
            SelectedRobot = Value
        End Set
    End Property
    Public WriteOnly Property GPLSelectedAxis() As Integer
        Set(ByVal Value As Integer)
            SelectedAxis = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the caption of the group box.
    ''' </summary>
    Public Property GPLTitle() As String
        Get
            Return gbIloop.Text
        End Get
        Set(ByVal Value As String)
            gbIloop.Text = Value
        End Set
    End Property

    Public Property GPLAdjustAmount() As Single
        Get
            Return AdjustAmount
        End Get
        Set(ByVal Value As Single)
            AdjustAmount = Value
        End Set
    End Property
#End Region

#Region " Subs & Functions "
    Public Sub UpdateDisplay()
        ' The second unit index is fixed at 0 for all four controls.
        ID10731.Unit1Index = SelectedRobot
        ID10731.Unit2Index = 0
        ID10731.ArrayIndex = SelectedAxis

        ID10732.Unit1Index = SelectedRobot
        ID10732.Unit2Index = 0
        ID10732.ArrayIndex = SelectedAxis

        ID10733.Unit1Index = SelectedRobot
        ID10733.Unit2Index = 0
        ID10733.ArrayIndex = SelectedAxis

        ID10734.Unit1Index = SelectedRobot
        ID10734.Unit2Index = 0
        ID10734.ArrayIndex = SelectedAxis

        ' The refresh runs only after all four have their indexes, so none of them reads with a
        ' stale robot or axis.
        ID10731.GplUpdate()
        ID10732.GplUpdate()
        ID10733.GplUpdate()
        ID10734.GplUpdate()
    End Sub

    Private Sub InitControl()
        GPLAdjustAmount = AdjustAmount
    End Sub

    Private Function ValidateInput(ByVal input As String) As Boolean
        ' A non-numeric entry such as "abc" shows an error box and returns False, while "1.5"
        ' passes.
        If Not IsNumeric(input) Then
            MessageBox.Show("Numeric Values Only", "Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Nothing is sent while GPLCOMM is inactive. A failed put is shown to the user, not reported
    ''' to the caller.
    ''' </summary>
    Private Sub WriteDataID(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByVal Value As String)
        If GPLCOMM.IsActive Then
            Try
                ' The item is addressed by data ID, two unit indexes and an array index, and the
                ' value is passed on as text.
                Dim CDID As New TcpGplEdit.Communications.DataIDObj()
                CDID.objDataID = DataID
                CDID.objDataUnit1 = Unit1
                CDID.objDataUnit2 = Unit2
                CDID.objArrayIdx = ArrayIdx
                CDID.objDataValue = Value
                GPLCOMM.DataIdPut(CDID)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Data Write Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Function ReadDataIdInt(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Integer
        ' If GPLCOMM is inactive, the function returns 0 and leaves Stt as the caller passed it.
        If GPLCOMM.IsActive Then
            Try
                Dim CDID As New TcpGplEdit.Communications.DataIDObj()
                CDID.objDataID = DataID
                CDID.objDataUnit1 = Unit1
                CDID.objDataUnit2 = Unit2
                CDID.objArrayIdx = ArrayIdx
                GPLCOMM.DataIdGet(CDID)
                ' Stt is set before the conversion, so a value that CInt cannot convert still ends
                ' in the catch with -999.
                Stt = 0
                ' CInt rounds half to even, so a stored "2.5" reads as 2 and "3.5" reads as 4.
                ReadDataIdInt = CInt(CDID.objDataValue)
            Catch ex As Exception
                Stt = -999
                Return 0
            End Try
        End If
    End Function

    Private Function ReadDataIdSng(ByVal DataID As Integer, ByVal Unit1 As Integer, ByVal Unit2 As Integer, ByVal ArrayIdx As Integer, ByRef Stt As Integer) As Single
        ' This works like ReadDataIdInt: an inactive link returns 0 and leaves Stt unchanged, and
        ' any failure returns 0 with Stt set to -999.
        If GPLCOMM.IsActive Then
            Try
                Dim CDID As New TcpGplEdit.Communications.DataIDObj()
                CDID.objDataID = DataID
                CDID.objDataUnit1 = Unit1
                CDID.objDataUnit2 = Unit2
                CDID.objArrayIdx = ArrayIdx
                GPLCOMM.DataIdGet(CDID)
                Stt = 0
                ReadDataIdSng = CSng(CDID.objDataValue)
            Catch ex As Exception
                Stt = -999
                Return 0
            End Try
        End If
    End Function

#End Region

End Class
