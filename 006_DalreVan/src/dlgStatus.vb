Public Class dlgStatus

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Replaces the "Please Stand By ..." text; it cannot be read back.
    ''' </summary>
    Public WriteOnly Property SetStatus() As String
        Set(ByVal Value As String)
            lblStatus.Text = Value
        End Set
    End Property


End Class
