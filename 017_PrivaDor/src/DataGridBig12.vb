''' <summary>
''' The twelve-field data grid of the quick robot wizard's scale factor and speed pages:
''' DataGrid12 with colours for the enabled and disabled fields and the choice to hide the fields
''' past the channel count.
''' </summary>
Public Class DataGridBig12
    Inherits DataGrid12

    Private enabledColor As Color = SystemColors.Window
    Private disabledColor As Color = SystemColors.Control
    Private hideUnused As Boolean = False

    Public Sub New()
        MyBase.New()
        For Each txt As TextBox In txtArray
            AddHandler txt.EnabledChanged, AddressOf FieldStateChanged
        Next
    End Sub

    Public Property GPLEnabledColor() As Color
        Get
            Return enabledColor
        End Get
        Set(ByVal value As Color)
            enabledColor = value
            ShowFieldStates()
        End Set
    End Property

    Public Property GPLDisabledColor() As Color
        Get
            Return disabledColor
        End Get
        Set(ByVal value As Color)
            disabledColor = value
            ShowFieldStates()
        End Set
    End Property

    Public Property GPLHideUnused() As Boolean
        Get
            Return hideUnused
        End Get
        Set(ByVal value As Boolean)
            hideUnused = value
            ShowFieldStates()
        End Set
    End Property

    ''' <summary>DataGrid12 enables the fields up to the channel count and disables the rest.</summary>
    Private Sub FieldStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        ShowFieldStates()
    End Sub

    Private Sub ShowFieldStates()
        For Each txt As TextBox In txtArray
            txt.BackColor = If(txt.Enabled, enabledColor, disabledColor)
            txt.Visible = txt.Enabled OrElse Not hideUnused
        Next
    End Sub
End Class
