''' <summary>
''' Checks the update server for a newer version than G_VersionNow.
''' </summary>
Public Class AutoUpdate
    Inherits System.ComponentModel.Component

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        container.Add(Me)
    End Sub

    Public Sub startRunBGSearch()
        Throw New NotImplementedException()
    End Sub

End Class
