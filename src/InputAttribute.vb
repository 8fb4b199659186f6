' Dialog for editing a name/value pair, with the value typed in a syntax-highlighted editor and a
' test panel that runs an XPath expression against a held XmlDocument. Callers construct it, show
' it, then read getName and getValue once it closes. OK commits both fields only when neither is
' empty, while Cancel leaves the stored value as it was.
Imports System.Text
Imports System.Xml
Imports System.Xml.XPath

Public Class InputAttribute
    ''' <summary>
    ''' Every test query in getCommitXPath navigates this one document.
    ''' </summary>
    Private mDoc As XmlDocument = New XmlDocument
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Stays Nothing until OK succeeds, so getValue returns Nothing after Cancel or closing the
    ''' window.
    ''' </summary>
    Private value As String
    Public Sub New(ByVal name As String, ByVal iniValue As String)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.Name = name
        Me.txtName.Text = name
        Me.txtValue.Text = iniValue
        ' With this constructor the name is fixed, so only the value can be edited.
        Me.txtName.Enabled = False
    End Sub


    Public Function getName() As String
        Return Me.Name
    End Function

    Public Function getValue() As String
        Return value
    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Both boxes must be non-empty; for example, a filled name with a blank value shows the
        ' message and keeps the dialog open.
        If Me.txtName.Text <> "" AndAlso txtValue.Text <> "" Then
            Me.Name = Me.txtName.Text
            Me.value = txtValue.Text
            Me.Close()
        Else
            MessageBox.Show("Input the name and the value!")
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub InputAttribute_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Syntax definition files are loaded from the res folder beside the executable, and
        ' FindHighlighter then picks the mode registered as ORACLESQL.
        Dim sqlPath As String = My.Application.Info.DirectoryPath & "\res\"
        Dim syntaxModeProvider As ICSharpCode.TextEditor.Document.FileSyntaxModeProvider
        syntaxModeProvider = New ICSharpCode.TextEditor.Document.FileSyntaxModeProvider(sqlPath)
        Dim HighlightingManager As ICSharpCode.TextEditor.Document.HighlightingManager = ICSharpCode.TextEditor.Document.HighlightingManager.Manager
        HighlightingManager.AddSyntaxModeFileProvider(syntaxModeProvider)

        Me.txtValue.Document.HighlightingStrategy = HighlightingManager.FindHighlighter("ORACLESQL")

        With Me.txtValue
            .Font = New Font("宋体", 9, FontStyle.Regular)
            .ShowEOLMarkers = False
            .ShowInvalidLines = False        '不划出无效行
            .ShowSpaces = False
            .ShowTabs = False
            .ShowVRuler = False
            .ShowHRuler = False     '水平标尺
            .IsIconBarVisible = False
            .ShowLineNumbers = True
            .AutoScroll = True
        End With

        ' Seeds the test box with the current value, so it can be tried with Test without retyping
        ' it.
        Me.txtTestExpression.Text = Me.txtValue.Text

    End Sub

#Region "Get Data 页"

    '处理结果
    Private Function getCommitXPath(ByVal Expression As String) As String
        Dim Navigator As XPathNavigator = mDoc.CreateNavigator()
        Dim sb As New Text.StringBuilder
        Dim nodes As XPathNodeIterator
        Dim current As XPathNavigator
        Try
            ' An invalid expression throws here; the error is shown and whatever was appended
            ' before the failure is still returned.
            nodes = Navigator.Select(Expression)
            While nodes.MoveNext()
                current = nodes.Current
                ' Radio buttons pick the output for each node: inner XML, outer XML, or otherwise
                ' the node's string value, each followed by a newline.
                If Me.optInnerXml.Checked Then
                    sb.Append(current.InnerXml & Environment.NewLine)
                ElseIf Me.optOuterXml.Checked Then
                    sb.Append(current.OuterXml & Environment.NewLine)
                Else
                    sb.Append(current.Value & Environment.NewLine)
                End If
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message, "XPath Error")
        End Try
        Return (sb.ToString)
    End Function

#End Region

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Me.rtbResults.Text = Me.getCommitXPath(Me.txtTestExpression.Text)
    End Sub

End Class
