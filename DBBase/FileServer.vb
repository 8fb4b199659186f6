''' <summary>
''' Keeps the files the program stores "on the server". With no web service (ws is always
''' Nothing), a file is kept in the account set's folder sysParams(3), under
''' FileServer\&lt;root&gt;\&lt;remote name&gt;; an empty root is the default root "root".
''' </summary>
Public Module FileServer

    ''' <summary>Copies the local file localPath to the store as remoteName (replacing an older copy).
    ''' no is not used.</summary>
    Public Sub uploadFileFromWS(ByVal sysParams As String(), ByVal root As String, ByVal remoteName As String, ByVal localPath As String, ByVal ws As localhost.WebService, ByVal no As String)
        Dim target As String = StorePath(sysParams, root, remoteName)
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        File.Copy(NativePath(localPath), target, True)
    End Sub

    ''' <summary>Copies the stored remoteName to localPath and returns localPath.</summary>
    Public Function getFileFromWS(ByVal sysParams As String(), ByVal root As String, ByVal remoteName As String, ByVal localPath As String, ByVal ws As localhost.WebService) As String
        Dim target As String = NativePath(localPath)
        Dim folder As String = Path.GetDirectoryName(target)
        If folder <> "" Then Directory.CreateDirectory(folder)
        File.Copy(StorePath(sysParams, root, remoteName), target, True)
        Return localPath
    End Function

    ''' <summary>The multi-site connection list from the web service (G_DB_TYPE 2), which this
    ''' program never runs.</summary>
    Public Function getDatabaseConnetString(ByVal sysParams As String(), ByVal ws As localhost.WebService) As String
        Throw New NotImplementedException("The multi-site web service mode is not available.")
    End Function

    Private Function StorePath(ByVal sysParams As String(), ByVal root As String, ByVal remoteName As String) As String
        If String.IsNullOrEmpty(root) Then root = "root"
        Dim name As String = NativePath(remoteName).TrimStart(Path.DirectorySeparatorChar)
        Return Path.Combine(DataFolder(sysParams), "FileServer", root, name)
    End Function

    ''' <summary>The account set's folder sysParams(3), or the program's folder when it is empty.</summary>
    Friend Function DataFolder(ByVal sysParams As String()) As String
        Dim folder As String = If(sysParams IsNot Nothing AndAlso sysParams.Length > 3, sysParams(3), "")
        If String.IsNullOrEmpty(folder) Then folder = AppDomain.CurrentDomain.BaseDirectory
        Return NativePath(folder)
    End Function

    ''' <summary>The program's Windows-style paths with this system's separator.</summary>
    Friend Function NativePath(ByVal p As String) As String
        Return p.Replace("\"c, Path.DirectorySeparatorChar)
    End Function
End Module
