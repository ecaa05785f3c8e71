Public Class dlgStatus

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public WriteOnly Property SetStatus() As String
        Set(ByVal Value As String)
            Me.lblStatus.Text = Value
            ' This repaints the new text now, because callers block the UI thread right after.
            System.Windows.Forms.Application.DoEvents()
        End Set
    End Property
End Class
