' Stand-in for VS2005Extender.VS2005Style.Extender, which gives a WeifenLuo DockPanel its
' Visual Studio 2005 look. The DockPanel stand-in draws only one look, so SetSchema has nothing to change.

Namespace VS2005Style

    Public Class Extender

        Public Enum Schema
            VS2005Multithreading
        End Enum

        ''' <summary>Accepts the look for dockPanel; the stand-in DockPanel always draws its single look.</summary>
        Public Shared Sub SetSchema(ByVal dockPanel As DockPanel, ByVal schema As Schema)
            If dockPanel Is Nothing Then Throw New ArgumentNullException("dockPanel")
        End Sub

    End Class

End Namespace
