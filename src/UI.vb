' Loads the stored query, the data and the per-field display settings for a UI id from the
' database. getUIDataSet reads the SQL text through getTSQL, hands it to getGdimValue with the
' bill id, then runs it through AppDB. getFieldLang builds comma-joined attribute lists in
' BF_INDEX order, plus a pipe-joined name|caption string that getNowLangValue later searches. When
' a field has no caption, get_Lang looks one up in a caption table cached on G_Main and writes it
' back to TB_FIELD.
Imports DBBase

Module UI
#Region "获取表格对应的TSQL语句"
    Public Function getTSQL(ByVal mUIID As String, Optional ByRef ds As DataSet = Nothing) As String

        getTSQL = ""
        ' Single quotes in the id are doubled so the value stays inside the SQL literal.
        Dim strSql As String = "select * from TB_SQL where BS_UID='" & Replace(mUIID, "'", "''") & "'"
        ' ds is ByRef, so the caller also receives the whole TB_SQL result, not only the SQL text.
        ds = AppDB.getDataSet(sysParams, strSql, G_WS)
        ' Only the first matching row is read; with no match the result stays an empty string.
        If ds.Tables(0).Rows.Count > 0 Then
            getTSQL = (ds.Tables(0).Rows(0).Item("BS_SQL")).ToString
        End If
    End Function
#End Region

#Region "获取表格UIID数据"
    Public Function getUIDataSet(ByVal mUIID As String, Optional ByVal mBillID As String = "") As DataSet

        getUIDataSet = Nothing
        Dim strSql As String
        Try
            '最后执行的数据
            strSql = getTSQL(mUIID)
            getGdimValue(strSql, mBillID, "")

            '执行SQL语句
            getUIDataSet = AppDB.getDataSet(sysParams, strSql, G_WS)

        Catch ex As Exception
            ' Any error is reported and the function returns Nothing, so callers must check for
            ' it.
            ShowStandardError(ex, "getUIDataSet")
        End Try
    End Function
#End Region

#Region "抓取字段名对应中文、属性值"
    Public Sub getFieldLang(ByVal mUIID As String, _
                        ByRef FLang As String, _
                        ByRef FType As String, _
                        ByRef FVisual As String, _
                        ByRef FWidth As String, _
                        ByRef FFormat As String, _
                        ByRef FBackColor As String, _
                        ByRef FForeColor As String, _
                        ByRef FBold As String, Optional ByRef mFLangValue As String = "")

        Try
            ' The outputs are cleared first, so a UI with no matching fields yields empty lists;
            ' mFLangValue is not cleared and new pairs are appended to what the caller passed.
            FLang = ""
            FType = ""
            FVisual = ""
            FWidth = ""
            FFormat = ""
            FBackColor = ""
            FForeColor = ""
            FBold = ""

            ' Only fields whose BF_VISUAL is Y or N are read, in BF_INDEX order, so position n in
            ' every output list refers to the same field.
            Dim strSql As String = "SELECT * FROM TB_FIELD " & _
                "WHERE BF_UIID='" & Replace(mUIID, "'", "''") & "' and BF_VISUAL in ('Y','N') order by BF_INDEX "
            Dim ds As DataSet = AppDB.getDataSet(sysParams, strSql, G_WS)
            If ds.Tables(0).Rows.Count > 0 Then
                Dim Dr As DataRow
                Dim mFLang As String
                For Each Dr In ds.Tables(0).Rows
                    ' An empty caption is looked up through get_Lang; a caption different from the
                    ' name gives an alias, and an equal one gives the bare name. Example: BF_NAME
                    ' qty with caption 数量 adds "qty as 数量," and "qty|数量|".
                    If Dr("BF_LANG_GB").ToString = "" Then
                        mFLang = get_Lang(Dr("BF_NAME").ToString, mUIID)
                        FLang = FLang & Dr("BF_NAME").ToString & " as " & mFLang & ","
                        mFLangValue = mFLangValue & Dr("BF_NAME").ToString & "|" & mFLang & "|"
                    Else
                        If Dr("BF_NAME").ToString <> Dr("BF_LANG_GB").ToString Then
                            FLang = FLang & Dr("BF_NAME").ToString & " as " & Dr("BF_LANG_GB").ToString & ","
                            mFLangValue = mFLangValue & Dr("BF_NAME").ToString & "|" & Dr("BF_LANG_GB").ToString & "|"
                        Else
                            FLang = FLang & Dr("BF_NAME").ToString & ","
                            mFLangValue = mFLangValue & Dr("BF_NAME").ToString & "|" & Dr("BF_LANG_GB").ToString & "|"
                        End If
                    End If
                    FType = FType & Dr("BF_TYPE").ToString & ","
                    FVisual = FVisual & Dr("BF_VISUAL").ToString & ","
                    FWidth = FWidth & Dr("BF_WIDTH").ToString & ","
                    FBackColor = FBackColor & Dr("BF_BACKCOLOR").ToString & ","
                    FForeColor = FForeColor & Dr("BF_FORECOLOR").ToString & ","
                    FBold = FBold & Dr("BF_BOLD").ToString & ","
                    FFormat = FFormat & Dr("BF_FORMAT").ToString & ","
                Next

                ' The trailing comma is cut here; at least one row exists at this point, so every
                ' list ends in a comma.
                FLang = Left(FLang, FLang.Length - 1)
                FType = Left(FType, FType.Length - 1)
                FVisual = Left(FVisual, FVisual.Length - 1)
                FWidth = Left(FWidth, FWidth.Length - 1)
                FBackColor = Left(FBackColor, FBackColor.Length - 1)
                FForeColor = Left(FForeColor, FForeColor.Length - 1)
                FBold = Left(FBold, FBold.Length - 1)
                FFormat = Left(FFormat, FFormat.Length - 1)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try
    End Sub

    Private Function get_Lang(ByVal sFiled As String, ByVal sUIID As String) As String
        Dim sValue As String = ""
        ' The GB caption table is queried once and kept on G_Main.UI_LANG_CS for every later
        ' lookup.
        If G_Main.UI_LANG_CS Is Nothing Then
            G_Main.UI_LANG_CS = AppDB.getDataSet(sysParams, "SELECT UIL_SID,UIL_DESC,UIL_UIID FROM  TUI_LANG_CS " & _
                "WHERE (UIL_LANG = 'GB') ORDER BY UIL_UIID DESC", Nothing)
        End If
        Dim Dr As DataRow
        Try
            ' Select(...)(0) throws when no row matches; the empty Catch then leaves sValue empty.
            Dr = G_Main.UI_LANG_CS.Tables(0).Select("UIL_SID='" & Replace(sFiled, "'", "''") & "'")(0)
            sValue = Dr.Item("UIL_DESC").ToString
        Catch ex As Exception
        End Try
        ' A found caption has its spaces removed and is saved to BF_LANG_GB, so later getFieldLang
        ' calls read it directly and skip this lookup.
        If sValue <> "" Then
            If sValue.IndexOf(" ") > -1 Then
                sValue = delStringBlank(sValue)
            End If
            Dim Sql_str As String = "update TB_FIELD set BF_LANG_GB='" & Replace(sValue, "'", "''") & "' where BF_UIID='" & Replace(sUIID, "'", "''") & "' and BF_NAME='" & Replace(sFiled, "'", "''") & "'"
            AppDB.getDataSet(sysParams, Sql_str, Nothing)
        End If
        Return sValue
    End Function

    ''' <summary>
    ''' Keeps every character except the plain space; tabs stay. Example: "Unit Price" becomes
    ''' "UnitPrice", and empty or all-space input returns "".
    ''' </summary>
    Private Function delStringBlank(ByVal strContent As String) As String
        Dim strResult As String = ""
        If strContent.Trim <> "" Then
            Dim li_Pos As Integer
            Dim li_Len As Integer
            li_Len = strContent.Length
            For li_Pos = 1 To li_Len
                If Mid(strContent, li_Pos, 1) <> " " Then
                    strResult = strResult + Mid(strContent, li_Pos, 1)
                End If
            Next
        End If

        Return strResult
    End Function

    '自动写入编码LANG
    Private Sub insertUILang(ByVal UIID As String)
        Try
            ' Selects visible fields of the UI that have no caption row for the language in
            ' sysParams(4) and the site in sysParams(0).
            Dim strSql As String = "SELECT BF_NAME FROM TB_FIELD " & _
                "WHERE (BF_UIID = '" & Replace(UIID, "'", "''") & "') AND (BF_NAME NOT IN " & _
                "(SELECT UIL_SID FROM TUI_LANG_CS WHERE (UIL_LANG = '" & Replace(sysParams(4), "'", "''") & "') " & _
                "AND (UIL_SITE = '" & Replace(sysParams(0), "'", "''") & "'))) AND (BF_VISUAL IN ('Y', 'N'))"

            Dim ds As DataSet = AppDB.getDataSet(sysParams, strSql, G_WS)
            Dim sNewValue(,) As String = Nothing
            Dim i As Integer = 0
            If ds.Tables(0).Rows.Count > 0 Then
                ' One row per field and five columns, each cell holding "column〓value" in the form
                ' passed to AppDB.AddNew; the field name doubles as its description.
                ReDim Preserve sNewValue(ds.Tables(0).Rows.Count - 1, 4)
                Dim Dr As DataRow
                For Each Dr In ds.Tables(0).Rows
                    sNewValue(i, 0) = "UIL_LANG〓" & sysParams(4)
                    sNewValue(i, 1) = "UIL_SITE〓" & sysParams(0)
                    sNewValue(i, 2) = "UIL_SID〓" & Dr("BF_NAME").ToString
                    sNewValue(i, 3) = "UIL_DESC〓" & Dr("BF_NAME").ToString
                    sNewValue(i, 4) = "UIL_HELP〓auto write"
                    i = i + 1
                Next
                AppDB.AddNew(sysParams, "TUI_LANG_CS", "", sNewValue, True, G_WS)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "insertUILang")
        End Try
    End Sub
#End Region

#Region "抓取字段名对应中文、属性值"
    Public Function getNowLangValue(ByVal strFiled As String, ByVal mFLangValue As String) As String
        getNowLangValue = ""
        ' Both inputs are lowercased, so the match ignores case.
        strFiled = strFiled.ToLower
        mFLangValue = mFLangValue.ToLower

        Dim li_Num As Integer
        Try
            ' The first element equal to the field is taken and the one after it returned.
            ' Example: "QTY" against "qty|数量|" splits into qty, 数量 and "", matches index 0 and
            ' returns 数量; a caption that equals another field name would be matched in the same
            ' way.
            li_Num = Array.IndexOf(mFLangValue.Split("|"c), strFiled)
            If li_Num > -1 Then
                getNowLangValue = mFLangValue.Split("|"c)(li_Num + 1)
            End If
        Catch ex As Exception
        End Try
    End Function
#End Region
End Module
