' Stand-in for ActiproSoftware.DockableWindow (Actipro DockableWindow control), written from the
' calls that PEdit and PrivaDor make: a manager control holding tool windows docked at the left,
' right or bottom (tabbed, with a close button) and document windows in a tabbed workspace, with
' layout save/load to an XML file.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Xml

Namespace ActiproSoftware.DockableWindow

    Public Class DWWindowBase
        Friend Manager As DWManager
        Friend Page As New TabPage
        Private _child As Control

        Public Property Key As String

        Public Property Text As String
            Get
                Return Page.Text
            End Get
            Set(value As String)
                Page.Text = value
                If Manager IsNot Nothing Then Manager.UpdateHeaders()
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return Page.ImageIndex
            End Get
            Set(value As Integer)
                Page.ImageIndex = value
            End Set
        End Property

        Public Property Child As Control
            Get
                Return _child
            End Get
            Set(value As Control)
                If _child IsNot Nothing Then Page.Controls.Remove(_child)
                _child = value
                If value IsNot Nothing Then
                    ' It fills its page. A tool window's child is never laid out below its designed size, so
                    ' anchored children keep their places; the page scrolls to what it is too small to show.
                    If TypeOf Me Is DWToolWindow Then value.MinimumSize = value.Size
                    Page.AutoScroll = True
                    Page.Controls.Add(value)
                    AddHandler Page.Layout, Sub()
                                                If _child IsNot value Then Return
                                                Dim w As Integer = Page.Width - If(value.MinimumSize.Height > Page.Height, SystemInformation.VerticalScrollBarWidth, 0)
                                                value.Size = New Size(w, Page.Height - If(value.MinimumSize.Width > w, SystemInformation.HorizontalScrollBarHeight, 0))
                                            End Sub
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Tool windows in this stub only ever sit as tabs in one of three dock areas (left, right and
    ''' bottom). A DockSide of Top or Fill makes ShowToolWindow throw KeyNotFoundException, because
    ''' no area exists for those sides. There is also no floating or auto-hide state, both of which
    ''' the Actipro docking control offers for its tool windows.
    ''' </summary>
    Public Class DWToolWindow
        Inherits DWWindowBase

        Public Property Active As Boolean
        Public Property DockSide As DockStyle = DockStyle.Left

        ''' <summary>Opens the tool window if hidden and brings it to the front of its dock area.</summary>
        Public Sub Activate()
            Manager.ShowToolWindow(Me)
        End Sub

        Public Sub Hide()
            Manager.HideToolWindow(Me)
        End Sub
    End Class

    Public Class DWDocumentWindow
        Inherits DWWindowBase

        Public Sub Activate()
            Manager.SelectDocument(Me)
        End Sub

        ''' <summary>Closes the document window.</summary>
        Public Sub Hide()
            Manager.CloseDocument(Me)
        End Sub
    End Class

    Public Class DWToolWindowCollection
        Inherits Collection(Of DWToolWindow)

        Public Overloads Function IndexOf(key As String) As Integer
            For i As Integer = 0 To Count - 1
                If Items(i).Key = key Then Return i
            Next
            Return -1
        End Function
    End Class

    Public Class DWDocumentWindowCollection
        Inherits Collection(Of DWDocumentWindow)
    End Class

    Public Class DWDocumentWindowEventArgs
        Inherits EventArgs
        Public ReadOnly Property DocumentWindow As DWDocumentWindow
        Public Sub New(doc As DWDocumentWindow)
            DocumentWindow = doc
        End Sub
    End Class

    Public Class DWToolWindowEventArgs
        Inherits EventArgs
        Public ReadOnly Property ToolWindow As DWToolWindow
        Public Sub New(tw As DWToolWindow)
            ToolWindow = tw
        End Sub
    End Class

    Public Class DWGetChildEventArgs
        Inherits EventArgs
        Public ReadOnly Property Key As String
        Public Property Control As Control
        Public Sub New(key As String)
            Me.Key = key
        End Sub
    End Class

    ''' <summary>One dock side: a header with the active tool window's title and a close button,
    ''' and the side's tool windows as tabs.</summary>
    Friend Class DockArea
        Inherits Panel
        Friend Tabs As New TabControl
        Friend Header As New Label
        Friend Splitter As New Splitter
        Private closeButton As New Label

        Public Sub New(side As DockStyle, size As Integer)
            Dock = side
            If side = DockStyle.Bottom Then Height = size Else Width = size
            Splitter.Dock = side
            Tabs.Dock = DockStyle.Fill
            Tabs.Alignment = TabAlignment.Bottom
            Header.Dock = DockStyle.Top
            Header.Height = 18
            Header.BackColor = SystemColors.ActiveCaption
            Header.ForeColor = SystemColors.ActiveCaptionText
            closeButton.Text = "X"
            closeButton.TextAlign = ContentAlignment.MiddleCenter
            closeButton.Width = 18
            closeButton.Dock = DockStyle.Right
            Header.Controls.Add(closeButton)
            Controls.Add(Tabs)
            Controls.Add(Header)
            AddHandler Tabs.SelectedIndexChanged, Sub() UpdateHeader()
            AddHandler closeButton.Click, Sub() If Tabs.SelectedTab IsNot Nothing Then CType(Tabs.SelectedTab.Tag, DWToolWindow).Hide()
            Visible = False
            Splitter.Visible = False
        End Sub

        Friend Sub UpdateHeader()
            Header.Text = If(Tabs.SelectedTab Is Nothing, "", Tabs.SelectedTab.Text)
            Visible = Tabs.TabPages.Count > 0
            Splitter.Visible = Visible
        End Sub
    End Class

    ''' <summary>Docking manager: tool windows at the sides, document windows in the workspace.</summary>
    Public Class DWManager
        Inherits Control

        Private ReadOnly _tools As New DWToolWindowCollection
        Private ReadOnly _docs As New DWDocumentWindowCollection
        Private ReadOnly workspace As New Panel
        Private ReadOnly docTabs As New TabControl
        Private ReadOnly docClose As New Label
        Private ReadOnly areas As New Dictionary(Of DockStyle, DockArea)
        Private _imageList As ImageList
        Private _activeDoc As DWDocumentWindow

        Public Event ActiveDocumentChanged As EventHandler
        Public Event DocumentContainerCloseButtonClicked As CancelEventHandler
        Public Event DocumentWindowClosing As EventHandler(Of DWDocumentWindowEventArgs)
        Public Event DocumentWindowClosed As EventHandler(Of DWDocumentWindowEventArgs)
        Public Event GetToolWindowChild As EventHandler(Of DWGetChildEventArgs)
        Public Event LayoutLoaded As EventHandler
        Public Event ToolWindowActivated As EventHandler(Of DWToolWindowEventArgs)
        Public Event ToolWindowDeactivated As EventHandler(Of DWToolWindowEventArgs)

        Public Sub New()
            workspace.Text = "(workspace)"
            workspace.Dock = DockStyle.Fill
            workspace.BackColor = SystemColors.AppWorkspace
            workspace.BackgroundImageLayout = ImageLayout.Center
            docTabs.Dock = DockStyle.Fill
            docTabs.Visible = False
            docClose.Text = "X"
            docClose.TextAlign = ContentAlignment.MiddleCenter
            docClose.BorderStyle = BorderStyle.FixedSingle
            docClose.Size = New Size(18, 18)
            docClose.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            docClose.Visible = False
            workspace.Controls.Add(docClose)
            workspace.Controls.Add(docTabs)
            AddHandler workspace.Resize, Sub() docClose.Location = New Point(workspace.Width - docClose.Width - 2, 2)
            AddHandler docTabs.SelectedIndexChanged, Sub() OnDocumentSelected()
            AddHandler docClose.Click, Sub() CloseButtonClicked()
            ' Dock order: the last added is laid out first, so the bottom area spans the width.
            Controls.Add(workspace)
            For Each side As DockStyle In {DockStyle.Left, DockStyle.Right, DockStyle.Bottom}
                Dim a As New DockArea(side, If(side = DockStyle.Bottom, 160, 220))
                areas(side) = a
                Controls.Add(a.Splitter)
                Controls.Add(a)
            Next
        End Sub

        Public Property ImageList As ImageList
            Get
                Return _imageList
            End Get
            Set(value As ImageList)
                _imageList = value
                docTabs.ImageList = value
                For Each a As DockArea In areas.Values
                    a.Tabs.ImageList = value
                Next
            End Set
        End Property

        Public ReadOnly Property ToolWindows As DWToolWindowCollection
            Get
                Return _tools
            End Get
        End Property

        Public ReadOnly Property Documents As DWDocumentWindowCollection
            Get
                Return _docs
            End Get
        End Property

        Public ReadOnly Property ActiveDocument As DWDocumentWindow
            Get
                Return _activeDoc
            End Get
        End Property

        Public Function CreateToolWindow(key As String, text As String, imageIndex As Integer, child As Control) As DWToolWindow
            Dim tw As New DWToolWindow
            InitWindow(tw, key, text, imageIndex, child)
            _tools.Add(tw)
            Return tw
        End Function

        Public Function CreateDocumentWindow(key As String, text As String, imageIndex As Integer, child As Control) As DWDocumentWindow
            Dim doc As New DWDocumentWindow
            InitWindow(doc, key, text, imageIndex, child)
            _docs.Add(doc)
            docTabs.TabPages.Add(doc.Page)
            docTabs.Visible = True
            docClose.Visible = True
            docClose.BringToFront()
            If _docs.Count = 1 Then OnDocumentSelected()
            Return doc
        End Function

        Private Sub InitWindow(w As DWWindowBase, key As String, text As String, imageIndex As Integer, child As Control)
            w.Manager = Me
            w.Page.Tag = w
            w.Key = key
            w.Text = text
            w.ImageIndex = imageIndex
            w.Child = child
        End Sub

        Friend Sub ShowToolWindow(tw As DWToolWindow)
            Dim area As DockArea = areas(tw.DockSide)
            If Not area.Tabs.TabPages.Contains(tw.Page) Then area.Tabs.TabPages.Add(tw.Page)
            area.Tabs.SelectedTab = tw.Page
            area.UpdateHeader()
            If Not tw.Active Then
                tw.Active = True
                RaiseEvent ToolWindowActivated(Me, New DWToolWindowEventArgs(tw))
            End If
        End Sub

        Friend Sub HideToolWindow(tw As DWToolWindow)
            For Each a As DockArea In areas.Values
                If a.Tabs.TabPages.Contains(tw.Page) Then
                    RemovePage(a.Tabs, tw.Page)
                    a.UpdateHeader()
                End If
            Next
            If tw.Active Then
                tw.Active = False
                RaiseEvent ToolWindowDeactivated(Me, New DWToolWindowEventArgs(tw))
            End If
        End Sub

        ''' <summary>Removes a page; where it is the selected one, another page is selected first, as a click on its tab would, so that it shows.</summary>
        Private Shared Sub RemovePage(tabs As TabControl, page As TabPage)
            Dim i As Integer = tabs.TabPages.IndexOf(page)
            If tabs.SelectedIndex = i AndAlso tabs.TabPages.Count > 1 Then tabs.SelectedIndex = If(i = 0, 1, i - 1)
            tabs.TabPages.Remove(page)
        End Sub

        Friend Sub UpdateHeaders()
            For Each a As DockArea In areas.Values
                a.UpdateHeader()
            Next
        End Sub

        Friend Sub SelectDocument(doc As DWDocumentWindow)
            docTabs.SelectedTab = doc.Page
            If doc.Child IsNot Nothing Then doc.Child.Focus()
        End Sub

        Friend Sub CloseDocument(doc As DWDocumentWindow)
            If Not _docs.Contains(doc) Then Exit Sub
            RaiseEvent DocumentWindowClosing(Me, New DWDocumentWindowEventArgs(doc))
            _docs.Remove(doc)
            RemovePage(docTabs, doc.Page)
            docTabs.Visible = _docs.Count > 0
            docClose.Visible = docTabs.Visible
            RaiseEvent DocumentWindowClosed(Me, New DWDocumentWindowEventArgs(doc))
            OnDocumentSelected()
        End Sub

        Private Sub CloseButtonClicked()
            If _activeDoc Is Nothing Then Exit Sub
            Dim e As New CancelEventArgs
            RaiseEvent DocumentContainerCloseButtonClicked(Me, e)
            If Not e.Cancel Then CloseDocument(_activeDoc)
        End Sub

        Private Sub OnDocumentSelected()
            Dim sel As DWDocumentWindow = Nothing
            If docTabs.SelectedTab IsNot Nothing Then sel = CType(docTabs.SelectedTab.Tag, DWDocumentWindow)
            If sel Is _activeDoc Then Exit Sub
            _activeDoc = sel
            RaiseEvent ActiveDocumentChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Writes the tool windows (key, title, image, side, open) and the dock sizes.</summary>
        Public Sub SaveLayoutToFile(path As String)
            Dim dir As String = IO.Path.GetDirectoryName(path)
            If dir <> "" AndAlso Not IO.Directory.Exists(dir) Then IO.Directory.CreateDirectory(dir)
            Dim settings As New XmlWriterSettings With {.Indent = True}
            Using w As XmlWriter = XmlWriter.Create(path, settings)
                w.WriteStartElement("Layout")
                For Each kv As KeyValuePair(Of DockStyle, DockArea) In areas
                    w.WriteStartElement("Dock")
                    w.WriteAttributeString("Side", kv.Key.ToString)
                    w.WriteAttributeString("Size", CStr(If(kv.Key = DockStyle.Bottom, kv.Value.Height, kv.Value.Width)))
                    w.WriteEndElement()
                Next
                For Each tw As DWToolWindow In _tools
                    w.WriteStartElement("ToolWindow")
                    w.WriteAttributeString("Key", tw.Key)
                    w.WriteAttributeString("Text", tw.Text)
                    w.WriteAttributeString("ImageIndex", CStr(tw.ImageIndex))
                    w.WriteAttributeString("Side", tw.DockSide.ToString)
                    w.WriteAttributeString("Open", CStr(tw.Active))
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            End Using
        End Sub

        ''' <summary>Restores a saved layout: tool windows named in the file are created (their child
        ''' asked for through GetToolWindowChild), placed and opened or hidden as saved.</summary>
        Public Sub LoadLayoutFromFile(path As String)
            Dim xml As New XmlDocument
            xml.Load(path)
            If xml.DocumentElement Is Nothing OrElse xml.DocumentElement.Name <> "Layout" Then
                Throw New XmlException("The file is not a layout: " & path)
            End If
            Dim opened As New List(Of DWToolWindow)
            SuspendLayout()
            For Each n As XmlElement In xml.DocumentElement.SelectNodes("Dock")
                Dim side As DockStyle = CType([Enum].Parse(GetType(DockStyle), n.GetAttribute("Side")), DockStyle)
                If areas.ContainsKey(side) Then
                    If side = DockStyle.Bottom Then areas(side).Height = CInt(n.GetAttribute("Size")) Else areas(side).Width = CInt(n.GetAttribute("Size"))
                End If
            Next
            Dim closed As New List(Of DWToolWindow)
            For Each n As XmlElement In xml.DocumentElement.SelectNodes("ToolWindow")
                Dim key As String = n.GetAttribute("Key")
                Dim i As Integer = _tools.IndexOf(key)
                Dim tw As DWToolWindow
                If i >= 0 Then
                    tw = _tools(i)
                Else
                    Dim e As New DWGetChildEventArgs(key)
                    RaiseEvent GetToolWindowChild(Me, e)
                    tw = CreateToolWindow(key, n.GetAttribute("Text"), CInt(n.GetAttribute("ImageIndex")), e.Control)
                End If
                Dim side As DockStyle = CType([Enum].Parse(GetType(DockStyle), n.GetAttribute("Side")), DockStyle)
                Dim open As Boolean = CBool(n.GetAttribute("Open"))
                ' A window that stays open where it is keeps its page; others are moved.
                If Not (open AndAlso side = tw.DockSide AndAlso areas(side).Tabs.TabPages.Contains(tw.Page)) Then
                    For Each a As DockArea In areas.Values
                        a.Tabs.TabPages.Remove(tw.Page)
                    Next
                    If open Then areas(side).Tabs.TabPages.Add(tw.Page)
                End If
                tw.DockSide = side
                If open Then
                    If Not tw.Active Then opened.Add(tw)
                ElseIf tw.Active Then
                    closed.Add(tw)
                End If
            Next
            For Each a As DockArea In areas.Values
                If a.Tabs.TabPages.Count > 0 Then a.Tabs.SelectedIndex = 0
                a.UpdateHeader()
            Next
            ResumeLayout()
            ' Windows that the layout opens or closes are activated or deactivated; those that
            ' stay open are left as they are.
            For Each tw As DWToolWindow In opened
                tw.Active = True
                RaiseEvent ToolWindowActivated(Me, New DWToolWindowEventArgs(tw))
            Next
            For Each tw As DWToolWindow In closed
                tw.Active = False
                RaiseEvent ToolWindowDeactivated(Me, New DWToolWindowEventArgs(tw))
            Next
            RaiseEvent LayoutLoaded(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
