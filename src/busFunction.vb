' Saves bill records. BillAdd maps the TBILL element of a bill's XML onto a new row of the TBILL
' structure. It fills the system fields with defaults for a new bill, or with values kept from the
' stored row for an existing one, and then inserts the row. For an existing bill id, the old row
' is read first, then delBillData removes the bill with its attachment, content and task rows, and
' only after that is the new row inserted under the same id. The inserted values are written back
' into the XML, which returns through sXml, and the final id returns through sBill_ID; Add_TASK
' separately inserts one workflow task row.
Imports DBBase

Module busFunction

  '清空单据以及附属de数据
  Sub delBillData(ByVal bill_id As String, ByVal myFrm As Form, Optional ByVal sTable As String = "")
    ' Single quotes in the id are doubled before it goes into each literal, so A'1 becomes A''1.
    ' The call below passes sysParams with no parameter of that name here, so it uses the
    ' module-level array from modBas.
    Try
      Dim DBmySQLProXY As New iExcel.DatabaseBackDo

      bill_id = Replace(bill_id, "'", "''")
      ' Each delete matches the bill id on a different column: BILL_ID in the bill table, and the
      ' owning-bill column in the attachment, content and task tables. A trailing "|" ends every
      ' statement in the combined string.
      DBmySQLProXY.mSql = "delete from tbill where bill_id =" & "'" & bill_id & "'" & "|"
      DBmySQLProXY.mSql &= "delete from tbill_attachment where BILLATT_BILL_ID =" & "'" & bill_id & "'" & "|"
      DBmySQLProXY.mSql &= "delete from tbill_content where BILLc_BILL_ID =" & "'" & bill_id & "'" & "|"
      DBmySQLProXY.mSql &= "delete from TWFE_TASK where task_form_id =" & "'" & bill_id & "'" & "|"
      If sTable <> "" Then
        ' The extra table, when one is named, is matched on its own bill id column.
        DBmySQLProXY.mSql &= "delete from " & sTable & " where bill_id_系统 =" & "'" & bill_id & "'" & "|"
        DBmySQLProXY.mTable = "1|2|3|4|5|"
      Else
        DBmySQLProXY.mTable = "1|2|3|4|"
      End If
      DBmySQLProXY.mTable = "1|2|3|4|"
      DBmySQLProXY.mType = "deleteBillAllData"
      DBmySQLProXY.mForm = myFrm
      ' Run here, not in the background, so the caller's insert comes after the delete.
      AppDB.getMulDataSet(sysParams, DBmySQLProXY.mSql, DBmySQLProXY.mTable, Nothing)
    Catch ex As Exception
      ' The message is shown and the Sub returns normally, so a caller such as BillAdd goes on to
      ' its insert as if the delete had run.
      MsgBox(ex.Message, vbOKOnly + vbInformation, "系统提示")
    End Try
  End Sub




  '单据新加调用,账务也可使用
  Public Function BillAdd(ByVal SysParams As String(), ByVal filepath As String, ByVal xmlString As String, ByVal uri As String, ByVal templateid As String, ByVal templatetype As String, ByRef sBill_ID As String, ByRef sXml As String, ByVal BillNo As String, ByVal BillAmount As String, ByVal BillApplyNo As String, ByVal iniBillID As String) As DataSet
    Dim dsReturn As DataSet = Nothing
    Dim sNowDbValue As String = ""
    Dim dsd As DataSet
    Dim dsBillDefine As DataSet
    Dim drBillDefine As DataRow
    Dim dsOldData As DataSet = Nothing
    Try

      ' GetStruct supplies the TBILL column layout. The fresh row made from it is filled below and
      ' added to the table before its BILL_ID is set.
      dsBillDefine = DBBase.AppDB.GetStruct(SysParams, "TBILL", "")
      drBillDefine = dsBillDefine.Tables(0).NewRow
      ' A number is generated only when the caller passes none. For an existing bill the row later
      ' takes the stored number instead.
      If BillNo = "" Then
        BillNo = BillNoGenerator.GenerateBillNo(SysParams, SysParams(5), G_WS)
      End If
      Dim doc As New System.Xml.XmlDocument
      doc.LoadXml(xmlString)
      ' If the XML has no XmlData/SaveTable element this is Nothing, and the loop below throws
      ' into the logged rethrow.
      Dim nodeSaveTable As System.Xml.XmlNode = doc.SelectSingleNode("//XmlData/SaveTable")
      '根据提供的BILL_ID将原数据存储一下
      If sBill_ID <> "" Then
        ' The old row must be read before delBillData runs (just before the insert below),
        ' because that call also removes the bill's attachments, contents and tasks. Its values
        ' are reused below.
        Dim strGetOldDataSQL As String = "SELECT BILL_NO, BILL_HEADSHIP,BILL_ID, BILL_SITE, BILL_HS_SYSTEM, BILL_BARCODE, BILL_AUDIT_TYPE," & _
        "BILL_KD_ITEM, BILL_TEMPLATE, BILL_TEMPLATE_TYPE, BILL_USER, BILL_SUBMIT_USER, BILL_AMOUNT, BILL_STRICK_AMOUNT, " & _
        "BILL_ACC_AMOUNT, BILL_CONTRACT, BILL_AC_TEMPLATE_XSL_PATH, BILL_AC_TEMPLATE_XML_PATH, BILL_TEMPLATE_PATH, BILL_OVER_BUDGET, " & _
        "BILL_FLAG, BILL_IMAGE, BILL_BUDGET_POSSESS, BILL_BUDGET_DEDUCT, BILL_SUBMIT_DATETIME, BILL_BUDGET_DATE,  " & _
        "BILL_IS_APPLY, BILL_IS_LOAN, BILL_OK,BILL_CREATE_USER, BILL_CREATE_DATE, BILL_APPLY, BILL_CURRENT_HEADSHIP, " & _
        "BILL_IVC_HEADSHIP, BILL_IVC_FLAG, BILL_IVC_IMAGE, BILL_IF_PAY, BILL_IF_OUTPUT, BILL_IF_CONFIRM, BILL_IF_INCOME, " & _
        "BILL_IF_INCOME_CONFIRM, BILL_JF_FLAG " & _
        "FROM TBILL where BILL_ID='" & Replace(sBill_ID, "'", "''") & "'"
        dsOldData = DBBase.AppDB.getDataSet(SysParams, strGetOldDataSQL)
      End If

      Dim sXmlData As String = ""
      ' Only the first child named TBILL, in any case, is used, and Exit For ends the scan there.
      ' With no such child the row is inserted holding only its defaults and BILL_ID.
      For Each node As System.Xml.XmlNode In nodeSaveTable.ChildNodes
        If node.LocalName.Trim.ToUpper = "TBILL" Then
          Try
            ' Columns and elements match by trimmed, upper-cased name, so <bill_amount> fills
            ' BILL_AMOUNT. An element whose text is blank, such as "  ", is skipped and the column
            ' keeps its default. BILL_NO is not copied into the row here; instead its element text
            ' is replaced with BillNo.
            For Each dcol As DataColumn In dsBillDefine.Tables(0).Columns
              For Each cnode As System.Xml.XmlNode In node.ChildNodes
                sXmlData = cnode.LocalName
                If dcol.ColumnName.Trim.ToUpper = cnode.LocalName.Trim.ToUpper Then
                  If cnode.LocalName.Trim.ToUpper = "BILL_NO" Then
                    cnode.InnerText = BillNo
                  Else
                    If cnode.InnerText.Trim <> "" Then
                      drBillDefine(dcol.ColumnName) = cnode.InnerText
                    End If
                  End If

                End If
              Next
            Next
          Catch ex As Exception
            Throw
          End Try
          ' For a new bill, site and creating user come from SysParams(0) and SysParams(1), the
          ' flag starts as DFT, and both dates are written in yyyy-MM-dd form with no time part.
          If sBill_ID = "" Then
            drBillDefine("BILL_SITE") = SysParams(0)
            drBillDefine("BILL_NO") = BillNo
            drBillDefine("BILL_TEMPLATE") = templateid
            drBillDefine("BILL_TEMPLATE_TYPE") = templatetype
            drBillDefine("BILL_XML_CONTENT") = "" '将内容放在附件表中时一定要用""覆盖

            drBillDefine("BILL_APPLY") = BillApplyNo
            drBillDefine("BILL_FLAG") = "DFT"
            drBillDefine("BILL_BUDGET_POINT") = 0

            drBillDefine("BILL_CREATE_USER") = SysParams(1)
            drBillDefine("BILL_LAST_USER") = SysParams(1)

            drBillDefine("BILL_CREATE_DATE") = Format(Now, "yyyy-MM-dd")
            drBillDefine("BILL_SUBMIT_DATETIME") = Format(Now, "yyyy-MM-dd")
          Else
            ' For an existing bill, identity, ownership, workflow and invoice fields are carried
            ' over as strings from the row read earlier, and only the last user and time are
            ' refreshed. Rows(0) throws when the id matched no stored row.
            Dim drOldData As DataRow = dsOldData.Tables(0).Rows(0)
            drBillDefine("BILL_SITE") = drOldData("BILL_SITE").ToString()
            drBillDefine("BILL_NO") = drOldData("BILL_NO").ToString()     '保留原来的单据号
            drBillDefine("BILL_TEMPLATE") = drOldData("BILL_TEMPLATE").ToString()
            drBillDefine("BILL_TEMPLATE_TYPE") = drOldData("BILL_TEMPLATE_TYPE").ToString()
            drBillDefine("BILL_XML_CONTENT") = "" '将内容放在附件表中时一定要用""覆盖

            drBillDefine("BILL_APPLY") = drOldData("BILL_APPLY").ToString()
            drBillDefine("BILL_FLAG") = drOldData("BILL_FLAG").ToString
            drBillDefine("BILL_BUDGET_POINT") = 0

            drBillDefine("BILL_CREATE_USER") = drOldData("BILL_CREATE_USER").ToString()
            drBillDefine("BILL_CREATE_DATE") = drOldData("BILL_CREATE_DATE").ToString()
            '新增加
            drBillDefine("BILL_HEADSHIP") = drOldData("BILL_HEADSHIP").ToString()
            drBillDefine("BILL_USER") = drOldData("BILL_USER").ToString()
            drBillDefine("BILL_SUBMIT_USER") = drOldData("BILL_SUBMIT_USER").ToString()
            drBillDefine("BILL_SUBMIT_DATETIME") = drOldData("BILL_SUBMIT_DATETIME").ToString()

            drBillDefine("BILL_CURRENT_HEADSHIP") = drOldData("BILL_CURRENT_HEADSHIP").ToString()
            drBillDefine("BILL_IVC_HEADSHIP") = drOldData("BILL_IVC_HEADSHIP").ToString()
            drBillDefine("BILL_IVC_FLAG") = drOldData("BILL_IVC_FLAG").ToString()

            drBillDefine("BILL_LAST_USER") = SysParams(1)
            drBillDefine("BILL_LAST_DATETIME") = Now.ToString()
          End If
          Exit For

        End If
      Next
      ' The row is added before BILL_ID is set, so the id assignment below lands on a row already
      ' in the table.
      dsBillDefine.Tables(0).Rows.Add(drBillDefine)
      ' A new bill takes iniBillID when the caller supplies one, and otherwise a new GUID.
      If sBill_ID = "" Then
        '单据已经通过审核意味BILLID已存在
        If iniBillID = "" Then
          drBillDefine("BILL_ID") = GetNewGUID()
        Else
          drBillDefine("BILL_ID") = iniBillID
        End If

      Else
        drBillDefine("BILL_ID") = sBill_ID
        ' Deletion happens only here, after the old row was read and the new row built, so an
        ' error raised earlier leaves the stored bill in place.
        delBillData(sBill_ID, Nothing, "")
      End If

      ' AddNew receives the module-level web service reference, and its result is what this
      ' function returns.
      dsd = DBBase.AppDB.AddNew(SysParams, dsBillDefine, G_WS)
      dsReturn = dsd

      ' Values from the returned row are written back into the TBILL elements. Names must match
      ' exactly here, unlike the case-insensitive match used when reading.
      If dsd.Tables(0).Rows.Count > 0 Then
        For Each node As System.Xml.XmlNode In nodeSaveTable.ChildNodes
          If node.LocalName.Trim.ToUpper = "TBILL" Then

            For Each dcol As DataColumn In dsd.Tables(0).Columns

              For Each cnode As System.Xml.XmlNode In node.ChildNodes
                If dcol.ColumnName = cnode.LocalName Then
                  cnode.InnerText = dsd.Tables(0).Rows(0)(dcol.ColumnName).ToString()
                End If
              Next

            Next

          End If
        Next

        ' Because sBill_ID is ByRef, the caller receives the stored id, trimmed.
        sBill_ID = dsd.Tables(0).Rows(0)("BILL_ID").ToString().Trim
      End If

      ' When AddNew returns no rows, this XML still carries only the BillNo set in the first pass.
      sXml = doc.InnerXml

      doc = Nothing


    Catch ex As Exception

      Dim strMehod As String = "Public Shared Function BillAdd"
      ' The error is logged under a fixed method label and then rethrown, so the caller sees it as
      ' well.
      ApplicationLog.WriteToFile(SysParams, ex, strMehod)

      Throw ex
    End Try

    Return dsReturn
  End Function


  ''' <summary>
  ''' Inserts one TWFE_TASK row from "COLUMN〓value" pairs and returns its TASK_ID. It returns ""
  ''' when no row comes back; an error is logged and thrown on.
  ''' </summary>
  Public Function Add_TASK(ByVal sysParams() As String, ByVal TASK_PROCESS_ID As String, ByVal TASK_PROCESS_TYPE As String, ByVal TASK_CONDTION_G_ID As String, _
  ByVal TASK_CONDTION_R_ID As String, ByVal TASK_FORM_ID As String, ByVal TASK_TYPE As String, ByVal TASK_KIND As String, ByVal TASK_STATUS As String, _
  ByVal TASK_PRI As String, ByVal TASK_APPOINT As String, ByVal TASK_OPERATER As String, ByVal TASK_USER As String, ByVal TASK_HEADSHIP As String, _
  ByVal TASK_USER_HEADSHIP As String, ByVal TASK_STARTTIME As String, ByVal TASK_USETIME As String, ByVal TASK_ACTION As String, _
ByVal TASK_SVG As String, ByVal TASK_SITE As String, ByVal TASK_HSS As String, _
ByVal TASK_REMARK As String, ByVal TASK_DOWITH As String, ByVal TASK_USER_NAME As String, ByVal TASK_HEADSHIP_NAME As String) As String

    Dim strReturn As String = ""
    Try
      Dim ds As DataSet
      ' TASK_CODE is the current time to the second in yyyyMMddHHmmss form (14 digits), so two
      ' tasks added within one second share a code. Every field goes in as a "NAME〓value" string,
      ' and TASK_FLAG is always 0.
      ds = DBBase.AppDB.AddNew(sysParams, "TWFE_TASK", "TASK_ID", {"TASK_CODE〓" + Format(Now, "yyyyMMddHHmmss"), _
    "TASK_PROCESS_ID〓" + TASK_PROCESS_ID, _
    "TASK_CONDTION_G_ID〓" + TASK_CONDTION_G_ID, _
    "TASK_CONDTION_R_ID〓" + TASK_CONDTION_R_ID, _
    "TASK_FORM_ID〓" + TASK_FORM_ID, _
    "TASK_TYPE〓" + TASK_TYPE, _
    "TASK_KIND〓" + TASK_KIND, _
    "TASK_STATUS〓" + TASK_STATUS, _
    "TASK_PRI〓" + TASK_PRI, _
    "TASK_APPOINT〓" + TASK_APPOINT, _
    "TASK_OPERATER〓" + TASK_OPERATER, _
    "TASK_USER〓" + TASK_USER, _
    "TASK_HEADSHIP〓" + TASK_HEADSHIP, _
    "TASK_USER_HEADSHIP〓" + TASK_USER_HEADSHIP, _
    "TASK_STARTTIME〓" + TASK_STARTTIME, _
    "TASK_USETIME〓" + TASK_USETIME, _
    "TASK_ACTION〓" + TASK_ACTION, _
    "TASK_REMARK〓" + TASK_REMARK, _
          "TASK_PROCESS_TYPE〓" + TASK_PROCESS_TYPE, _
    "TASK_SVG〓" + TASK_SVG, _
    "TASK_SITE〓" + TASK_SITE, _
    "TASK_HSS〓" + TASK_HSS, _
"TASK_DOWITH〓" + TASK_DOWITH, _
 "TASK_USER_NAME〓" + TASK_USER_NAME, _
    "TASK_HEADSHIP_NAME〓" + TASK_HEADSHIP_NAME, _
    "TASK_FLAG〓" + "0"}, True)
      If ds.Tables(0).Rows.Count > 0 Then
        strReturn = ds.Tables(0).Rows(0)("TASK_ID").ToString
      End If
    Catch ex As Exception
      Dim strMehod As String = "Public Function Add_TASK(ByVal sysParams As String()"
      ApplicationLog.WriteToFile(sysParams, ex, strMehod)
      Throw
    End Try
    Return strReturn
  End Function

End Module
