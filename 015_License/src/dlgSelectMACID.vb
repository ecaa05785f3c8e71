' Lists the network adapters reported by OptInfo.GetMAC in a combo box and exposes the chosen
' adapter's address and name. Addresses are held in 1-based slots as length-prefixed byte arrays,
' where element 0 is the byte count, so combo index i maps to slot i + 1.
Imports GDSCommon
Public Class dlgSelectMACID

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitMACID()
    End Sub

    ' Maximum number of MACID devices to list
    Const macMax As Integer = 16

    ''' <summary>
    ''' Count of adapters found, which is also the last filled slot.
    ''' </summary>
    Private macNumber As Integer
    Private macName(macMax) As String
    ''' <summary>
    ''' One row per adapter slot: column 0 is the byte count and columns 1 onward hold the address,
    ''' so an address may hold at most 16 bytes.
    ''' </summary>
    Private macData(macMax, macMax) As Byte
    Private macDataStr(macMax) As String


    Private Sub InitMACID()

        Dim Tmac As Byte() = Nothing
        macNumber = Nothing

        Dim ii As Integer = 1

        ' Queries indexes 1 to 16 and stops at the first adapter with a zero byte count, so a gap
        ' hides every later adapter.
        Do
            OptInfo.GetMAC(ii, Tmac, macName(ii))
            If Tmac(0) = 0 Then
                Exit Do
            Else
                macNumber = ii
                For jj As Integer = 0 To Tmac(0)
                    macData(ii, jj) = Tmac(jj)
                Next jj
                macDataStr(ii) = FormatMACID(Tmac)
            End If
            ii = ii + 1
        Loop Until ii > macMax

        cbMACID.Items.Clear()
        Dim TempStr As String
        For ii = 1 To macNumber
            TempStr = "MACID: " & macDataStr(ii) & ", " & macName(ii)
            cbMACID.Items.Add(TempStr)
        Next ii

        ' Selects the first entry when any exist, or -1 (no selection) when the list is empty.
        cbMACID.SelectedIndex = System.Math.Min(cbMACID.Items.Count, 1) - 1
    End Sub

    ''' <summary>
    ''' Writes bytes 1 through mac(0) as two-digit uppercase hex joined by dashes, e.g. {3, &amp;HA,
    ''' &amp;H1B, &amp;H2} gives "0A-1B-02"; a zero count gives "".
    ''' </summary>
    Public Shared Function FormatMACID(ByVal mac() As Byte) As String
        Dim res As String = ""
        Dim Ts As String

        If mac(0) > 0 Then
            res = Hex(mac(1))
            If res.Length < 2 Then
                res = "0" & res
            End If
            For ii As Integer = 2 To mac(0)
                Ts = Hex(mac(ii))
                If Ts.Length < 2 Then
                    Ts = "0" & Ts
                End If
                res = res & "-" & Ts
            Next
        End If

        Return res
    End Function

    'Provide a read-only access to the MACID data for the selected item
    Public ReadOnly Property SelectedMACID() As Byte()
        Get
            ' With no selection or an empty slot the result is the one-element array {0}, in the
            ' same length-prefixed form FormatMACID takes.
            Dim res(0) As Byte
            Dim II As Integer

            II = cbMACID.SelectedIndex + 1
            res(0) = 0
            If II > 0 Then
                If macData(II, 0) > 0 Then
                    ReDim res(macData(II, 0))
                    For jj As Integer = 0 To macData(II, 0)
                        res(jj) = macData(II, jj)
                    Next
                End If
            End If
            SelectedMACID = res
        End Get
    End Property

    'Provide a read-only access to the selected name
    Public ReadOnly Property SelectedMACIDName() As String
        Get
            Dim II As Integer
            Dim res As String = ""

            II = cbMACID.SelectedIndex + 1
            ' Empty string when nothing is selected.
            If II > 0 Then
                res = macName(II)
            End If
            SelectedMACIDName = res
        End Get
    End Property

    'Provide a read-only access to the number of targets detected
    Public ReadOnly Property Number() As Integer
        Get
            Number = macNumber
        End Get
    End Property

    Private Sub lblInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInfo.Click

    End Sub
End Class
