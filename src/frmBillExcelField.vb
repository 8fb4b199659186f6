''' <summary>
''' The field list of the data table that a template creates: one row a field of the sheet's
''' mapping (getQYfield), with its kind of data and its column type. OK gives mField as
''' "独立|重复;name;cell;文本|数字|日期;column type|…", the 字段属性 of the sheet's configuration.
''' </summary>
Public Class frmBillExcelField
    Public mfrmBillExcell As frmBillExcell = Nothing
    Public mField As String = ""

    Private Sub frmBillExcelField_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "数据表：客户化_" & mfrmBillExcell.TextBoxTable.Text.Trim
        ' Each entry of getQYfield is kind:name:cell:number format; the format may hold ":" itself.
        For Each sOne As String In mfrmBillExcell.getQYfield().Split("|")
            If sOne.Trim <> "" Then
                Dim s() As String = sOne.Split(New Char() {":"c}, 4)
                Dim sFormat As String = ""
                If s.Length > 3 Then sFormat = s(3)
                Dim sType As String = getFieldType(sFormat)
                DataGridView1.Rows.Add(s(0), s(1), s(2), sType, getColumnType(sType))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The kind of data a cell's number format shows: 日期 for date and time formats, 数字 for
    ''' other number formats, 文本 for General, "@" and the rest.
    ''' </summary>
    Private Shared Function getFieldType(ByVal sFormat As String) As String
        ' Quoted text and bracketed parts ([Red], [$-804]) are not format codes.
        Dim f As String = System.Text.RegularExpressions.Regex.Replace(sFormat.ToLower, """[^""]*""|\[[^\]]*\]", "")
        If f = "" Or f = "general" Or f = "@" Then Return "文本"
        If f.IndexOfAny("ymdhs".ToCharArray) > -1 Then Return "日期"
        If f.IndexOfAny("0#".ToCharArray) > -1 Then Return "数字"
        Return "文本"
    End Function

    ''' <summary>
    ''' The column type a kind of data is created with.
    ''' </summary>
    Private Shared Function getColumnType(ByVal sType As String) As String
        Select Case sType
            Case "数字"
                Return "float"
            Case "日期"
                Return "datetime"
            Case Else
                Return "varchar(255)"
        End Select
    End Function

    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ' A new kind of data takes its column type.
        If e.RowIndex > -1 And e.ColumnIndex = 3 Then
            DataGridView1.Rows(e.RowIndex).Cells(4).Value = getColumnType(DataGridView1.Rows(e.RowIndex).Cells(3).Value.ToString)
        End If
    End Sub

    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        ' A choice in the drop-down counts at once, not when the cell is left.
        If DataGridView1.IsCurrentCellDirty And TypeOf DataGridView1.CurrentCell Is DataGridViewComboBoxCell Then
            DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        DataGridView1.EndEdit()
        Dim sField As String = ""
        For Each dr As DataGridViewRow In DataGridView1.Rows
            ' A field whose name was cleared is left out of the table.
            Dim sName As String = ReplaceSQLCharSpace(dr.Cells(1).Value & "")
            If sName <> "" Then
                sField = sField & dr.Cells(0).Value & ";" & sName & ";" & dr.Cells(2).Value & ";" & dr.Cells(3).Value & ";" & (dr.Cells(4).Value & "").Trim & "|"
            End If
        Next
        mField = sField
        Me.Close()
    End Sub

End Class
