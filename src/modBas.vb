' Holds process-wide state shared by the other modules: a default session parameter array,
' separator and table-prefix constants, and references to the web service and the main and start
' forms. It also keeps cached template XML, XSL and DataSet values.
Imports DBBase
Imports System.Data.SqlClient

Module modBas

  ''' <summary>
  ''' BillAdd uses index 0 as the bill site and index 1 as the current user, and passes index 5 to
  ''' the bill number generator. Index 2 holds the database connection string.
  ''' </summary>
  Public sysParams As String() = {"S0001", "admin", "server=.;Enlist=False;uid=sa;pwd=<password>;database=SampleDb", "\\192.168.1.160\", "GB", "HS_PUBLIC", "1", "http://localhost:90/", "1"}


  Public G_DB_TYPE As Integer = 0
  Public Const G_SPLIT_CHAR As Char = "▓"c
  Public Const G_SPLIT_CHAR_SHORT_LINE As String = "-" '短的横线（-）
  Public Const G_ROOT_USER_ID As String = "ADMIN"

  Public G_FORM_ID As String = ""
  Public G_RIGHT As String = ""
  Public G_CHECK_RIGHT As String = ""
  ''' <summary>
  ''' Starts as Nothing and is passed to AddNew and GenerateBillNo by BillAdd.
  ''' </summary>
  Public G_WS As DBBase.localhost.WebService = Nothing
  Public G_PC_No As String = ""

  Public G_SITE_NAME As String = ""
  Public G_HS_NAME As String = ""
  Public G_HS_VALUE As String = ""
  Public G_USER_NAME As String = ""
  Public G_DEPT_NAME As String = ""
  Public G_USER_TYPE As String = "" '用户类型
  Public G_ADMIN As Boolean = True

  Public G_Version As String = ""
  Public G_VersionNow As Single = 0

  Public G_Form_Version As String = ""

  Public G_Main As frmMain = Nothing
  Public G_StartForm As frmStart = Nothing

  Public G_DataList As Integer = 0
  Public G_Expand As Boolean = False
  Public G_StartPath As String = System.AppDomain.CurrentDomain.BaseDirectory

  Public Const G_XML_SEVER As String = "\\192.168.1.160"
  Public G_TempPath As String = ""

  Public Const G_TABLE_HEAD As String = "客户化_"

  Public G_TemXML As String = ""
  Public G_TemXSL As String = ""
  Public G_TemDS As DataSet = Nothing

  Public G_UserLicence As String = ""
  Public G_WorkFlow As Boolean = False

End Module
