''' <summary>
''' The start page's list of the bills that the user filled, newest first.
''' </summary>
Public Class Bill_Focus
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' getData hands this form to the background query object along with the SQL.
    ''' </summary>
    Public mForm As Form = Nothing
    Friend WithEvents DataGridView1 As DataGridView

    Public Sub New()
        DataGridView1 = New DataGridView()
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.ReadOnly = True
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.RowHeadersVisible = False
        DataGridView1.BackgroundColor = Color.White
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView1.Columns.Add("BILL_NO", "我的单据")
        DataGridView1.Columns.Add("BILL_FLAG", "状态")
        DataGridView1.Columns.Add("BILL_SUBMIT_DATETIME", "提交时间")
        Controls.Add(DataGridView1)
    End Sub

    Public Sub getData()
        Dim actionDo As New DatabaseBackDo
        actionDo.mType = "getBillFocus"
        actionDo.mForm = mForm
        ' Lists only the current user's bills (sysParams(1)), with single quotes doubled so a name
        ' such as O'Neil stays inside the literal.
        actionDo.mSql = "SELECT BILL_NO, BILL_FLAG, BILL_SUBMIT_DATETIME FROM TBILL WHERE BILL_USER = '" & sysParams(1).Replace("'", "''") & "' ORDER BY BILL_SUBMIT_DATETIME desc"
        actionDo.startRunBGSearch()
    End Sub

    ''' <summary>
    ''' Expects a DataSet whose Tables(0) holds BILL_NO, BILL_FLAG and BILL_SUBMIT_DATETIME; any
    ''' other object fails the cast.
    ''' </summary>
    Public Sub showData(ByVal result As Object)
        Dim ds As DataSet = result
        ' Clearing first makes each call replace the list rather than append to it.
        DataGridView1.Rows.Clear()
        For Each dr As DataRow In ds.Tables(0).Rows
            ' ToString turns a DBNull field into an empty cell.
            DataGridView1.Rows.Add(dr("BILL_NO").ToString, dr("BILL_FLAG").ToString, dr("BILL_SUBMIT_DATETIME").ToString)
        Next
    End Sub

End Class
