' Stand-in for the PopupNotifier component (no namespace): Popup() shows a small borderless,
' topmost window at the bottom right of the screen with title, content and image, an options
' button that opens OptionsMenu and a close button; it hides itself after a few seconds unless
' bShouldRemainVisible is True. Written from the calls in frmMain.Designer.vb and
' DatabaseBackDo.vb; only the members the program uses.

Public Class PopupNotifier
    Inherits Component

    ''' <summary>How long the window stays up when bShouldRemainVisible is False.</summary>
    Private Const ShowMilliseconds As Integer = 5000

    Private mWindow As PopupWindow

    Public Property BodyColor As Color = SystemColors.Control
    Public Property BorderColor As Color = SystemColors.WindowFrame
    Public Property ButtonHoverColor As Color = SystemColors.Highlight
    Public Property ContentColor As Color = SystemColors.ControlText
    Public Property ContentFont As Font = SystemFonts.DefaultFont
    Public Property ContentText As String = ""
    Public Property HeaderColor As Color = SystemColors.ActiveCaption
    Public Property Image As Image
    Public Property ImagePosition As Point = New Point(12, 21)
    Public Property ImageSize As Size = New Size(0, 0)
    Public Property LinkHoverColor As Color = SystemColors.HotTrack
    Public Property OptionsMenu As ContextMenuStrip
    Public Property Size As Size = New Size(400, 100)
    Public Property Tag As Object
    Public Property TextPadding As Padding = New Padding(0)
    Public Property TitleColor As Color = SystemColors.ControlText
    Public Property TitleFont As Font = SystemFonts.CaptionFont
    Public Property TitleText As String = ""
    ''' <summary>True keeps the window up until its close button is clicked.</summary>
    Public Property bShouldRemainVisible As Boolean

    ''' <summary>Shows (or refreshes) the popup window with the current settings.</summary>
    Public Sub Popup()
        If mWindow Is Nothing OrElse mWindow.IsDisposed Then mWindow = New PopupWindow(Me)
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        mWindow.Bounds = New Rectangle(area.Right - Size.Width - 1, area.Bottom - Size.Height - 1, Size.Width, Size.Height)
        mWindow.HideTimer.Stop()
        If Not mWindow.Visible Then mWindow.Show()
        mWindow.Invalidate()
        If Not bShouldRemainVisible Then
            mWindow.HideTimer.Interval = ShowMilliseconds
            mWindow.HideTimer.Start()
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso mWindow IsNot Nothing Then
            mWindow.Dispose()
            mWindow = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>The window that Popup shows.</summary>
    Private Class PopupWindow
        Inherits Form

        Private Const HeaderHeight As Integer = 9
        Private Const ButtonSize As Integer = 16

        Private ReadOnly mOwner As PopupNotifier
        Friend ReadOnly HideTimer As New Timer()
        Private mHover As String = ""

        Public Sub New(ByVal owner As PopupNotifier)
            mOwner = owner
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.Manual
            ShowInTaskbar = False
            TopMost = True
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            AddHandler HideTimer.Tick, AddressOf HideTimer_Tick
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Private ReadOnly Property CloseRect As Rectangle
            Get
                Return New Rectangle(ClientSize.Width - ButtonSize - 4, HeaderHeight + 3, ButtonSize, ButtonSize)
            End Get
        End Property

        Private ReadOnly Property OptionsRect As Rectangle
            Get
                Return New Rectangle(ClientSize.Width - 2 * ButtonSize - 6, HeaderHeight + 3, ButtonSize, ButtonSize)
            End Get
        End Property

        Private ReadOnly Property ImageRect As Rectangle
            Get
                If mOwner.Image Is Nothing Then Return Rectangle.Empty
                Dim s As Size = If(mOwner.ImageSize.IsEmpty, mOwner.Image.Size, mOwner.ImageSize)
                Return New Rectangle(mOwner.ImagePosition, s)
            End Get
        End Property

        Private ReadOnly Property ContentRect As Rectangle
            Get
                Dim pad As Padding = mOwner.TextPadding
                Dim left As Integer = If(mOwner.Image Is Nothing, 0, ImageRect.Right) + pad.Left
                Dim titleHeight As Integer = TextRenderer.MeasureText(If(mOwner.TitleText, ""), mOwner.TitleFont).Height
                Dim top As Integer = HeaderHeight + pad.Top + titleHeight + 4
                Return New Rectangle(left, top, Math.Max(0, ClientSize.Width - left - pad.Right - 4), Math.Max(0, ClientSize.Height - top - pad.Bottom))
            End Get
        End Property

        Private Sub HideTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
            HideTimer.Stop()
            Hide()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim o As PopupNotifier = mOwner
            Dim pad As Padding = o.TextPadding
            Using br As New SolidBrush(o.BodyColor)
                g.FillRectangle(br, ClientRectangle)
            End Using
            Using br As New SolidBrush(o.HeaderColor)
                g.FillRectangle(br, 0, 0, ClientSize.Width, HeaderHeight)
            End Using
            Using pen As New Pen(o.BorderColor)
                g.DrawRectangle(pen, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
            End Using
            If o.Image IsNot Nothing Then g.DrawImage(o.Image, ImageRect)

            Dim left As Integer = ContentRect.X
            Dim titleRect As New Rectangle(left, HeaderHeight + pad.Top, Math.Max(0, OptionsRect.X - left - 2), ContentRect.Y - HeaderHeight - pad.Top)
            TextRenderer.DrawText(g, o.TitleText, o.TitleFont, titleRect, o.TitleColor, TextFormatFlags.Left Or TextFormatFlags.Top Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
            Dim contentColor As Color = If(mHover = "content", o.LinkHoverColor, o.ContentColor)
            TextRenderer.DrawText(g, o.ContentText, o.ContentFont, ContentRect, contentColor, TextFormatFlags.Left Or TextFormatFlags.Top Or TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)

            DrawButton(g, CloseRect, "close")
            DrawButton(g, OptionsRect, "options")
        End Sub

        Private Sub DrawButton(ByVal g As Graphics, ByVal r As Rectangle, ByVal name As String)
            If name = "options" AndAlso mOwner.OptionsMenu Is Nothing Then Exit Sub
            If mHover = name Then
                Using br As New SolidBrush(mOwner.ButtonHoverColor)
                    g.FillRectangle(br, r)
                End Using
            End If
            Using pen As New Pen(mOwner.BorderColor, 2)
                If name = "close" Then
                    g.DrawLine(pen, r.X + 4, r.Y + 4, r.Right - 4, r.Bottom - 4)
                    g.DrawLine(pen, r.X + 4, r.Bottom - 4, r.Right - 4, r.Y + 4)
                Else
                    g.DrawLine(pen, r.X + 4, r.Y + 6, r.X + r.Width \ 2, r.Bottom - 5)
                    g.DrawLine(pen, r.X + r.Width \ 2, r.Bottom - 5, r.Right - 4, r.Y + 6)
                End If
            End Using
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim hover As String = ""
            If CloseRect.Contains(e.Location) Then
                hover = "close"
            ElseIf OptionsRect.Contains(e.Location) AndAlso mOwner.OptionsMenu IsNot Nothing Then
                hover = "options"
            ElseIf ContentRect.Contains(e.Location) Then
                hover = "content"
            End If
            If hover <> mHover Then
                mHover = hover
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            If mHover <> "" Then
                mHover = ""
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            If CloseRect.Contains(e.Location) Then
                HideTimer.Stop()
                Hide()
            ElseIf OptionsRect.Contains(e.Location) AndAlso mOwner.OptionsMenu IsNot Nothing Then
                mOwner.OptionsMenu.Show(Me, New Point(OptionsRect.X, OptionsRect.Bottom))
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then HideTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Class
