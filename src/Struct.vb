''' <summary>
''' Small value types shared by the forms.
''' </summary>
Public Class Struct

    ''' <summary>
    ''' A combo box item that shows Text and carries Tag, such as an account set and its path.
    ''' </summary>
    Public Class itemEx
        Public Tag As Object
        Public Text As String

        Public Sub New(ByVal tag As Object, ByVal text As String)
            Me.Tag = tag
            Me.Text = text
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

End Class
