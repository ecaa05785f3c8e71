''' <summary>
''' The position-loop gains clipboard of PIDControl (see GainsBuffer).
''' </summary>
Public Class dlgPIDBuffer
    Inherits GainsBuffer

    ''' <summary>
    ''' One stored set of position-loop gains. ToString lists all six values in one line, starting
    ''' "Kp 1, Ki 0, ...".
    ''' </summary>
    Public Class GplPIDobj
        Public Kp As Single
        Public Ki As Single
        Public Kd As Single
        Public Aff As Single
        Public iLimit As Single
        Public iRate As Single

        Public Overrides Function ToString() As String
            Return "Kp " & Kp & ", Ki " & Ki & ", Kd " & Kd & ", Aff " & Aff & ", iLimit " & iLimit & ", iRate " & iRate
        End Function
    End Class

    Public Event GplPasteItem(ByVal item As GplPIDobj)

    Public Sub New()
        MyBase.New("PID Gains Buffer")
    End Sub

    Public Sub GplAddItem(ByVal item As GplPIDobj)
        AddItem(item)
    End Sub

    ''' <summary>
    ''' The base passes back an object that GplAddItem stored as GplPIDobj, so the cast restores it
    ''' for the event.
    ''' </summary>
    Protected Overrides Sub OnPaste(ByVal item As Object)
        RaiseEvent GplPasteItem(CType(item, GplPIDobj))
    End Sub
End Class
