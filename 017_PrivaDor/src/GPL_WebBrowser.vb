' Wraps a WinForms WebBrowser and a URL combo box in one focusable user control. Navigation starts
' from Navigate, from Enter in the combo box, or from picking an address already in its list. On
' completion the address joins the list and NavigateComplete is raised, and title changes are
' passed on as TitleChange.
Imports System.Windows.Forms

Public Delegate Sub WebBrowserEventHandler(ByVal sender As System.Object, ByVal e As WebBrowserEventArgs)

Public Class WebBrowserEventArgs
    ''' <summary>
    ''' Handlers get the raising control from here, so they can query LocationURL or LocationName
    ''' directly.
    ''' </summary>
    Private webBrowserImpl As GPL_WebBrowser = Nothing

    Public Sub New(ByVal webBrowserImpl As GPL_WebBrowser)
        MyBase.New()
        Me.webBrowserImpl = webBrowserImpl
    End Sub

    Public ReadOnly Property WebBrowser() As GPL_WebBrowser
        Get
            Return Me.webBrowserImpl
        End Get
    End Property
End Class

Public Class GPL_WebBrowser
    Inherits System.Windows.Forms.UserControl

    Public Event NavigateComplete As WebBrowserEventHandler
    Public Event TitleChange As WebBrowserEventHandler

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.Selectable, True)

    End Sub

    Private Sub browser_NavigateComplete2(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs) Handles browser.Navigated
        ' Duplicates are detected by exact string match, so each distinct address text appears
        ' once.
        If Not Me.urlComboBox.Items.Contains(Me.browser.Url.ToString) Then
            Me.urlComboBox.Items.Add(Me.browser.Url.ToString)
        End If
        Me.urlComboBox.Text = Me.browser.Url.ToString
        ' Raised after the combo box shows the new address, so handlers already see it there.
        RaiseEvent NavigateComplete(Me, New WebBrowserEventArgs(Me))
    End Sub

    Private Sub browser_TitleChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles browser.DocumentTitleChanged
        RaiseEvent TitleChange(Me, New WebBrowserEventArgs(Me))
    End Sub

    Private Sub urlComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles urlComboBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Navigate(Me.urlComboBox.Text)
        End If
    End Sub

    Private Sub urlComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles urlComboBox.SelectionChangeCommitted
        ' This event fires only on a user's choice, so setting Text after navigation does not
        ' navigate again.
        Me.Navigate(Me.urlComboBox.SelectedItem.ToString)
    End Sub

#Region " Public Properties & Functions "
    Public ReadOnly Property LocationName() As String
        Get
            Return Me.browser.DocumentTitle
        End Get
    End Property

    ''' <summary>
    ''' Only the address box is hidden, and Navigate still works.
    ''' </summary>
    Public Sub GplHideURL()
        urlComboBox.Visible = False
    End Sub

    Public ReadOnly Property LocationURL() As String
        Get
            ' Url is Nothing until the first navigation, so callers get an empty string instead.
            If Me.browser.Url Is Nothing Then Return String.Empty
            Return Me.browser.Url.ToString
        End Get
    End Property

    Public Sub Navigate(ByVal url As String)
        Me.browser.Navigate(url)
    End Sub

#End Region

End Class
