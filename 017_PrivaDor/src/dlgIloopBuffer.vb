''' <summary>
''' The current-loop gains clipboard of IloopControl (see GainsBuffer).
''' </summary>
Public Class dlgIloopBuffer
    Inherits GainsBuffer

    ''' <summary>
    ''' One stored pair of current-loop gains. ToString gives text such as "Kp 1.5, Kv 0.2".
    ''' </summary>
    Public Class GplIloopObj
        Public Kp As Single
        Public Kv As Single

        Public Overrides Function ToString() As String
            Return "Kp " & Kp & ", Kv " & Kv
        End Function
    End Class

    Public Event GplPasteItem(ByVal item As GplIloopObj)

    Public Sub New()
        MyBase.New("Current Loop Gains Buffer")
    End Sub

    Public Sub GplAddItem(ByVal item As GplIloopObj)
        AddItem(item)
    End Sub

    ''' <summary>
    ''' Items added through GplAddItem are GplIloopObj, so the cast back holds for them.
    ''' </summary>
    Protected Overrides Sub OnPaste(ByVal item As Object)
        RaiseEvent GplPasteItem(CType(item, GplIloopObj))
    End Sub
End Class
