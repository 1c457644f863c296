' Resolves a host name through DNS and returns its first address as text.
Option Strict On
Public Class IPFromHost

    Public Function GetIP(ByVal sHost As String) As String
        Dim Addresses() As System.Net.IPAddress = System.Net.Dns.Resolve(sHost).AddressList
        ' An empty address list would throw here.
        Return Addresses(Addresses.GetLowerBound(0)).ToString
    End Function

End Class
