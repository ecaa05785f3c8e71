Option Strict Off
Option Explicit On
Public Class dlgStatus

    ''' <summary>
    ''' The borderless box has no title, so this label is its only message.
    ''' </summary>
    Public WriteOnly Property SetStatus() As String
        Set(ByVal Value As String)
            Me.lblStatus.Text = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
