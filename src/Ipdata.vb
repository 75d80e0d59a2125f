''' <summary>
''' The lookup service's reply. Every field is text: success arrives as "true" or "false", and the
''' coordinates as their digits.
''' </summary>
Public Class Ipdata
    Public Property IP As String
    Public Property success As String
    Public Property VPN As String
    Public Property City As String
    Public Property Region As String
    Public Property Country As String
    Public Property Latitude As String
    Public Property Longitude As String
    Public Property Postal As String
    Public Property ISP As String
    Public Property Organization As String
End Class

''' <summary>
''' The flag part of the reply, once GetUserCountryByIp has unwrapped it.
''' </summary>
Public Class FlagData
    <Newtonsoft.Json.JsonProperty("img")>
    Public Property IMG As String
End Class
