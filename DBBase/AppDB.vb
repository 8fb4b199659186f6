Imports Jet

''' <summary>
''' The program's data access. Every call works on the account set's database named by the
''' connection string in sysParams(2). SQL handed in by the caller runs as it is; the INSERT,
''' UPDATE and DELETE statements built here take their values as parameters.
''' Rows to write are given as "COLUMN〓value" items. A Nothing or empty item is skipped, and a
''' row whose items are all skipped is not written. The ws argument is the web service of the
''' multi-site mode; it is always Nothing here and is not used.
''' </summary>
Public Module AppDB

    ''' <summary>Separates the column name from the value in a "COLUMN〓value" item.</summary>
    Private Const ItemSeparator As Char = "〓"c

    ''' <summary>Runs any SQL (queries, DML, DDL). A query's rows come back as Tables(0); a
    ''' statement without a result gives a DataSet with no tables. Errors are thrown.</summary>
    Public Function getDataSet(ByVal sysParams As String(), ByVal sql As String, Optional ByVal ws As localhost.WebService = Nothing) As DataSet
        Return JetDatabase.Fill(sysParams(2), sql)
    End Function

    ''' <summary>
    ''' Runs several "|"-separated statements and names each result table by the entry at the same
    ''' position of the "|"-separated tableNames, e.g. ("select a|select b", "A|B") gives tables A
    ''' and B. Empty statements (a trailing "|", or an empty query kept in place so the positions
    ''' still match) are skipped; a statement without a name gets "Table" and its position (1-based).
    ''' Statements without a result (DELETE ...) add no table.
    ''' </summary>
    Public Function getMulDataSet(ByVal sysParams As String(), ByVal sqls As String, ByVal tableNames As String, ByVal ws As localhost.WebService) As DataSet
        Dim ds As New DataSet
        Dim queries() As String = sqls.Split("|"c)
        Dim names() As String = If(tableNames, "").Split("|"c)
        For i As Integer = 0 To queries.Length - 1
            If queries(i).Trim() = "" Then Continue For
            Dim name As String = If(i < names.Length, names(i).Trim(), "")
            If name = "" Then name = "Table" & (i + 1).ToString()
            JetDatabase.FillTable(sysParams(2), queries(i), ds, name)
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Inserts one row per first index: values(row, col) holds "COLUMN〓value" items. makeKey and
    ''' the result are as in the one-row AddNew.
    ''' </summary>
    Public Function AddNew(ByVal sysParams As String(), ByVal table As String, ByVal keyField As String, ByVal values As String(,), ByVal makeKey As Boolean, ByVal ws As localhost.WebService) As DataSet
        Return InsertItemRows(sysParams(2), table, keyField, ItemRows(values, 0), makeKey)
    End Function

    ''' <summary>
    ''' Inserts one row from "COLUMN〓value" items into table. With makeKey True and no item for
    ''' keyField, the key is made here: a new GUID string for a text key, or the number the
    ''' database gives an integer (autoincrement) key. Returns a DataSet whose Tables(0) (named
    ''' table) holds the inserted row as stored, key included. With no keyField the row is
    ''' returned as given.
    ''' </summary>
    Public Function AddNew(ByVal sysParams As String(), ByVal table As String, ByVal keyField As String, ByVal values As String(), ByVal makeKey As Boolean, Optional ByVal ws As localhost.WebService = Nothing) As DataSet
        Return InsertItemRows(sysParams(2), table, keyField, New List(Of String()) From {values}, makeKey)
    End Function

    ''' <summary>
    ''' Inserts the rows of ds.Tables(0) (a table from GetStruct, named after the database table)
    ''' into that table. Columns left DBNull are not written, so they keep their defaults. A
    ''' single-column primary key that is not set is made as in the one-row AddNew. Returns the
    ''' inserted rows as stored, in a table of the same name.
    ''' </summary>
    Public Function AddNew(ByVal sysParams As String(), ByVal ds As DataSet, ByVal ws As localhost.WebService) As DataSet
        Dim source As DataTable = ds.Tables(0)
        Dim key() As String = JetDatabase.GetPrimaryKey(sysParams(2), source.TableName)
        Dim rows As New List(Of List(Of KeyValuePair(Of String, Object)))
        For Each dr As DataRow In source.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim fields As New List(Of KeyValuePair(Of String, Object))
            For Each col As DataColumn In source.Columns
                If Not IsDBNull(dr(col)) Then fields.Add(New KeyValuePair(Of String, Object)(col.ColumnName, dr(col)))
            Next
            rows.Add(fields)
        Next
        Return InsertRows(sysParams(2), source.TableName, If(key.Length = 1, key(0), ""), rows, True)
    End Function

    ''' <summary>
    ''' Like the two-dimensional AddNew, but values(col, row): the second index is the row, as
    ''' callers that grow the array with ReDim Preserve fill it.
    ''' </summary>
    Public Function AddNewReDim(ByVal sysParams As String(), ByVal table As String, ByVal keyField As String, ByVal values As String(,), ByVal makeKey As Boolean, ByVal ws As localhost.WebService) As DataSet
        Return InsertItemRows(sysParams(2), table, keyField, ItemRows(values, 1), makeKey)
    End Function

    ''' <summary>
    ''' The rows of a two-dimensional item array, the row being its first index (rowIndex 0) or its
    ''' second (rowIndex 1).
    ''' </summary>
    Private Function ItemRows(ByVal values As String(,), ByVal rowIndex As Integer) As List(Of String())
        Dim rows As New List(Of String())
        If values IsNot Nothing Then
            For r As Integer = 0 To values.GetUpperBound(rowIndex)
                Dim items(values.GetUpperBound(1 - rowIndex)) As String
                For c As Integer = 0 To items.Length - 1
                    items(c) = If(rowIndex = 0, values(r, c), values(c, r))
                Next
                rows.Add(items)
            Next
        End If
        Return rows
    End Function

    ''' <summary>
    ''' Sets the "COLUMN〓value" items on the rows of table matching whereText, a condition
    ''' without the word WHERE (e.g. "BS_UID='1.2'"). Returns those rows after the update.
    ''' </summary>
    Public Function UpdateData(ByVal sysParams As String(), ByVal table As String, ByVal whereText As String, ByVal values As String(), ByVal ws As localhost.WebService) As DataSet
        Return UpdateRows(sysParams(2), table, If(whereText, ""), New Object() {}, values)
    End Function

    ''' <summary>
    ''' Sets the "COLUMN〓value" items on the row whose keyField equals keyValue. Returns that row
    ''' after the update. keyIsMade is AddNew's makeKey flag and is False here (the caller gives
    ''' the key).
    ''' </summary>
    Public Function UpdateData(ByVal sysParams As String(), ByVal table As String, ByVal keyField As String, ByVal keyValue As String, ByVal keyIsMade As Boolean, ByVal values As String(), Optional ByVal ws As localhost.WebService = Nothing) As DataSet
        If keyIsMade Then Throw New NotImplementedException("UpdateData takes the key from the caller (flag False).")
        Return UpdateRows(sysParams(2), table, "[" & keyField & "]=?", New Object() {keyValue}, values)
    End Function

    ''' <summary>
    ''' Deletes the rows of table whose keyField equals keyValue (no key condition when keyField is
    ''' "") and that also meet extraWhere, SQL text appended as it is (e.g. " and BF_UIID='1.2'").
    ''' keyIsMade is False as in UpdateData.
    ''' </summary>
    Public Sub DelData(ByVal sysParams As String(), ByVal table As String, ByVal keyField As String, ByVal keyValue As String, ByVal keyIsMade As Boolean, ByVal extraWhere As String, ByVal ws As localhost.WebService)
        If keyIsMade Then Throw New NotImplementedException("DelData takes the key from the caller (flag False).")
        Dim sql As String = "delete from [" & table & "] where 1=1"
        Dim args As New List(Of Object)
        If keyField <> "" Then
            sql &= " and [" & keyField & "]=?"
            args.Add(keyValue)
        End If
        JetDatabase.Execute(sysParams(2), sql & " " & extraWhere, args.ToArray())
    End Sub

    ''' <summary>
    ''' An empty table shaped like table (Tables(0), named table) for building rows with NewRow;
    ''' throws when the table does not exist. A non-empty whereText returns the matching rows.
    ''' </summary>
    Public Function GetStruct(ByVal sysParams As String(), ByVal table As String, ByVal whereText As String, Optional ByVal ws As localhost.WebService = Nothing) As DataSet
        Dim ds As New DataSet
        If String.IsNullOrEmpty(whereText) OrElse whereText.Trim() = "" Then
            ds.Tables.Add(JetDatabase.GetShape(sysParams(2), table))
        Else
            JetDatabase.FillTable(sysParams(2), "select * from [" & table & "] where " & whereText, ds, table)
        End If
        Return ds
    End Function

    ''' <summary>Runs a statement that returns no rows.</summary>
    Public Sub ExecuteSql(ByVal sysParams As String(), ByVal sql As String)
        JetDatabase.Execute(sysParams(2), sql)
    End Sub

    ''' <summary>Turns rows of "COLUMN〓value" items into column/value pairs and inserts them.</summary>
    Private Function InsertItemRows(ByVal connection As String, ByVal table As String, ByVal keyField As String, ByVal itemRows As List(Of String()), ByVal makeKey As Boolean) As DataSet
        Dim rows As New List(Of List(Of KeyValuePair(Of String, Object)))
        For Each items As String() In itemRows
            Dim fields As New List(Of KeyValuePair(Of String, Object))
            For Each pair As KeyValuePair(Of String, String) In ParseItems(items)
                fields.Add(New KeyValuePair(Of String, Object)(pair.Key, pair.Value))
            Next
            rows.Add(fields)
        Next
        Return InsertRows(connection, table, If(keyField, ""), rows, makeKey)
    End Function

    ''' <summary>Inserts each non-empty row and returns the inserted rows in a table named table.</summary>
    Private Function InsertRows(ByVal connection As String, ByVal table As String, ByVal keyField As String, ByVal rows As List(Of List(Of KeyValuePair(Of String, Object))), ByVal makeKey As Boolean) As DataSet
        Dim shape As DataTable = JetDatabase.GetShape(connection, table)
        Dim result As New DataSet
        result.Tables.Add(shape)
        For Each fields As List(Of KeyValuePair(Of String, Object)) In rows
            If fields.Count = 0 Then Continue For
            Dim names As New List(Of String)
            Dim args As New List(Of Object)
            Dim key As Object = Nothing
            For Each f As KeyValuePair(Of String, Object) In fields
                Dim value As Object = ToDbValue(ShapeColumn(shape, f.Key), f.Value)
                names.Add(f.Key)
                args.Add(value)
                If keyField <> "" AndAlso String.Equals(f.Key, keyField, StringComparison.OrdinalIgnoreCase) AndAlso Not IsDBNull(value) Then key = value
            Next
            Dim autoKey As Boolean = False
            If keyField <> "" AndAlso key Is Nothing AndAlso makeKey Then
                If IsInteger(ShapeColumn(shape, keyField).DataType) Then
                    autoKey = True
                Else
                    key = Guid.NewGuid().ToString()
                    names.Add(keyField)
                    args.Add(key)
                End If
            End If
            Dim marks(names.Count - 1) As String
            For i As Integer = 0 To marks.Length - 1
                marks(i) = "?"
            Next
            Dim sql As String = "insert into [" & table & "] ([" & String.Join("],[", names.ToArray()) & "]) values (" & String.Join(",", marks) & ")"
            Dim rowId As Long = JetDatabase.Insert(connection, sql, args.ToArray())
            If autoKey Then key = rowId
            If key IsNot Nothing Then
                JetDatabase.FillTable(connection, "select * from [" & table & "] where [" & keyField & "]=?", result, table, key)
            Else
                Dim dr As DataRow = shape.NewRow()
                For i As Integer = 0 To names.Count - 1
                    dr(names(i)) = args(i)
                Next
                shape.Rows.Add(dr)
            End If
        Next
        result.AcceptChanges()
        Return result
    End Function

    ''' <summary>Runs UPDATE table SET items WHERE condition and returns the rows meeting it.</summary>
    Private Function UpdateRows(ByVal connection As String, ByVal table As String, ByVal condition As String, ByVal conditionArgs() As Object, ByVal values As String()) As DataSet
        Dim shape As DataTable = JetDatabase.GetShape(connection, table)
        Dim where As String = If(condition.Trim() = "", "", " where " & condition)
        Dim sets As New List(Of String)
        Dim args As New List(Of Object)
        For Each pair As KeyValuePair(Of String, String) In ParseItems(values)
            sets.Add("[" & pair.Key & "]=?")
            args.Add(ToDbValue(ShapeColumn(shape, pair.Key), pair.Value))
        Next
        args.AddRange(conditionArgs)
        If sets.Count > 0 Then
            JetDatabase.Execute(connection, "update [" & table & "] set " & String.Join(",", sets.ToArray()) & where, args.ToArray())
        End If
        Dim ds As New DataSet
        ds.Tables.Add(shape)
        JetDatabase.FillTable(connection, "select * from [" & table & "]" & where, ds, table, conditionArgs)
        Return ds
    End Function

    ''' <summary>Splits "COLUMN〓value" items at the first 〓, skipping Nothing and empty items.</summary>
    Private Function ParseItems(ByVal items As String()) As List(Of KeyValuePair(Of String, String))
        Dim pairs As New List(Of KeyValuePair(Of String, String))
        If items Is Nothing Then Return pairs
        For Each item As String In items
            If String.IsNullOrEmpty(item) Then Continue For
            Dim sep As Integer = item.IndexOf(ItemSeparator)
            If sep <= 0 Then Throw New ArgumentException("Expected ""COLUMN" & ItemSeparator & "value"": " & item)
            pairs.Add(New KeyValuePair(Of String, String)(item.Substring(0, sep).Trim(), item.Substring(sep + 1)))
        Next
        Return pairs
    End Function

    Private Function ShapeColumn(ByVal shape As DataTable, ByVal name As String) As DataColumn
        Dim col As DataColumn = shape.Columns(name)
        If col Is Nothing Then Throw New ArgumentException("Table " & shape.TableName & " has no column " & name)
        Return col
    End Function

    ''' <summary>An empty string for a column that does not hold text is stored as NULL.</summary>
    Private Function ToDbValue(ByVal col As DataColumn, ByVal value As Object) As Object
        If value Is Nothing Then Return DBNull.Value
        If TypeOf value Is String AndAlso CStr(value) = "" AndAlso col.DataType IsNot GetType(String) AndAlso col.DataType IsNot GetType(Object) Then Return DBNull.Value
        Return value
    End Function

    Private Function IsInteger(ByVal t As Type) As Boolean
        Return t Is GetType(Long) OrElse t Is GetType(Integer) OrElse t Is GetType(Short)
    End Function
End Module
