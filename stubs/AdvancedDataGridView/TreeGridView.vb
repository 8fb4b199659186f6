' Stand-in for AdvancedDataGridView.TreeGridView: a DataGridView whose rows are expandable nodes.
' Top-level nodes are always rows of the grid; child nodes are rows only while every ancestor
' is expanded. Written from the calls in frmBillExcelDA and frmBillExcelFind; only the members
' the program uses.

Public Class TreeGridView
    Inherits DataGridView

    Private ReadOnly mRoot As TreeGridNode
    Private mGlyphClick As Boolean

    Public Sub New()
        MyBase.New()
        mRoot = New TreeGridNode(Me)
    End Sub

    ''' <summary>The top-level nodes.</summary>
    Public ReadOnly Property Nodes As TreeGridNodeCollection
        Get
            Return mRoot.Nodes
        End Get
    End Property

    ''' <summary>Images for the nodes (kept; the program assigns Nothing).</summary>
    Public Property ImageList As ImageList

    ''' <summary>A left click on the expand/collapse glyph of a node toggles the node.</summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Dim node As TreeGridNode = Nothing
        If e.Button = MouseButtons.Left Then
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            If hit.Type = DataGridViewHitTestType.Cell AndAlso TypeOf Columns(hit.ColumnIndex) Is TreeGridColumn Then
                node = TryCast(Rows(hit.RowIndex), TreeGridNode)
                If node IsNot Nothing Then
                    Dim x As Integer = e.X - GetCellDisplayRectangle(hit.ColumnIndex, hit.RowIndex, False).X
                    Dim glyphLeft As Integer = TreeGridCell.GlyphLeft(node)
                    If node.Nodes.Count = 0 OrElse x < glyphLeft - 3 OrElse x > glyphLeft + TreeGridCell.GlyphSize + 3 Then node = Nothing
                End If
            End If
        End If
        ' Mono's grid may start editing the clicked cell here; OnCellBeginEdit cancels that for a glyph click.
        mGlyphClick = node IsNot Nothing
        MyBase.OnMouseDown(e)
        If node IsNot Nothing Then
            If node.IsExpanded Then node.Collapse() Else node.Expand()
        End If
    End Sub

    ''' <summary>A glyph click only toggles the node; it does not start editing the cell.</summary>
    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        If mGlyphClick Then e.Cancel = True
        MyBase.OnCellBeginEdit(e)
    End Sub

    ''' <summary>Sorting would break the parent/child order of the rows, so columns do not sort.</summary>
    Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
        e.Column.SortMode = DataGridViewColumnSortMode.NotSortable
        MyBase.OnColumnAdded(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        mGlyphClick = False
    End Sub

End Class
