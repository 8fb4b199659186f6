''' <summary>
''' The left panel's "自定义汇总数据": the saved summaries and searches of TUI_NEW.
''' </summary>
Public Class UI_NEW_DIY
    Inherits System.Windows.Forms.UserControl

    Public mQuery As String = ""
    Public mType As String = ""

    Public Sub get_UI_NEWds()
        Throw New NotImplementedException()
    End Sub

    Public Sub get_UI(ByVal result As Object)
        Throw New NotImplementedException()
    End Sub

End Class
