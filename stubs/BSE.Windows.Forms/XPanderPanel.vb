' Stand-in for BSE.Windows.Forms.XPanderPanel: one caption bar plus content inside a
' XPanderPanelList; clicking the caption expands it and raises ExpandClick. Written from the calls
' in frmMain.Designer.vb and frmMain.vb; only the members the program uses.
Imports System.Drawing.Drawing2D

Public Class XPanderPanel
    Inherits System.Windows.Forms.Panel

    ''' <summary>Height of the caption bar, which is all that shows of a collapsed panel.</summary>
    Friend Const CaptionHeight As Integer = 25

    Private mExpand As Boolean
    Private mPressed As Boolean
    Private mCaptionFont As Font = SystemFonts.DefaultFont
    Private mImage As Image

    ''' <summary>Raised when the caption is clicked (after the panel has been expanded).</summary>
    Public Event ExpandClick As EventHandler

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        Me.Padding = New Padding(1, CaptionHeight, 1, 1)
    End Sub

    ''' <summary>The colours of caption, content and border.</summary>
    Public ReadOnly Property CustomColors As New CustomXPanderPanelColors

    ''' <summary>
    ''' PanelStyle and the tool-tip texts are only stored and have no effect. This stub's caption
    ''' draws no expand or close icon, so these tool tips never appear, while the BSE XPanderPanel
    ''' shows its caption icons with these tool tips and takes its colour scheme from PanelStyle.
    ''' </summary>
    Public Property PanelStyle As PanelStyle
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

    ''' <summary>True shows the content: the other panels of the list collapse to their captions.</summary>
    Public Property Expand As Boolean
        Get
            Return mExpand
        End Get
        Set(ByVal value As Boolean)
            If value = mExpand Then Exit Property
            mExpand = value
            Dim list As XPanderPanelList = TryCast(Parent, XPanderPanelList)
            If list IsNot Nothing Then
                If value Then list.CollapseOthers(Me)
                list.PerformLayout()
            End If
            Invalidate()
        End Set
    End Property

    Private Function InCaption(ByVal p As Point) As Boolean
        Return p.Y >= 0 AndAlso p.Y < CaptionHeight
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = MouseButtons.Left AndAlso InCaption(e.Location) Then
            mPressed = True
            Invalidate(New Rectangle(0, 0, Width, CaptionHeight))
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If mPressed Then
            mPressed = False
            Invalidate(New Rectangle(0, 0, Width, CaptionHeight))
        End If
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        If e.Button = MouseButtons.Left AndAlso InCaption(e.Location) Then
            Expand = True
            RaiseEvent ExpandClick(Me, EventArgs.Empty)
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim c As CustomXPanderPanelColors = CustomColors
        Using br As New SolidBrush(Pick(c.BackColor, SystemColors.Control))
            g.FillRectangle(br, 0, CaptionHeight, Width, Height - CaptionHeight)
        End Using

        Dim caption As New Rectangle(0, 0, Width, CaptionHeight)
        Dim list As XPanderPanelList = TryCast(Parent, XPanderPanelList)
        Dim flat As Boolean = list IsNot Nothing AndAlso list.CaptionStyle = CaptionStyle.Flat
        Dim textColor As Color = Pick(c.CaptionText, ForeColor)
        If mPressed Then
            FillGradient(g, caption, Pick(c.CaptionPressedGradientBegin, SystemColors.Highlight), c.CaptionPressedGradientMiddle, Pick(c.CaptionPressedGradientEnd, SystemColors.Highlight), LinearGradientMode.Vertical)
        ElseIf mExpand Then
            FillGradient(g, caption, Pick(c.CaptionSelectedGradientBegin, SystemColors.Window), c.CaptionSelectedGradientMiddle, Pick(c.CaptionSelectedGradientEnd, SystemColors.Window), LinearGradientMode.Vertical)
            textColor = Pick(c.CaptionSelectedText, textColor)
        ElseIf flat Then
            FillGradient(g, caption, Pick(c.FlatCaptionGradientBegin, SystemColors.Control), Color.Empty, Pick(c.FlatCaptionGradientEnd, SystemColors.Control), LinearGradientMode.Vertical)
        Else
            FillGradient(g, caption, Pick(c.CaptionGradientBegin, SystemColors.ControlLightLight), c.CaptionGradientMiddle, Pick(c.CaptionGradientEnd, SystemColors.Control), LinearGradientMode.Vertical)
        End If
        DrawCaptionContent(g, caption, mImage, Text, mCaptionFont, textColor)

        Using pen As New Pen(Pick(c.BorderColor, SystemColors.ControlDark))
            g.DrawLine(pen, 0, CaptionHeight - 1, Width - 1, CaptionHeight - 1)
            g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
        End Using
        MyBase.OnPaint(e)
    End Sub

End Class
