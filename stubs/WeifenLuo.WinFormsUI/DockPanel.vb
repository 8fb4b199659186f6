' Stand-in for WeifenLuo.WinFormsUI.DockPanel (DockPanel Suite 1.x), written for Mono's WinForms.
' Documents are MDI children of the form the DockPanel sits on: the form's MdiClient is laid over the
' DockPanel's document area, each document fills it without a border, and a tab strip above it
' switches between them. Auto-hide contents get a narrow strip at the right edge; a click on a
' content's caption there opens it beside the strip, another click hides it.

Public Class DockPanel
    Inherits Panel

    ''' <summary>
    ''' Every shown content sits in m_Contents and in one of m_Docs or m_AutoHide. Both strips paint
    ''' and hit-test from those lists in order, so a tab's index is its content's index. AddContent
    ''' puts contents in, and Content_Gone, run on FormClosed or Disposed, takes them out. Documents
    ''' need the MdiClient that AttachToForm takes from the form on the first document;
    ''' PlaceMdiClient then keeps it over m_DocArea whenever the panel or that area moves or
    ''' resizes. m_ActiveDoc follows both tab clicks and the form's MdiChildActivate.
    ''' </summary>
    Private ReadOnly m_Contents As New DockContentCollection()
    Private ReadOnly m_Docs As New List(Of DockContent)()
    Private ReadOnly m_AutoHide As New List(Of DockContent)()
    Private m_ActiveDoc As DockContent
    Private m_ActiveAutoHide As DockContent
    Private m_ShowDocumentIcon As Boolean = True
    Private m_Form As Form
    Private m_Mdi As MdiClient

    Private ReadOnly m_DocArea As New Panel()
    Private ReadOnly m_Tabs As TabStrip
    Private ReadOnly m_Slide As New Panel()
    Private ReadOnly m_AutoStrip As AutoHideStrip

    Public Sub New()
        m_Tabs = New TabStrip(Me)
        m_AutoStrip = New AutoHideStrip(Me)
        m_DocArea.Dock = DockStyle.Fill
        m_Tabs.Dock = DockStyle.Top
        m_Tabs.Visible = False
        m_Slide.Dock = DockStyle.Right
        m_Slide.BorderStyle = BorderStyle.FixedSingle
        m_Slide.Visible = False
        m_AutoStrip.Dock = DockStyle.Right
        m_AutoStrip.Visible = False
        ' Added last is laid out first: the auto-hide strip takes the right edge, then the open
        ' auto-hide window, then the tabs take the top and the documents the rest.
        Controls.Add(m_DocArea)
        Controls.Add(m_Tabs)
        Controls.Add(m_Slide)
        Controls.Add(m_AutoStrip)
        AddHandler m_DocArea.Resize, AddressOf PlaceMdiClient
        AddHandler m_DocArea.LocationChanged, AddressOf PlaceMdiClient
    End Sub

    ''' <summary>All contents shown in this panel; a closed content leaves it.</summary>
    Public ReadOnly Property Contents() As DockContentCollection
        Get
            Return m_Contents
        End Get
    End Property

    ''' <summary>Whether document tabs show the form's icon before the caption.</summary>
    Public Property ShowDocumentIcon() As Boolean
        Get
            Return m_ShowDocumentIcon
        End Get
        Set(ByVal value As Boolean)
            m_ShowDocumentIcon = value
            m_Tabs.Invalidate()
        End Set
    End Property

    ''' <summary>The auto-hide content that is open beside the right strip; Nothing hides it.</summary>
    Public Property ActiveAutoHideContent() As DockContent
        Get
            Return m_ActiveAutoHide
        End Get
        Set(ByVal value As DockContent)
            If value IsNot Nothing AndAlso Not m_AutoHide.Contains(value) Then
                Throw New ArgumentException("The content is not an auto-hide content of this DockPanel.")
            End If
            If m_ActiveAutoHide IsNot Nothing AndAlso m_ActiveAutoHide IsNot value Then m_ActiveAutoHide.Visible = False
            m_ActiveAutoHide = value
            If value Is Nothing Then
                m_Slide.Visible = False
            Else
                m_Slide.Width = Math.Max(120, Math.Min(value.HostWidth, Width \ 2))
                m_Slide.Visible = True
                value.Visible = True
                value.BringToFront()
            End If
            m_AutoStrip.Invalidate()
        End Set
    End Property

    Friend Sub AddContent(ByVal content As DockContent, ByVal state As DockState)
        ' A content already in the panel is only brought forward where it already is, whatever
        ' state is passed; DockPanel Suite instead moves it to the state passed.
        If m_Contents.Contains(content) Then
            If m_Docs.Contains(content) Then ActivateDocument(content) Else ActiveAutoHideContent = content
            Return
        End If
        Select Case state
            Case DockState.Document
                AttachToForm()
                content.FormBorderStyle = FormBorderStyle.None
                content.WindowState = FormWindowState.Normal
                content.MdiParent = m_Form
                m_Docs.Add(content)
            Case DockState.DockRightAutoHide
                content.HostWidth = content.Width
                content.TopLevel = False
                content.FormBorderStyle = FormBorderStyle.None
                content.Dock = DockStyle.Fill
                content.Visible = False
                m_Slide.Controls.Add(content)
                m_AutoHide.Add(content)
            ' Only Document and DockRightAutoHide are handled. DockPanel Suite also docks at the
            ' other edges, auto-hides there and floats, and for those states this stub throws.
            Case Else
                Throw New NotImplementedException("DockState " & state.ToString() & " is not supported.")
        End Select
        m_Contents.Add(content)
        AddHandler content.FormClosed, AddressOf Content_Gone
        AddHandler content.Disposed, AddressOf Content_Gone
        content.SetDockState(Me, state)
        RefreshTabs()
        If state = DockState.Document Then
            content.Show()
            ' Set after Show: Mono places a new MDI child at its own cascade position.
            content.Bounds = m_Mdi.ClientRectangle
            ActivateDocument(content)
        End If
    End Sub

    Friend Sub RefreshTabs()
        m_Tabs.Visible = m_Docs.Count > 0
        m_AutoStrip.Visible = m_AutoHide.Count > 0
        m_Tabs.Invalidate()
        m_AutoStrip.Invalidate()
    End Sub

    Private Sub ActivateDocument(ByVal content As DockContent)
        m_ActiveDoc = content
        content.BringToFront()
        content.Activate()
        m_Tabs.Invalidate()
    End Sub

    ' A closed or disposed content leaves the panel; the last document tab becomes the active one.
    Private Sub Content_Gone(ByVal sender As Object, ByVal e As EventArgs)
        Dim content As DockContent = CType(sender, DockContent)
        If Not m_Contents.Contains(content) Then Return
        RemoveHandler content.FormClosed, AddressOf Content_Gone
        RemoveHandler content.Disposed, AddressOf Content_Gone
        m_Contents.Remove(content)
        m_Docs.Remove(content)
        If m_AutoHide.Remove(content) Then
            If m_ActiveAutoHide Is content Then
                m_ActiveAutoHide = Nothing
                m_Slide.Visible = False
            End If
            m_Slide.Controls.Remove(content)
        End If
        content.SetDockState(Nothing, DockState.Unknown)
        If m_ActiveDoc Is content Then
            m_ActiveDoc = Nothing
            If m_Docs.Count > 0 Then ActivateDocument(m_Docs(m_Docs.Count - 1))
        End If
        RefreshTabs()
    End Sub

    ' The form's MdiClient is taken out of the form's docking and laid over the document area.
    Private Sub AttachToForm()
        If m_Mdi IsNot Nothing Then Return
        m_Form = FindForm()
        If m_Form Is Nothing Then Throw New InvalidOperationException("The DockPanel is not on a form.")
        m_Form.IsMdiContainer = True
        For Each ctl As Control In m_Form.Controls
            If TypeOf ctl Is MdiClient Then m_Mdi = CType(ctl, MdiClient)
        Next
        m_Mdi.Dock = DockStyle.None
        m_Mdi.BackColor = BackColor
        AddHandler m_Mdi.Resize, AddressOf MdiClient_Resize
        AddHandler m_Form.MdiChildActivate, AddressOf Form_MdiChildActivate
        PlaceMdiClient(Nothing, EventArgs.Empty)
    End Sub

    Private Sub PlaceMdiClient(ByVal sender As Object, ByVal e As EventArgs)
        If m_Mdi Is Nothing Then Return
        Dim p As Point = m_DocArea.Location
        Dim top As Control = Me
        Dim c As Control = Me
        While c IsNot Nothing AndAlso c IsNot m_Form
            p.Offset(c.Location)
            top = c
            c = c.Parent
        End While
        If c Is Nothing Then Return
        m_Mdi.Bounds = New Rectangle(p, m_DocArea.Size)
        If m_Form.Controls.GetChildIndex(m_Mdi) > m_Form.Controls.GetChildIndex(top) Then m_Mdi.BringToFront()
    End Sub

    Protected Overrides Sub OnLocationChanged(ByVal e As EventArgs)
        MyBase.OnLocationChanged(e)
        PlaceMdiClient(Me, e)
    End Sub

    Private Sub MdiClient_Resize(ByVal sender As Object, ByVal e As EventArgs)
        For Each d As DockContent In m_Docs
            d.Bounds = m_Mdi.ClientRectangle
        Next
    End Sub

    ' Activate() on a document (a tab click, or the program's own calls) selects its tab.
    Private Sub Form_MdiChildActivate(ByVal sender As Object, ByVal e As EventArgs)
        Dim c As DockContent = TryCast(m_Form.ActiveMdiChild, DockContent)
        If c IsNot Nothing AndAlso c IsNot m_ActiveDoc AndAlso m_Docs.Contains(c) Then
            m_ActiveDoc = c
            c.BringToFront()
            m_Tabs.Invalidate()
        End If
    End Sub

    ' The document tabs above the document area.
    Private Class TabStrip
        Inherits Control

        Private ReadOnly m_Owner As DockPanel

        Public Sub New(ByVal owner As DockPanel)
            m_Owner = owner
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            Height = Font.Height + 10
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            Height = Font.Height + 10
        End Sub

        Private Function TabBounds() As List(Of Rectangle)
            Dim list As New List(Of Rectangle)()
            Dim x As Integer = 2
            For Each c As DockContent In m_Owner.m_Docs
                Dim w As Integer = TextRenderer.MeasureText(c.TabText, Font).Width + 14
                If m_Owner.m_ShowDocumentIcon Then w += 18
                list.Add(New Rectangle(x, 3, w, Height - 4))
                x += w + 1
            Next
            Return list
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(Color.FromArgb(214, 227, 242))
            g.DrawLine(SystemPens.ControlDark, 0, Height - 1, Width, Height - 1)
            Dim rects As List(Of Rectangle) = TabBounds()
            For i As Integer = 0 To rects.Count - 1
                Dim c As DockContent = m_Owner.m_Docs(i)
                Dim r As Rectangle = rects(i)
                Dim active As Boolean = c Is m_Owner.m_ActiveDoc
                Using b As New SolidBrush(If(active, Color.White, Color.FromArgb(236, 242, 250)))
                    g.FillRectangle(b, r.X, r.Y, r.Width, r.Height + 1)
                End Using
                g.DrawRectangle(SystemPens.ControlDark, r)
                If active Then g.DrawLine(Pens.White, r.X + 1, r.Bottom, r.Right - 1, r.Bottom)
                Dim tx As Integer = r.X + 7
                If m_Owner.m_ShowDocumentIcon AndAlso c.Icon IsNot Nothing Then
                    g.DrawIcon(c.Icon, New Rectangle(r.X + 5, r.Y + (r.Height - 16) \ 2, 16, 16))
                    tx += 18
                End If
                TextRenderer.DrawText(g, c.TabText, Font, New Rectangle(tx, r.Y, r.Right - tx, r.Height), ForeColor,
                                      TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            Next
        End Sub

        ' A left or right click activates the document; a right click also opens its tab menu.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim rects As List(Of Rectangle) = TabBounds()
            For i As Integer = 0 To rects.Count - 1
                If rects(i).Contains(e.Location) Then
                    Dim c As DockContent = m_Owner.m_Docs(i)
                    m_Owner.ActivateDocument(c)
                    If e.Button = MouseButtons.Right AndAlso c.TabPageContextMenuStrip IsNot Nothing Then
                        c.TabPageContextMenuStrip.Show(Me, e.Location)
                    End If
                    Exit For
                End If
            Next
        End Sub
    End Class

    ' The strip at the right edge with one vertical caption for each auto-hide content.
    Private Class AutoHideStrip
        Inherits Control

        Private ReadOnly m_Owner As DockPanel

        Public Sub New(ByVal owner As DockPanel)
            m_Owner = owner
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            Width = Font.Height + 10
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            Width = Font.Height + 10
        End Sub

        Private Function TabBounds() As List(Of Rectangle)
            Dim list As New List(Of Rectangle)()
            Dim y As Integer = 4
            For Each c As DockContent In m_Owner.m_AutoHide
                Dim h As Integer = TextRenderer.MeasureText(c.TabText, Font).Width + 16
                list.Add(New Rectangle(2, y, Width - 5, h))
                y += h + 4
            Next
            Return list
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(Color.FromArgb(214, 227, 242))
            Dim rects As List(Of Rectangle) = TabBounds()
            For i As Integer = 0 To rects.Count - 1
                Dim c As DockContent = m_Owner.m_AutoHide(i)
                Dim r As Rectangle = rects(i)
                Using b As New SolidBrush(If(c Is m_Owner.m_ActiveAutoHide, Color.White, Color.FromArgb(236, 242, 250)))
                    g.FillRectangle(b, r)
                End Using
                g.DrawRectangle(SystemPens.ControlDark, r)
                Dim state As Drawing2D.GraphicsState = g.Save()
                g.TranslateTransform(r.Right - 4, r.Y + 8)
                g.RotateTransform(90)
                Using b As New SolidBrush(ForeColor)
                    g.DrawString(c.TabText, Font, b, 0, 0)
                End Using
                g.Restore(state)
            Next
        End Sub

        ' A left click opens the content beside the strip or hides it again; a right click opens its tab menu.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim rects As List(Of Rectangle) = TabBounds()
            For i As Integer = 0 To rects.Count - 1
                If rects(i).Contains(e.Location) Then
                    Dim c As DockContent = m_Owner.m_AutoHide(i)
                    If e.Button = MouseButtons.Right Then
                        If c.TabPageContextMenuStrip IsNot Nothing Then c.TabPageContextMenuStrip.Show(Me, e.Location)
                    ElseIf m_Owner.m_ActiveAutoHide Is c Then
                        m_Owner.ActiveAutoHideContent = Nothing
                    Else
                        m_Owner.ActiveAutoHideContent = c
                    End If
                    Exit For
                End If
            Next
        End Sub
    End Class
End Class
