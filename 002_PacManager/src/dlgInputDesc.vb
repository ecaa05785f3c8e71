''' <summary>
''' Edits a multi-line description, whose getter splits on line feeds, trims CR, LF and spaces from
''' each line, and joins them with "|": "a \r\nb" reads back as "a|b". The setter stores the text
''' unchanged.
''' </summary>
Public Class dlgInputDesc

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property GplMotorInformation() As String
        Get
            Dim lines As String() = Me.txtInfo.Text.Split(ControlChars.Lf)
            Dim i As Integer
            For i = 0 To lines.Length - 1
                lines(i) = lines(i).Trim(ControlChars.Cr, ControlChars.Lf, " "c)
            Next
            Return Join(lines, "|")
        End Get
        Set(ByVal value As String)
            Me.txtInfo.Text = value
        End Set
    End Property
End Class
