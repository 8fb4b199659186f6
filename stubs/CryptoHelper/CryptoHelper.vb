' Stand-in for the CryptoHelper library (the decoder of the licence file me.sn and of the
' encrypted multi-site settings) and for the hardware number a licence is bound to. The real
' decoder is not to be had: this stand-in decodes nothing, so no licence ever passes and the
' trial stays in force. Compiled into the program's own assembly.

Public Module CryptoHelper

    ''' <summary>
    ''' Decodes nothing: every text gives an empty result.
    ''' </summary>
    Public Function DecryptContent(ByVal text As String, ByVal key As String) As String
        Return ""
    End Function

    Public Function getHardNo() As String
        Throw New NotImplementedException()
    End Function

End Module
