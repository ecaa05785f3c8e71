Partial Public Class GplProperties

    ''' <summary>
    ''' A designer-built pane holding one PropertyGrid; no object is assigned here.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
