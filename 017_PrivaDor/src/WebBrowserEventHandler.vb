''' <summary>
''' Defines the handler signature: a sender object plus WebBrowserEventArgs data.
''' </summary>
Public Delegate Sub WebBrowserEventHandler(ByVal sender As Object, ByVal e As WebBrowserEventArgs)
