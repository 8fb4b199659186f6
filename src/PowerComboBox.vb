''' <summary>
''' A combo box for the query and edit panels whose items may carry check boxes.
''' </summary>
Public Class PowerComboBox
    Inherits ComboBox

    Public Property CheckBoxes As Boolean
    Public Property Checked As CheckState
    Public Property DividerFormat As String = ""
    Public Property GridColor As Color
    Public Property GroupColor As Color
    Public Property ItemSeparator1 As Char
    Public Property ItemSeparator2 As Char

End Class
