' Stand-in for DevComponents.AdvTree : the tree control, shown through a Windows Forms TreeView.

Namespace Global.DevComponents.AdvTree

    Public Enum eTreeAction
        Code
        Mouse
        Keyboard
    End Enum

    ''' <summary>A tree node; it keeps a TreeNode that shows it.</summary>
    Public Class Node
        Inherits Component

        Friend ReadOnly TreeNode As New TreeNode

        Public Sub New()
            TreeNode.Tag = Me
            Nodes = New NodeCollection(TreeNode.Nodes, Me)
        End Sub

        Public ReadOnly Property Nodes As NodeCollection
        Public Property Tag As Object

        Public Property Text As String
            Get
                Return TreeNode.Text
            End Get
            Set(ByVal value As String)
                TreeNode.Text = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return TreeNode.Name
            End Get
            Set(ByVal value As String)
                TreeNode.Name = value
            End Set
        End Property
    End Class

    Public Class NodeCollection
        Private mList As TreeNodeCollection
        Private mParent As Node

        Friend Sub New(ByVal List As TreeNodeCollection, ByVal Parent As Node)
            mList = List
            mParent = Parent
        End Sub

        ''' <summary>Adds the node; a parent node opens to show its children.</summary>
        Public Sub Add(ByVal Node As Node)
            mList.Add(Node.TreeNode)
            ' Adding a child also expands its parent in this stub. In DevComponents AdvTree, a
            ' parent node stays collapsed until it is expanded.
            If mParent IsNot Nothing Then mParent.TreeNode.Expand()
        End Sub

        ''' <summary>
        ''' The eTreeAction argument is ignored in this stub. AdvTree passes it to its node-insert
        ''' events as the action behind the change.
        ''' </summary>
        Public Sub Add(ByVal Node As Node, ByVal Action As eTreeAction)
            Add(Node)
        End Sub

        Public Sub AddRange(ByVal Nodes As Node())
            For Each n As Node In Nodes
                Add(n)
            Next
        End Sub

        Public Sub Clear()
            mList.Clear()
        End Sub
    End Class

    Public Class NodeConnector
        Inherits Component
        Public Property LineColor As Color
    End Class

    Public Class ElementStyleCollection
        Inherits System.Collections.ObjectModel.Collection(Of Global.DevComponents.DotNetBar.ElementStyle)
    End Class

    ''' <summary>A tree: a TreeView filling the control, whose mouse events are raised on the AdvTree.</summary>
    Public Class AdvTree
        Inherits Control
        Implements ISupportInitialize

        Private mTree As New TreeView

        Public Sub New()
            mTree.Dock = DockStyle.Fill
            mTree.HideSelection = False
            Controls.Add(mTree)
            Nodes = New NodeCollection(mTree.Nodes, Nothing)
            AddHandler mTree.MouseDown, AddressOf Tree_MouseDown
            AddHandler mTree.DoubleClick, Sub(s, e) OnDoubleClick(e)
        End Sub

        Public ReadOnly Property Nodes As NodeCollection
        Public ReadOnly Property BackgroundStyle As New Global.DevComponents.DotNetBar.ElementStyle
        Public ReadOnly Property Styles As New ElementStyleCollection
        ''' <summary>
        ''' HotTracking, LicenseKey, PathSeparator, NodeStyle and NodesConnector are only stored in
        ''' this stub, and none of them changes how the TreeView looks or behaves. AdvTree applies
        ''' them.
        ''' </summary>
        Public Property HotTracking As Boolean
        Public Property LicenseKey As String
        Public Property PathSeparator As String
        Public Property NodeStyle As Global.DevComponents.DotNetBar.ElementStyle
        Public Property NodesConnector As NodeConnector

        Public ReadOnly Property SelectedNode As Node
            Get
                If mTree.SelectedNode Is Nothing Then Return Nothing
                Return CType(mTree.SelectedNode.Tag, Node)
            End Get
        End Property

        ''' <summary>The selected node's place in the tree counted from the top, every node above it counting once; -1 when none.</summary>
        Public ReadOnly Property SelectedIndex As Integer
            Get
                If mTree.SelectedNode Is Nothing Then Return -1
                Dim i As Integer = 0
                Return If(FindIndex(mTree.Nodes, mTree.SelectedNode, i), i, -1)
            End Get
        End Property

        Private Function FindIndex(ByVal list As TreeNodeCollection, ByVal target As TreeNode, ByRef i As Integer) As Boolean
            For Each n As TreeNode In list
                If n Is target Then Return True
                i += 1
                If FindIndex(n.Nodes, target, i) Then Return True
            Next
            Return False
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            mTree.BackColor = BackColor
        End Sub

        ''' <summary>A press on a node selects it (with either button) before MouseDown is raised.</summary>
        Private Sub Tree_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim n As TreeNode = mTree.GetNodeAt(e.Location)
            If n IsNot Nothing Then mTree.SelectedNode = n
            OnMouseDown(e)
        End Sub
    End Class

End Namespace
