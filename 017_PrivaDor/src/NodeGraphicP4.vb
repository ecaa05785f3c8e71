''' <summary>
''' The node panel that NodeList shows for OEM installations; it draws a node as NodeGraphic does.
''' </summary>
Public Class NodeGraphicP4
    Inherits NodeGraphic
End Class
