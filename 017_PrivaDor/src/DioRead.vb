''' <summary>
''' Shows the state of one digital I/O point on a label by polling GPLCOMM.DIOShow on a timer.
''' GPlActivate stores the address and starts or stops polling; each tick maps the result to OFF, ON
''' or N/A with a colour. While GPLCOMM is inactive, ticks change nothing.
''' </summary>
Public Class DioRead

    ''' <summary>
    ''' Zero means no point is assigned, and the tick then shows N/A without querying.
    ''' </summary>
    Private IOaddr As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub GPlActivate(ByVal isActive As Boolean, IOaddress As Integer, UpdateRate As Integer)
        Select Case isActive
            Case True
                IOaddr = IOaddress
                TimerUpdate.Interval = UpdateRate ' change timer interval (milliseconds)
                TimerUpdate.Enabled = True
            Case False
                ' Stopping keeps IOaddr and leaves the last label state showing.
                TimerUpdate.Enabled = False
        End Select
    End Sub

    Private Sub TimerUpdate_Tick(sender As Object, e As EventArgs) Handles TimerUpdate.Tick
        If GPLCOMM.IsActive Then
            If (0 = IOaddr) Then
                lblIO.Text = "N/A"
                lblIO.BackColor = Color.LightGray
            Else
                Dim BitVal As Integer
                Dim DIOval = GPLCOMM.DIOShow(IOaddr, BitVal) 'get I/O from TcpGpl DLL
                ' A negative BitVal marks the read as unavailable, whatever DIOval holds.
                If (BitVal < 0) Then
                    lblIO.Text = "N/A"
                    lblIO.BackColor = Color.LightGray
                Else
                    Select Case DIOval
                        Case 0
                            lblIO.Text = "OFF"
                            lblIO.BackColor = Color.White
                        Case 1
                            lblIO.Text = "ON"
                            lblIO.BackColor = Color.LightGreen
                        Case -1
                            lblIO.Text = "N/A"
                            lblIO.BackColor = Color.LightGray
                        ' Any other value leaves the label as it was.
                        Case Else
                    End Select
                End If
            End If
        End If
    End Sub
End Class
