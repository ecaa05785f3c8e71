' Hosts a web browser that shows the controller's own virtual pendant page, addressed by the
' controller's IP address. Activation loads the jog page only when the connection is active, and
' deactivation loads a blank page from the address held in Globals.GPLCOMM.
Imports TcpGplEdit
Public Class GplWebPendant

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Marking the control selectable lets it take keyboard focus.
        Me.SetStyle(ControlStyles.Selectable, True)
    End Sub

    Public Sub GPLActivate(ByVal GplComm As Communications, ByVal isCon As Boolean)
        ' Any failure while building or starting the navigation is shown in a message box instead
        ' of reaching the caller.
        Try
            If GplComm.IsActive Then
                Application.DoEvents()
                Dim url As String = "http://" & GplComm.IPAddress
                url = url & "/Sys/cps/jog/jogfs.html"
                Me.Navigate(url)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Virtual Pendant Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub GPLDeactivate()
        ' Uses the global connection rather than a passed-in one, so it needs no Communications
        ' argument.
        Dim url As String = "http://" & Globals.GPLCOMM.IPAddress
        url = url & "/Sys/blank.htm"
        Me.Navigate(url)
    End Sub

    Public ReadOnly Property LocationName() As String
        Get
            Return Me.browser.DocumentTitle
        End Get
    End Property
    Public ReadOnly Property LocationURL() As String
        Get
            Return Me.browser.Url.ToString()
        End Get
    End Property
    Public Sub Navigate(ByVal url As String)
        Me.browser.Navigate(url)
    End Sub

End Class
