Option Strict On
Public Class IPFromHost

    Public Function GetIP(ByVal sHost As String) As String
        Dim c() As System.Net.IPAddress = System.Net.Dns.Resolve(sHost).AddressList
        ' Takes the first address; an empty list throws IndexOutOfRangeException.
        Return c(c.GetLowerBound(0)).ToString
    End Function

End Class
