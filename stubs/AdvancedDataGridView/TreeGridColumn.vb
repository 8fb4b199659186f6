' Stand-in for AdvancedDataGridView.TreeGridColumn: the column that shows each node's text indented
' by its level, after an expand/collapse glyph. Written from the calls in frmBillExcelDA; only
' New() is used.

Public Class TreeGridColumn
    Inherits DataGridViewTextBoxColumn

    Public Sub New()
        MyBase.New()
        Me.CellTemplate = New TreeGridCell()
    End Sub

End Class

''' <summary>The cell of a TreeGridColumn.</summary>
Friend Class TreeGridCell
    Inherits DataGridViewTextBoxCell

    Friend Const IndentWidth As Integer = 16
    Friend Const GlyphSize As Integer = 8

    ''' <summary>X of the glyph box inside the cell.</summary>
    Friend Shared Function GlyphLeft(ByVal node As TreeGridNode) As Integer
        Return (node.Level - 1) * IndentWidth + 4
    End Function

    ''' <summary>
    ''' Paints only the node's indentation and a plus/minus box. No connecting tree lines and no
    ''' node image are drawn, whereas the cell of the real AdvancedDataGridView also draws these.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        Dim node As TreeGridNode = TryCast(OwningRow, TreeGridNode)
        If node Is Nothing Then
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
            Exit Sub
        End If
        Dim glyphX As Integer = GlyphLeft(node)
        Dim style As New DataGridViewCellStyle(cellStyle)
        style.Padding = New Padding(cellStyle.Padding.Left + glyphX + GlyphSize + 4, cellStyle.Padding.Top, cellStyle.Padding.Right, cellStyle.Padding.Bottom)
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, style, advancedBorderStyle, paintParts)
        If node.Nodes.Count = 0 Then Exit Sub
        Dim box As New Rectangle(cellBounds.X + glyphX, cellBounds.Y + (cellBounds.Height - GlyphSize) \ 2, GlyphSize, GlyphSize)
        graphics.FillRectangle(Brushes.White, box)
        graphics.DrawRectangle(Pens.Gray, box)
        Dim midY As Integer = box.Y + GlyphSize \ 2
        Dim midX As Integer = box.X + GlyphSize \ 2
        graphics.DrawLine(Pens.Black, box.X + 2, midY, box.Right - 2, midY)
        If Not node.IsExpanded Then graphics.DrawLine(Pens.Black, midX, box.Y + 2, midX, box.Bottom - 2)
    End Sub

End Class
