' Stand-in for AdvancedDataGridView.TreeGridNode and TreeGridNodeCollection, written from the calls
' in frmBillExcelDA; only the members the program uses. A node is a grid row; its cells exist
' (and take values) even while it is hidden under a collapsed parent.

Public Class TreeGridNode
    Inherits DataGridViewRow

    Private ReadOnly mNodes As TreeGridNodeCollection
    Private mExpanded As Boolean
    Friend Grid As TreeGridView
    Friend ParentNode As TreeGridNode

    Public Sub New()
        MyBase.New()
        mNodes = New TreeGridNodeCollection(Me)
    End Sub

    ''' <summary>The invisible root of a grid: always "shown" and expanded.</summary>
    Friend Sub New(ByVal grid As TreeGridView)
        Me.New()
        Me.Grid = grid
        mExpanded = True
    End Sub

    ''' <summary>The child nodes.</summary>
    Public ReadOnly Property Nodes As TreeGridNodeCollection
        Get
            Return mNodes
        End Get
    End Property

    Friend ReadOnly Property IsRoot As Boolean
        Get
            Return ParentNode Is Nothing
        End Get
    End Property

    Friend ReadOnly Property IsExpanded As Boolean
        Get
            Return mExpanded
        End Get
    End Property

    ''' <summary>1 for a top-level node, 2 for its children and so on.</summary>
    Friend ReadOnly Property Level As Integer
        Get
            If IsRoot Then Return 0
            Return ParentNode.Level + 1
        End Get
    End Property

    ''' <summary>True while the node is a row of its grid (the root counts as shown).</summary>
    Friend ReadOnly Property IsShown As Boolean
        Get
            If IsRoot Then Return True
            Return DataGridView IsNot Nothing AndAlso Index >= 0
        End Get
    End Property

    ''' <summary>Grid index of the last shown row of this node's subtree (-1 for an empty root).</summary>
    Friend Function LastShownIndex() As Integer
        Dim last As Integer = If(IsRoot, -1, Index)
        For Each child As TreeGridNode In mNodes.List
            If child.IsShown Then last = Math.Max(last, child.LastShownIndex())
        Next
        Return last
    End Function

    ''' <summary>Shows the child nodes.</summary>
    Public Sub Expand()
        If mExpanded Then Exit Sub
        mExpanded = True
        If IsShown Then
            Dim at As Integer = Index + 1
            For Each child As TreeGridNode In mNodes.List
                at = child.ShowAt(at)
            Next
            Grid.InvalidateRow(Index)
        End If
    End Sub

    ''' <summary>Hides the child nodes (and theirs).</summary>
    Public Sub Collapse()
        If Not mExpanded Then Exit Sub
        mExpanded = False
        If IsShown Then
            For Each child As TreeGridNode In mNodes.List
                child.HideRows()
            Next
            Grid.InvalidateRow(Index)
        End If
    End Sub

    ''' <summary>Inserts this node (and its subtree if expanded) at grid index at; returns the next index.</summary>
    Friend Function ShowAt(ByVal at As Integer) As Integer
        Grid.Rows.Insert(at, Me)
        at += 1
        If mExpanded Then
            For Each child As TreeGridNode In mNodes.List
                at = child.ShowAt(at)
            Next
        End If
        Return at
    End Function

    ''' <summary>Removes this node and its shown subtree from the grid.</summary>
    Friend Sub HideRows()
        For Each child As TreeGridNode In mNodes.List
            child.HideRows()
        Next
        If IsShown Then Grid.Rows.Remove(Me)
    End Sub

End Class

''' <summary>The child nodes of a node (or the top-level nodes of a grid).</summary>
Public Class TreeGridNodeCollection

    Private ReadOnly mOwner As TreeGridNode
    Private ReadOnly mList As New List(Of TreeGridNode)

    Friend Sub New(ByVal owner As TreeGridNode)
        mOwner = owner
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return mList.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As TreeGridNode
        Get
            Return mList(index)
        End Get
    End Property

    ''' <summary>Adds a node whose first cell holds text. It becomes a grid row at once when its parent is shown and expanded.</summary>
    Public Function Add(ByVal text As String) As TreeGridNode
        Dim grid As TreeGridView = mOwner.Grid
        Dim node As New TreeGridNode()
        node.Grid = grid
        node.ParentNode = mOwner
        node.CreateCells(grid)
        If node.Cells.Count > 0 Then node.Cells(0).Value = text
        Dim at As Integer = mOwner.LastShownIndex() + 1
        mList.Add(node)
        If mOwner.IsShown AndAlso mOwner.IsExpanded Then
            node.ShowAt(at)
        End If
        If Not mOwner.IsRoot AndAlso mOwner.IsShown Then grid.InvalidateRow(mOwner.Index)
        Return node
    End Function

    ''' <summary>Removes all nodes (and their rows).</summary>
    Public Sub Clear()
        For Each node As TreeGridNode In mList
            node.HideRows()
        Next
        mList.Clear()
    End Sub

    ''' <summary>The nodes, for this library's own loops.</summary>
    Friend ReadOnly Property List As List(Of TreeGridNode)
        Get
            Return mList
        End Get
    End Property

End Class
