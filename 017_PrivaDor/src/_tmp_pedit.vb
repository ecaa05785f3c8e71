Namespace Global.PEdit
    Public Class dlgConnect
        Inherits Form
        Public Property GPLIpAddress As String
        Protected Overrides Sub OnShown(e As EventArgs)
            DialogResult = DialogResult.Yes
        End Sub
    End Class
    Public Class dlgPreferences
        Inherits Form
    End Class
    Public Class frmAbout
        Inherits Form
    End Class
End Namespace
