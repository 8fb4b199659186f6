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

    ''' <summary>
    ''' This machine's hardware number: the physical (MAC) address of its first network adapter
    ''' by name, loopback left out, as 12 hex digits; the machine name where it has none.
    ''' </summary>
    Public Function getHardNo() As String
        Dim adapters As New System.Collections.Generic.SortedDictionary(Of String, String)(StringComparer.Ordinal)
        For Each nic As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            Dim mac As String = nic.GetPhysicalAddress().ToString()
            If nic.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso mac.Trim("0"c) <> "" Then adapters(nic.Name) = mac
        Next
        For Each mac As String In adapters.Values
            Return mac
        Next
        Return Environment.MachineName.ToUpper()
    End Function

End Module
