' Stand-in for BSE.Windows.Forms.Panel: a panel with a caption bar (image and text) above its
' content, written from the calls in frmMain.Designer.vb; only the members the program uses.
Imports System.Drawing.Drawing2D

Public Class Panel
    Inherits System.Windows.Forms.Panel

    Private mCaptionHeight As Integer = 25
    Private mCaptionFont As Font = SystemFonts.DefaultFont
    Private mImage As Image
    Private mGradientMode As LinearGradientMode = LinearGradientMode.Vertical

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        UpdatePadding()
    End Sub

    ''' <summary>The colours of caption, content and border.</summary>
    Public ReadOnly Property CustomColors As New CustomPanelColors

    ''' <summary>Splitter that moves with the panel (kept only).</summary>
    Public Property AssociatedSplitter As Splitter

    ''' <summary>
    ''' PanelStyle, ShowExpandIcon, ShowTransparentBackground and the three tool-tip texts are only
    ''' stored here and change nothing about how the panel looks or behaves. In the BSE panel they
    ''' choose the colour scheme and show the caption's expand and close icons with their tool tips,
    ''' and none of those icons is drawn or handled in this stub.
    ''' </summary>
    Public Property PanelStyle As PanelStyle
    Public Property ShowExpandIcon As Boolean
    Public Property ShowTransparentBackground As Boolean
    Public Property ToolTipTextCloseIcon As String
    Public Property ToolTipTextExpandIconPanelCollapsed As String
    Public Property ToolTipTextExpandIconPanelExpanded As String

    Public Property CaptionFont As Font
        Get
            Return mCaptionFont
        End Get
        Set(ByVal value As Font)
            mCaptionFont = If(value, SystemFonts.DefaultFont)
            Invalidate()
        End Set
    End Property

    ''' <summary>Height of the caption bar; the content starts below it.</summary>
    Public Property CaptionHeight As Integer
        Get
            Return mCaptionHeight
        End Get
        Set(ByVal value As Integer)
            mCaptionHeight = Math.Max(0, value)
            UpdatePadding()
            Invalidate()
        End Set
    End Property

    ''' <summary>Image drawn at the left of the caption.</summary>
    Public Property Image As Image
        Get
            Return mImage
        End Get
        Set(ByVal value As Image)
            mImage = value
            Invalidate()
        End Set
    End Property

    ''' <summary>Direction of the caption gradient.</summary>
    Public Property LinearGradientMode As LinearGradientMode
        Get
            Return mGradientMode
        End Get
        Set(ByVal value As LinearGradientMode)
            mGradientMode = value
            Invalidate()
        End Set
    End Property

    Private Sub UpdatePadding()
        Me.Padding = New Padding(1, mCaptionHeight + 1, 1, 1)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim c As CustomPanelColors = CustomColors
        Dim back As Color = If(BackColor.A = 0, SystemColors.Control, BackColor)
        Dim content As New Rectangle(0, mCaptionHeight, Width, Height - mCaptionHeight)
        FillGradient(g, content, Pick(c.ContentGradientBegin, back), Color.Empty, Pick(c.ContentGradientEnd, back), LinearGradientMode.Vertical)

        Dim caption As New Rectangle(0, 0, Width, mCaptionHeight)
        FillGradient(g, caption, Pick(c.CaptionGradientBegin, SystemColors.ControlLightLight), c.CaptionGradientMiddle, Pick(c.CaptionGradientEnd, SystemColors.Control), mGradientMode)
        DrawCaptionContent(g, caption, mImage, Text, mCaptionFont, Pick(c.CaptionText, ForeColor))

        Using pen As New Pen(Pick(c.BorderColor, SystemColors.ControlDark))
            g.DrawLine(pen, 0, mCaptionHeight, Width - 1, mCaptionHeight)
            g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
        End Using
        MyBase.OnPaint(e)
    End Sub

End Class
