''' <summary>
''' A combo box whose drop-down is a tree. Picking a node puts the node's text in the box and the
''' node's Tag (its value) at the end of the box's Tag, after a "Value:" mark: "...|Value:|D0002".
''' Readers take the value as the last "|" part of the Tag; a later pick replaces it.
''' </summary>
Public Class ComboBoxTreeView
    Inherits ComboBox

    Private ReadOnly mTreeView As New TreeView
    Private ReadOnly mDropDown As New ToolStripDropDown
    Private ReadOnly mHost As ToolStripControlHost

    Public Sub New()
        mTreeView.BorderStyle = BorderStyle.None
        mTreeView.HideSelection = False
        mHost = New ToolStripControlHost(mTreeView)
        mHost.AutoSize = False
        mHost.ControlAlign = ContentAlignment.TopLeft
        mHost.Margin = Padding.Empty
        mHost.Padding = Padding.Empty
        mDropDown.Padding = Padding.Empty
        mDropDown.Items.Add(mHost)
        AddHandler mTreeView.NodeMouseClick, AddressOf TreeView_NodeMouseClick
        AddHandler mTreeView.KeyDown, AddressOf TreeView_KeyDown
        AddHandler mDropDown.Closed, AddressOf DropDown_Closed
    End Sub

    Public ReadOnly Property TreeView As TreeView
        Get
            Return mTreeView
        End Get
    End Property

    ''' <summary>
    ''' Puts the node's text in the box and its value in the Tag, as a click in the drop-down does.
    ''' </summary>
    Public Sub SelectNode(ByVal node As TreeNode)
        Dim value As String = If(node.Tag Is Nothing, "", node.Tag.ToString)
        Dim tagText As String = If(Tag Is Nothing, "", Tag.ToString)
        If tagText.IndexOf("|Value:") > -1 Then
            Tag = tagText.Substring(0, tagText.LastIndexOf("|"c) + 1) & value
        Else
            Tag = tagText & "|Value:|" & value
        End If
        mTreeView.SelectedNode = node
        Text = node.Text
        OnSelectedIndexChanged(EventArgs.Empty)
    End Sub

    ''' <summary>The tree opens below the box in place of the list.</summary>
    Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
        MyBase.OnDropDown(e)
        BeginInvoke(New MethodInvoker(Sub()
                                          DroppedDown = False
                                          mTreeView.Font = Font
                                          mHost.Size = New Size(Math.Max(Width, DropDownWidth), DropDownHeight)
                                          mDropDown.Show(Me, New Point(0, Height))
                                          mTreeView.Focus()
                                      End Sub))
    End Sub

    Private Sub TreeView_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs)
        ' A click on the plus or minus sign only opens or closes the branch.
        If e.Button <> MouseButtons.Left OrElse e.X < e.Node.Bounds.Left Then Exit Sub
        SelectNode(e.Node)
        mDropDown.Close()
    End Sub

    Private Sub TreeView_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter AndAlso mTreeView.SelectedNode IsNot Nothing Then
            SelectNode(mTreeView.SelectedNode)
            mDropDown.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            mDropDown.Close()
        End If
    End Sub

    Private Sub DropDown_Closed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs)
        OnDropDownClosed(EventArgs.Empty)
    End Sub

End Class
