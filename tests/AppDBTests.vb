Imports DBBase

''' <summary>
''' The rules of DBBase.AppDB that the jobs rest on, run on a fresh Demo account set.
''' </summary>
Public Class AppDBTests

    Public Sub New()
        FreshAccountSet()
    End Sub

    <Fact>
    Public Sub GetMulDataSetNamesEachTableByPosition()
        Dim ds As DataSet = AppDB.getMulDataSet(sysParams, "select * from TROLE where ROLE_ID='ADMIN'|select * from TUSER", "ROLES|USERS", Nothing)
        Assert.Equal(1, ds.Tables("ROLES").Rows.Count)
        Assert.Equal(3, ds.Tables("USERS").Rows.Count)
    End Sub

    <Fact>
    Public Sub AddNewReturnsTheRowWithItsNewKey()
        Dim row As DataRow = AppDB.AddNew(sysParams, "TUSER_LOGIN", "UL_ID", New String() {"UL_USER〓admin", "UL_LOGIN_PC〓pc"}, True, Nothing).Tables(0).Rows(0)
        Dim key As String = row("UL_ID").ToString()
        Assert.NotEqual("", key)
        Dim stored As DataSet = AppDB.getDataSet(sysParams, "select UL_USER from TUSER_LOGIN where UL_ID='" & key & "'")
        Assert.Equal("admin", stored.Tables(0).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub UpdateAndDeleteTouchOnlyTheKeyedRow()
        AppDB.UpdateData(sysParams, "TDEPARTMENT", "DEPARTMENT_ID", "D0002", False, New String() {"DEPARTMENT_NAME〓审计部"})
        Dim names As DataSet = AppDB.getDataSet(sysParams, "select DEPARTMENT_ID, DEPARTMENT_NAME from TDEPARTMENT order by DEPARTMENT_ID")
        Assert.Equal("总部", names.Tables(0).Rows(0)("DEPARTMENT_NAME").ToString())
        Assert.Equal("审计部", names.Tables(0).Rows(1)("DEPARTMENT_NAME").ToString())

        AppDB.DelData(sysParams, "TDEPARTMENT", "DEPARTMENT_ID", "D0002", False, "", Nothing)
        Dim left As DataSet = AppDB.getDataSet(sysParams, "select DEPARTMENT_ID from TDEPARTMENT")
        Assert.Equal(1, left.Tables(0).Rows.Count)
        Assert.Equal("D0001", left.Tables(0).Rows(0)(0).ToString())
    End Sub

End Class
