''' <summary>
''' Shows a complete or not-complete flag: setting Complete stores the value, swaps which of two
''' icon labels is visible and sets the caption text to match.
''' </summary>
Public Class CompleteFlag

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private completeState As Boolean
    Public Property Complete() As Boolean
        Get
            Return completeState
        End Get
        Set(ByVal Value As Boolean)
            completeState = Value
            ' Each branch hides one icon and shows the other, so after any assignment exactly one
            ' icon is visible.
            If Value = True Then
                lblNotCompleteIcon.Visible = False
                lblCompleteIcon.Visible = True
                lblCompleteTxt.Text = "Complete"
            Else
                lblCompleteIcon.Visible = False
                lblNotCompleteIcon.Visible = True
                lblCompleteTxt.Text = "Not Complete"
            End If
        End Set
    End Property
End Class
