' Wraps a browser control with a URL combo box that both records visited addresses and drives
' navigation. Typed or picked addresses go through Navigate, and each finished navigation updates
' the box and raises NavigateComplete. Title changes are forwarded as TitleChange, and both events
' carry this control.
Partial Public Class GPL_WebBrowser
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.SetStyle(ControlStyles.Selectable, True)

    End Sub

    Private Sub browser_NavigateComplete2(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles browser.Navigated
        ' Contains compares whole URL strings, so each address enters the list once and revisits
        ' only update the text.
        If Not urlComboBox.Items.Contains(browser.Url.ToString) Then
            urlComboBox.Items.Add(browser.Url.ToString)
        End If
        urlComboBox.Text = browser.Url.ToString()
        RaiseEvent NavigateComplete(Me, New WebBrowserEventArgs(Me))
    End Sub

    Private Sub browser_TitleChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles browser.DocumentTitleChanged
        RaiseEvent TitleChange(Me, New WebBrowserEventArgs(Me))
    End Sub

    Private Sub urlComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles urlComboBox.KeyDown
        ' Only Enter submits, passing the typed text unchanged to Navigate.
        If e.KeyCode = Keys.Enter Then
            Me.Navigate(Me.urlComboBox.Text)
        End If
    End Sub

    Private Sub urlComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles urlComboBox.SelectionChangeCommitted
        Me.Navigate(Me.urlComboBox.SelectedItem.ToString)
    End Sub

    Public ReadOnly Property LocationName() As String
        Get
            Return browser.DocumentTitle
        End Get
    End Property
    ''' <summary>
    ''' Hides only the address box, while Navigate and the events still work.
    ''' </summary>
    Public Sub GplHideURL()
        urlComboBox.Visible = False
    End Sub
    Public ReadOnly Property LocationURL() As String
        Get
            Return browser.Url.ToString()
        End Get
    End Property

    Public Sub Navigate(ByVal url As String)
        browser.Navigate(url)
    End Sub

    Public Event NavigateComplete As WebBrowserEventHandler
    Public Event TitleChange As WebBrowserEventHandler

End Class

Public Class WebBrowserEventArgs

    Private webBrowserImpl As GPL_WebBrowser = Nothing

    Public Sub New(ByVal webBrowserImpl As GPL_WebBrowser)
        ' A Nothing argument leaves the field at Nothing, so WebBrowser then returns Nothing.
        If Not (webBrowserImpl Is Nothing) Then
            Me.webBrowserImpl = webBrowserImpl
        End If
    End Sub

    Public ReadOnly Property WebBrowser() As GPL_WebBrowser
        Get
            Return webBrowserImpl
        End Get
    End Property

End Class
