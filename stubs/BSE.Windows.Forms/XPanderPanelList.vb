' Stand-in for BSE.Windows.Forms.XPanderPanelList: stacks its XPanderPanels from top to bottom in
' the order they were added; the expanded one fills the room the collapsed captions leave.
' Written from the calls in frmMain.Designer.vb; only the members the program uses.

Public Class XPanderPanelList
    Inherits System.Windows.Forms.Panel

    Private mInLayout As Boolean

    Public Property CaptionStyle As CaptionStyle
    Public Property GradientBackground As Color
    Public Property PanelColors As PanelColors
    Public Property PanelStyle As PanelStyle

    ''' <summary>Collapses every panel of the list except expanded.</summary>
    Friend Sub CollapseOthers(ByVal expanded As XPanderPanel)
        For Each c As Control In Controls
            Dim p As XPanderPanel = TryCast(c, XPanderPanel)
            If p IsNot Nothing AndAlso p IsNot expanded Then p.Expand = False
        Next
    End Sub

    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        Dim p As XPanderPanel = TryCast(e.Control, XPanderPanel)
        If p IsNot Nothing AndAlso p.Expand Then CollapseOthers(p)
        PerformLayout()
    End Sub

    Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
        MyBase.OnControlRemoved(e)
        PerformLayout()
    End Sub

    Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
        MyBase.OnLayout(levent)
        If mInLayout Then Exit Sub
        mInLayout = True
        Try
            Dim panels As New List(Of XPanderPanel)
            For Each c As Control In Controls
                Dim p As XPanderPanel = TryCast(c, XPanderPanel)
                If p IsNot Nothing AndAlso p.Visible Then panels.Add(p)
            Next
            Dim area As Rectangle = DisplayRectangle
            Dim fill As Integer = Math.Max(XPanderPanel.CaptionHeight, area.Height - (panels.Count - 1) * XPanderPanel.CaptionHeight)
            Dim y As Integer = area.Y
            For Each p As XPanderPanel In panels
                Dim h As Integer = If(p.Expand, fill, XPanderPanel.CaptionHeight)
                p.SetBounds(area.X, y, area.Width, h)
                y += h
            Next
        Finally
            mInLayout = False
        End Try
    End Sub

End Class
