''' <summary>
''' A tree whose nodes are found by key (the node's Name). MultiSelect shows check boxes, whose
''' changes raise NodeCheckChanged; LeafOnly lets only nodes without children be chosen.
''' </summary>
Public Class MyTree
    Inherits TreeView

    Public Event NodeCheckChanged(ByVal node As TreeNode)

    Private m_bLeafOnly As Boolean
    Private m_bChecking As Boolean
    Private ReadOnly m_oOpen As New HashSet(Of TreeNode)

    ''' <summary>
    ''' Adds a node under the node keyed <paramref name="parentKey"/> (at the top when empty or not
    ''' found) and returns it. <paramref name="icon"/> is an image key of ImageList;
    ''' <paramref name="expand"/> (True or "True") opens the node once it has children;
    ''' <paramref name="bold"/> and <paramref name="ensureVisible"/> set its font and scroll it into
    ''' view; <paramref name="color"/> is its text colour; <paramref name="index"/> its place (-1: last).
    ''' </summary>
    Public Overridable Function AddNode(ByVal key As Object, ByVal text As String, Optional ByVal parentKey As Object = "",
                                        Optional ByVal icon As String = "", Optional ByVal expand As Object = "",
                                        Optional ByVal bold As Boolean = False, Optional ByVal ensureVisible As Boolean = False,
                                        Optional ByVal checked As Boolean = False, Optional ByVal color As Object = Nothing,
                                        Optional ByVal index As Integer = -1) As TreeNode
        Dim node As New TreeNode(text) With {.ToolTipText = text} ' the caption as first given; the workbench adds its counts to it
        node.Name = CStr(key)
        If Not String.IsNullOrEmpty(icon) Then
            node.ImageKey = icon
            node.SelectedImageKey = icon
        End If
        If bold Then node.NodeFont = New Font(Me.Font, FontStyle.Bold)
        If TypeOf color Is Color Then node.ForeColor = CType(color, Color)
        node.Checked = checked
        Dim parent As TreeNode = If(parentKey Is Nothing, Nothing, GetNode(CStr(parentKey)))
        Dim list As TreeNodeCollection = If(parent Is Nothing, Nodes, parent.Nodes)
        If index >= 0 AndAlso index <= list.Count Then list.Insert(index, node) Else list.Add(node)
        If IsTrue(expand) Then m_oOpen.Add(node)
        If parent IsNot Nothing AndAlso m_oOpen.Contains(parent) Then parent.Expand()
        If ensureVisible Then node.EnsureVisible()
        Return node
    End Function

    Private Shared Function IsTrue(ByVal v As Object) As Boolean
        If v Is Nothing Then Return False
        If TypeOf v Is Boolean Then Return CBool(v)
        Dim b As Boolean
        Return Boolean.TryParse(CStr(v), b) AndAlso b
    End Function

    ''' <summary>The node keyed <paramref name="key"/> anywhere in the tree, or Nothing.</summary>
    Public Function GetNode(ByVal key As Object) As TreeNode
        If key Is Nothing Then Return Nothing
        Dim found() As TreeNode = Nodes.Find(CStr(key), True)
        Return If(found.Length > 0, found(0), Nothing)
    End Function

    ''' <summary>The key of <paramref name="node"/>, or of the selected node when Nothing ("" when none).</summary>
    Public Function GetKeyByNode(ByVal node As TreeNode) As String
        If node Is Nothing Then node = SelectedNode
        Return If(node Is Nothing, "", node.Name)
    End Function

    ''' <summary>Removes the node keyed <paramref name="key"/> with its children.</summary>
    Public Sub Remove(ByVal key As Object)
        Dim node As TreeNode = GetNode(key)
        If node Is Nothing Then Return
        node.Remove()
        m_oOpen.Remove(node)
    End Sub

    Public Sub Clear()
        Nodes.Clear()
        m_oOpen.Clear()
    End Sub

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property CurrentNode As TreeNode
        Get
            Return SelectedNode
        End Get
        Set(value As TreeNode)
            SelectedNode = value
        End Set
    End Property

    Public Property LeafOnly As Boolean
        Get
            Return m_bLeafOnly
        End Get
        Set(value As Boolean)
            m_bLeafOnly = value
        End Set
    End Property

    ''' <summary>Shows a check box before each node.</summary>
    Public Property MultiSelect As Boolean
        Get
            Return CheckBoxes
        End Get
        Set(value As Boolean)
            CheckBoxes = value
        End Set
    End Property

    Public Property NeedDrawNodeCustom As Boolean

    ''' <summary>Every checked node, top to bottom.</summary>
    Public ReadOnly Property CheckedNodes As TreeNode()
        Get
            Dim l As New List(Of TreeNode)
            CollectChecked(Nodes, l)
            Return l.ToArray()
        End Get
    End Property

    Private Shared Sub CollectChecked(ByVal list As TreeNodeCollection, ByVal l As List(Of TreeNode))
        For Each n As TreeNode In list
            If n.Checked Then l.Add(n)
            CollectChecked(n.Nodes, l)
        Next
    End Sub

    Public Sub CheckedAllNodes(ByVal value As Boolean)
        For Each n As TreeNode In Nodes
            n.Checked = value
            CheckedAllChildNodes(n, value)
        Next
    End Sub

    Public Sub CheckedAllChildNodes(ByVal node As TreeNode, ByVal value As Boolean)
        For Each n As TreeNode In node.Nodes
            n.Checked = value
            CheckedAllChildNodes(n, value)
        Next
    End Sub

    Protected Overrides Sub OnBeforeSelect(ByVal e As TreeViewCancelEventArgs)
        If m_bLeafOnly AndAlso e.Node IsNot Nothing AndAlso e.Node.Nodes.Count > 0 Then e.Cancel = True
        MyBase.OnBeforeSelect(e)
    End Sub

    Protected Overrides Sub OnBeforeCheck(ByVal e As TreeViewCancelEventArgs)
        If m_bLeafOnly AndAlso e.Node IsNot Nothing AndAlso e.Node.Nodes.Count > 0 AndAlso e.Action <> TreeViewAction.Unknown Then e.Cancel = True
        MyBase.OnBeforeCheck(e)
    End Sub

    ''' <summary>A check the user makes raises NodeCheckChanged.</summary>
    Protected Overrides Sub OnAfterCheck(ByVal e As TreeViewEventArgs)
        MyBase.OnAfterCheck(e)
        If e.Action <> TreeViewAction.Unknown AndAlso Not m_bChecking Then
            m_bChecking = True
            Try
                RaiseEvent NodeCheckChanged(e.Node)
            Finally
                m_bChecking = False
            End Try
        End If
    End Sub
End Class

''' <summary>
''' The newer tree of the main window and pickers: MyTree plus moving a node under another parent,
''' removing a node's children, the one checked node, the image list and a border switch.
''' </summary>
Public Class MyNewTree
    Inherits MyTree

    ''' <summary>Puts an existing (detached) <paramref name="node"/> under the node keyed <paramref name="parentKey"/>.</summary>
    Public Overloads Function AddNode(ByVal node As TreeNode, ByVal parentKey As Object, Optional ByVal expand As Boolean = False, Optional ByVal selectIt As Boolean = False) As TreeNode
        Dim parent As TreeNode = GetNode(parentKey)
        If parent Is Nothing Then Nodes.Add(node) Else parent.Nodes.Add(node)
        If expand AndAlso parent IsNot Nothing Then parent.Expand()
        If selectIt Then SelectedNode = node
        Return node
    End Function

    ''' <summary>Removes the children of the node keyed <paramref name="key"/>; the node stays.</summary>
    Public Sub RemoveChild(ByVal key As Object)
        Dim node As TreeNode = GetNode(key)
        If node IsNot Nothing Then node.Nodes.Clear()
    End Sub

    ''' <summary>The first checked node, or Nothing.</summary>
    Public ReadOnly Property CheckedNode As TreeNode
        Get
            Dim l() As TreeNode = CheckedNodes
            Return If(l.Length > 0, l(0), Nothing)
        End Get
    End Property

    ''' <summary>The TreeView itself, for code that fills any tree.</summary>
    Public Function GetTree() As TreeView
        Return Me
    End Function

    Public Property ImgTreeList As ImageList
        Get
            Return ImageList
        End Get
        Set(value As ImageList)
            ImageList = value
        End Set
    End Property

    Public Property HasBorder As Boolean
        Get
            Return BorderStyle <> BorderStyle.None
        End Get
        Set(value As Boolean)
            BorderStyle = If(value, BorderStyle.FixedSingle, BorderStyle.None)
        End Set
    End Property

    Public Property CreateNewTree As Boolean
    Public Property ShowSearch As Boolean
End Class
