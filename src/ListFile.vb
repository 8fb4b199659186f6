' Manages a list view of file attachments for one bill. Files picked from disk are added with
' their shell icons, and when mBooModify is set they are uploaded to the file server and recorded
' in TBILL_ATTACHMENT at once. getBillAtt starts a background query for the bill's rows, and
' setBillAtt fills the list from a DataSet with those columns. Each item's Tag gives its state:
' "0" marks a local file not yet stored, "1" marks one insertBillAtt has handled, and any other
' value is the stored BILLATT_DIR path. Opening, saving and deleting items use that Tag to reach
' the server copy.
Imports System.IO
Imports DBBase
Imports DBBase.AppDB
Public Class ListFile
    ''' <summary>
    ''' Key of the bill whose attachments are listed; when empty, double-clicking a non-image item
    ''' opens the item text as a local path.
    ''' </summary>
    Public mBill_ID As String = ""
    ''' <summary>
    ''' Bill number, used as the folder name in the server path of each uploaded file.
    ''' </summary>
    Public mBill_NO As String = ""
    ''' <summary>
    ''' When True, adds and deletes go straight to the server and database instead of only changing
    ''' the list.
    ''' </summary>
    Public mBooModify As Boolean = False
    ''' <summary>
    ''' Passed through as the table name of the background query in getBillAtt.
    ''' </summary>
    Public mType As String = ""
    Private _smallImageList As New ImageList()
    Private _largeImageList As New ImageList()
    ''' <summary>
    ''' Built in ListFile_Load and rebuilt in setBillAtt; AddFileIcon returns an index into
    ''' _largeImageList.
    ''' </summary>
    Private _iconListManager As IconListManager

    Public Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Try
            Dim myOpenFileDialog As OpenFileDialog = New OpenFileDialog
            myOpenFileDialog.Title = "请选择要加入的附件："
            myOpenFileDialog.Multiselect = True
            myOpenFileDialog.RestoreDirectory = True
            myOpenFileDialog.Filter = "所有文件 (*.*)|*.*"
            If myOpenFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim files() As String = myOpenFileDialog.FileNames
                For Each File As String In files
                    Dim myFileInfo As New System.IO.FileInfo(File)
                    ' Files of 2668481 bytes or more are skipped with a message, and the loop goes
                    ' on with the rest of the selection.
                    If myFileInfo.Length < 2668481 Then
                        ' The 32×32 icon is copied into the form's ImageList, so the new item uses
                        ' the last index there.
                        Dim bitmap1 As Image = _largeImageList.Images(_iconListManager.AddFileIcon(File))
                        ImageList.Images.Add(bitmap1)
                        ListView1.Items.Add(File, ImageList.Images.Count - 1)
                        ' Tag "0" marks the item as a local file that insertBillAtt has not yet
                        ' stored.
                        ListView1.Items(ListView1.Items.Count - 1).Tag = "0"
                    Else
                        MsgBox(myFileInfo.Name & "太大，加入失败！", MsgBoxStyle.Information, "单个文件大小不能超过3M！")
                    End If
                Next
                ' A submitted bill's new files are stored at once and the list is read again.
                If mBooModify Then
                    insertBillAtt(mBill_ID, mBill_NO)
                    ListView1.Items.Clear()
                    getBillAtt()
                End If
            End If
            myOpenFileDialog.Dispose()
            myOpenFileDialog = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub insertBillAtt(ByVal billid As String, ByVal billNo As String)
        Try
            Dim BILLATT(,) As String = Nothing
            Dim mnum As Integer = 0
            Dim mNewName As String = ""
            Dim mMsgItemName As String = ""
            For i As Integer = 0 To ListView1.Items.Count - 1
                If ListView1.Items(i).Tag.ToString = "0" Then
                    ' The mark is set before the upload, so a second call skips this item even if
                    ' the upload fails.
                    ListView1.Items(i).Tag = "1"
                    ' Only the last dimension of a VB array can grow under Preserve, so each new
                    ' file adds a column of 8 "name〓value" strings, indexed by mnum.
                    ReDim Preserve BILLATT(7, mnum)
                    ' The stored extension is the path's own, dot included, e.g. "C:\x\report.docx"
                    ' gives ".docx", so the new name is the bill folder plus a GUID plus ".docx".
                    mNewName = My.Settings.SiteNo & "\BillAtt\" & billNo & "\" & modFunction.GetNewGUID() & IO.Path.GetExtension(ListView1.Items(i).Text)
                    ' This is the file name after the last backslash (or slash, in the paths Mono's
                    ' dialog gives), e.g. 15 - 4 - 1 = 10 characters of "C:\x\report.pdf" gives
                    ' "report.pdf".
                    mMsgItemName = Microsoft.VisualBasic.Right(ListView1.Items(i).Text, ListView1.Items(i).Text.Length - ListView1.Items(i).Text.LastIndexOfAny({"\"c, "/"c}) - 1)
                    BILLATT(0, mnum) = "BILLATT_BILL_ID〓" & billid
                    BILLATT(1, mnum) = "BILLATT_SRC_NAME〓" & mMsgItemName
                    ' The size is always stored as 0.
                    BILLATT(2, mnum) = "BILLATT_FILE_SIZE〓0"
                    BILLATT(3, mnum) = "BILLATT_DIR〓" & mNewName
                    BILLATT(4, mnum) = "BILLATT_CREATE_USER〓" & sysParams(1)
                    BILLATT(5, mnum) = "BILLATT_CREATE_DATE〓" & Format(Now, "yyyy-MM-dd HH:mm:ss")
                    BILLATT(6, mnum) = "BILLATT_LAST_USER〓" & sysParams(1)
                    BILLATT(7, mnum) = "BILLATT_LAST_DATETIME〓" & Format(Now, "yyyy-MM-dd HH:mm:ss")
                    mnum += 1
                    ' Each file is uploaded as soon as its row is built, but all rows are written
                    ' together in the single AddNewReDim call after the loop.
                    FileServer.uploadFileFromWS(sysParams, "root", mNewName, ListView1.Items(i).Text, G_WS, "")
                End If
            Next
            ' With no items tagged "0", no database call is made.
            If mnum > 0 Then
                DBBase.AppDB.AddNewReDim(sysParams, "TBILL_ATTACHMENT", "BILLATT_ATTACHMENT_ID", BILLATT, True, G_WS)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "insertBillAtt")
        End Try
    End Sub

    Private Sub ListFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The image lists must exist before any file is added, because the add button indexes
        ' _largeImageList through _iconListManager.
        _smallImageList.ColorDepth = ColorDepth.Depth32Bit
        _largeImageList.ColorDepth = ColorDepth.Depth32Bit
        _smallImageList.ImageSize = New Size(16, 16)
        _largeImageList.ImageSize = New Size(32, 32)
        _iconListManager = New IconListManager(_smallImageList, _largeImageList)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Try
            ' Only the last four characters are compared, e.g. "Photo.PNG " is trimmed and lowered
            ' to "photo.png" and gives ".png".
            Dim mFile_TYPE As String = Microsoft.VisualBasic.Right(ListView1.SelectedItems(0).Text.ToLower.Trim, 4)
            If mFile_TYPE = ".jpg" OrElse mFile_TYPE = ".gif" OrElse mFile_TYPE = ".bmp" OrElse mFile_TYPE = ".png" Then
                ' Only when this call returns False is a local copy fetched; for images nothing is
                ' then started.
                If G_Main.boo_ShowFormTure(ListView1.SelectedItems(0).Text, Nothing) = False Then
                    If mBill_ID = "" Then
                        Return
                    End If
                    Dim mDir As String = ListView1.SelectedItems(0).Tag.ToString
                    ' Keeps the folder part with its trailing backslash, e.g.
                    ' "S1\BillAtt\B001\a.pdf" gives "S1\BillAtt\B001\"; a Tag with no backslash
                    ' gives "", so the folder is G_StartPath itself.
                    Dim mNewDir As String = Microsoft.VisualBasic.Left(mDir, mDir.LastIndexOf("\") + 1)
                    If File.Exists(G_StartPath & mDir) = False Then
                        If Directory.Exists(G_StartPath & mNewDir) = False Then
                            Directory.CreateDirectory(G_StartPath & mNewDir)
                        End If
                        Label1.Text = "正在下载文件,请稍等..."
                        Label1.Visible = True
                        ' Lets the label repaint before the download call holds the UI thread.
                        Application.DoEvents()
                        FileServer.getFileFromWS(sysParams, "root", mDir, G_StartPath & mDir, G_WS)
                        Label1.Visible = False
                    End If
                End If
            Else
                ' Without a bill the item text is the full local path chosen in the add dialog, so
                ' it is opened in place.
                If mBill_ID = "" Then
                    Dim psLocal As New System.Diagnostics.ProcessStartInfo
                    psLocal.FileName = ListView1.SelectedItems(0).Text
                    psLocal.UseShellExecute = True
                    Dim pLocal As Process = Process.Start(psLocal)
                    Return
                End If
                Dim mDir As String = ListView1.SelectedItems(0).Tag.ToString
                Dim mNewDir As String = Microsoft.VisualBasic.Left(mDir, mDir.LastIndexOf("\") + 1)

                ' A file already under G_StartPath is reused, so each attachment is downloaded at
                ' most once per local copy.
                If File.Exists(G_StartPath & mDir) = False Then
                    If Directory.Exists(G_StartPath & mNewDir) = False Then
                        Directory.CreateDirectory(G_StartPath & mNewDir)
                    End If
                    Label1.Text = "正在下载文件,请稍等..."
                    Label1.Visible = True
                    Application.DoEvents()
                    FileServer.getFileFromWS(sysParams, "root", mDir, G_StartPath & mDir, G_WS)
                    Label1.Visible = False
                End If
                Dim ps As New System.Diagnostics.ProcessStartInfo
                ps.FileName = G_StartPath & mDir
                ps.UseShellExecute = True
                ' The shell opens the file with its registered application.
                Dim p As Process = Process.Start(ps)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "ListView1_DoubleClick")
        End Try
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Try
            ' The inner Try swallows a failed delete, so the item still leaves the list; with
            ' nothing selected, the outer Try ends the click silently.
            Try
                ' A submitted bill's file loses its record (the item's Tag is its BILLATT_DIR).
                If mBooModify Then
                    DBBase.AppDB.DelData(sysParams, "TBILL_ATTACHMENT", "BILLATT_DIR", ListView1.SelectedItems(0).Tag.ToString, False, "", G_WS)
                End If
            Catch ex As Exception
            End Try
            ListView1.Items.Remove(ListView1.SelectedItems(0))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The double-click handler reads only the selection, so the arguments can be Nothing.
        ListView1_DoubleClick(Nothing, Nothing)
    End Sub

    Public Sub getBillAtt()
        Dim mDBBack As New DatabaseBackDo
        ' Quotes in the key are doubled, e.g. O'B becomes O''B, so the value stays inside the SQL
        ' literal.
        mDBBack.mSql = "SELECT BILLATT_ATTACHMENT_ID,BILLATT_SRC_NAME,BILLATT_DIR  FROM  TBILL_ATTACHMENT  WHERE (BILLATT_BILL_ID = '" & Replace(mBill_ID, "'", "''") & "')"
        mDBBack.mType = "getBillAtt"
        mDBBack.mTable = mType
        ' The background search gets this form as its object, together with the "getBillAtt" type.
        mDBBack.mObject = Me
        mDBBack.startRunBGSearch()
    End Sub

    Public Sub setBillAtt(ByVal ds As DataSet)
        _smallImageList.ColorDepth = ColorDepth.Depth32Bit
        _largeImageList.ColorDepth = ColorDepth.Depth32Bit
        _smallImageList.ImageSize = New Size(16, 16)
        _largeImageList.ImageSize = New Size(32, 32)
        ' The lists are rebuilt with the same settings as in ListFile_Load, so icons start from
        ' empty lists on each fill.
        _iconListManager = New IconListManager(_smallImageList, _largeImageList)
        Try
            If ds.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In ds.Tables(0).Rows
                    ' Icons come from the local copy under G_StartPath; when it is absent the item
                    ' uses image 0 of the form's ImageList, and in both cases the Tag holds
                    ' BILLATT_DIR for later downloads.
                    If System.IO.File.Exists(G_StartPath & dr("BILLATT_DIR").ToString) = True Then
                        Dim bitmap1 As Image = _largeImageList.Images(_iconListManager.AddFileIcon(G_StartPath & dr("BILLATT_DIR").ToString))
                        ImageList.Images.Add(bitmap1)
                        ListView1.Items.Add(dr("BILLATT_SRC_NAME").ToString, ImageList.Images.Count - 1)
                        ListView1.Items(ListView1.Items.Count - 1).Tag = dr("BILLATT_DIR").ToString
                    Else
                        ListView1.Items.Add(dr("BILLATT_SRC_NAME").ToString, 0)
                        ListView1.Items(ListView1.Items.Count - 1).Tag = dr("BILLATT_DIR").ToString
                    End If
                Next
            End If
            If ListView1.Items.Count > 0 Then
            End If
        Catch ex As Exception
            ShowStandardError(ex, "setBillAtt")
        End Try
    End Sub

    Private Sub SaveasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveasToolStripMenuItem.Click
        Try
            Dim fileSave As New SaveFileDialog()
            fileSave.RestoreDirectory = True
            ' The selected item's text is offered as the default name; for loaded items it is the
            ' source file name.
            fileSave.FileName = ListView1.SelectedItems(0).Text
            fileSave.ShowDialog(Me)

            Dim path As String = fileSave.FileName

            ' If the dialog is cancelled, FileName keeps the preset item text. For a loaded item
            ' that is a bare name with no backslash (or slash, in Mono's paths), so nothing is
            ' downloaded.
            If path.IndexOfAny({"\"c, "/"c}) > -1 Then
                Dim mDir As String = ListView1.SelectedItems(0).Tag.ToString
                ' The server path in the Tag is downloaded straight to the chosen path, replacing
                ' any file already there.
                FileServer.getFileFromWS(sysParams, "root", mDir, path, G_WS)
                MsgBox("保存成功！", MsgBoxStyle.Information, "系统提示")
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
