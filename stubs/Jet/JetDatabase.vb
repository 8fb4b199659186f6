' Stand-in for the Microsoft Jet OLE DB 4.0 provider (Windows-only). It takes the program's Jet
' connection string ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=...\DB\DB.mdb;..."), opens the
' Data Source file as an SQLite database through Mono.Data.Sqlite and runs the program's Jet SQL
' on it. Only the Jet SQL that SQLite lacks is rewritten: SELECT [DISTINCT] TOP n, DELETE * FROM,
' a column typed autoincrement in CREATE TABLE, and text columns of CREATE TABLE get COLLATE
' NOCASE so that text compares ignore case as in Jet. The password is ignored and a missing file
' is an error. Every call opens and closes its own connection. Values are passed as positional
' "?" parameters, as with OLE DB.

Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>Runs Jet SQL on the database named by a Jet connection string.</summary>
Public NotInheritable Class JetDatabase

    Private Shared ReadOnly TopRx As New Regex("^(\s*select\s+(?:distinct\s+)?)top\s*\(?\s*(\d+)\s*\)?\s+", RegexOptions.IgnoreCase)
    Private Shared ReadOnly DeleteStarRx As New Regex("^(\s*delete)\s+\*\s+(?=from\b)", RegexOptions.IgnoreCase)
    Private Shared ReadOnly CreateTableRx As New Regex("^\s*create\s+table\b", RegexOptions.IgnoreCase)
    Private Shared ReadOnly AutoIncrementRx As New Regex("\bautoincrement(\s*\(\s*\d+\s*,\s*\d+\s*\))?(\s+primary\s+key)?", RegexOptions.IgnoreCase)
    Private Shared ReadOnly TextColumnRx As New Regex("([(,]\s*[^\s,()]+\s+)(n?varchar|n?char|n?text|memo|longtext)\b(?>(\s*\(\s*\d+\s*\))?)(?!\s*collate\b)", RegexOptions.IgnoreCase)

    Private Sub New()
    End Sub

    ''' <summary>Runs sql and returns its result sets as tables "Table", "Table1", ...</summary>
    Public Shared Function Fill(ByVal connectionString As String, ByVal sql As String, ByVal ParamArray values() As Object) As DataSet
        Dim ds As New DataSet
        FillTable(connectionString, sql, ds, "Table", values)
        Return ds
    End Function

    ''' <summary>Runs sql and adds its result to ds as tableName (a statement without a result adds nothing).</summary>
    Public Shared Sub FillTable(ByVal connectionString As String, ByVal sql As String, ByVal ds As DataSet, ByVal tableName As String, ByVal ParamArray values() As Object)
        Using conn As SqliteConnection = Open(connectionString)
            Using cmd As SqliteCommand = NewCommand(conn, sql, values)
                Using da As New SqliteDataAdapter(cmd)
                    da.Fill(ds, tableName)
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>Runs a statement and returns the number of rows it changed.</summary>
    Public Shared Function Execute(ByVal connectionString As String, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Using conn As SqliteConnection = Open(connectionString)
            Using cmd As SqliteCommand = NewCommand(conn, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    ''' <summary>Runs an INSERT and returns the new row's rowid, which is the value of its
    ''' autoincrement column when the table has one.</summary>
    Public Shared Function Insert(ByVal connectionString As String, ByVal sql As String, ByVal ParamArray values() As Object) As Long
        Using conn As SqliteConnection = Open(connectionString)
            Using cmd As SqliteCommand = NewCommand(conn, sql, values)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As SqliteCommand = NewCommand(conn, "select last_insert_rowid()", Nothing)
                Return Convert.ToInt64(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>An empty table with the columns of table (or view); throws when it does not exist.</summary>
    Public Shared Function GetShape(ByVal connectionString As String, ByVal table As String) As DataTable
        Return FillOne(connectionString, "select * from " & Quote(table) & " where 1=0", table)
    End Function

    ''' <summary>The primary key columns of table in key order (none for a view or a table without one).</summary>
    Public Shared Function GetPrimaryKey(ByVal connectionString As String, ByVal table As String) As String()
        Dim info As DataTable = TableInfo(connectionString, table)
        Dim keys As New List(Of KeyValuePair(Of Long, String))
        For Each r As DataRow In info.Rows
            Dim pk As Long = Convert.ToInt64(r("pk"))
            If pk > 0 Then keys.Add(New KeyValuePair(Of Long, String)(pk, r("name").ToString()))
        Next
        keys.Sort(Function(a, b) a.Key.CompareTo(b.Key))
        Return keys.ConvertAll(Function(k) k.Value).ToArray()
    End Function

    ''' <summary>The tables and views, as OLE DB's Tables schema rowset names them: TABLE_NAME and
    ''' TABLE_TYPE ("TABLE" or "VIEW").</summary>
    Public Shared Function GetTables(ByVal connectionString As String) As DataTable
        Return FillOne(connectionString, "select name as TABLE_NAME, upper(type) as TABLE_TYPE from sqlite_master " &
             "where type in ('table','view') and name not like 'sqlite\_%' escape '\' order by type, name", "Tables")
    End Function

    ''' <summary>The columns of a table or view, as OLE DB's Columns schema rowset names them:
    ''' TABLE_NAME, COLUMN_NAME, ORDINAL_POSITION and DATA_TYPE (an OleDbType code). An unknown
    ''' table gives no rows.</summary>
    Public Shared Function GetColumns(ByVal connectionString As String, ByVal table As String) As DataTable
        Dim result As New DataTable("Columns")
        result.Columns.Add("TABLE_NAME", GetType(String))
        result.Columns.Add("COLUMN_NAME", GetType(String))
        result.Columns.Add("ORDINAL_POSITION", GetType(Long))
        result.Columns.Add("DATA_TYPE", GetType(Integer))
        For Each r As DataRow In TableInfo(connectionString, table).Rows
            result.Rows.Add(table, r("name").ToString(), Convert.ToInt64(r("cid")) + 1, OleDbTypeCode(r("type").ToString()))
        Next
        Return result
    End Function

    ''' <summary>Rewrites the Jet SQL that SQLite lacks; everything else is left as it is.</summary>
    Friend Shared Function ToSqlite(ByVal sql As String) As String
        Dim top As Match = TopRx.Match(sql)
        If top.Success Then
            sql = top.Groups(1).Value & sql.Substring(top.Length)
            sql = sql.TrimEnd().TrimEnd(";"c) & " LIMIT " & top.Groups(2).Value
        End If
        sql = DeleteStarRx.Replace(sql, "$1 ", 1)
        If CreateTableRx.IsMatch(sql) Then
            sql = AutoIncrementRx.Replace(sql, "INTEGER PRIMARY KEY AUTOINCREMENT")
            sql = TextColumnRx.Replace(sql, "$1$2$3 COLLATE NOCASE")
        End If
        Return sql
    End Function

    ''' <summary>Opens the Data Source of a Jet connection string as an SQLite file.</summary>
    Private Shared Function Open(ByVal connectionString As String) As SqliteConnection
        Dim file As String = DataSource(connectionString)
        If Not IO.File.Exists(file) Then Throw New FileNotFoundException("The database file was not found: " & file, file)
        Dim conn As New SqliteConnection("Data Source=" & file & ";FailIfMissing=True;Default Timeout=30")
        conn.Open()
        Return conn
    End Function

    ''' <summary>The Data Source part of a Jet connection string, with '\' turned into '/'.</summary>
    Private Shared Function DataSource(ByVal connectionString As String) As String
        For Each part As String In connectionString.Split(";"c)
            Dim eq As Integer = part.IndexOf("="c)
            If eq > 0 AndAlso part.Substring(0, eq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                Return part.Substring(eq + 1).Trim().Replace("\"c, "/"c)
            End If
        Next
        Throw New ArgumentException("The connection string has no Data Source: " & connectionString)
    End Function

    Private Shared Function NewCommand(ByVal conn As SqliteConnection, ByVal sql As String, ByVal values() As Object) As SqliteCommand
        Dim cmd As New SqliteCommand(ToSqlite(sql), conn)
        If values IsNot Nothing Then
            For Each v As Object In values
                Dim p As New SqliteParameter()
                p.Value = If(v, DBNull.Value)
                cmd.Parameters.Add(p)
            Next
        End If
        Return cmd
    End Function

    Private Shared Function TableInfo(ByVal connectionString As String, ByVal table As String) As DataTable
        Return FillOne(connectionString, "pragma table_info(" & Quote(table) & ")", "info")
    End Function

    ''' <summary>The result of a query as a table of its own (not inside a DataSet).</summary>
    Private Shared Function FillOne(ByVal connectionString As String, ByVal sql As String, ByVal tableName As String) As DataTable
        Dim ds As New DataSet
        FillTable(connectionString, sql, ds, tableName)
        If ds.Tables.Count = 0 Then Return New DataTable(tableName)
        Dim result As DataTable = ds.Tables(0)
        ds.Tables.Remove(result)
        Return result
    End Function

    Private Shared Function Quote(ByVal name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    ''' <summary>The OleDbType code for an SQLite declared column type.</summary>
    Private Shared Function OleDbTypeCode(ByVal declared As String) As Integer
        Dim t As String = declared.ToUpperInvariant()
        If t.Contains("INT") OrElse t.Contains("COUNTER") Then Return OleDb.OleDbType.Integer
        If t.Contains("CHAR") OrElse t.Contains("TEXT") OrElse t.Contains("MEMO") OrElse t.Contains("CLOB") Then Return OleDb.OleDbType.WChar
        If t.Contains("DATE") OrElse t.Contains("TIME") Then Return OleDb.OleDbType.Date
        If t.Contains("REAL") OrElse t.Contains("FLOA") OrElse t.Contains("DOUB") Then Return OleDb.OleDbType.Double
        If t.Contains("DEC") OrElse t.Contains("NUM") OrElse t.Contains("MONEY") Then Return OleDb.OleDbType.Numeric
        If t.Contains("BIT") OrElse t.Contains("BOOL") OrElse t.Contains("YESNO") Then Return OleDb.OleDbType.Boolean
        If t.Contains("BLOB") OrElse t.Contains("BINARY") OrElse t.Contains("IMAGE") Then Return OleDb.OleDbType.Binary
        Return OleDb.OleDbType.WChar
    End Function
End Class
