' Returns the last list entry that has exactly four dot-separated parts and parses as an IP
' address, or an empty string if none does. Entries are checked in order, and each match
' overwrites the previous one. outResult only records the latest check and does not affect the
' return value.
Imports System.Net
Imports System.Net.NetworkInformation

Public Class ValidIP

    Public Shared Function CheckIP(ByVal listofIP As List(Of String)) As String
        Dim IPNULL As String = "" 'The ip with empty or null.

        Dim outResult = False 'by default is false
        For u As Integer = 0 To listofIP.Count - 1
            ' The double negative means exactly four parts. This excludes IPv6 text and shortened
            ' forms such as "10.1" that TryParse would otherwise accept.
            If Not listofIP(u).Split(".").Length <> 4 Then
                Dim ipText = listofIP(u)
                Dim address As IPAddress = IPAddress.Any

                outResult = IPAddress.TryParse(ipText, address)
                If outResult = True Then
                    IPNULL = listofIP(u)
                End If
            Else
                outResult = False
            End If
        Next
        Return IPNULL
    End Function
End Class
