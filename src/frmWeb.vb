Imports WeifenLuo.WinFormsUI

''' <summary>
''' A web page in a tab or a dialog.
''' </summary>
Public Class frmWeb
    Inherits DockContent

    Friend WithEvents WebBrowser1 As WebBrowser

    Public Sub New(ByVal url As String)
        WebBrowser1 = New WebBrowser()
        WebBrowser1.Dock = DockStyle.Fill
        Controls.Add(WebBrowser1)
        WebBrowser1.Navigate(url)
    End Sub

End Class
