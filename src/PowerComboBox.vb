''' <summary>
''' A combo box for the query and edit panels whose items may carry check boxes. Each item is a
''' line of columns split by ItemSeparator1, the first column being the item's value (getComboValue
''' adds "value,name"); the drop-down draws the columns side by side. Picking an item puts its value
''' in the text; with CheckBoxes on, a pick ticks or clears the item instead and the text becomes
''' the ticked values joined by ItemSeparator2, e.g. "D0001,D0003".
''' </summary>
Public Class PowerComboBox
    Inherits ComboBox

    Private ReadOnly mTicked As New System.Collections.Generic.List(Of Object)

    Public Sub New()
        DrawMode = DrawMode.OwnerDrawFixed
    End Sub

    Public Property CheckBoxes As Boolean

    ''' <summary>
    ''' Checked when every item is ticked, Indeterminate when some are, Unchecked when none;
    ''' setting Checked or Unchecked ticks or clears them all.
    ''' </summary>
    Public Property Checked As CheckState
        Get
            If mTicked.Count = 0 Then Return CheckState.Unchecked
            If mTicked.Count = Items.Count Then Return CheckState.Checked
            Return CheckState.Indeterminate
        End Get
        Set(ByVal value As CheckState)
            If value = CheckState.Indeterminate Then Exit Property
            mTicked.Clear()
            If value = CheckState.Checked Then
                For Each item As Object In Items
                    mTicked.Add(item)
                Next
            End If
            If CheckBoxes Then Text = TickedText()
        End Set
    End Property

    ''' <summary>Text drawn between two columns of an item in the drop-down.</summary>
    Public Property DividerFormat As String = ""
    ''' <summary>Colour of the lines between columns and items in the drop-down.</summary>
    Public Property GridColor As Color = Color.FromArgb(240, 248, 255)
    ''' <summary>Colour of the first column (the value) in the drop-down.</summary>
    Public Property GroupColor As Color = SystemColors.WindowText
    ''' <summary>Separates the columns of an item.</summary>
    Public Property ItemSeparator1 As Char = ","c
    ''' <summary>Separates the ticked values in the text.</summary>
    Public Property ItemSeparator2 As Char = ","c

    ''' <summary>The first column of an item.</summary>
    Private Function ItemValue(ByVal item As Object) As String
        Return GetItemText(item).Split(ItemSeparator1)(0)
    End Function

    Private Function TickedText() As String
        Dim values As New System.Collections.Generic.List(Of String)
        For Each item As Object In Items
            If mTicked.Contains(item) Then values.Add(ItemValue(item))
        Next
        Return String.Join(ItemSeparator2.ToString, values.ToArray)
    End Function

    Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As EventArgs)
        MyBase.OnSelectionChangeCommitted(e)
        If SelectedIndex < 0 Then Exit Sub
        Dim item As Object = SelectedItem
        If CheckBoxes Then
            If mTicked.Contains(item) Then mTicked.Remove(item) Else mTicked.Add(item)
        End If
        ' The combo box writes the whole item line into its text after this event, so the value
        ' text is put there once it has done so.
        BeginInvoke(New MethodInvoker(Sub()
                                          SelectedIndex = -1
                                          If CheckBoxes Then Text = TickedText() Else Text = ItemValue(item)
                                      End Sub))
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 Then
            Dim x As Integer = e.Bounds.X + 2
            If CheckBoxes Then
                Dim box As Integer = e.Bounds.Height - 4
                ControlPaint.DrawCheckBox(e.Graphics, New Rectangle(x, e.Bounds.Y + 2, box, box), _
                    If(mTicked.Contains(Items(e.Index)), ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
                x += box + 4
            End If
            Dim columns() As String = GetItemText(Items(e.Index)).Split(ItemSeparator1)
            Dim width As Integer = Math.Max(1, (e.Bounds.Right - x) \ columns.Length)
            Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            For i As Integer = 0 To columns.Length - 1
                Dim cell As New Rectangle(x + i * width, e.Bounds.Y, width, e.Bounds.Height)
                Dim fore As Color = If(selected, SystemColors.HighlightText, If(i = 0, GroupColor, e.ForeColor))
                Dim text As String = If(i > 0, DividerFormat, "") & columns(i)
                TextRenderer.DrawText(e.Graphics, text, e.Font, cell, fore, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                If i > 0 Then
                    Using pen As New Pen(GridColor)
                        e.Graphics.DrawLine(pen, cell.X - 2, cell.Y, cell.X - 2, cell.Bottom - 1)
                    End Using
                End If
            Next
            Using pen As New Pen(GridColor)
                e.Graphics.DrawLine(pen, e.Bounds.X, e.Bounds.Bottom - 1, e.Bounds.Right, e.Bounds.Bottom - 1)
            End Using
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub

End Class
