' Stand-in for WeifenLuo.WinFormsUI.DockContent (DockPanel Suite 1.x): a Form that a DockPanel shows
' as a document tab (an MDI child of the DockPanel's form) or as an auto-hide window at its right edge.
' Not shown in a DockPanel, it stays a plain Form (Show, ShowDialog, Close).

Public Class DockContent
    Inherits Form

    Private m_TabText As String
    Private m_State As DockState = DockState.Unknown
    Friend Panel As DockPanel
    ' The width the form had before it was hosted; the auto-hide window opens this wide.
    Friend HostWidth As Integer

    Public Event DockStateChanged As EventHandler

    ''' <summary>The caption of the content's tab; the form's Text while none is set.</summary>
    Public Property TabText() As String
        Get
            If String.IsNullOrEmpty(m_TabText) Then Return Text
            Return m_TabText
        End Get
        Set(ByVal value As String)
            m_TabText = value
            If Panel IsNot Nothing Then Panel.RefreshTabs()
        End Set
    End Property

    ''' <summary>The menu that opens on a right-click of the content's tab.</summary>
    Public Property TabPageContextMenuStrip() As ContextMenuStrip

    Public Property DockableAreas() As DockAreas = DockAreas.Document

    ''' <summary>Contents are never floating windows here.</summary>
    Public ReadOnly Property IsFloat() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>Shows the content as a document tab of dockPanel.</summary>
    Public Overloads Sub Show(ByVal dockPanel As DockPanel)
        Show(dockPanel, DockState.Document)
    End Sub

    ''' <summary>Shows the content in dockPanel as a document tab or as an auto-hide window.</summary>
    Public Overloads Sub Show(ByVal dockPanel As DockPanel, ByVal dockState As DockState)
        dockPanel.AddContent(Me, dockState)
    End Sub

    Friend Sub SetDockState(ByVal panel As DockPanel, ByVal state As DockState)
        Me.Panel = panel
        If state <> m_State Then
            m_State = state
            RaiseEvent DockStateChanged(Me, EventArgs.Empty)
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        If Panel IsNot Nothing Then Panel.RefreshTabs()
    End Sub
End Class
