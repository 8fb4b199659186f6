Imports System.IO
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms
Imports System.Data
Imports DBBase.Common
Imports Microsoft.Win32

Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    ''' <summary>
    ''' Accumulates one "select|cell|" key per pair already handled by SetNewSheetData, so repeats
    ''' return early. It must hold a string before the first call, because IndexOf on Nothing throws
    ''' and the outer Catch then skips everything.
    ''' </summary>
    Public mComboDataConfig As String

    ''' <summary>
    ''' Turns the descriptor sV into a select statement and points a list validation on cell sDYG of
    ''' worksheet iActive at a column of sheet mNewDataSheetName. Row 1 of that column holds
    ''' "query●TextBoxSel.Text■lastRow". The cached columns are scanned first, and only when none
    ''' matches is the query run and its rows written to the next free column. For example, sV =
    ''' "[T][C][K;B3]" splits on "]" into "[T", "[C", "[K;B3" and "".
    ''' </summary>
    Private Sub SetNewSheetData(ByVal sNewSheetName As String, ByVal sV As String, ByVal iActive As Integer, ByVal sDYG As String)
        Dim sSel As String = ""
        Try


            Dim sArray() As String = sV.Split("]")
            Dim sText As String = ""
            Dim sWhere As String = ""


            ' An empty third part means no where filter. A descriptor with fewer than three parts
            ' throws here and is swallowed by the outer Catch.
            If sArray(2).Trim = "" Then

            Else
                ' Descriptors marked [SYSTEM] never get a filter. "[TUSER][USER_NAME][SYSTEM]"
                ' yields "select USER_NAME from TUSER where 1=1 ".
                If sV.ToUpper.IndexOf("[SYSTEM]") = -1 Then
                    ' When the fourth part is "[数值", the text after ";" is the literal value;
                    ' otherwise it is a cell address whose current value becomes the filter.
                    If sArray(3) <> "[数值" Then
                        Dim sAddr As String = sArray(2).Split(";")(1)
                        Try
                            sText = WorkbookView.ActiveWorksheet.Cells(sAddr).Value.ToString
                        Catch ex As Exception

                        End Try
                        ' Single quotes in the value are doubled so the SQL string literal stays
                        ' intact.
                        sWhere = " and " & sArray(2).Split(";")(0).Replace("[", "") & "='" & sText.Replace("'", "''") & "' "
                    Else
                        sWhere = " and " & sArray(2).Split(";")(0).Replace("[", "") & "='" & sArray(2).Split(";")(1).Replace("'", "''") & "' "
                    End If

                End If

            End If

            If sArray.Length > 3 Then
                If sV.ToUpper.IndexOf("[SYSTEM]") > -1 Then
                    Dim sTable As String = sV.Split("]")(0).Replace("[", "")
                    Dim sCol As String = sV.Split("]")(1).Replace("[", "")
                    sSel = "select " & sCol & " from " & sTable & " where 1=1 " & sWhere
                Else
                    If sArray(3) = "[数值" Or sText <> "" Then
                        Dim sTable As String = sV.Split("]")(0).Replace("[", "")
                        Dim sCol As String = sV.Split("]")(1).Replace("[", "")
                        ' Only non-system tables get the 客户化_ prefix, and it is not added twice.
                        If sTable.IndexOf("客户化_") = -1 Then
                            sTable = "客户化_" & sTable
                        End If
                        sSel = "select " & sCol & " from " & sTable & " where 1=1 " & sWhere
                    End If
                End If

            Else
                Dim sTable As String = sV.Split("]")(0).Replace("[", "")
                Dim sCol As String = sV.Split("]")(1).Replace("[", "")
                If sTable.IndexOf("客户化_") = -1 Then
                    sTable = "客户化_" & sTable
                End If
                sSel = "select " & sCol & " from " & sTable & " where 1=1 " & sWhere
            End If

            ' The key pairs the query with the target cell, so the same query may still be bound
            ' to a different cell.
            If mComboDataConfig.IndexOf(sSel & "|" & sDYG & "|") > -1 Then
                Exit Sub
            End If
            mComboDataConfig &= sSel & "|" & sDYG & "|"
            WorkbookView.GetLock()
            Try
                Dim bolV As Boolean = False
                Dim wb As IWorkbook = WorkbookView.ActiveWorkbook
                Dim wss As IWorksheets = wb.Worksheets
                Dim bv As String = ""
                Dim ii As Integer = 0
                ' Only A through AZ are listed, so at most 52 cached columns can be addressed; the
                ' trailing "|" adds one empty entry.
                Dim Letter() As String = "A|B|C|D|E|F|G|H|I|J|K|L|M|N|O|P|Q|R|S|T|U|V|W|X|Y|Z|AA|AB|AC|AD|AE|AF|AG|AH|AI|AJ|AK|AL|AM|AN|AO|AP|AQ|AR|AS|AT|AU|AV|AW|AX|AY|AZ|".Split("|")


                Try
                    bv = wss(mNewDataSheetName).Cells(Letter(ii) & "1").Value.ToString
                    ii += 1


                    ' Only the part before ■ is compared; the part after ■ is the last data row.
                    ' Five cached rows give "■6" and the list $X$2:$X$6.
                    If bv.Split("■")(0) = sSel & "●" & TextBoxSel.Text Then
                        Dim ro As IRange = wss(iActive).Cells(sDYG)
                        ro.Validation.Delete()
                        ro.Validation.Add(ValidationType.List, ValidationAlertStyle.Warning, ValidationOperator.Default, "=" & mNewDataSheetName & "!$" & Letter(ii - 1) & "$2:$" & Letter(ii - 1) & "$" & bv.Split("■")(1), Nothing)
                        ro.Select()

                        WorkbookView.ActiveWorksheet = wss(iActive)
                        bolV = True
                    End If
                Catch ex As Exception

                End Try


                While bv <> ""
                    Try
                        bv = ""
                        bv = wss(mNewDataSheetName).Cells(Letter(ii) & "1").Value.ToString
                        If bv.Split("■")(0) = sSel & "●" & TextBoxSel.Text Then
                            Dim ro As IRange = wss(iActive).Cells(sDYG)
                            ro.Validation.Delete()
                            ro.Validation.Add(ValidationType.List, ValidationAlertStyle.Warning, ValidationOperator.Default, "=" & mNewDataSheetName & "!$" & Letter(ii) & "$2:$" & Letter(ii) & "$" & bv.Split("■")(1), Nothing)
                            ro.Select()

                            WorkbookView.ActiveWorksheet = wss(iActive)
                            bolV = True
                        End If
                        ii += 1
                    Catch ex As Exception

                    End Try

                End While
                ' After this step Letter(ii - 1) is the first free column, where new data is
                ' written.
                ii += 1
                If bolV = False Then
                    Dim sCols() As String = sV.Split("]")
                    Dim ds As DataSet = DBBase.AppDB.getDataSet(modBas.sysParams, sSel, Nothing)
                    If ds.Tables(0).Rows.Count > 0 Then
                        ' The range spans the header row plus one row per result, e.g. B1:B6 for
                        ' five rows.
                        Dim rs As IRange = wss(mNewDataSheetName).Cells(Letter(ii - 1) & "1:" & Letter(ii - 1) & (ds.Tables(0).Rows.Count + 1).ToString)
                        Dim j As Integer = 1
                        rs(0, 0).Formula = sSel & "●" & TextBoxSel.Text & "■" & (ds.Tables(0).Rows.Count + 1).ToString
                        For Each r As System.Data.DataRow In ds.Tables(0).Rows
                            ' The value comes from the column named by the descriptor's second
                            ' part with "[" removed. An empty result writes nothing and sets no
                            ' validation, yet the key stays registered.
                            rs(j, 0).Formula = r(sCols(1).Replace("[", "")).ToString
                            j += 1
                        Next

                        Dim ro As IRange = wss(iActive).Cells(sDYG)
                        ro.Validation.Delete()
                        ro.Validation.Add(ValidationType.List, ValidationAlertStyle.Warning, ValidationOperator.Default, "=" & mNewDataSheetName & "!$" & Letter(ii - 1) & "$2:$" & Letter(ii - 1) & "$" & (ds.Tables(0).Rows.Count + 1).ToString, Nothing)
                        ro.Select()
                        WorkbookView.ActiveWorksheet = wss(iActive)
                    End If
                End If
            Catch ex As Exception
                ' Removes the most recent copy of the key so a later call can retry the same query
                ' for that cell.
                Dim iKey As Integer = mComboDataConfig.LastIndexOf(sSel & "|" & sDYG & "|")
                If iKey > -1 Then mComboDataConfig = mComboDataConfig.Remove(iKey, (sSel & "|" & sDYG & "|").Length)

            Finally
                WorkbookView.ReleaseLock()
            End Try
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The chosen date is written as "yyyy-MM-dd" text, and only when the dialog reports mBooOK.
    ''' </summary>
    Private Sub DateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateToolStripMenuItem.Click
        Dim fdate As New frmDateSelect
        fdate.ShowDialog()
        If fdate.mBooOK Then
            WorkbookView.GetLock()
            Try
                WorkbookView.ActiveWorksheet.Cells(TextBoxSel.Text).Value = Format(fdate.MonthCalendar1.SelectionRange.Start, "yyyy-MM-dd")
            Catch ex As Exception

            Finally
                WorkbookView.ReleaseLock()
            End Try
        End If
    End Sub

    Private Sub UserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserToolStripMenuItem.Click
        WorkbookView.GetLock()
        Try
            ' Writes the descriptor into the result cell and records "cell;descriptor[SYSTEM]|".
            ' This is the [SYSTEM] shape that SetNewSheetData queries without a filter.
            WorkbookView.ActiveWorksheet.Cells(TextBoxResult.Text).Value = "[TUSER][USER_NAME]"
            mSelectValue &= TextBoxSingle.Text & ";[TUSER][USER_NAME][SYSTEM]|"
        Catch ex As Exception

        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    Private Sub DeptToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeptToolStripMenuItem.Click
        WorkbookView.GetLock()
        Try
            ' Same pattern as the user item, for the department table.
            WorkbookView.ActiveWorksheet.Cells(TextBoxResult.Text).Value = "[TDEPARTMENT][DEPARTMENT_NAME]"
            mSelectValue &= TextBoxSingle.Text & ";[TDEPARTMENT][DEPARTMENT_NAME][SYSTEM]|"
        Catch ex As Exception

        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    Private Sub HsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HsToolStripMenuItem.Click
        WorkbookView.GetLock()
        Try
            ' Same pattern as the user item, for the headship table.
            WorkbookView.ActiveWorksheet.Cells(TextBoxResult.Text).Value = "[THEADSHIP][HEADSHIP_NAME]"
            mSelectValue &= TextBoxSingle.Text & ";[THEADSHIP][HEADSHIP_NAME][SYSTEM]|"
        Catch ex As Exception

        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub
    ''' <summary>
    ''' Copies sFile under a new GUID name into G_StartPath's Temp folder, which is created if
    ''' needed. G_StartPath is joined directly to "Temp\", so it must end with a separator.
    ''' </summary>
    Private Function getFileToLocal(ByVal sFile As String) As String
        getFileToLocal = ""
        Try


            If Not Directory.Exists(G_StartPath & "Temp\") Then Directory.CreateDirectory(G_StartPath & "Temp\")
            ' Any name containing ".xlsx" keeps its last five characters; every other name keeps
            ' four, e.g. "a.xls" gives "<guid>.xls".
            If sFile.ToLower.IndexOf(".xlsx") > -1 Then
                getFileToLocal = G_StartPath & "Temp\" & GetNewGUID() & Strings.Right(sFile, 5)
            Else
                getFileToLocal = G_StartPath & "Temp\" & GetNewGUID() & Strings.Right(sFile, 4)
            End If

            File.Copy(sFile, getFileToLocal, True)
            Application.DoEvents()
        Catch ex As Exception
            ' Any failure, including in the copy, returns "" so callers can test for an empty
            ' path.
            getFileToLocal = ""

        End Try
    End Function

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        WorkbookView.GetLock()
        Try
            ' Prints the whole workbook while holding the view lock.
            WorkbookView.Print(SpreadsheetGear.Drawing.Printing.PrintWhat.Workbook, True)
        Finally
            WorkbookView.ReleaseLock()
        End Try

    End Sub

    Private Sub YulanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YulanToolStripMenuItem.Click
        WorkbookView.GetLock()
        Try
            WorkbookView.PrintPreview(SpreadsheetGear.Drawing.Printing.PrintWhat.Workbook)
        Finally
            WorkbookView.ReleaseLock()
        End Try

    End Sub
End Class
