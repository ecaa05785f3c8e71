''' <summary>
''' Pairs one ProcessType command with the string data it acts on.
''' </summary>
Public Class ProcessItem
    Public pCmd As ProcessType
    Public pData As String

End Class
