Imports System.Xml
Imports DBBase
''' <summary>
''' Confirmation dialog shown before a bill is submitted: the constructor stores a validation
''' message, the bill XML and the bill DataSet, and Timer1_Tick later renders them into
''' RichTextBoxContent as coloured lines. It may disable OK_Button, so a caller should only submit
''' when ShowDialog returns DialogResult.OK.
''' </summary>
Public Class frmSubmitMsg
    ''' <summary>
    ''' Raw validation text; segments are separated by "◆" and fields within a segment by "|".
    ''' Timer1_Tick parses it.
    ''' </summary>
    Dim mMsg As String = ""
    ''' <summary>
    ''' Bill XML; only checked for a &lt;BILL_MSG&gt; section, which getBILL_MSG turns into extra
    ''' reminders and checks.
    ''' </summary>
    Dim mXml As String = ""
    ''' <summary>
    ''' Bill data; getBILL_MSG expects tables "TBILL" (header, row 0 is used) and "TBILL_CONTENT"
    ''' (detail rows).
    ''' </summary>
    Dim mDS As DataSet = Nothing

    Public m_ApplyID As String = ""
    Public mBillID_Temp As String = ""
    ''' <summary>
    ''' Has the same signature as LogAppend so inserContent can pass LogAppend to Control.Invoke.
    ''' </summary>
    Public Delegate Sub LogAppendDelegate(ByVal color As System.Drawing.Color, ByVal text As String, ByVal bills As String, ByVal font As System.Drawing.Font)
    Public Sub New(ByVal Msg As String, ByVal sXml As String, ByVal ds As DataSet)

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' The inputs are only stored here; nothing is rendered until Timer1_Tick runs, after the
        ' form and its controls exist.
        mMsg = Msg
        mXml = sXml
        mDS = ds

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Sets DialogResult.OK, which the caller reads to decide whether to submit; while OK_Button is
    ''' disabled this path cannot be reached.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel always closes with DialogResult.Cancel, whatever the validation showed.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '追加方法 
   
    Public Sub LogAppend(ByVal color As System.Drawing.Color, ByVal text As String, ByVal bills As String, ByVal font As System.Drawing.Font)
        ' Setting the selection colour and font before AppendText makes the appended text take
        ' that style, so each call adds one separately styled run at the end.
        Me.RichTextBoxContent.SelectionColor = color
        Me.RichTextBoxContent.SelectionFont = font
        Me.RichTextBoxContent.AppendText(text)
    End Sub

   
    ''' <summary>
    ''' Argument order differs from LogAppend (text first, colour third); the object array below is
    ''' rebuilt in LogAppend's order of color, text, bills, font, and any change to either signature
    ''' must keep the two in step.
    ''' </summary>
    Public Sub inserContent(ByVal text As String, ByVal bills As String, ByVal color As Color, ByVal font As System.Drawing.Font)
        Dim delegateInstance As LogAppendDelegate
        delegateInstance = AddressOf LogAppend
        ' Invoke runs LogAppend on the thread that owns the RichTextBox; when called from that
        ' thread, as from Timer1_Tick, it runs synchronously before the next line.
        Me.RichTextBoxContent.Invoke(delegateInstance, New Object() {color, text, bills, font})
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes the rendering run only once, even if an exception is
        ' thrown later in this handler.
        Me.Timer1.Enabled = False
        ' An empty or blank message counts as "no problems": only the green pass line is shown.
        If mMsg.Trim <> "" Then
            Dim text As String
            ' A message without "◆" is not parsed and is shown whole in red, and OK stays enabled.
            If mMsg.IndexOf("◆") > -1 Then
                ' Splitting leaves empty segments, for example after a trailing "◆"; the Trim
                ' check below skips them.
                Dim arr() As String = mMsg.Split("◆")
                For n As Integer = 0 To arr.Length - 1
                    text = arr(n)
                    If text.Trim <> "" Then


                        ' Field layout depends on field 0, and the fixed indexes below throw
                        ' IndexOutOfRange on short segments, which nothing here catches.
                        Dim arrText() As String = text.Split("|")
                        Select Case arrText(0)
                            ' Layout for "TS" segments: 1 title, 2 control kind, 3 total, 4
                            ' executed, 5 locked, 6 deducted, 7 remaining. CSng(field 7) below
                            ' fails on non-numeric text.
                            Case "TS"

                                ' Only the "刚性" kind can block submission; the other kind shows a
                                ' negative remainder in OrangeRed as a warning only.
                                If arrText(2) = "刚性" Then
                                    ' A remainder of exactly 0 still counts as within budget and
                                    ' is shown green.
                                    If CSng(arrText(7)) >= 0 Then
                                        inserContent(arrText(1) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        inserContent(" 合计值：" + arrText(3) + " 执行数：" + arrText(4) + " （锁定值：" + arrText(5) + " 扣除值：" + arrText(6) + "） 剩余：" + arrText(7) + " " + arrText(2) + vbCrLf, "", Color.Green, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                    Else
                                        inserContent(arrText(1) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        inserContent(" 合计值：" + arrText(3) + " 执行数：" + arrText(4) + " （锁定值：" + arrText(5) + " 扣除值：" + arrText(6) + "） 剩余：" + arrText(7) + " " + arrText(2) + vbCrLf, "", Color.Red, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        ' Example: "TS|Office|刚性|100|120|0|0|-20" prints the
                                        ' summary in red and, because the title lacks "专项收入",
                                        ' relabels OK as "超额" and disables it. Titles containing
                                        ' that text are shown red but still allowed.
                                        If arrText(1).IndexOf("专项收入") = -1 Then
                                            OK_Button.Text = "超额"
                                            OK_Button.Enabled = False
                                        End If
                                    End If
                                Else
                                    If CSng(arrText(7)) >= 0 Then
                                        inserContent(arrText(1) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        inserContent(" 合计值：" + arrText(3) + " 执行数：" + arrText(4) + " （锁定值：" + arrText(5) + " 扣除值：" + arrText(6) + "） 剩余：" + arrText(7) + " " + arrText(2) + vbCrLf, "", Color.Green, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                    Else
                                        inserContent(arrText(1) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        inserContent(" 合计值：" + arrText(3) + " 执行数：" + arrText(4) + " （锁定值：" + arrText(5) + " 扣除值：" + arrText(6) + "） 剩余：" + arrText(7) + " " + arrText(2) + vbCrLf, "", Color.OrangeRed, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                    End If
                                End If

                            ' Any other first field is a budget row: 0 year, 1 month ("0" means
                            ' annual), 2 kind ("1" means 刚性, otherwise 弹性), 4 and 6 heading parts,
                            ' 7 total, 8 monthly mode, 9 executed, 10 locked, 11 deducted, 12
                            ' remaining. None of these branches disables OK.
                            Case Else
                                ' Annual rows print "year 年度" with no month, and field 2 picks the
                                ' 刚性 or 弹性 label.
                                If arrText(1) = "0" Then
                                    If arrText(2) = "1" Then
                                        ' A negative remainder turns the summary red for 刚性 and
                                        ' OrangeRed for 弹性; zero or more is green.
                                        If CSng(arrText(12)) >= 0 Then
                                            inserContent(arrText(0) + "年度 " + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                            inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " （锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + "） 预算剩余：" + arrText(12) + " 刚性" + vbCrLf, "", Color.Green, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        Else
                                            inserContent(arrText(0) + "年度 " + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                            inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " （锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + "） 预算剩余：" + arrText(12) + " 刚性" + vbCrLf, "", Color.Red, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        End If

                                    Else
                                        If CSng(arrText(12)) >= 0 Then
                                            inserContent(arrText(0) + "年度 " + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                            inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " （锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + "） 预算剩余：" + arrText(12) + " 弹性" + vbCrLf, "", Color.Green, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        Else
                                            inserContent(arrText(0) + "年度 " + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                            inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " （锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + "） 预算剩余：" + arrText(12) + " 弹性" + vbCrLf, "", Color.OrangeRed, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        End If

                                    End If



                                Else
                                    ' Field 8 "0" means a plain monthly budget labelled by field
                                    ' 2; any other value is a rolling monthly budget.
                                    If arrText(8) = "0" Then
                                        If arrText(2) = "1" Then
                                            If CSng(arrText(12)) >= 0 Then
                                                inserContent(arrText(0) + "年度 " + arrText(1) + "月　" + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                                inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " 锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + " 预算剩余：" + arrText(12) + " 刚性" + vbCrLf, "", Color.Green, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                            Else
                                                inserContent(arrText(0) + "年度 " + arrText(1) + "月　" + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                                inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " 锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + " 预算剩余：" + arrText(12) + " 刚性" + vbCrLf, "", Color.Red, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                            End If
                                        Else
                                            If CSng(arrText(12)) >= 0 Then
                                                inserContent(arrText(0) + "年度 " + arrText(1) + "月　" + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                                inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " 锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + " 预算剩余：" + arrText(12) + " 弹性" + vbCrLf, "", Color.Green, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte)))
                                            Else
                                                inserContent(arrText(0) + "年度 " + arrText(1) + "月　" + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                                inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " 锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + " 预算剩余：" + arrText(12) + " 弹性" + vbCrLf, "", Color.OrangeRed, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                            End If
                                        End If

                                    Else
                                        ' Rolling rows always carry the "刚性" label whatever field
                                        ' 2 holds, and turn red when field 12 is negative.
                                        If CSng(arrText(12)) >= 0 Then
                                            inserContent("月度滚动预算 当前已滚动到" + arrText(1) + "月　" + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                            inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " 锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + " 预算剩余：" + arrText(12) + " 刚性" + vbCrLf, "", Color.Green, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        Else
                                            inserContent("月度滚动预算 当前已滚动到 " + arrText(1) + "月　" + arrText(4) + " " + arrText(6) + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                            inserContent(" 预算合计值：" + arrText(7) + " 预算执行数：" + arrText(9) + " 锁定值：" + arrText(10) + " 扣除值：" + arrText(11) + " 预算剩余：" + arrText(12) + " 刚性" + vbCrLf, "", Color.Red, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
                                        End If
                                    End If


                                End If
                        End Select
                    End If

                Next
                ' The pass line is appended after the segment loop even if a "TS" segment has just
                ' disabled OK, so that button state, not this text, decides whether submission is
                ' possible.
                inserContent(vbCrLf + "数据验证通过,请确定是否要提交本单据？" + vbCrLf, "", Color.Green, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
            Else
                ' An unparsed message is shown as a plain red block, followed by any BILL_MSG
                ' output below.
                inserContent(vbCrLf + mMsg + vbCrLf, "", Color.Red, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))

            End If
        Else
            inserContent(vbCrLf + "数据验证通过,请确定是否要提交本单据？" + vbCrLf, "", Color.Green, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
        End If
        ' The tag test is case-insensitive because of ToUpper; getBILL_MSG itself looks for the
        ' exact path "//XmlData/BILL_MSG".
        If mXml.ToUpper.IndexOf("<BILL_MSG>") > -1 Then
            Dim sMsg As String = getBILL_MSG(mXml, mDS)
            If sMsg <> "" Then

                ' Whatever getBILL_MSG returned is shown after the validation output, so a CONTROL
                ' check that failed there disables OK even after the green pass line.
                inserContent(vbCrLf + sMsg + vbCrLf, "", Color.SaddleBrown, New Font("微软雅黑", 9, FontStyle.Regular, GraphicsUnit.Point, (CType(134, Byte))))
            End If
        End If
        ' OK is shown only after every message is rendered; its Enabled state may already have
        ' been cleared above or inside getBILL_MSG.
        OK_Button.Visible = True
    End Sub
    ''' <summary>
    ''' Each BILL_MSG entry's children become one "|"-joined record: 1 REMIND or CONTROL, 2 scope
    ''' TBILL or TBILL_CONTENT, 3 and 4 query templates, 5 and 6 CONTROL fail and pass texts, 7
    ''' REMIND heading. Queries run through AppDB.getMulDataSet and their first cells are formatted
    ''' into the returned text.
    ''' </summary>
    Private Function getBILL_MSG(ByVal sXml As String, ByVal ds As DataSet) As String
        ' The result is built up in place, so when the outer Catch swallows an error, text
        ' gathered before the failure is still returned.
        getBILL_MSG = ""
        Try
           

            Dim xd As New XmlDocument
            ' A null XmlResolver stops LoadXml from resolving external DTDs or entities referenced
            ' by the bill XML.
            xd.XmlResolver = Nothing
            xd.LoadXml(sXml)
            ' If the path is missing, SelectSingleNode gives Nothing and the next line throws,
            ' which the outer Catch turns into an empty result.
            Dim xn As XmlNode = xd.SelectSingleNode("//XmlData/BILL_MSG")
            If xn.LocalName = "BILL_MSG" Then
                Dim sContent As String = ""
                ' Each child of BILL_MSG is one entry; each of its children's InnerText becomes
                ' one field, in document order.
                For Each xn2 As XmlNode In xn.ChildNodes
                    For Each xn3 As XmlNode In xn2.ChildNodes
                        ' Comment nodes are skipped so they do not shift the field positions that
                        ' the numeric indexes below depend on.
                        If xn3.LocalName <> "#comment" Then
                            sContent += xn3.InnerText + "|"
                        End If
                    Next
                    ' "▓" closes each entry, so field text must not contain "▓" or "|" or the
                    ' record would be split wrongly.
                    sContent += "▓"
                Next
                If sContent <> "" Then
                    Dim infos As String() = sContent.Split("▓")
                    Dim info As String
                    Dim nCount As Integer = 0
                    For j As Integer = 0 To infos.Length - 1
                        info = infos(j)
                        ' The empty piece after the final "▓" has no "|" and is skipped.
                        If info.IndexOf("|") > -1 Then
                            Dim content() As String = info.Split("|")
                            ' At least 8 fields are needed because content(7) is the highest index
                            ' read; shorter entries are ignored and are not counted.
                            If content.Length > 7 Then
                                ' Unknown kinds or scopes add nothing but still count toward the
                                ' entry limit below.
                                Select Case content(1).ToUpper
                                    Case "REMIND"
                                        Select Case content(2).ToUpper().Trim
                                            Case "TBILL_CONTENT"
                                                Dim sContentMsg As String = ""
                                                Dim sBill As String = ""
                                                ' Rows(0) throws when TBILL has no rows, ending the
                                                ' whole method through the outer Catch.
                                                Dim drBill As DataRow = ds.Tables("TBILL").Rows(0)
                                                For Each dr As DataRow In ds.Tables("TBILL_CONTENT").Rows
                                                    Dim drValue1 As String = getQueryDetail(dr, drBill, content(3))
                                                    Dim drValue2 As String = getQueryDetail(dr, drBill, content(4))
                                                    ' Both filled templates are sent in one call, joined
                                                    ' by "|" with the names "1|2"; the first cell of
                                                    ' table "2" is used as a label and that of table "1"
                                                    ' as its value.
                                                    Dim ds1 As DataSet = AppDB.getMulDataSet(sysParams, drValue1 + "|" + drValue2, "1|2", Nothing)
                                                    Try
                                                        ' A failed lookup for one detail row, such as an
                                                        ' empty result table, is swallowed so the remaining
                                                        ' rows are still listed.
                                                        sBill += ds1.Tables("2").Rows(0)(0).ToString + "：" + ds1.Tables("1").Rows(0)(0).ToString + vbCrLf

                                                    Catch ex As Exception

                                                    End Try


                                                Next
                                                ' Output is the heading from field 7 followed by one
                                                ' "label：value" line per detail row.
                                                getBILL_MSG += content(7) + vbCrLf + sBill + vbCrLf
                                            Case "TBILL"
                                                Dim sContentMsg As String = ""
                                                Dim sBill As String = ""
                                                Dim drBill As DataRow = ds.Tables("TBILL").Rows(0)

                                                ' With Nothing for the detail row, BILLC_
                                                ' placeholders become empty and only BILL_
                                                ' placeholders are filled from the header.
                                                Dim drValue1 As String = getQueryDetail(Nothing, drBill, content(3))
                                                Dim drValue2 As String = getQueryDetail(Nothing, drBill, content(4))
                                                Dim ds2 As DataSet = AppDB.getMulDataSet(sysParams, drValue1 + "|" + drValue2, "1|2", Nothing)
                                                Try
                                                    sBill += ds2.Tables("2").Rows(0)(0).ToString + "：" + ds2.Tables("1").Rows(0)(0).ToString + vbCrLf

                                                Catch ex As Exception

                                                End Try
                                                getBILL_MSG += content(7) + vbCrLf + sBill + vbCrLf

                                        End Select
                                    ' CONTROL entries compare two values per row and block
                                    ' submission when the first exceeds the second.
                                    Case "CONTROL"
                                        Select Case content(2).ToUpper().Trim
                                            Case "TBILL_CONTENT"
                                                Dim sContentMsg As String = ""
                                                Dim sBill As String = ""
                                                Dim drBill As DataRow = ds.Tables("TBILL").Rows(0)
                                                For Each dr As DataRow In ds.Tables("TBILL_CONTENT").Rows
                                                    Dim drValue1 As String = getQueryDetail(dr, drBill, content(3))
                                                    Dim drValue2 As String = getQueryDetail(dr, drBill, content(4))
                                                    Dim ds3 As DataSet = AppDB.getMulDataSet(sysParams, drValue1 + "|" + drValue2, "1|2", Nothing)
                                                    Try
                                                        ' Example: table "1" gives 150 and table "2" gives
                                                        ' 100, so 150 > 100, OK is disabled and field 5 is
                                                        ' added with "(150 | 100)"; equal values pass with
                                                        ' field 6. Non-numeric values throw and that row
                                                        ' adds no line.
                                                        If CSng(ds3.Tables("1").Rows(0)(0).ToString) > CSng(ds3.Tables("2").Rows(0)(0).ToString) Then
                                                            Me.OK_Button.Enabled = False
                                                            sContentMsg += content(5) + " (" + ds3.Tables("1").Rows(0)(0).ToString + " | " + ds3.Tables("2").Rows(0)(0).ToString + ")" + vbCrLf
                                                        Else
                                                            sContentMsg += content(6) + " (" + ds3.Tables("1").Rows(0)(0).ToString + " | " + ds3.Tables("2").Rows(0)(0).ToString + ")" + vbCrLf
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                Next
                                                ' CONTROL output has no heading; fields 5 and 6
                                                ' carry the whole message.
                                                getBILL_MSG += sContentMsg + vbCrLf
                                            Case "TBILL"
                                                Dim sContentMsg As String = ""
                                                Dim sBill As String = ""
                                                Dim drBill As DataRow = ds.Tables("TBILL").Rows(0)
                                                Dim drValue1 As String = getQueryDetail(Nothing, drBill, content(3))
                                                Dim drValue2 As String = getQueryDetail(Nothing, drBill, content(4))
                                                Dim ds3 As DataSet = AppDB.getMulDataSet(sysParams, drValue1 + "|" + drValue2, "1|2", Nothing)
                                                Try
                                                    ' Same test as the detail-row case, run once against
                                                    ' the bill header only.
                                                    If CSng(ds3.Tables("1").Rows(0)(0).ToString) > CSng(ds3.Tables("2").Rows(0)(0).ToString) Then
                                                        Me.OK_Button.Enabled = False
                                                        sContentMsg += content(5) + " (" + ds3.Tables("1").Rows(0)(0).ToString + " | " + ds3.Tables("2").Rows(0)(0).ToString + ")" + vbCrLf
                                                    Else
                                                        sContentMsg += content(6) + " (" + ds3.Tables("1").Rows(0)(0).ToString + " | " + ds3.Tables("2").Rows(0)(0).ToString + ")" + vbCrLf
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                getBILL_MSG += sContentMsg + vbCrLf
                                        End Select
                                End Select

                                ' Only entries with more than 7 fields are counted, and leaving
                                ' the loop once nCount reaches 9 processes at most nine of them.
                                nCount += 1
                                If nCount > 8 Then
                                    Exit For
                                End If
                            End If
                        End If

                    Next
                End If

            End If
        Catch ex As Exception

        End Try
    End Function

    '获取标签内容
    Private Function getQueryDetail(ByVal dr As DataRow, ByVal drBill As DataRow, ByVal sQuery As String) As String

        ' The loop replaces one $tag$ placeholder per pass with a value from the header or detail
        ' row and returns the filled template. Any exception leaves the partly filled text to be
        ' returned.
        Try
            '检查SQL语句中是否存在节点
            Dim n As Integer = 0
            ' n caps the loop at 21 passes, so a lone "$" that substitution never removes cannot
            ' make it loop forever.
            While (sQuery.IndexOf("$") > -1)
                '获取节点名称
                Dim tagName As String = getMidStringTrue(sQuery, "$", "$", False)
                If tagName <> "" Then
                    Dim tagValue As String = ""
                    ' Prefix tests ignore case: "BILL_" reads from the header row, "BILLC_" from
                    ' the detail row. Any other name, or a missing row, is replaced with an empty
                    ' string.
                    If Strings.Left(tagName, 5).ToUpper = "BILL_" Then
                        If Not drBill Is Nothing Then
                            tagValue = drBill(tagName).ToString
                        End If
                    ElseIf Strings.Left(tagName, 6).ToUpper = "BILLC_" Then
                        If Not dr Is Nothing Then
                            tagValue = dr(tagName).ToString
                        End If
                    End If
                   
                    ' Single quotes are doubled so a value can sit inside a quoted SQL literal;
                    ' for example A'B becomes A''B in "…='$BILL_NO$'". Replace removes every copy
                    ' of the same tag in one pass.
                    sQuery = sQuery.Replace("$" + tagName + "$", tagValue.Replace("'", "''"))

                Else
                    ' An empty name removes "$$" pairs so that the scan can move past them.
                    sQuery = sQuery.Replace("$" + tagName + "$", "")
                End If
                n += 1
                If n > 20 Then
                    Exit While
                End If


            End While
        Catch ex As Exception

        End Try
        ' If the cap was reached, any placeholders still left are returned unreplaced.
        Return sQuery
    End Function

#Region "获取值"
    '获取root节点中的值
    Private Function getXmlNodeValue(ByVal xd As XmlDocument, ByVal sNode As String) As String
        ' Returns "" when no element matches, or when SaveTable is missing and the resulting
        ' exception is swallowed.
        getXmlNodeValue = ""
        Try
            Dim xn As XmlNode = xd.SelectSingleNode("//XmlData/SaveTable")
            If xn.LocalName = "SaveTable" Then
                For Each xn2 As XmlNode In xn.ChildNodes
                    For Each xn3 As XmlNode In xn2.ChildNodes
                        ' Only grandchildren of SaveTable (record-level fields) are searched, the
                        ' name must match exactly including case, and the first match in document
                        ' order wins.
                        If xn3.LocalName = sNode Then
                            Return xn3.InnerText

                        End If
                    Next
                Next
            End If
        Catch ex As Exception

        End Try
    End Function
#End Region
  
End Class
