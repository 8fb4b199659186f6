Imports DBBase
Imports System.Xml
Friend Class NodeHandle
    ''' <summary>
    ''' Parses the XML text and returns a tree node for the document element, with its attributes
    ''' copied into a Hashtable and all descendant elements attached under it. Malformed XML makes
    ''' LoadXml throw before any node is built.
    ''' </summary>
    Public Function loadXML(ByVal XmlContent As String) As MyTreeNode
        Dim M_xXml As New XmlDocument
        M_xXml.LoadXml(XmlContent)
        Dim oNode As XmlNode = Nothing
        Dim N As XmlNode
        ' Comments, processing instructions and the XML declaration are skipped because only
        ' Element nodes are kept. A well-formed document has exactly one root element, so oNode
        ' ends up as that element.
        For Each N In M_xXml.ChildNodes
            If N.NodeType = XmlNodeType.Element Then
                oNode = N
            End If
        Next
        If Not (oNode Is Nothing) Then
            Dim At As XmlAttribute
            Dim ht As New Hashtable
            ' Attribute names are unique within a well-formed element, so Add never meets a
            ' duplicate key here.
            For Each At In oNode.Attributes
                ht.Add(At.Name, At.Value)
            Next
            Dim oRoot As New MyTreeNode(oNode.Name, ht)

            ' The root is built here, and addXMlNodeToTreeNode fills in every level below it by
            ' recursion.
            addXMlNodeToTreeNode(oRoot, oNode)
            Return oRoot
        End If
        ' Reached only when the document has no element at the top level.
        Return Nothing
    End Function
    ''' <summary>
    ''' Walks the XML children of xNode in document order and appends a tree node under tNode for
    ''' each element, depth first. A text child is handed to tNode through setValue instead of
    ''' becoming a node.
    ''' </summary>
    Public Sub addXMlNodeToTreeNode(ByVal tNode As MyTreeNode, ByVal xNode As XmlNode)
        Dim N As XmlNode
        Dim At As XmlAttribute

        For Each N In xNode.ChildNodes
            If N.NodeType = XmlNodeType.Element Then
                Dim ht As New Hashtable

                For Each At In N.Attributes
                    ht.Add(At.Name, At.Value)
                Next

                ' 取得YourName属性
                Dim yourName As String = ""
                Dim chk As String = ""
                If Not ht Is Nothing Then
                    Dim htEnum As IDictionaryEnumerator = ht.GetEnumerator()

                    ' Keys are compared in lower case, so "Name" and "NAME" both count as the name
                    ' attribute. The check attribute only needs to exist; even check="" sets the
                    ' marker.
                    While htEnum.MoveNext()
                        If htEnum.Key.ToString.ToLower = "name" Then
                            yourName = htEnum.Value.ToString()
                        ElseIf htEnum.Key.ToString.ToLower = "check" Then
                            chk = "*"
                        End If
                    End While
                End If

                Dim oNodeName As String = ""
                If "" = yourName.Trim() Then
                    oNodeName = ""
                Else
                    oNodeName = " (" & yourName.Replace("：", "").Trim & ")"
                End If
                Dim uNode As New MyTreeNode(N.Name, ht)
                ' SaveTable and DataObjects elements always get image 4. Any other element gets 7
                ' when it carries a check attribute and 6 otherwise.
                Select Case N.Name
                    Case "SaveTable"
                        uNode.ImageIndex = 4
                    Case "DataObjects"
                        uNode.ImageIndex = 4
                    Case Else
                        If chk = "" Then
                            uNode.ImageIndex = 6
                        Else
                            uNode.ImageIndex = 7
                        End If
                End Select

                uNode.ToolTipText = yourName
                tNode.Nodes.Add(uNode)
                ' The recursion depth follows the XML nesting, so a very deep document means
                ' equally deep calls.
                addXMlNodeToTreeNode(uNode, N)
            ElseIf N.NodeType = XmlNodeType.Text Then
                ' CDATA sections have their own node type and are not passed on. Whitespace
                ' between elements is not loaded as Text by default, so only real content reaches
                ' setValue.
                tNode.setValue(N.Value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes myNode and its subtree as indented XML into w and returns everything w holds,
    ''' including any text it had before the call. Each recursive call also returns the whole
    ''' buffer, so only the outermost result is useful.
    ''' </summary>
    Public Function alterTreeToXML(ByVal myNode As MyTreeNode, ByVal w As System.IO.StringWriter) As String
        Dim value As String = myNode.getValue()
        ' One tab per tree level. A root at Level 0 has no indent, and its children get one tab.
        Dim indent As String = New String(Chr(9), myNode.Level)
        Dim sAttr As New System.Text.StringBuilder

        Dim ht As Hashtable = myNode.getAttributes()

        If Not ht Is Nothing Then
            Dim htEnum As IDictionaryEnumerator = ht.GetEnumerator()

            While htEnum.MoveNext()
                ' Each attribute is written with a trailing space, so a node with no attributes
                ' still comes out as "<Item >". Hashtable order decides the attribute order, not
                ' the source order.
                sAttr.Append(htEnum.Key & "=""" + System.Security.SecurityElement.Escape(CStr(htEnum.Value)) & """ ")
            End While
        End If

        If Not value Is Nothing Then
            ' When the node has a value, the open tag, the escaped value and the close tag share a
            ' line. For example, "<Item a="1" >abc</Item>". Without a value, the tags sit on their
            ' own indented lines around the children.
            w.Write("{0}<{1} {2}>{3}", indent, myNode.Text, sAttr.ToString(), System.Security.SecurityElement.Escape(value))
        Else
            w.WriteLine("{0}<{1} {2}>", indent, myNode.Text, sAttr.ToString())
        End If

        ' Children are written between the open and close tags, each at its own indent.
        For Each item As System.Windows.Forms.TreeNode In myNode.Nodes
            Dim cNode As MyTreeNode = TryCast(item, MyTreeNode)

            alterTreeToXML(cNode, w)
        Next

        If Not value Is Nothing Then
            w.WriteLine("</{0}>", myNode.Text)
        Else
            w.WriteLine("{0}</{1}>", indent, myNode.Text)
        End If
        Return w.ToString
    End Function

    ''' <summary>
    ''' Same root selection as loadXML, but the tree is built with addXMlNodeToTreeNodeValue, so
    ''' display text shows the name attribute together with the element's content.
    ''' </summary>
    Public Function loadXMLValue(ByVal XmlContent As String) As MyTreeNode
        Dim M_xXml As New XmlDocument
        M_xXml.LoadXml(XmlContent)
        Dim oNode As XmlNode = Nothing
        Dim N As XmlNode
        For Each N In M_xXml.ChildNodes
            If N.NodeType = XmlNodeType.Element Then
                oNode = N
            End If
        Next
        If Not (oNode Is Nothing) Then
            Dim At As XmlAttribute
            Dim ht As New Hashtable
            For Each At In oNode.Attributes
                ht.Add(At.Name, At.Value)
            Next
            Dim oRoot As New MyTreeNode(oNode.Name, ht)

            addXMlNodeToTreeNodeValue(oRoot, oNode)
            Return oRoot
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Same walk as addXMlNodeToTreeNode, except for how each node's tooltip and display text are
    ''' set.
    ''' </summary>
    Public Sub addXMlNodeToTreeNodeValue(ByVal tNode As MyTreeNode, ByVal xNode As XmlNode)
        Dim N As XmlNode
        Dim At As XmlAttribute
        For Each N In xNode.ChildNodes
            If N.NodeType = XmlNodeType.Element Then
                Dim ht As New Hashtable

                For Each At In N.Attributes
                    ht.Add(At.Name, At.Value)
                Next

                ' 取得YourName属性
                Dim yourName As String = ""
                Dim chk As String = ""
                If Not ht Is Nothing Then
                    Dim htEnum As IDictionaryEnumerator = ht.GetEnumerator()

                    While htEnum.MoveNext()
                        If htEnum.Key.ToString.ToLower = "name" Then
                            yourName = htEnum.Value.ToString()
                        ElseIf htEnum.Key.ToString.ToLower = "check" Then
                            chk = "*"
                        End If
                    End While
                End If

                Dim oNodeName As String = ""
                If "" = yourName.Trim() Then
                    oNodeName = ""
                Else
                    oNodeName = " (" & yourName.Replace("：", "").Trim & ")"
                End If
                Dim uNode As New MyTreeNode(N.Name, ht)
                Select Case N.Name
                    Case "SaveTable"
                        uNode.ImageIndex = 4
                    Case "DataObjects"
                        uNode.ImageIndex = 4
                    Case Else
                        If chk = "" Then
                            uNode.ImageIndex = 6
                        Else
                            uNode.ImageIndex = 7
                        End If
                End Select
                ' Text is read here, before the rename below, so the tooltip keeps the node's
                ' original text.
                uNode.ToolTipText = uNode.Text
                If yourName <> "" Then
                    ' InnerText joins the text of all descendants. For example, <F
                    ' name="Qty:">12</F> displays as "Qty:12", and a name with no content shows
                    ' just the name.
                    yourName += N.InnerText
                    uNode.Text = yourName
                End If
                tNode.Nodes.Add(uNode)
                addXMlNodeToTreeNodeValue(uNode, N)
            ElseIf N.NodeType = XmlNodeType.Text Then
                tNode.setValue(N.Value)
            End If
        Next
    End Sub
End Class
Friend Class NodeHandleNew
    ''' <summary>
    ''' Same root selection as NodeHandle.loadXML. The template ID, role ID and DataSet are passed
    ''' down so that each element can be matched against table 0 and marked.
    ''' </summary>
    Public Function loadXML(ByVal XmlContent As String, ByVal TemplateID As String, ByVal RoleID As String, ByVal ds As DataSet) As MyTreeNode
        Dim M_xXml As New XmlDocument
        M_xXml.LoadXml(XmlContent)
        Dim oNode As XmlNode = Nothing
        Dim N As XmlNode
        For Each N In M_xXml.ChildNodes
            If N.NodeType = XmlNodeType.Element Then
                oNode = N
            End If
        Next
        If Not (oNode Is Nothing) Then
            Dim At As XmlAttribute
            Dim ht As New Hashtable
            For Each At In oNode.Attributes
                ht.Add(At.Name, At.Value)
            Next
            Dim oRoot As New MyTreeNode(oNode.Name, ht)

            addXMlNodeToTreeNode(oRoot, oNode, TemplateID, RoleID, ds)
            Return oRoot
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Builds each child node with a combined label and keeps the raw element name in Tag, so
    ''' writing the tree back can still use the real element name.
    ''' </summary>
    Public Sub addXMlNodeToTreeNode(ByVal tNode As MyTreeNode, ByVal xNode As XmlNode, ByVal TemplateID As String, ByVal RoleID As String, ByVal ds As DataSet)
        Dim N As XmlNode
        Dim At As XmlAttribute

        For Each N In xNode.ChildNodes
            If N.NodeType = XmlNodeType.Element Then
                Dim ht As New Hashtable

                For Each At In N.Attributes
                    ht.Add(At.Name, At.Value)
                Next

                ' 取得YourName属性
                Dim yourName As String = ""
                Dim chk As String = ""
                If Not ht Is Nothing Then
                    Dim htEnum As IDictionaryEnumerator = ht.GetEnumerator()

                    While htEnum.MoveNext()
                        If htEnum.Key.ToString.ToLower = "name" Then
                            yourName = htEnum.Value.ToString()
                        ElseIf htEnum.Key.ToString.ToLower = "check" Then
                            chk = "*"
                        End If
                    End While
                End If

                Dim oNodeName As String = ""
                If "" = yourName.Trim() Then
                    oNodeName = ""
                Else
                    ' Full-width colons are removed and the result is trimmed. For example,
                    ' name="Amount：" gives " (Amount)", and a blank or whitespace-only name gives
                    ' "".
                    oNodeName = " (" & yourName.Replace("：", "").Trim & ")"
                End If
                Dim comName As String = ""
                If oNodeName = "" Then
                    comName = N.Name
                Else
                    ' Example: element Field with name="Amount：" is labelled "Field| (Amount)".
                    ' Without a name, the label is just "Field".
                    comName = N.Name & "|" & oNodeName
                End If
                Dim uNode As New MyTreeNode(comName, ht)
                Select Case N.Name
                    Case "SaveTable"
                        uNode.ImageIndex = 4
                    Case "DataObjects"
                        uNode.ImageIndex = 4
                    Case Else
                        If chk = "" Then
                            uNode.ImageIndex = 6
                        Else
                            uNode.ImageIndex = 7
                        End If
                End Select

                uNode.ToolTipText = yourName
                tNode.Nodes.Add(uNode)
                ' Tag keeps the bare element name because Text may now hold the combined label.
                uNode.Tag = N.Name
                ' Single quotes in the two IDs are doubled, so "O'Neil" becomes 'O''Neil' and
                ' stays inside the filter literal. Any row in table 0 that matches the template,
                ' role and this element name checks the node and colours it red.
                If ds.Tables(0).Select("ROLEF_TEMPLATE='" + Replace(TemplateID, "'", "''") + "' and ROLEF_ROLE='" + Replace(RoleID, "'", "''") + "' and ROLEF_FIELD='" + N.Name + "'").Length > 0 Then
                    uNode.Checked = True
                    uNode.ForeColor = Color.Red
                End If
                addXMlNodeToTreeNode(uNode, N, TemplateID, RoleID, ds)

            ElseIf N.NodeType = XmlNodeType.Text Then
                tNode.setValue(N.Value)
            End If
        Next
    End Sub

    Public Function alterTreeToXML(ByVal myNode As MyTreeNode, ByVal w As System.IO.StringWriter) As String
        Dim value As String = myNode.getValue()
        ' Tag is preferred when it holds a string, so nodes labelled like "Field| (Amount)" still
        ' write <Field>. Nodes without a string Tag fall back to Text.
        Dim tagName As String = If(TypeOf myNode.Tag Is String, CStr(myNode.Tag), myNode.Text)
        Dim indent As String = New String(Chr(9), myNode.Level)
        Dim sAttr As New System.Text.StringBuilder

        Dim ht As Hashtable = myNode.getAttributes()

        If Not ht Is Nothing Then
            Dim htEnum As IDictionaryEnumerator = ht.GetEnumerator()

            While htEnum.MoveNext()
                sAttr.Append(htEnum.Key & "=""" + System.Security.SecurityElement.Escape(CStr(htEnum.Value)) & """ ")
            End While
        End If

        If Not value Is Nothing Then
            w.Write("{0}<{1} {2}>{3}", indent, tagName, sAttr.ToString(), System.Security.SecurityElement.Escape(value))
        Else
            w.WriteLine("{0}<{1} {2}>", indent, tagName, sAttr.ToString())
        End If

        For Each item As System.Windows.Forms.TreeNode In myNode.Nodes
            Dim cNode As MyTreeNode = TryCast(item, MyTreeNode)

            alterTreeToXML(cNode, w)
        Next

        If Not value Is Nothing Then
            w.WriteLine("</{0}>", tagName)
        Else
            w.WriteLine("{0}</{1}>", indent, tagName)
        End If
        Return w.ToString
    End Function

    ''' <summary>
    ''' Mirrors NodeHandle.loadXMLValue. Tag is not set on these nodes, so alterTreeToXML falls back
    ''' to Text for them.
    ''' </summary>
    Public Function loadXMLValue(ByVal XmlContent As String) As MyTreeNode
        Dim M_xXml As New XmlDocument
        M_xXml.LoadXml(XmlContent)
        Dim oNode As XmlNode = Nothing
        Dim N As XmlNode
        For Each N In M_xXml.ChildNodes
            If N.NodeType = XmlNodeType.Element Then
                oNode = N
            End If
        Next
        If Not (oNode Is Nothing) Then
            Dim At As XmlAttribute
            Dim ht As New Hashtable
            For Each At In oNode.Attributes
                ht.Add(At.Name, At.Value)
            Next
            Dim oRoot As New MyTreeNode(oNode.Name, ht)

            addXMlNodeToTreeNodeValue(oRoot, oNode)
            Return oRoot
        End If
        Return Nothing
    End Function
    Public Sub addXMlNodeToTreeNodeValue(ByVal tNode As MyTreeNode, ByVal xNode As XmlNode)
        Dim N As XmlNode
        Dim At As XmlAttribute

        For Each N In xNode.ChildNodes
            If N.NodeType = XmlNodeType.Element Then
                Dim ht As New Hashtable

                For Each At In N.Attributes
                    ht.Add(At.Name, At.Value)
                Next

                ' 取得YourName属性
                Dim yourName As String = ""
                Dim chk As String = ""
                If Not ht Is Nothing Then
                    Dim htEnum As IDictionaryEnumerator = ht.GetEnumerator()

                    While htEnum.MoveNext()
                        If htEnum.Key.ToString.ToLower = "name" Then
                            yourName = htEnum.Value.ToString()
                        ElseIf htEnum.Key.ToString.ToLower = "check" Then
                            chk = "*"
                        End If
                    End While
                End If

                Dim oNodeName As String = ""
                If "" = yourName.Trim() Then
                    oNodeName = ""
                Else
                    oNodeName = " (" & yourName.Replace("：", "").Trim & ")"
                End If
                Dim uNode As New MyTreeNode(N.Name, ht)
                Select Case N.Name
                    Case "SaveTable"
                        uNode.ImageIndex = 4
                    Case "DataObjects"
                        uNode.ImageIndex = 4
                    Case Else
                        If chk = "" Then
                            uNode.ImageIndex = 6
                        Else
                            uNode.ImageIndex = 7
                        End If
                End Select

                ' Text is captured before the rename below, so the tooltip keeps the node's
                ' original text.
                uNode.ToolTipText = uNode.Text

                If yourName <> "" Then
                    ' The display text becomes the name attribute followed by all descendant text.
                    ' For example, name="Qty:" with content 12 gives "Qty:12".
                    yourName += N.InnerText
                    uNode.Text = yourName
                End If


                tNode.Nodes.Add(uNode)
                addXMlNodeToTreeNodeValue(uNode, N)
            ElseIf N.NodeType = XmlNodeType.Text Then
                tNode.setValue(N.Value)
            End If
        Next
    End Sub
End Class
