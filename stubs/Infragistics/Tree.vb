' A small stand-in for Infragistics' tree control (UltraTree and its nodes), written from this
' project's callers and built on a WinForms TreeView docked inside it.

Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinTree

    Public Enum Scrollbar
        None
        Both
    End Enum

    ' Multiline and MaxLabelWidth are kept without effect (a TreeView does not wrap labels).
    Public Class Override
        Public Property NodeSpacingAfter As Integer
        Public Property NodeSpacingBefore As Integer
        Public Property Multiline As DefaultableBoolean
        Public Property MaxLabelWidth As Integer
        Public ReadOnly Property NodeAppearance As New Appearance
    End Class

    Public Class UltraTreeNode
        Inherits TreeNode

        Public Sub New(ByVal strKey As String, ByVal strText As String)
            MyBase.New(strText)
            Name = strKey
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return Name
            End Get
        End Property

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection
            Get
                Return New TreeNodesCollection(MyBase.Nodes)
            End Get
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Expand() Else Collapse()
            End Set
        End Property
    End Class

    Public Class TreeNodesCollection
        Private m_colNodes As TreeNodeCollection

        Friend Sub New(ByVal colNodes As TreeNodeCollection)
            m_colNodes = colNodes
        End Sub

        Public Function Add(ByVal key As String, ByVal text As String) As UltraTreeNode
            Dim objNode As New UltraTreeNode(key, text)
            m_colNodes.Add(objNode)
            Return objNode
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_colNodes.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraTreeNode
            Get
                Return CType(m_colNodes(index), UltraTreeNode)
            End Get
        End Property

        Public Sub Clear()
            m_colNodes.Clear()
        End Sub
    End Class

    Public Class SelectEventArgs
        Inherits EventArgs
        Public Property NewSelections As System.Collections.ObjectModel.ReadOnlyCollection(Of UltraTreeNode)
    End Class

    Public Class UltraTree
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private WithEvents m_tvwTree As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False}
        Private m_boolCodeSelect As Boolean

        ' Raised when a node is selected by the user, or from code through ActiveNode.
        Public Event AfterSelect(ByVal sender As Object, ByVal e As SelectEventArgs)

        Public Property Override As New Override

        Public Sub New()
            Controls.Add(m_tvwTree)
        End Sub

        ' The nodes are shown with the Override's font and spacing as they are filled.
        Public ReadOnly Property Nodes As TreeNodesCollection
            Get
                ' The Override's font and spacing are applied only when Nodes is read, so a later
                ' change to the Override shows up only at the next read. In Infragistics, such a
                ' change takes effect at once.
                ApplyOverride()
                Return New TreeNodesCollection(m_tvwTree.Nodes)
            End Get
        End Property

        ' The selected node; setting it selects the node as a user's click does.
        Public Property ActiveNode As UltraTreeNode
            Get
                Return CType(m_tvwTree.SelectedNode, UltraTreeNode)
            End Get
            Set(ByVal Value As UltraTreeNode)
                m_boolCodeSelect = True
                m_tvwTree.SelectedNode = Value
                m_boolCodeSelect = False
            End Set
        End Property

        Public Property Indent As Integer
            Get
                Return m_tvwTree.Indent
            End Get
            Set(ByVal Value As Integer)
                m_tvwTree.Indent = Value
            End Set
        End Property

        Public Property Scrollable As Scrollbar
            Get
                Return If(m_tvwTree.Scrollable, Scrollbar.Both, Scrollbar.None)
            End Get
            Set(ByVal Value As Scrollbar)
                m_tvwTree.Scrollable = (Value <> Scrollbar.None)
            End Set
        End Property

        Public Sub ExpandAll()
            m_tvwTree.ExpandAll()
        End Sub

        Public Sub CollapseAll()
            m_tvwTree.CollapseAll()
        End Sub

        Private Sub ApplyOverride()
            Dim objFont As Font = Override.NodeAppearance.FontData.ToFont(Font)
            If objFont.Equals(m_tvwTree.Font) Then objFont.Dispose() Else m_tvwTree.Font = objFont
            m_tvwTree.ItemHeight = m_tvwTree.Font.Height + Override.NodeSpacingBefore + Override.NodeSpacingAfter
        End Sub

        Private Sub m_tvwTree_BeforeSelect(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles m_tvwTree.BeforeSelect

        ' Purpose : Refuses the selection a TreeView makes by itself (its first node, when shown or
        '           focused), so a node is selected only by the user or through ActiveNode.

            If e.Action = TreeViewAction.Unknown AndAlso Not m_boolCodeSelect Then e.Cancel = True
        End Sub

        Private Sub m_tvwTree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_tvwTree.AfterSelect
            Dim colNodes As New List(Of UltraTreeNode)
            If TypeOf e.Node Is UltraTreeNode Then colNodes.Add(CType(e.Node, UltraTreeNode))
            RaiseEvent AfterSelect(Me, New SelectEventArgs With {.NewSelections = colNodes.AsReadOnly()})
        End Sub

        Private Sub m_tvwTree_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_tvwTree.MouseMove
            OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            m_tvwTree.Focus()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
