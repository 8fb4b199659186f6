''' <summary>
''' openExcelBill as the bill jobs need it (issue 7). The template jobs (issue 6) write their own;
''' the two are to be merged into one.
''' </summary>
Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    ''' <summary>
    ''' Shows the local copy of this form's workbook: a template to fill (new), a submitted bill
    ''' (read, audit) or one of its revisions (file). A new bill gets its initial values and its
    ''' number; a submitted bill keeps its values and gets its approval progress.
    ''' </summary>
    Public Sub openExcelBill(ByVal sFile As String)
        Try
            mExcelFile = sFile
            ' A submitted bill's configuration is read after its workbook (getBillDetail), while
            ' the load already raises RangeSelectionChanged, which reads it.
            If mSelectValue Is Nothing Then mSelectValue = ""
            ComboBoxSheeet.Tag = Nothing
            SetActiveWorkbook(sFile)
            WorkbookView.Tag = sFile
            Select Case mType
                Case "new"
                    WorkbookView_ActiveTabChanged(Nothing, Nothing)
                    getIniBillNo()
                Case "read", "audit", "file"
                    mBooMidify = True
            End Select
            Call iniMulSheet()
            ComboBoxSheeet.Tag = ""

            Select Case mType
                Case "read", "audit"
                    getExcelTaskList()
                Case Else
                    Me.PictureBox2.Visible = False
            End Select
        Catch ex As Exception
            ShowStandardError(ex, "openExcelBill")
        End Try
    End Sub

End Class
