Namespace localhost

    ''' <summary>The web service of the multi-site mode. Only the type is used: the program passes
    ''' G_WS, which is always Nothing.</summary>
    Public Class WebService
    End Class
End Namespace
