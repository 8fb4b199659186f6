''' <summary>Writes the errors the program catches to a log file.</summary>
Public NotInheritable Class ApplicationLog

    Private Const FileName As String = "ApplicationLog.txt"
    Private Shared ReadOnly Gate As New Object

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Appends one line with the time, where the error was caught and the exception to
    ''' ApplicationLog.txt in the account set's folder sysParams(3), or beside the program when it
    ''' is empty. Logging never throws: it is called from Catch blocks.
    ''' </summary>
    Public Shared Sub WriteToFile(ByVal sysParams As String(), ByVal ex As Exception, ByVal where As String, Optional ByVal ws As localhost.WebService = Nothing)
        Dim text As String = If(ex Is Nothing, "", ex.ToString()).Replace(vbCrLf, " ").Replace(vbLf, " ")
        Dim line As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & where & vbTab & text & Environment.NewLine
        Try
            SyncLock Gate
                File.AppendAllText(Path.Combine(FileServer.DataFolder(sysParams), FileName), line)
            End SyncLock
        Catch ioError As Exception
        End Try
    End Sub
End Class
