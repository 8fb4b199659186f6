' Builds the extra filter of a query from the search controls placed in TableLayoutPanel3 of the
' form. getQuerySql walks those controls and reads a pipe-separated Tag on each to learn the
' column, the value kind, the comparison operator and the control kind. It then appends one " and
' ..." condition for each control that holds a value. Text values pass through QuoteSqlText before
' they are placed inside single quotes. Plain comparisons on Number columns go through
' FormatSqlNumber, which emits a bare invariant-culture number or falls back to a quoted string.
Imports DBBase
Imports iExcel.DBHelper
Imports WeifenLuo.WinFormsUI
Imports DBBase.SqlHelper

Partial Public Class frmMainBasicData
    Inherits DockContent

    ''' <summary>
    ''' Returns the conditions as one string, empty when no control contributes. For example, a
    ''' TextBox tagged name|Text|like|TextBox and holding O'Neil yields " and (name like
    ''' '%O''Neil%') ". Every fragment starts with and, so the string can only follow a WHERE clause
    ''' that already has a condition.
    ''' </summary>
    Private Function getQuerySql() As String
        Dim str_sql = ""
        ' If any step throws, for example for a control whose Tag is Nothing or a ComboBox whose
        ' SelectedValue is Nothing, the Catch ends the loop and the conditions gathered before
        ' that control are returned.
        Try
            ' Conditions are appended in the order of the panel's Controls collection; since all
            ' are joined by and, that order does not change which rows match.
            For Each ctrl As Control In TableLayoutPanel3.Controls

                ' The split gives the column at index 0, the value kind at 1 (Text, Number, Date,
                ' Other), the operator at 2 and the control kind at 3; the column and operator
                ' text are inserted verbatim into the SQL.
                Dim ctrlType() As String = ctrl.Tag.ToString.Split("|")
                ' Controls with three or fewer tag parts add nothing.
                If ctrlType.Length > 3 Then
                    ' A control kind not named below falls through without adding a condition.
                    Select Case ctrlType(3)
                        Case "TextBox"
                            ' A blank or whitespace-only box means no filter on that column.
                            If ctrl.Text.Trim <> "" Then
                                ' Trimmed text with each single quote doubled so it can sit inside
                                ' a quoted literal; O'Neil becomes O''Neil.
                                Dim textValue As String = QuoteSqlText(ctrl.Text.Trim)
                                ' A value kind not matched below adds nothing. Within each kind,
                                ' like and not like wrap the value in % wildcards, in and not in
                                ' wrap it in parentheses as one quoted item, and any other
                                ' operator compares against the value directly.
                                Select Case ctrlType(1)
                                    Case "Text"
                                        Select Case ctrlType(2)
                                            Case "like"
                                                str_sql &= " and (" & ctrlType(0) & " " & ctrlType(2) & " '%" & textValue & "%') "
                                            Case "not like"
                                                ' A plain NOT LIKE yields unknown for NULL columns
                                                ' and drops those rows; the added "or column is
                                                ' null" keeps rows with no value. Only this TextBox
                                                ' Text branch does so, and only this branch puts its
                                                ' like conditions in parentheses.
                                                str_sql &= " and (" & ctrlType(0) & " " & ctrlType(2) & " '%" & textValue & "%' or " & ctrlType(0) & " is null ) "
                                            Case "in", "not in"
                                                ' The whole text becomes a single list item: typing
                                                ' A,B gives in ('A,B'), not two items; only the
                                                ' SupperCombBox branch splits on commas.
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & textValue & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & textValue & "' "
                                        End Select
                                    Case "Number"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & textValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & textValue & "') "
                                            Case Else
                                                ' For =, >, < and similar operators the number is
                                                ' emitted with no quotes and no space before it, so
                                                ' tag qty|Number|>=|TextBox with text 10 gives " and
                                                ' qty >=10". FormatSqlNumber receives the raw
                                                ' trimmed text and quotes it itself when it does not
                                                ' parse.
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & FormatSqlNumber(ctrl.Text.Trim)
                                        End Select
                                    Case "Date"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & textValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & textValue & "') "
                                            Case Else
                                                ' Dates typed in a TextBox are compared as quoted
                                                ' strings exactly as entered, so the comparison
                                                ' rules of the database apply.
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & textValue & "' "
                                        End Select
                                    Case "Other"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & textValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & textValue & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & textValue & "' "
                                        End Select
                                End Select
                            End If
                        ' The tag's control kind must read CombBox exactly as spelled here; the
                        ' cast below throws for a control that is not a ComboBox, which the Catch
                        ' absorbs.
                        Case "CombBox"
                            Dim cbx As ComboBox = ctrl
                            ' Emptiness is judged on the displayed text, but the value written is
                            ' SelectedValue, so the condition uses the bound value rather than the
                            ' caption.
                            If ctrl.Text.Trim <> "" Then
                                Dim comboValue As String = QuoteSqlText(cbx.SelectedValue.ToString)

                                Select Case ctrlType(1)
                                    Case "Text"

                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & comboValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & comboValue & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & comboValue & "' "
                                        End Select
                                    Case "Number"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & comboValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & comboValue & "') "
                                            Case Else
                                                ' The SelectedValue text is passed unquoted to
                                                ' FormatSqlNumber, which adds its own quoting when
                                                ' needed.
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & FormatSqlNumber(cbx.SelectedValue.ToString)
                                        End Select
                                    Case "Date"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & comboValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & comboValue & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & comboValue & "' "
                                        End Select

                                    Case "Other"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & comboValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & comboValue & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & comboValue & "' "
                                        End Select
                                End Select
                            End If
                        ' The tag's control kind must read SupperCombBox as spelled; its text may
                        ' hold several comma-separated picks.
                        Case "SupperCombBox"
                            Dim cbx As PowerComboBox = ctrl
                            If cbx.Text.Trim <> "" Then
                                ' Spaces are removed and each comma becomes ',' so a multi-pick
                                ' turns into several quoted list items: text A, B gives A','B, and
                                ' with in the fragment reads " and col in ('A','B') ". Spaces
                                ' inside single values are removed too, and like or = receive the
                                ' same joined string as one pattern.
                                Dim pickedValue As String = Replace(Replace(QuoteSqlText(cbx.Text), " ", ""), ",", "','")
                                Select Case ctrlType(1)
                                    Case "Text"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & pickedValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & pickedValue & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & pickedValue & "' "
                                        End Select
                                    Case "Number"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & pickedValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & pickedValue & "') "
                                            Case Else
                                                ' Here spaces are stripped but commas are kept, so a
                                                ' multi-value pick such as 1,2 does not parse under
                                                ' NumberStyles.Float and is emitted as the quoted
                                                ' string '1,2'.
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & FormatSqlNumber(Replace(cbx.Text, " ", ""))
                                        End Select
                                    Case "Date"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & pickedValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & pickedValue & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & pickedValue & "' "
                                        End Select
                                    Case "Other"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & pickedValue & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & pickedValue & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & pickedValue & "' "
                                        End Select
                                End Select
                            End If

                        Case "ComboTree"
                            Dim cbx As ComboBoxTreeView = ctrl
                            ' Same split as ctrlType; only its last element is read.
                            Dim ctrlVlueType() As String = ctrl.Tag.ToString.Split("|")
                            ' The value comes from the tag, not from the control's Text, and a
                            ' condition is built only when the tag text contains Value: anywhere.
                            If InStr(ctrl.Tag.ToString, "Value:") > 0 Then
                                ' The last pipe-separated segment of the tag is taken whole as the
                                ' value, with no prefix removed here.
                                Dim ValueStr As String = ctrlVlueType(ctrlVlueType.Length - 1)
                                ' A blank last segment adds no condition.
                                If ValueStr.Trim <> "" Then
                                    Dim treeValue As String = QuoteSqlText(ValueStr)

                                    Select Case ctrlType(1)
                                        Case "Text"
                                            Select Case ctrlType(2)
                                                Case "like", "not like"
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & treeValue & "%' "
                                                Case "in", "not in"
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & treeValue & "') "
                                                Case Else
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & treeValue & "' "
                                            End Select
                                        Case "Number"
                                            Select Case ctrlType(2)
                                                Case "like", "not like"
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & treeValue & "%' "
                                                Case "in", "not in"
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & treeValue & "') "
                                                Case Else
                                                    ' The untouched tag segment is passed, so
                                                    ' FormatSqlNumber does its own quoting on fallback.
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & FormatSqlNumber(ValueStr)
                                            End Select
                                        Case "Date"
                                            Select Case ctrlType(2)
                                                Case "like", "not like"
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & treeValue & "%' "
                                                Case "in", "not in"
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & treeValue & "') "
                                                Case Else
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & treeValue & "' "
                                            End Select
                                        Case "Other"
                                            Select Case ctrlType(2)
                                                Case "like", "not like"
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & treeValue & "%' "
                                                Case "in", "not in"
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & treeValue & "') "
                                                Case Else
                                                    str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & treeValue & "' "
                                            End Select
                                    End Select
                                End If

                            End If

                        ' The tag's control kind DateTime maps to a DateTimePicker; the cast
                        ' throws for any other control.
                        Case "DateTime"
                            Dim dtp As DateTimePicker = ctrl
                            ' Only a checked picker filters. Its date is written as a yyyy-MM-dd
                            ' string with the time of day dropped, for every value kind.
                            If dtp.Checked Then
                                Select Case ctrlType(1)
                                    Case "Text"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                ' Because the time part is dropped, like matches
                                                ' stored text that contains that yyyy-MM-dd string
                                                ' anywhere.
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & Format(dtp.Value, "yyyy-MM-dd") & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & Format(dtp.Value, "yyyy-MM-dd") & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & Format(dtp.Value, "yyyy-MM-dd") & "' "
                                        End Select
                                    Case "Number"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & Format(dtp.Value, "yyyy-MM-dd") & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & Format(dtp.Value, "yyyy-MM-dd") & "') "
                                            Case Else
                                                ' Unlike the other control kinds, a Number column
                                                ' with a plain operator is still compared against a
                                                ' quoted date string here and does not go through
                                                ' FormatSqlNumber.
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & Format(dtp.Value, "yyyy-MM-dd") & "' "
                                        End Select
                                    Case "Date"
                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & Format(dtp.Value, "yyyy-MM-dd") & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & Format(dtp.Value, "yyyy-MM-dd") & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & Format(dtp.Value, "yyyy-MM-dd") & "' "
                                        End Select
                                    Case "Other"

                                        Select Case ctrlType(2)
                                            Case "like", "not like"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & Format(dtp.Value, "yyyy-MM-dd") & "%' "
                                            Case "in", "not in"
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & Format(dtp.Value, "yyyy-MM-dd") & "') "
                                            Case Else
                                                str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & Format(dtp.Value, "yyyy-MM-dd") & "' "
                                        End Select
                                End Select
                            End If
                        Case "CheckBox"
                            Dim checkbox As CheckBox = ctrl
                            Dim checkValue = ""
                            ' A check box always adds a condition: checked maps to Y and unchecked
                            ' to N, so a tagged check box never leaves its column unfiltered.
                            If checkbox.Checked Then checkValue = "Y" Else checkValue = "N"
                            ' Y and N are fixed literals, so no quote doubling is applied, and
                            ' every value kind, Number included, compares them as quoted text.
                            Select Case ctrlType(1)
                                Case "Text"
                                    Select Case ctrlType(2)
                                        Case "like", "not like"
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & checkValue & "%' "
                                        Case "in", "not in"
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & checkValue & "') "
                                        Case Else
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & checkValue & "' "
                                    End Select
                                Case "Number"
                                    Select Case ctrlType(2)
                                        Case "like", "not like"
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & checkValue & "%' "
                                        Case "in", "not in"
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & checkValue & "') "
                                        Case Else
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & checkValue & "' "
                                    End Select
                                Case "Date"
                                    Select Case ctrlType(2)
                                        Case "like", "not like"
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & checkValue & "%' "
                                        Case "in", "not in"
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & checkValue & "') "
                                        Case Else
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & checkValue & "' "
                                    End Select
                                Case "Other"
                                    Select Case ctrlType(2)
                                        Case "like", "not like"
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '%" & checkValue & "%' "
                                        Case "in", "not in"
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " ('" & checkValue & "') "
                                        Case Else
                                            str_sql &= " and " & ctrlType(0) & " " & ctrlType(2) & " '" & checkValue & "' "
                                    End Select
                            End Select
                    End Select
                End If
            Next
        Catch ex As Exception

        End Try

        ' An empty string results when no control added a condition or when the first control
        ' processed throws.
        Return str_sql
    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit between single quotes in SQL text. It leaves
    ''' % and _ as they are, and those keep their wildcard meaning inside like patterns. A Nothing
    ''' argument throws, and getQuerySql's Catch absorbs that.
    ''' </summary>
    Private Shared Function QuoteSqlText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Turns user text into a numeric literal for plain comparisons. Parsing uses the invariant
    ''' culture with NumberStyles.Float, which allows a sign, a decimal point, an exponent and
    ''' surrounding whitespace, but no thousands separators or currency symbols.
    ''' </summary>
    Private Shared Function FormatSqlNumber(ByVal value As String) As String
        Dim number As Decimal
        If Decimal.TryParse(value, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, number) Then
            ' The decimal is written back in invariant form with no quotes, so 1e3 becomes 1000
            ' and 12.50 stays 12.50 because Decimal keeps its scale.
            Return number.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        ' Text that does not parse, such as 1,5 or abc, is quoted as a string literal instead,
        ' giving '1,5', and the database decides how that compares.
        Return "'" & QuoteSqlText(value) & "'"
    End Function
End Class
