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

    ''' <summary>
    ''' A synchronization context that reports the program's background workers (each
    ''' DatabaseBackDo query runs in a BackgroundWorker) back to the window messages, as Windows
    ''' Forms' own does, and counts them.
    ''' </summary>
    Private NotInheritable Class WorkerCount
        Inherits SynchronizationContext

        Private ReadOnly mForms As New WindowsFormsSynchronizationContext()
        Public Started As Integer
        Public Running As Integer

        Public Overrides Sub OperationStarted()
            Interlocked.Increment(Started)
            Interlocked.Increment(Running)
        End Sub

        Public Overrides Sub OperationCompleted()
            Interlocked.Decrement(Running)
        End Sub

        Public Overrides Sub Post(ByVal d As SendOrPostCallback, ByVal state As Object)
            mForms.Post(d, state)
        End Sub

        Public Overrides Sub Send(ByVal d As SendOrPostCallback, ByVal state As Object)
            mForms.Send(d, state)
        End Sub

        Public Overrides Function CreateCopy() As SynchronizationContext
            Return Me
        End Function
    End Class

    ''' <summary>
    ''' Runs start, then pumps window messages until no worker is left that it started, or that
    ''' the completions of its workers started: none was running before a pump, and the
    ''' completions that the pump ran started no other.
    ''' </summary>
    Public Sub Settle(ByVal start As Action, Optional ByVal seconds As Integer = 20)
        Dim workers As New WorkerCount()
        ' xunit gives a test method a context of its own, and a new window would put Windows
        ' Forms' own in place of any other: this one stays until the workers are done.
        WindowsFormsSynchronizationContext.AutoInstall = False
        SynchronizationContext.SetSynchronizationContext(workers)
        Try
            start()
            Dim until As Date = Now.AddSeconds(seconds)
            Do
                Dim idle As Boolean = (workers.Running = 0)
                Dim started As Integer = workers.Started
                Application.DoEvents()
                If idle AndAlso workers.Started = started Then Exit Sub
                If Now > until Then Throw New TimeoutException("background workers were still running")
                Thread.Sleep(10)
            Loop
        Finally
            WindowsFormsSynchronizationContext.AutoInstall = True
        End Try
    End Sub

    ''' <summary>
    ''' A click on the "我的应用" entry of that name (UserApply), once the workers it starts are
    ''' done; returns the window it opened, titled with the entry's name.
    ''' </summary>
    Public Function ClickEntry(ByVal name As String) As Form
        ' A selection counts once the list has its window handle (the left panel stays hidden
        ' while frmMain_Load does not run).
        G_Main.UserApply1.ListView1.Handle.ToString()
        For Each item As ListViewItem In G_Main.UserApply1.ListView1.Items
            item.Selected = (item.Text = name)
        Next
        Settle(Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(G_Main.UserApply1.ListView1, {EventArgs.Empty}))
        Return G_Main.MdiChildren.Single(Function(f) f.Text = name)
    End Function

End Module
