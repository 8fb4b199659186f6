' Stand-in for BSE.Windows.Forms (the style enums and colour holders of its Panel and XPanderPanel),
' written from the calls in frmMain.Designer.vb; only the members the program uses.
Imports System.Drawing.Drawing2D

''' <summary>Look of a panel. The program only sets Office2007.</summary>
Public Enum PanelStyle
    Office2007
End Enum

''' <summary>How the captions of a XPanderPanelList are drawn: Flat uses the FlatCaption colours.</summary>
Public Enum CaptionStyle
    Normal
    Flat
End Enum

''' <summary>Colour set of a XPanderPanelList (the program only assigns Nothing).</summary>
Public Class PanelColors
End Class

''' <summary>Colours of a BSE Panel.</summary>
Public Class CustomPanelColors
    Public Property BorderColor As Color
    Public Property CaptionCloseIcon As Color
    Public Property CaptionExpandIcon As Color
    Public Property CaptionGradientBegin As Color
    Public Property CaptionGradientEnd As Color
    Public Property CaptionGradientMiddle As Color
    Public Property CaptionSelectedGradientBegin As Color
    Public Property CaptionSelectedGradientEnd As Color
    Public Property CaptionText As Color
    Public Property CollapsedCaptionText As Color
    Public Property ContentGradientBegin As Color
    Public Property ContentGradientEnd As Color
    Public Property InnerBorderColor As Color
End Class

''' <summary>Colours of a XPanderPanel.</summary>
Public Class CustomXPanderPanelColors
    Public Property BackColor As Color
    Public Property BorderColor As Color
    Public Property CaptionCheckedGradientBegin As Color
    Public Property CaptionCheckedGradientEnd As Color
    Public Property CaptionCheckedGradientMiddle As Color
    Public Property CaptionCloseIcon As Color
    Public Property CaptionExpandIcon As Color
    Public Property CaptionGradientBegin As Color
    Public Property CaptionGradientEnd As Color
    Public Property CaptionGradientMiddle As Color
    Public Property CaptionPressedGradientBegin As Color
    Public Property CaptionPressedGradientEnd As Color
    Public Property CaptionPressedGradientMiddle As Color
    Public Property CaptionSelectedGradientBegin As Color
    Public Property CaptionSelectedGradientEnd As Color
    Public Property CaptionSelectedGradientMiddle As Color
    Public Property CaptionSelectedText As Color
    Public Property CaptionText As Color
    Public Property FlatCaptionGradientBegin As Color
    Public Property FlatCaptionGradientEnd As Color
    Public Property InnerBorderColor As Color
End Class

''' <summary>Drawing shared by Panel and XPanderPanel.</summary>
Friend Module CaptionPainter

    ''' <summary>Returns c, or fallback when c is Color.Empty.</summary>
    Friend Function Pick(ByVal c As Color, ByVal fallback As Color) As Color
        If c.IsEmpty Then Return fallback
        Return c
    End Function

    ''' <summary>Fills rect with a gradient begin -> (middle) -> end.</summary>
    Friend Sub FillGradient(ByVal g As Graphics, ByVal rect As Rectangle, ByVal cBegin As Color, ByVal cMiddle As Color, ByVal cEnd As Color, ByVal mode As LinearGradientMode)
        If rect.Width <= 0 OrElse rect.Height <= 0 Then Exit Sub
        Using br As New LinearGradientBrush(rect, cBegin, cEnd, mode)
            If Not cMiddle.IsEmpty Then
                Dim blend As New ColorBlend(3)
                blend.Colors = New Color() {cBegin, cMiddle, cEnd}
                blend.Positions = New Single() {0.0F, 0.5F, 1.0F}
                br.InterpolationColors = blend
            End If
            g.FillRectangle(br, rect)
        End Using
    End Sub

    ''' <summary>Draws the image (at most caption height - 6 square) and the text of a caption bar.</summary>
    Friend Sub DrawCaptionContent(ByVal g As Graphics, ByVal rect As Rectangle, ByVal img As Image, ByVal text As String, ByVal fnt As Font, ByVal textColor As Color)
        Dim x As Integer = rect.X + 5
        If img IsNot Nothing Then
            Dim side As Integer = Math.Min(16, rect.Height - 6)
            If side > 0 Then
                g.DrawImage(img, New Rectangle(x, rect.Y + (rect.Height - side) \ 2, side, side))
                x += side + 5
            End If
        End If
        Dim textRect As New Rectangle(x, rect.Y, Math.Max(0, rect.Right - x - 3), rect.Height)
        TextRenderer.DrawText(g, text, fnt, textRect, textColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
    End Sub

End Module
