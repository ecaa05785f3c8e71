''' <summary>
''' Declares a dialog class that adds no members or behaviour of its own.
''' </summary>
Public Class dlgHallRefine

End Class
