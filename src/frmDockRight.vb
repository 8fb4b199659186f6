Imports WeifenLuo.WinFormsUI

''' <summary>
''' The main window's right-hand auto-hide window.
''' </summary>
Public Class frmDockRight
    Inherits DockContent

End Class
