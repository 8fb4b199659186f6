Partial Public Class frmMainBasicData
	Inherits WeifenLuo.WinFormsUI.DockContent

	''' <summary>
	''' Opens a second instance of this form as a modal picker, driven by mOpenUiid, which is a
	''' "|"-separated setting: part 0 is the picker's UIID, 1 its special value, 2 the structure
	''' name passed to GetStruct, 3 the key column, 4 the column mappings and 5 the bill id. Each
	''' checked picker row becomes a new row, and all of them are saved with one AddNew call.
	''' </summary>
	Private Sub ToolStripButton6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			' Nothing happens unless mBooDel is True.
			If mBooDel = False Then Exit Sub
			Dim dvNow As frmMainBasicData = New frmMainBasicData
			dvNow.myfrmMainBasicData = Me
			dvNow.Width = 762
			dvNow.Height = 452
			dvNow.Text = "选取 " & Me.Text
			dvNow.TBCheck.Visible = True
			dvNow.ToolStripSeparator1.Visible = True
			dvNow.StartPosition = FormStartPosition.CenterScreen
			dvNow.TBCheck.Visible = False
			dvNow.ToolStripSeparator1.Visible = True
			dvNow.ToolStripButtonOK.Visible = True
			dvNow.mOpenUiid = ""
			' mOpenUiid needs at least six "|" parts; with fewer, an index error is raised and
			' reported by ShowStandardError in the Catch block.
			dvNow.mUIID = Me.mOpenUiid.Split("|")(0)
			dvNow.mSpecial = Me.mOpenUiid.Split("|")(1)
			dvNow.booType = True

			dvNow.TBCheck.Visible = True
			dvNow.ShowInTaskbar = False
			dvNow.StartPosition = FormStartPosition.CenterScreen
			dvNow.Width = 920
			dvNow.Height = 480
			' ShowDialog blocks until the picker closes, and the picker sets booOK.
			dvNow.ShowDialog()
			Dim dsReturnDelta As DataSet
			Dim dsAdd As DataSet
			Dim myNowRowDelta As DataRow
			Dim myCount As Integer
			If dvNow.booOK = True Then
				dsAdd = DBBase.AppDB.GetStruct(sysParams, Me.mOpenUiid.Split("|")(2), "", Nothing)
				myCount = 0
				For MyValue As Integer = 0 To dvNow.DVData.Rows.Count - 1
					' The check column's value is compared as text, so both "True" and "-1" count
					' as checked.
					If dvNow.DVData.Rows(MyValue).Cells(0).Value.ToString = "True" Or dvNow.DVData.Rows(MyValue).Cells(0).Value.ToString = "-1" Then
						myNowRowDelta = dsAdd.Tables(0).NewRow
						' Mappings are "■"-separated and each one is "target◆source". For
						' "NAME◆USER_NAME■BID◆BILL_ID", NAME takes the picker cell for USER_NAME
						' and BID takes part 5 of mOpenUiid. Entries without "◆" are skipped.
						Dim myUIInfo As String() = Me.mOpenUiid.Split("|")(4).Split("■")
						For myI As Integer = 0 To myUIInfo.Length - 1
							Dim myCongfigs As String = myUIInfo(myI)
							If myCongfigs.IndexOf("◆") > -1 Then
								If myCongfigs.Split("◆")(1).ToUpper = "BILL_ID" Then
									myNowRowDelta(myCongfigs.Split("◆")(0)) = Me.mOpenUiid.Split("|")(5)
								Else
									' getNowLangValue turns the source field name into the grid
									' column name, so the lookup follows the current language's
									' headers.
									myNowRowDelta(myCongfigs.Split("◆")(0)) = dvNow.DVData.Rows(MyValue).Cells(dvNow.getNowLangValue(myCongfigs.Split("◆")(1))).Value.ToString
								End If
							End If
						Next
						' Every added row gets its own new GUID in the key column named by part 3.
						myNowRowDelta(Me.mOpenUiid.Split("|")(3)) = modFunction.GetNewGUID
						dsAdd.Tables(0).Rows.Add(myNowRowDelta)
						myCount += 1
					End If
				Next
				'保存
				dsReturnDelta = DBBase.AppDB.AddNew(sysParams, dsAdd, G_WS)
				' mOpenUiid is cleared only after the save, because every step above reads from
				' it.
				Me.mOpenUiid = ""
				Me.startRunBG()
			End If
		Catch ex As Exception
			ShowStandardError(ex, "ToolStripButton6_Click_1")
		End Try
	End Sub


	Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
		' The user name comes from the current row's column for the USER_NAME field; the password
		' dialog then opens with the old-password box disabled.
		Dim myUserName As String = Me.DVData.Rows(Me.DVData.CurrentCell.RowIndex).Cells(getNowLangValue("USER_NAME")).Value.ToString
		Dim frnUserName As frmModPass = New frmModPass
		frnUserName.TextBoxOld.Enabled = False
		frnUserName.mUserName = myUserName
		frnUserName.Text = myUserName & " 修改密码"
		frnUserName.ShowDialog()
	End Sub

	''' <summary>
	''' Expand acts only on each top-level node itself, so deeper levels keep their own expanded
	''' state.
	''' </summary>
	Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
		Try
			For myI As Integer = 0 To Me.TreeView.Nodes.Count - 1
				Me.TreeView.Nodes(myI).Expand()
			Next
		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Only top-level nodes are collapsed; the child nodes keep their own expanded flags.
	''' </summary>
	Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
		Try
			For myI As Integer = 0 To Me.TreeView.Nodes.Count - 1
				Me.TreeView.Nodes(myI).Collapse()
			Next
		Catch ex As Exception

		End Try

	End Sub

	Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
		If Me.TextBox1.Text <> "" Then
			SearchNode(Me.TreeView.Nodes, Me.TextBox1.Text)
		End If
	End Sub
	''' <summary>
	''' Searches depth-first and case-insensitively for the text as a substring. Every match is
	''' highlighted yellow and selected in turn, so the last match found stays selected.
	''' </summary>
	Private Sub SearchNode(ByVal tnds As TreeNodeCollection, ByVal text As String)
		Try
			For Each tnd As TreeNode In tnds
				If tnd.Text.ToLower.IndexOf(text.ToLower) > -1 Then
					Me.TreeView.SelectedNode = tnd
					Me.TreeView.SelectedNode.BackColor = Color.Yellow
				End If
				If tnd.Nodes.Count <> 0 Then
					SearchNode(tnd.Nodes, text)
				End If
			Next
		Catch ex As Exception
			ShowStandardError(ex, "SearchNode")
		End Try
	End Sub

	''' <summary>
	''' Exports the grid text built by PrintDataGridView to a file named after the tab with an .xls
	''' extension.
	''' </summary>
	Private Sub ToolStripButtonExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExcel.Click
		Try
			Dim fdg As SaveFileDialog = New SaveFileDialog
			fdg.RestoreDirectory = True
			fdg.Filter = ""  '过滤的文件类型
			fdg.FileName = Me.TabText & ".xls"
			fdg.ShowDialog(Me)
			Dim mySaveFile As String = fdg.FileName
			' FileName starts as the bare tab name, so a path without a directory separator means
			' no file was chosen.
			If mySaveFile.IndexOf(System.IO.Path.DirectorySeparatorChar) > -1 Then
				Dim myvalues As String = PrintDataGridView(Me.DVData)
				' The file is overwritten, not appended to, and is written as UTF-8.
				My.Computer.FileSystem.WriteAllText(mySaveFile, myvalues, False, System.Text.Encoding.UTF8)
				Application.DoEvents()
				Dim info As New System.Diagnostics.ProcessStartInfo
				info.FileName = mySaveFile
				info.UseShellExecute = True
				Dim p As System.Diagnostics.Process
				' With UseShellExecute, the saved file opens in whatever program the system
				' associates with .xls.
				p = System.Diagnostics.Process.Start(info)
			End If
		Catch ex As Exception
			' Any failure, whether writing or opening the file, is shown in a message box rather
			' than rethrown.
			MsgBox(ex.Message & "保存失败！", MsgBoxStyle.Information, "系统提示")
		End Try

	End Sub

	Private Sub YToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub
	Private Sub TBConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBConfig.Click
		' A new config form is built on every click, so its Tag starts empty and the setup always
		' runs, wiring it to this form's UIID and instance before it is shown.
		Dim frmConfig As frmDataConfig = New frmDataConfig
		If frmConfig.DataConfig1.Tag Is Nothing Then
			frmConfig.DataConfig1.mUIID = Me.mUIID
			frmConfig.DataConfig1.mfrmMainBasicData = Me
			frmConfig.DataConfig1.showDataConfig()
		End If
		frmConfig.ShowDialog()
	End Sub

	''' <summary>
	''' Edits the current user's positions in a checked tree keyed by USER_ID. The title uses the
	''' literal column "用户名", not getNowLangValue. After OK, Panel3 is hidden and startRunBG runs.
	''' </summary>
	Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
		Try
			Dim frmTreeView As frmTreeviewCheck = New frmTreeviewCheck("USER_HEADSHIPS", "")

			frmTreeView.mValue = Me.DVData.Rows(Me.DVData.CurrentCell.RowIndex).Cells(getNowLangValue("USER_ID")).Value.ToString
			frmTreeView.Text = "(" & Me.DVData.Rows(Me.DVData.CurrentCell.RowIndex).Cells("用户名").Value.ToString & ") 用户职位："
			frmTreeView.ToolStripDropDownButton1.Text = "用户职位"
			frmTreeView.ToolStripDropDownButton1.Visible = False
			frmTreeView.ShowDialog()
			If frmTreeView.booOK = True Then
				If Me.Panel3.Visible = True Then Me.Panel3.Visible = False
				Me.startRunBG()
			End If
		Catch ex As Exception
			ShowStandardError(ex, "HeadshipsToolStripMenuItem_Click")
		End Try
	End Sub

	''' <summary>
	''' Works like the positions dialog but for USER_ROLES, and the drop-down button stays visible.
	''' </summary>
	Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
		Try
			Dim frmTreeView As frmTreeviewCheck = New frmTreeviewCheck("USER_ROLES", "")
			frmTreeView.mValue = Me.DVData.Rows(Me.DVData.CurrentCell.RowIndex).Cells(getNowLangValue("USER_ID")).Value.ToString
			frmTreeView.Text = "(" & Me.DVData.Rows(Me.DVData.CurrentCell.RowIndex).Cells("用户名").Value.ToString & ") 用户角色："
			frmTreeView.ToolStripDropDownButton1.Text = "用户角色"
			frmTreeView.ShowDialog()
			If frmTreeView.booOK = True Then
				If Me.Panel3.Visible = True Then Me.Panel3.Visible = False
				Me.startRunBG()
			End If
		Catch ex As Exception
			ShowStandardError(ex, "RolesToolStripMenuItem_Click")
		End Try
	End Sub

End Class
