''' <summary>
''' The main window's right-hand auto-hide window. Nothing in the program says what it holds, so
''' it is an empty window; it leaves the DockPanel when closed, so the main window's closing loop
''' ends.
''' </summary>
Public Class frmDockRight

End Class
