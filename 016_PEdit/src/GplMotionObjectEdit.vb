' A Windows Forms user control built from designer-declared parts: a tree view with an image list,
' a property grid, action buttons, a context menu, a robot combo box and two panels with a
' splitter. Construction builds the designer layout first and then runs InitControl. Each instance
' keeps its own view-code dialog, flags and four motion lists, while three lookup arrays are
' shared by all instances. Disposal releases the designer component container before handing off
' to the base class.
Imports GPL.TCPIP
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GplMotionObjectEdit
    Inherits System.Windows.Forms.UserControl

    Private moduleName As String
    ''' <summary>
    ''' Each control instance creates its own dialog when it is constructed, and dlgIsVisible starts
    ''' False alongside it.
    ''' </summary>
    Private dlgShow As New dlgViewCode
    Private dlgIsVisible As Boolean = False
    Private disToggle As Boolean = False
    Private ProjectName As String = ""
    Private isLinkedProject As Boolean = False

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnRecord As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tvObjects As System.Windows.Forms.TreeView
    Friend WithEvents lblMotion As System.Windows.Forms.Label
    Friend WithEvents lblSelectedItem As System.Windows.Forms.Label
    Friend WithEvents cmActions As System.Windows.Forms.ContextMenu
    Friend WithEvents AddMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents RemoveMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents RecordMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnToggle As System.Windows.Forms.Button
    Friend WithEvents btnSetMemory As System.Windows.Forms.Button
    Friend WithEvents btnViewSource As System.Windows.Forms.Button
    Friend WithEvents btnJogTo As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ArrayDepthMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents CopyObjectMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents PastObjectMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents cbRobot As System.Windows.Forms.ComboBox
    Friend WithEvents RenameMenuItem As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' These four untyped lists start empty for each instance and hold their elements as Object.
    ''' </summary>
    Private MotionLocations As New ArrayList()
    Private MotionProfiles As New ArrayList()
    Private MotionFrames As New ArrayList()
    Private MotionVariables As New ArrayList()

    ''' <summary>
    ''' A bound of 17 gives 18 slots (indices 0 to 17), so ImageIndex and VarTypeMap have the same
    ''' length, and being Shared they have one copy for all instances.
    ''' </summary>
    Private Shared ImageIndex(17) As Integer
    Private Shared VarTypeMap(17) As varType
    ''' <summary>
    ''' A bound of 3 gives four slots, indices 0 to 3.
    ''' </summary>
    Private Shared VarTypeName(3) As String

    ''' <summary>
    ''' Until InitializeComponent runs, the WithEvents control fields are Nothing, so anything that
    ''' touches them must come after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitControl()

    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not on finalization, and
        ' only if the container was created. The base call runs in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
