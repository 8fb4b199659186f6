Imports Jet

''' <summary>Numbers new bills of the account set.</summary>
Public NotInheritable Class BillNoGenerator

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The next bill number: today's date as yyyyMMdd followed by a 4-digit sequence, one more
    ''' than the highest TBILL.BILL_NO of today (e.g. 202406150001, 202406150002, ...). The
    ''' account set's database is the numbering scope, so hs (the accounting system) does not
    ''' change the number.
    ''' </summary>
    Public Shared Function GenerateBillNo(ByVal sysParams As String(), ByVal hs As String, ByVal ws As localhost.WebService) As String
        Dim prefix As String = Now.ToString("yyyyMMdd")
        Dim ds As DataSet = JetDatabase.Fill(sysParams(2), "select BILL_NO from TBILL where BILL_NO like ?", prefix & "%")
        Dim last As Integer = 0
        For Each dr As DataRow In ds.Tables(0).Rows
            Dim n As Integer
            Dim no As String = dr("BILL_NO").ToString()
            If no.Length = prefix.Length + 4 AndAlso Integer.TryParse(no.Substring(prefix.Length), n) AndAlso n > last Then last = n
        Next
        Return prefix & (last + 1).ToString("0000")
    End Function
End Class
