' Stand-in for System.Data.OleDb.OleDbConnection of the .NET Framework. Mono does not implement OLE
' DB: its OleDbConnection throws "OleDb is not implemented" from the constructor, and the finalizer
' of the half-made object then ends the whole process. This file is compiled into the program's own
' assembly (a type in source takes precedence over the framework's type of the same name). It
' declares only the members the program calls (New, Open, Close, State, GetOleDbSchemaTable with
' OleDbSchemaGuid.Tables and .Columns) and answers them through the Jet stand-in
' (Jet.JetDatabase.GetTables/GetColumns), with the schema rows named as OLE DB names them. Mono's
' OleDbSchemaGuid gives Guid.Empty for every rowset, so OleDbSchemaGuid (Tables, Columns) is
' declared here too, with OLE DB's values.

Imports Jet

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")

        Private Sub New()
        End Sub
    End Class

    Public NotInheritable Class OleDbConnection
        Implements IDisposable

        Private ReadOnly mConnectionString As String
        Private mState As ConnectionState = ConnectionState.Closed

        Public Sub New(ByVal connectionString As String)
            mConnectionString = connectionString
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return mState
            End Get
        End Property

        ''' <summary>Opens the database named by the Data Source; a missing file is an error.</summary>
        Public Sub Open()
            JetDatabase.GetTables(mConnectionString)
            mState = ConnectionState.Open
        End Sub

        Public Sub Close()
            mState = ConnectionState.Closed
        End Sub

        ''' <summary>
        ''' The Tables rowset (TABLE_NAME, TABLE_TYPE "TABLE" or "VIEW") or the Columns rowset
        ''' (TABLE_NAME, COLUMN_NAME, ORDINAL_POSITION, DATA_TYPE). Restrictions follow OLE DB's
        ''' order: catalog, schema, table name, then table type (Tables) or column name (Columns);
        ''' a Nothing entry does not restrict.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            If mState <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Dim result As DataTable
            Dim names() As String
            If schema = OleDbSchemaGuid.Tables Then
                result = JetDatabase.GetTables(mConnectionString)
                names = New String() {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
            ElseIf schema = OleDbSchemaGuid.Columns Then
                Dim table As Object = Nothing
                If restrictions IsNot Nothing AndAlso restrictions.Length > 2 Then table = restrictions(2)
                If table IsNot Nothing Then
                    result = JetDatabase.GetColumns(mConnectionString, table.ToString())
                Else
                    result = Nothing
                    For Each t As DataRow In JetDatabase.GetTables(mConnectionString).Rows
                        Dim cols As DataTable = JetDatabase.GetColumns(mConnectionString, t("TABLE_NAME").ToString())
                        If result Is Nothing Then result = cols Else result.Merge(cols)
                    Next
                    If result Is Nothing Then result = JetDatabase.GetColumns(mConnectionString, "")
                End If
                names = New String() {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME"}
            Else
                Throw New NotSupportedException("Only the Tables and Columns schema rowsets are available.")
            End If
            If restrictions IsNot Nothing Then
                For i As Integer = 0 To Math.Min(restrictions.Length, names.Length) - 1
                    If restrictions(i) Is Nothing OrElse Not result.Columns.Contains(names(i)) Then Continue For
                    For Each r As DataRow In result.Select()
                        If Not String.Equals(r(names(i)).ToString(), restrictions(i).ToString(), StringComparison.OrdinalIgnoreCase) Then result.Rows.Remove(r)
                    Next
                Next
            End If
            Return result
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

End Namespace
