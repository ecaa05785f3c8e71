' Stand-in for the ActiproSoftware.Wizard control (Actipro Wizard for WinForms), which no package
' registry serves. Only the members that the parts call: a page container that shows one page at
' a time, draws a plain page header and a Back/Next/Finish/Cancel/Help button row, moves between
' the pages and raises the wizard's events.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace ActiproSoftware.Wizard

    Public Enum WizardButtonEnabledDefault
        [Default]
        [True]
        [False]
    End Enum

    Public Enum WizardPageSequenceType
        ''' <summary>Back returns to the page that was shown before (pages may be skipped by code).</summary>
        Dynamic
        ''' <summary>Back returns along the stack of pages visited.</summary>
        Stack
    End Enum

    ''' <summary>
    ''' This renderer only carries a default header image, which Wizard.OnPaint draws itself; the
    ''' plain header and button row come from Wizard.OnPaint and LayoutPages whether or not a
    ''' renderer is set, while in Actipro's Wizard the renderer draws the wizard's look.
    ''' </summary>
    Public Class WindowsClassicWizardRenderer
        Public Property WizardInteriorPageHeaderDefaultImage As Image
    End Class

    Public Class WizardPageCancelEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class WizardPage
        Inherits Panel

        Private _caption As String = ""
        Private _description As String = ""
        Private _headerImage As Image
        Private _next As WizardButtonEnabledDefault
        Private _finish As WizardButtonEnabledDefault
        Private _cancel As WizardButtonEnabledDefault
        Private _help As WizardButtonEnabledDefault
        Private _helpVisible As Boolean = True
        Private _nextVisible As Boolean = True
        Private _cancelVisible As Boolean = True
        Private _interior As Boolean = True
        Friend Owner As Wizard

        Public Property PageCaption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value : Changed()
            End Set
        End Property

        Public Property PageDescription As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = value : Changed()
            End Set
        End Property

        Public Property PageTitleBarText As String = ""

        Public Property InteriorPageHeaderImage As Image
            Get
                Return _headerImage
            End Get
            Set(value As Image)
                _headerImage = value : Changed()
            End Set
        End Property

        Public Property IsInteriorPage As Boolean
            Get
                Return _interior
            End Get
            Set(value As Boolean)
                _interior = value : Changed()
            End Set
        End Property

        Public Property NextButtonEnabled As WizardButtonEnabledDefault
            Get
                Return _next
            End Get
            Set(value As WizardButtonEnabledDefault)
                _next = value : Changed()
            End Set
        End Property

        Public Property FinishButtonEnabled As WizardButtonEnabledDefault
            Get
                Return _finish
            End Get
            Set(value As WizardButtonEnabledDefault)
                _finish = value : Changed()
            End Set
        End Property

        Public Property CancelButtonEnabled As WizardButtonEnabledDefault
            Get
                Return _cancel
            End Get
            Set(value As WizardButtonEnabledDefault)
                _cancel = value : Changed()
            End Set
        End Property

        Public Property HelpButtonEnabled As WizardButtonEnabledDefault
            Get
                Return _help
            End Get
            Set(value As WizardButtonEnabledDefault)
                _help = value : Changed()
            End Set
        End Property

        Public Property HelpButtonVisible As Boolean
            Get
                Return _helpVisible
            End Get
            Set(value As Boolean)
                _helpVisible = value : Changed()
            End Set
        End Property

        Public Property NextButtonVisible As Boolean
            Get
                Return _nextVisible
            End Get
            Set(value As Boolean)
                _nextVisible = value : Changed()
            End Set
        End Property

        Public Property CancelButtonVisible As Boolean
            Get
                Return _cancelVisible
            End Get
            Set(value As Boolean)
                _cancelVisible = value : Changed()
            End Set
        End Property

        Private Sub Changed()
            If Owner IsNot Nothing AndAlso Owner.SelectedPage Is Me Then Owner.RefreshPage()
        End Sub
    End Class

    Public Class WizardWelcomePage
        Inherits WizardPage

        Public Property WatermarkImage As Image

        Public Sub New()
            IsInteriorPage = False
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If WatermarkImage IsNot Nothing Then e.Graphics.DrawImage(WatermarkImage, 0, 0, WatermarkImage.Width, WatermarkImage.Height)
        End Sub
    End Class

    Public Class WizardPageCollection
        Inherits Collection(Of WizardPage)

        Private ReadOnly _owner As Wizard

        Friend Sub New(owner As Wizard)
            _owner = owner
        End Sub

        Public Sub AddRange(pages() As WizardPage)
            For Each p As WizardPage In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As WizardPage)
            MyBase.InsertItem(index, item)
            _owner.PageAdded(item)
        End Sub
    End Class

    Public Class Wizard
        Inherits ContainerControl
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 64
        Private Const ButtonRowHeight As Integer = 44

        Private ReadOnly _pages As WizardPageCollection
        Private ReadOnly _visited As New Stack(Of WizardPage)
        Private _selected As WizardPage
        Private _nextEnabled As Boolean = True
        Private _cancelEnabled As Boolean = True
        Private _initializing As Boolean
        Private ReadOnly btnBack As New Button With {.Text = "< Back"}
        Private ReadOnly btnNext As New Button With {.Text = "Next >"}
        Private ReadOnly btnFinish As New Button With {.Text = "Finish"}
        Private ReadOnly btnCancel As New Button With {.Text = "Cancel"}
        Private ReadOnly btnHelp As New Button With {.Text = "Help"}

        Public Event SelectionChanged As EventHandler
        Public Event NextButtonClick As EventHandler(Of WizardPageCancelEventArgs)
        Public Event BackButtonClick As EventHandler(Of WizardPageCancelEventArgs)
        Public Event FinishButtonClick As EventHandler
        Public Event CancelButtonClick As EventHandler
        Public Event HelpButtonClick As EventHandler

        Public Property PageSequenceType As WizardPageSequenceType
        Public Property Renderer As WindowsClassicWizardRenderer

        Public Sub New()
            _pages = New WizardPageCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            For Each b As Button In {btnHelp, btnBack, btnNext, btnFinish, btnCancel}
                b.Size = New Size(75, 23)
                Controls.Add(b)
            Next
            AddHandler btnBack.Click, Sub() GoBack()
            AddHandler btnNext.Click, Sub() GoNext()
            AddHandler btnFinish.Click, Sub() RaiseEvent FinishButtonClick(Me, EventArgs.Empty)
            AddHandler btnCancel.Click, Sub() RaiseEvent CancelButtonClick(Me, EventArgs.Empty)
            AddHandler btnHelp.Click, Sub() RaiseEvent HelpButtonClick(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property Pages As WizardPageCollection
            Get
                Return _pages
            End Get
        End Property

        ''' <summary>Wizard-wide default for pages whose NextButtonEnabled is Default.</summary>
        Public Property NextButtonEnabled As Boolean
            Get
                Return _nextEnabled
            End Get
            Set(value As Boolean)
                _nextEnabled = value : RefreshPage()
                If _selected IsNot Nothing AndAlso SelectedIndex < _pages.Count - 1 Then btnNext.Enabled = value ' the code's choice holds on this page over the page's own setting
            End Set
        End Property

        Public Property CancelButtonEnabled As Boolean
            Get
                Return _cancelEnabled
            End Get
            Set(value As Boolean)
                _cancelEnabled = value : RefreshPage()
            End Set
        End Property

        Public Property SelectedPage As WizardPage
            Get
                Return _selected
            End Get
            Set(value As WizardPage)
                If value Is _selected OrElse value Is Nothing OrElse Not _pages.Contains(value) Then Return
                _selected = value
                For Each p As WizardPage In _pages
                    p.Visible = p Is value
                Next
                RefreshPage()
                RaiseEvent SelectionChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return _pages.IndexOf(_selected)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < _pages.Count Then SelectedPage = _pages(value)
            End Set
        End Property

        Friend Sub PageAdded(page As WizardPage)
            page.Owner = Me
            page.Visible = False
            Controls.Add(page)
            If _selected Is Nothing Then SelectedPage = page
            LayoutPages()
        End Sub

        Private Sub GoNext()
            Dim e As New WizardPageCancelEventArgs
            Dim from As WizardPage = _selected
            RaiseEvent NextButtonClick(Me, e)
            If e.Cancel OrElse _selected IsNot from Then Return
            Dim i As Integer = SelectedIndex
            If i + 1 < _pages.Count Then
                _visited.Push(from)
                SelectedPage = _pages(i + 1)
            End If
        End Sub

        Private Sub GoBack()
            Dim e As New WizardPageCancelEventArgs
            Dim from As WizardPage = _selected
            RaiseEvent BackButtonClick(Me, e)
            If e.Cancel OrElse _selected IsNot from Then Return
            If _visited.Count > 0 Then
                SelectedPage = _visited.Pop()
            ElseIf SelectedIndex > 0 Then
                SelectedPage = _pages(SelectedIndex - 1)
            End If
        End Sub

        Private Shared Function Resolve(setting As WizardButtonEnabledDefault, byDefault As Boolean) As Boolean
            If setting = WizardButtonEnabledDefault.Default Then Return byDefault
            Return setting = WizardButtonEnabledDefault.True
        End Function

        Friend Sub RefreshPage()
            Dim p As WizardPage = _selected
            If p Is Nothing Then Return
            Dim last As Boolean = SelectedIndex = _pages.Count - 1
            btnBack.Enabled = SelectedIndex > 0
            btnNext.Enabled = Resolve(p.NextButtonEnabled, _nextEnabled AndAlso Not last)
            btnNext.Visible = p.NextButtonVisible
            btnFinish.Enabled = Resolve(p.FinishButtonEnabled, last)
            btnCancel.Enabled = Resolve(p.CancelButtonEnabled, _cancelEnabled)
            btnCancel.Visible = p.CancelButtonVisible
            btnHelp.Enabled = Resolve(p.HelpButtonEnabled, True)
            btnHelp.Visible = p.HelpButtonVisible
            LayoutPages()
            Invalidate()
        End Sub

        Private Sub LayoutPages()
            ' While the designer code runs, pages keep the size it gives them, so that their
            ' anchored controls are placed against that size before the wizard sizes the pages.
            If _initializing Then Return
            Dim area As Integer = Math.Max(0, Height - ButtonRowHeight)
            For Each pg As WizardPage In _pages
                If pg.IsInteriorPage Then
                    pg.Bounds = New Rectangle(16, HeaderHeight + 12, Math.Max(0, Width - 32), Math.Max(0, area - HeaderHeight - 16))
                Else
                    pg.Bounds = New Rectangle(0, 0, Width, area)
                End If
            Next
            Dim x As Integer = Width - 8
            Dim p As WizardPage = _selected
            For Each b As Button In {btnCancel, btnFinish, btnNext, btnBack, btnHelp}
                Dim shown As Boolean = p Is Nothing OrElse Not ((b Is btnCancel AndAlso Not p.CancelButtonVisible) OrElse (b Is btnNext AndAlso Not p.NextButtonVisible) OrElse (b Is btnHelp AndAlso Not p.HelpButtonVisible))
                If shown Then
                    x -= b.Width + If(b Is btnBack, 0, 6)
                    b.Location = New Point(x, area + (ButtonRowHeight - b.Height) \ 2)
                End If
            Next
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            LayoutPages()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim area As Integer = Height - ButtonRowHeight
            g.DrawLine(SystemPens.ControlDark, 0, area, Width, area)
            If _selected Is Nothing OrElse Not _selected.IsInteriorPage Then Return
            g.FillRectangle(SystemBrushes.Window, 0, 0, Width, HeaderHeight)
            g.DrawLine(SystemPens.ControlDark, 0, HeaderHeight, Width, HeaderHeight)
            Using bold As New Font(Font, FontStyle.Bold)
                g.DrawString(_selected.PageCaption, bold, SystemBrushes.WindowText, 16, 10)
            End Using
            g.DrawString(_selected.PageDescription, Font, SystemBrushes.WindowText, New RectangleF(32, 30, Width - 120, HeaderHeight - 30))
            Dim img As Image = _selected.InteriorPageHeaderImage
            If img Is Nothing AndAlso Renderer IsNot Nothing Then img = Renderer.WizardInteriorPageHeaderDefaultImage
            If img IsNot Nothing Then g.DrawImage(img, Width - 8 - 49, 8, 49, 49)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshPage()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            ' The pages resume their layout after EndInit; they are sized once the wizard is shown.
            _initializing = False
            MyBase.OnHandleCreated(e)
            RefreshPage()
        End Sub
    End Class

End Namespace
