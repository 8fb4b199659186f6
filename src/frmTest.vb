' Test form that fills a grid with every row of dbo_TUSER via DBBase.AppDB.getDataSet, passing
' sysParams whole; on load, the connection-string entry is switched to an Access file beside the
' executable.
Imports System
Imports DBBase.localhost
Imports System.Web
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms
Imports iExcel.XfrmSystem
Imports iExcel.CommonFP
Imports iExcel.Commons.CommonAPI
Imports iExcel.Commons.ADODB
Imports CryptoHelper.CryptoHelper


Public Class frmTest
    ''' <summary>
    ''' Index 2 holds the connection string; Form1_Load overwrites it before any click can use it.
    ''' </summary>
    Public sysParams() As String = New String() {"S0001", "admin", "server=.;Enlist=False;uid=sa;pwd=<password>;database=SampleDB", "\\203.0.113.160\", "GB", _
                                                 "HS_PUBLIC", "0", "http://localhost:90/", "1"}
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ssql As String
        ssql = "select * from dbo_TUSER"
        ' Only the first table of the returned DataSet is shown.
        DVTable.DataSource = DBBase.AppDB.getDataSet(sysParams, ssql).Tables(0).DefaultView
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' StartupPath has no trailing backslash, so the file name starts with one.
        sysParams(2) = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath() + "\myDB.mdb;Persist Security Info=False"
    End Sub
End Class
