''' <summary>
''' A combo box whose drop-down is a tree.
''' </summary>
Public Class ComboBoxTreeView
    Inherits ComboBox

    Private ReadOnly mTreeView As New TreeView

    Public ReadOnly Property TreeView As TreeView
        Get
            Return mTreeView
        End Get
    End Property

End Class
