Imports WeifenLuo.WinFormsUI

''' <summary>
''' The data grid window of a collected-data table, a summary's detail or a search.
''' </summary>
Public Class frmMainData
    Inherits DockContent

    Public mSql As String = ""
    Public mTable As String = ""
    Public mType As String = ""
    Public mValue As String = ""
    Friend WithEvents DVData As DataGridView
    Friend WithEvents PictureBox2 As PictureBox

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

    Public Sub TBRefresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException()
    End Sub

    Public Sub getData(ByVal sql As String)
        Throw New NotImplementedException()
    End Sub

    Public Sub showIniData(ByVal result As Object)
        Throw New NotImplementedException()
    End Sub

    Public Sub showData(ByVal result As Object)
        Throw New NotImplementedException()
    End Sub

End Class
