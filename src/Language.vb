' Plain classes that Newtonsoft.Json fills from JSON objects, with each JsonProperty attribute
' naming the key that feeds the property below it. Every property is a String. Settings, Home,
' SpeedTest, DONATE and About hold short text entries. IPDetail holds address and location fields
' read from snake_case keys.
Imports System.IO, System.Security
Imports Newtonsoft.Json

''' <summary>
''' Each property takes its value from the key named in its attribute, and a key missing from the
''' JSON leaves the property Nothing.
''' </summary>
Public Class Settings
    <JsonProperty("language")>
    Public Property Language As String
    <JsonProperty("Selectyourlanguage")>
    Public Property Selectyourlanguage As String
    <JsonProperty("Ok")>
    Public Property Ok As String
    <JsonProperty("Cancel")>
    Public Property Cancel As String
End Class

Public Class Home
    <JsonProperty("MyIPInfo")>
    Public Property MyIPInfo As String
    <JsonProperty("PRIVATEIP")>
    Public Property PRIVATEIP As String
    <JsonProperty("PUBLICIP")>
    Public Property PUBLICIP As String
End Class

''' <summary>
''' Every field is declared String, including latitude, longitude and is_eu. Numbers or booleans
''' read from the JSON therefore arrive as text, and any parsing is left to the caller.
''' </summary>
Public Class IPDetail
    <JsonProperty("ip")>
    Public Property IP As String
    <JsonProperty("continent")>
    Public Property Continent As String
    <JsonProperty("continent_code")>
    Public Property ContinentCode As String
    <JsonProperty("country")>
    Public Property Country As String
    <JsonProperty("country_code")>
    Public Property CountryCode As String
    <JsonProperty("region")>
    Public Property Region As String
    <JsonProperty("region_code")>
    Public Property RegionCode As String
    <JsonProperty("city")>
    Public Property City As String
    <JsonProperty("latitude")>
    Public Property Latitude As String
    <JsonProperty("longitude")>
    Public Property Longitude As String
    <JsonProperty("is_eu")>
    Public Property ISEU As String
    <JsonProperty("postal")>
    Public Property Postal As String
    <JsonProperty("calling_code")>
    Public Property CallingCode As String
    ''' <summary>
    ''' Unlike the snake_case keys above, this key reuses the property's own name.
    ''' </summary>
    <JsonProperty("ASNName")>
    Public Property ASNName As String
End Class

Public Class SpeedTest
    <JsonProperty("Ping")>
    Public Property Ping As String
    <JsonProperty("Download")>
    Public Property Download As String
    <JsonProperty("StartSpeedTest")>
    Public Property StartSpeedTest As String
End Class

Public Class DONATE
    ''' <summary>
    ''' The property named s takes its value from the "DONATE" key, so code reading that text must
    ''' use s.
    ''' </summary>
    <JsonProperty("DONATE")>
    Public Property s As String
    <JsonProperty("Download")>
    Public Property Download As String
    <JsonProperty("DownloadsForWindows")>
    Public Property DownloadsForWindows As String
    <JsonProperty("OpenWeb")>
    Public Property OpenWeb As String
End Class

Public Class About
    <JsonProperty("ProductName")>
    Public Property ProductName As String
    ''' <summary>
    ''' Attribute arguments such as "Verstion" and "LisenceStatus" are the exact spellings looked up
    ''' in the JSON, so changing them changes which key is read.
    ''' </summary>
    <JsonProperty("Verstion")>
    Public Property Verstion As String
    <JsonProperty("Developer")>
    Public Property Developer As String
    <JsonProperty("CopyRight")>
    Public Property CopyRight As String
    <JsonProperty("Description")>
    Public Property Description As String
    <JsonProperty("ActivationInfo")>
    Public Property ActivationInfo As String
    <JsonProperty("ActivedBy")>
    Public Property ActivedBy As String
    <JsonProperty("LisenceStatus")>
    Public Property LisenceStatus As String
    <JsonProperty("Contractwithus")>
    Public Property Contractwithus As String
    <JsonProperty("OnlineSupport")>
    Public Property OnlineSupport As String
End Class
