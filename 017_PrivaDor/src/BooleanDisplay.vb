''' <summary>
''' Shows an integer state on one label: setting GplSetState stores it and redraws, with 0 as OFF on
''' white, 1 as ON on light green, and -1 as a blank, disabled label.
''' </summary>
Public Class BooleanDisplay

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private BState As Integer = -1
    Public Property GplSetState() As Integer
        Get
            Return BState
        End Get
        Set(ByVal Value As Integer)
            BState = Value
            UpdateDisplay()
        End Set
    End Property

    Private Sub UpdateDisplay()
        ' Values other than 0, 1 or -1 match no case, so the label keeps its last look while
        ' BState still holds the new value.
        Select Case BState
            Case 0
                lblIO.Text = "OFF"
                lblIO.BackColor = Color.White
                lblIO.Enabled = True
            Case 1
                lblIO.Text = "ON"
                lblIO.BackColor = Color.LightGreen
                lblIO.Enabled = True
            Case -1
                lblIO.Text = ""
                lblIO.BackColor = SystemColors.Control
                lblIO.Enabled = False
        End Select

    End Sub

End Class
