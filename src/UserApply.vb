''' <summary>
''' The left panel's "my applications": the TUI entries, each with the DS_ID of its count query.
''' </summary>
Public Class UserApply
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ListView1 As ListView

    Public Sub New()
        ListView1 = New ListView()
        ListView1.Dock = DockStyle.Fill
        ListView1.View = View.List
        ListView1.MultiSelect = False
        ListView1.BorderStyle = BorderStyle.None
        Controls.Add(ListView1)
    End Sub

    ''' <summary>
    ''' Lists the entries of "get_UI" (TUI rows). Each item's Tag is "UI_MID|UI_SID"; UI_SID is the
    ''' DS_ID of the entry's count query.
    ''' </summary>
    Public Sub getApplyUI(ByVal result As Object)
        Dim ds As DataSet = result
        ListView1.Items.Clear()
        For Each dr As DataRow In ds.Tables(0).Select("UI_APPLY='Y'", "UI_SEQ_NO")
            Dim item As ListViewItem = ListView1.Items.Add(dr("UI_NAME").ToString)
            item.Tag = dr("UI_MID").ToString & "|" & dr("UI_SID").ToString
        Next
    End Sub

End Class
