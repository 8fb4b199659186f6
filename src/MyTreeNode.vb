''' <summary>
''' Tree node that carries a string value and a Hashtable of attributes beside its text, set through
''' constructors or setters.
''' </summary>
Friend Class MyTreeNode
    Inherits System.Windows.Forms.TreeNode
    Private attributes As Hashtable
    Private value As String
    Public Sub New()

    End Sub

    Public Sub setValue(ByVal value As String)
        Me.value = value
    End Sub

    Public Function getValue() As String
        Return value
    End Function

    Public Sub New(ByVal name As String, ByVal attributes As Hashtable)
        MyBase.New(name)
        ' Keeps the caller's Hashtable reference, so later changes to it show through
        ' getAttributes.
        Me.attributes = attributes
    End Sub

    Public Sub New(ByVal name As String)
        MyBase.New(name)
    End Sub

    Public Sub setAttributes(ByVal attributes As Hashtable)
        Me.attributes = attributes

    End Sub

    Public Function getAttributes() As Hashtable
        Return Me.attributes

    End Function

End Class
