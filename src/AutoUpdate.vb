Imports System.ComponentModel
''' <summary>
''' Checks the update server for a newer version than G_VersionNow. The server at the address of
''' My.Settings.WebService answers with the newest version number as plain text (e.g. "2.40"),
''' which is kept in G_Version. The answer pops PopupNotifier2, whose options menu holds "更新":
''' a newer version stays up until closed, "no newer version" and a failed check go away by
''' themselves.
''' </summary>
Public Class AutoUpdate
    Inherits System.ComponentModel.Component

    Private m_AsyncWorkerSearch As New System.ComponentModel.BackgroundWorker

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        container.Add(Me)
        AddHandler m_AsyncWorkerSearch.RunWorkerCompleted, AddressOf bwAsyncSearch_RunWorkerCompleted
        AddHandler m_AsyncWorkerSearch.DoWork, AddressOf bwAsyncSearch_DoWork
    End Sub

    ''' <summary>Starts the check in the background; a check still running is left to finish.</summary>
    Public Sub startRunBGSearch()
        Dim address As String = My.Settings.WebService
        ' Mono saves a setting still at its default as an empty value; the default stands for it.
        If address = "" Then address = My.Settings.Properties("WebService").DefaultValue.ToString
        If Not m_AsyncWorkerSearch.IsBusy Then
            m_AsyncWorkerSearch.RunWorkerAsync(address)
        End If
    End Sub

    Private Sub bwAsyncSearch_DoWork(ByVal sender As System.Object, ByVal e As DoWorkEventArgs)
        Using client As New System.Net.WebClient
            client.Encoding = System.Text.Encoding.UTF8
            e.Result = client.DownloadString(CStr(e.Argument)).Trim
        End Using
    End Sub

    Private Sub bwAsyncSearch_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim mNewest As Single
        If e.Error IsNot Nothing Then
            showResult("检查新版本", "无法连接软件服务器，请稍后再试：" & e.Error.Message, False)
        ElseIf Not Single.TryParse(e.Result.ToString, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, mNewest) Then
            showResult("检查新版本", "软件服务器的回答不是版本号：" & e.Result.ToString, False)
        Else
            G_Version = e.Result.ToString
            If mNewest > G_VersionNow Then
                showResult("发现新版本", "iExcel 有新版本 " & G_Version & "，当前版本 " & G_Main.ToolStripStatusLabelV.Text & "。", True)
            Else
                showResult("检查新版本", "当前版本 " & G_Main.ToolStripStatusLabelV.Text & " 已是最新版本。", False)
            End If
        End If
    End Sub

    Private Sub showResult(ByVal title As String, ByVal content As String, ByVal remain As Boolean)
        G_Main.PopupNotifier2.TitleText = title
        G_Main.PopupNotifier2.ContentText = content
        G_Main.PopupNotifier2.bShouldRemainVisible = remain
        G_Main.PopupNotifier2.Popup()
    End Sub

End Class
