' Stand-in for System.Data.OleDb.OleDbConnection and OleDbSchemaGuid (System.Data.dll). Mono's
' OleDbConnection throws "OleDb is not implemented" from its constructor and then kills the
' process from its finalizer, and its OleDbSchemaGuid fields are all empty GUIDs. This file is
' compiled into the program's own assembly, where a type in source takes precedence over the
' framework's type of the same name. It has only the members the program calls, and answers them
' through the Jet stand-in (stubs/Jet), which reads the Data Source of the connection string; the
' other parts of the string (a second "Provider=" included) are not read.

Namespace Global.System.Data.OleDb

    ''' <summary>A connection to the database named by an OLE DB (Jet) connection string.</summary>
    Public Class OleDbConnection

        Private ReadOnly mConnectionString As String
        Private mState As ConnectionState = ConnectionState.Closed

        Public Sub New(ByVal connectionString As String)
            mConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return mState
            End Get
        End Property

        Public Sub Open()
            mState = ConnectionState.Open
        End Sub

        Public Sub Close()
            mState = ConnectionState.Closed
        End Sub

        ''' <summary>
        ''' The Tables rowset (TABLE_NAME, TABLE_TYPE "TABLE" or "VIEW"; restrictions: catalog,
        ''' schema, table name, table type) or the Columns rowset (TABLE_NAME, COLUMN_NAME,
        ''' ORDINAL_POSITION, DATA_TYPE; restrictions: catalog, schema, table name, column name).
        ''' A Nothing restriction does not filter; the Columns rowset needs its table name.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            If mState <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Dim table As DataTable
            Dim filter As String()
            If schema = OleDbSchemaGuid.Tables Then
                table = Global.Jet.JetDatabase.GetTables(mConnectionString)
                filter = New String() {"", "", "TABLE_NAME", "TABLE_TYPE"}
            ElseIf schema = OleDbSchemaGuid.Columns Then
                table = Global.Jet.JetDatabase.GetColumns(mConnectionString, CStr(restrictions(2)))
                filter = New String() {"", "", "TABLE_NAME", "COLUMN_NAME"}
            Else
                Throw New NotSupportedException("Only the Tables and Columns schema rowsets are served.")
            End If
            For i As Integer = 2 To Math.Min(restrictions.Length, filter.Length) - 1
                If restrictions(i) IsNot Nothing Then
                    For Each row As DataRow In table.Select(filter(i) & " <> '" & CStr(restrictions(i)).Replace("'", "''") & "'")
                        table.Rows.Remove(row)
                    Next
                End If
            Next
            Return table
        End Function

    End Class

    ''' <summary>The OLE DB schema rowsets the program asks for.</summary>
    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")

        Private Sub New()
        End Sub
    End Class

End Namespace
