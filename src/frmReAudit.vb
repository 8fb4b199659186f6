''' <summary>
''' An approval node of a bill template: its kind and the posts that approve it.
''' </summary>
Public Class frmReAudit
    Inherits Form

    Public mType As String = ""
    Public mBooOK As Boolean = False
    Public ChooseNode As String = ""
    Public ChooseNodeName As String = ""
    Public ChooseType As String = ""
    Friend WithEvents CheckBoxLoanPay As CheckBox
    Friend WithEvents ComboBoxKindName As ComboBox
    Friend WithEvents ComboBoxKindValue As ComboBox

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

    Public Sub showData(ByVal result As Object)
        Throw New NotImplementedException()
    End Sub

End Class
