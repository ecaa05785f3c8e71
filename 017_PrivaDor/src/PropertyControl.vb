' Hosts a property grid and passes its value-changed notifications on to the owner as
' PrValueChanged.
Imports System.Windows.Forms.PropertyGrid
Imports PacManager
Imports TcpGplEdit

Public Class PropertyControl
    Inherits System.Windows.Forms.UserControl

    Public Event PrValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs)

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        ' An exception thrown by any PrValueChanged handler is shown in a message box instead of
        ' reaching the grid.
        Try
            RaiseEvent PrValueChanged(s, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Property Grid Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
