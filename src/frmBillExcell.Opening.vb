Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MBLXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TDRQToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseallotherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents CloseallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabel11 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    Public Sub openExcelBill(ByVal path As String)
        ' The template or bill is already a local working file (getFileToLocal or the download), so
        ' it is shown as it is and set up for the current mode, as openExcelFile does for a chosen
        ' file. Errors are swallowed as there.
        Try
            ' A submitted bill's file names the revisions modifyBill stores; a template keeps the
            ' stored name getTemplateContent gave it.
            If mExcelFile = "" Then mExcelFile = path
            ComboBoxSheeet.Tag = Nothing
            SetActiveWorkbook(path)
            WorkbookView.Tag = path
            Select Case mType
                Case "design"
                    SplitterRight.Visible = True
                    PanelRight.Visible = True
                    ToolStripLabel1.Visible = False
                    mBooMidify = True
                Case "read", "audit", "file"
                    mBooMidify = True
            End Select
            ComboBoxSheeet.Items.Clear()
            Call iniMulSheet()
            ComboBoxSheeet.Tag = ""
            Select Case mType
                Case "design"
                    ComboBoxSheeet_SelectedIndexChanged(Nothing, Nothing)
                Case "new"
                    ' The sheet's initial values, then the bill number into its cell (setBillNo).
                    WorkbookView_ActiveTabChanged(Nothing, Nothing)
                    getIniBillNo()
                Case "read", "audit"
                    getExcelTaskList()
            End Select
        Catch ex As Exception

        End Try
        PictureBox2.Visible = False
    End Sub

    Public Sub ComboBoxSheeet_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxSheeet.SelectedIndexChanged
        ' Tag is Nothing while a workbook and its sheet list load.
        If ComboBoxSheeet.Tag Is Nothing Or ComboBoxSheeet.SelectedIndex < 0 Then Exit Sub
        WorkbookView.GetLock()
        Try
            If WorkbookView.ActiveWorksheet.Index <> ComboBoxSheeet.SelectedIndex Then
                Dim worksheets As SpreadsheetGear.IWorksheets = WorkbookView.ActiveWorkbook.Worksheets
                WorkbookView.ActiveWorksheet = worksheets(ComboBoxSheeet.SelectedIndex)
            End If
        Finally
            WorkbookView.ReleaseLock()
        End Try
        ' The sheet's mapping as saveSheetConfig keeps it; a sheet not mapped yet clears the panel.
        Dim sConfig As String = Nothing
        If Not mSheetConfig Is Nothing AndAlso ComboBoxSheeet.SelectedIndex < mSheetConfig.Length Then
            sConfig = mSheetConfig(ComboBoxSheeet.SelectedIndex)
        End If
        getSheetConfig(sConfig)
        mSelectValue = ""
        mIniDataValue = ""
        Try
            mSelectValue = sConfig.Split("▓")(9).Split("：")(1)
            mIniDataValue = sConfig.Split("▓")(11).Split("：")(1)
        Catch ex As Exception

        End Try
    End Sub

End Class
