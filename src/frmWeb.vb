''' <summary>
''' A web page in a tab or a dialog: the address above the browser control that shows it.
''' </summary>
Public Class frmWeb

    Public Sub New(ByVal url As String)
        InitializeComponent()
        TextBoxUrl.Text = url
        ' The tab menus' "close others" (CloseOtherForm) passes over windows without a Tag.
        Me.Tag = url
        WebBrowser1.Navigate(url)
    End Sub

End Class
