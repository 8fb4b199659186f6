''' <summary>
''' Declares a form type that has no fields, methods or event handlers of its own.
''' </summary>
Public Class frmDataConfig

End Class
