' Stand-in for MT.WindowsUI.MTSplitter: a Splitter painted with a gradient between two colours,
' an optional border and a row of grip points in its middle.

Public Class MTSplitter
    Inherits Splitter

    Private m_BorderColor As Color = Color.Transparent
    Private m_DarkColor As Color = SystemColors.ControlDark
    Private m_LightColor As Color = SystemColors.ControlLight
    Private m_PaintAngle As Single = 90.0!
    Private m_PointCount As Integer = 3

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property SplitterBorderColor() As Color
        Get
            Return m_BorderColor
        End Get
        Set(ByVal value As Color)
            m_BorderColor = value
            Invalidate()
        End Set
    End Property

    Public Property SplitterDarkColor() As Color
        Get
            Return m_DarkColor
        End Get
        Set(ByVal value As Color)
            m_DarkColor = value
            Invalidate()
        End Set
    End Property

    Public Property SplitterLightColor() As Color
        Get
            Return m_LightColor
        End Get
        Set(ByVal value As Color)
            m_LightColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The angle of the background gradient, in degrees.</summary>
    Public Property SplitterPaintAngle() As Single
        Get
            Return m_PaintAngle
        End Get
        Set(ByVal value As Single)
            m_PaintAngle = value
            Invalidate()
        End Set
    End Property

    ''' <summary>How many grip points are drawn in the middle of the splitter.</summary>
    Public Property SplitterPointCount() As Integer
        Get
            Return m_PointCount
        End Get
        Set(ByVal value As Integer)
            m_PointCount = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim r As Rectangle = ClientRectangle
        If r.Width <= 0 OrElse r.Height <= 0 Then Return
        Dim g As Graphics = e.Graphics
        Using b As New LinearGradientBrush(r, m_LightColor, m_DarkColor, m_PaintAngle)
            g.FillRectangle(b, r)
        End Using
        If m_BorderColor.A > 0 Then
            Using p As New Pen(m_BorderColor)
                g.DrawRectangle(p, 0, 0, r.Width - 1, r.Height - 1)
            End Using
        End If
        ' Grip points: a dark 2x2 dot with a light one below and right of it, 4 pixels apart,
        ' centred across the splitter and along its length.
        Dim vertical As Boolean = (Dock = DockStyle.Left OrElse Dock = DockStyle.Right OrElse (Dock = DockStyle.None AndAlso r.Height >= r.Width))
        Dim length As Integer = m_PointCount * 4 - 2
        Using dark As New SolidBrush(ControlPaint.Dark(m_DarkColor)), light As New SolidBrush(ControlPaint.LightLight(m_LightColor))
            For i As Integer = 0 To m_PointCount - 1
                Dim x, y As Integer
                If vertical Then
                    x = (r.Width - 3) \ 2
                    y = (r.Height - length) \ 2 + i * 4
                Else
                    x = (r.Width - length) \ 2 + i * 4
                    y = (r.Height - 3) \ 2
                End If
                g.FillRectangle(light, x + 1, y + 1, 2, 2)
                g.FillRectangle(dark, x, y, 2, 2)
            Next
        End Using
    End Sub
End Class
