''' <summary>
''' The trial dialog: this copy runs as a trial; the hardware number that a licence is bound to.
''' </summary>
Public Class frmShiYong
    Inherits Form

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

End Class
