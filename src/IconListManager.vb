''' <summary>
''' Keeps one icon per file type in a pair of image lists.
''' </summary>
Public Class IconListManager

    Public Sub New(ByVal smallImageList As ImageList, ByVal largeImageList As ImageList)
        Throw New NotImplementedException()
    End Sub

    Public Function AddFileIcon(ByVal filePath As String) As Integer
        Throw New NotImplementedException()
    End Function

End Class
