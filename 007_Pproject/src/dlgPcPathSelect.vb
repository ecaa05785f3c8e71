''' <summary>
''' Lists each entry of ProjectModuleMain.PCProjectPath as a flat tree node and lets the caller get
''' or set the chosen entry by its index. The constructor fills the tree, and on Load the selection
''' is restored from ProjectModuleMain.ProjectPathLastIndex. A negative index means no selection,
''' both there and in GplSelectedIndex.
''' </summary>
Public Class dlgPcPathSelect
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        initcontrol()

    End Sub


    Public Sub initcontrol()
        ' Clearing first and adding in array order keeps each node's Index equal to its position
        ' in PCProjectPath, which both the property and Load rely on.
        tvProjectPaths.Nodes.Clear()

        Dim index As Integer
        Dim node As TreeNode

        For index = 0 To ProjectModuleMain.PCProjectPath.Length - 1
            node = New TreeNode()
            node.Text = ProjectModuleMain.PCProjectPath(index)
            tvProjectPaths.Nodes.Add(node)
        Next
    End Sub

    ''' <summary>
    ''' With no node selected, the getter returns -1.
    ''' </summary>
    Public Property GplSelectedIndex() As Integer
        Get

            Try
                If tvProjectPaths.SelectedNode IsNot Nothing Then
                    Return tvProjectPaths.SelectedNode.Index
                End If
            Catch ex As Exception
                Return -1
            End Try
            Return -1
        End Get
        Set(ByVal Value As Integer)
            Try
                ' An index past the last node makes Nodes(Value) throw before the assignment, and
                ' the empty Catch leaves the current selection unchanged.
                If Value >= 0 Then
                    tvProjectPaths.SelectedNode = tvProjectPaths.Nodes(Value)
                Else
                    tvProjectPaths.SelectedNode = Nothing
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property

    Private Sub dlgPcPathSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ProjectModuleMain.ProjectPathLastIndex < 0 Then
            Me.tvProjectPaths.SelectedNode = Nothing
        Else
            ' ProjectPathLastIndex must be below the node count here, because this line has no
            ' Catch around the lookup.
            Me.tvProjectPaths.SelectedNode = Me.tvProjectPaths.Nodes(ProjectModuleMain.ProjectPathLastIndex)
        End If
    End Sub
End Class
