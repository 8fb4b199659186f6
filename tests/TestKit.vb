Imports System.IO
Imports System.Threading

''' <summary>
''' Test helpers: a fresh Demo account set made from the schema script, and a message pump that
''' lets the program's background workers finish.
''' </summary>
Public Module TestKit

    Public ReadOnly Property AccountSetFolder As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MyData", "Demo")
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds MyData/Demo/DB/DB.mdb from MyData/schema.sql and points sysParams at it, as the
    ''' login does for the "默认" account set.
    ''' </summary>
    Public Sub FreshAccountSet()
        ' The program's own start folder ends with a separator; xunit's test domain drops it.
        G_StartPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c) & "/"
        Dim dbFolder As String = Path.Combine(AccountSetFolder, "DB")
        Directory.CreateDirectory(dbFolder)
        Dim db As String = Path.Combine(dbFolder, "DB.mdb")
        If File.Exists(db) Then File.Delete(db)
        Dim psi As New ProcessStartInfo("sqlite3", """" & db & """")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        Using p As Process = Process.Start(psi)
            p.StandardInput.Write(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MyData", "schema.sql")))
            p.StandardInput.Close()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("sqlite3 failed on schema.sql")
        End Using
        sysParams(2) = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & G_StartPath & "MyData\Demo\DB\DB.mdb;Persist Security Info=False"
        sysParams(3) = G_StartPath & "MyData\Demo\"
    End Sub

    ''' <summary>
    ''' Pumps window messages until the condition holds, or fails after the given seconds.
    ''' </summary>
    Public Sub Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition()
            If Now > until Then Throw New TimeoutException("the condition did not hold in time")
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

End Module
