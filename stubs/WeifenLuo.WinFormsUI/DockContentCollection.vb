' Stand-in for WeifenLuo.WinFormsUI.DockContentCollection (DockPanel Suite 1.x): the contents a DockPanel shows.

Public Class DockContentCollection
    Inherits System.Collections.ReadOnlyCollectionBase

    ''' <summary>
    ''' Keeps contents in the order DockPanel adds them; only DockPanel adds or removes them, and
    ''' other callers read by index.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As DockContent
        Get
            Return CType(InnerList(index), DockContent)
        End Get
    End Property

    Friend Sub Add(ByVal content As DockContent)
        InnerList.Add(content)
    End Sub

    Friend Sub Remove(ByVal content As DockContent)
        InnerList.Remove(content)
    End Sub

    Friend Function Contains(ByVal content As DockContent) As Boolean
        Return InnerList.Contains(content)
    End Function
End Class
