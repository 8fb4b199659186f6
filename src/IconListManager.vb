''' <summary>
''' Keeps one icon per file type in a pair of image lists.
''' </summary>
Public Class IconListManager

    Private ReadOnly _extensionList As New Hashtable()
    Private ReadOnly _smallImageList As ImageList
    Private ReadOnly _largeImageList As ImageList

    Public Sub New(ByVal smallImageList As ImageList, ByVal largeImageList As ImageList)
        _smallImageList = smallImageList
        _largeImageList = largeImageList
    End Sub

    ''' <summary>
    ''' The index, in both lists, of the icon the system shows for the file's type. The icon is
    ''' added the first time its type (the extension) is met.
    ''' </summary>
    Public Function AddFileIcon(ByVal filePath As String) As Integer
        Dim extension As String = IO.Path.GetExtension(filePath).ToLower()
        If _extensionList.ContainsKey(extension) Then Return CInt(_extensionList(extension))

        Dim fileIcon As Icon = Icon.ExtractAssociatedIcon(filePath)
        _smallImageList.Images.Add(fileIcon)
        _largeImageList.Images.Add(fileIcon)
        Dim pos As Integer = _largeImageList.Images.Count - 1
        _extensionList.Add(extension, pos)
        Return pos
    End Function

End Class
