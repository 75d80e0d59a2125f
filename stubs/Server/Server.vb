' Stand-in for the Internet services the program asks about its public address: the JSON
' lookup service (IPInfoURL), the IPv6 address service (IPv6URL), the HTML page service
' (IPInfoPageURL) and the speed-test download files (F100MBS1, F10MBS1, F1MBS1). Every answer is
' worked out from the request and the address table (a TSV file).
' Usage: mono Server.exe <prefix> <table.tsv>, for example
'   mono Server.exe http://10.77.0.1:8080/ stubs/ipinfo.tsv
' Routes, relative to the prefix:
'   ipv6                  {"ip": "<asking address>"}
'   page/ or page/<addr>  HTML page laid out for the program's ExtractIPDatafromDocument
'   "" or <addr>          JSON lookup; with ?fields=flag.img only {"flag":{"img":"..."}}
'   <n>MB.bin, <n>MB.zip  n * 1048576 bytes of generated data
'   anything else         404
' "The address" is the last path segment when it parses as an IP address, else the client's.
Module Server
    ' Columns: address, country, country_code, region, city, latitude, longitude, postal, isp,
    ' organization, vpn.
    Private ReadOnly Table As New Dictionary(Of String, String())
    Private Prefix As String
    Private Const NoVpn As String = "No VPN Detected"

    Sub Main(args As String())
        Prefix = args(0)
        For Each Line As String In File.ReadAllLines(args(1)).Skip(1)
            Dim Cells() As String = Line.Split(ControlChars.Tab)
            Table(Cells(0)) = Cells
        Next
        Dim Listener As New HttpListener()
        Listener.Prefixes.Add(Prefix)
        Listener.Start()
        Log("listening on " & Prefix)
        Do
            ThreadPool.QueueUserWorkItem(AddressOf Handle, Listener.GetContext())
        Loop
    End Sub

    Private Sub Handle(state As Object)
        Dim Context As HttpListenerContext = CType(state, HttpListenerContext)
        Dim Request As HttpListenerRequest = Context.Request
        Dim Response As HttpListenerResponse = Context.Response
        Dim Client As String = Request.RemoteEndPoint.Address.ToString()
        Dim Result As String
        Try
            Dim Relative As String = Request.Url.AbsolutePath.Substring(New Uri(Prefix).AbsolutePath.Length)
            Dim Parts() As String = Relative.Split("/"c)
            Dim Last As String = Parts(Parts.Length - 1)
            Dim Parsed As IPAddress = Nothing
            Dim LastIsAddress As Boolean = IPAddress.TryParse(Last, Parsed)
            Dim Address As String = If(LastIsAddress, Last, Client)
            Dim Download As Match = Regex.Match(Relative, "^([0-9]{1,4})MB\.(bin|zip)$")

            If Relative = "ipv6" Then
                Result = SendText(Response, 200, "application/json", "{""ip"": """ & Client & """}")
            ElseIf Parts(0) = "page" AndAlso Parts.Length <= 2 AndAlso Table.ContainsKey(Address) Then
                Result = SendText(Response, 200, "text/html", Page(Table(Address)))
            ElseIf Relative = "" OrElse (Parts.Length = 1 AndAlso LastIsAddress) Then
                Result = SendText(Response, 200, "application/json", Lookup(Request, Address))
            ElseIf Download.Success Then
                Result = SendData(Response, CInt(Download.Groups(1).Value))
            Else
                Result = SendText(Response, 404, "text/plain", "Not found")
            End If
        Catch ex As Exception
            ' A client that went away mid-answer ends only its own request.
            Result = "failed: " & ex.Message
            Response.Abort()
        End Try
        Log(Client & " " & Request.RawUrl & " -> " & Result)
    End Sub

    ''' <summary>The JSON lookup answer for the address, as the lookup service gives it.</summary>
    Private Function Lookup(request As HttpListenerRequest, address As String) As String
        Dim Row As String() = Nothing
        If Not Table.TryGetValue(address, Row) Then
            If request.QueryString("fields") = "flag.img" Then Return "{""flag"":{""img"":null}}"
            Return "{""ip"":""" & address & """,""success"":false,""message"":""Address not in lookup table""}"
        End If
        Dim Flag As String = """flag"":{""img"":""" & New Uri(request.Url, "/flags/" & Row(2).ToLowerInvariant() & ".svg").ToString() & """}"
        If request.QueryString("fields") = "flag.img" Then Return "{" & Flag & "}"
        Return "{""ip"":""" & address & """,""success"":true,""country"":""" & Row(1) & """,""country_code"":""" & Row(2) &
            """,""region"":""" & Row(3) & """,""city"":""" & Row(4) & """,""latitude"":" & Row(5) & ",""longitude"":" & Row(6) &
            ",""postal"":""" & Row(7) & """," & Flag & ",""isp"":""" & Row(8) & """,""organization"":""" & Row(9) &
            """,""vpn"":""" & Row(10) & """}"
    End Function

    ''' <summary>
    ''' The page service's page for a table row. ExtractIPDatafromDocument splits it on "&lt;" and
    ''' reads values at fixed fragment offsets from the div (noted beside each row), so every tag
    ''' counts. A plain row is 10 fragments: tr, th>Label:, /th, td, span, b>value, /b, /span, /td, /tr.
    ''' </summary>
    Private Function Page(row As String()) As String
        Dim Html As New StringBuilder()
        Html.Append("<!DOCTYPE html>" & vbLf)
        Html.Append("<html><head><meta charset=""utf-8""><title>What Is My IP - " & row(0) & "</title></head>" & vbLf)
        Html.Append("<body><h1>Your address details</h1>" & vbLf)
        Html.Append("<div class=""info""><table>" & vbLf)                                  ' div +0
        Html.Append(HtmlRow("Hostname", "host-" & row(0).Replace(".", "-") & ".example.net")) ' +3 / +7
        If row(10) = NoVpn Then
            ' Two extra fragments (i, /i): the program reads "No VPN Detected" at +18.
            Html.Append("<tr><th>VPN:</th><td><span><i><b>" & NoVpn & "</b></i></span></td></tr>" & vbLf)
        Else
            ' Value at +17; every later offset is then 2 less (the program's ValueAdder).
            Html.Append(HtmlRow("VPN", row(10)))
        End If
        ' 11 fragments (an extra br), so City's th lands at +36.
        Html.Append("<tr><th>Type:</th><td><span><b>IPv4</b></span><br></td></tr>" & vbLf)
        Html.Append(HtmlRow("City", row(4)))                                                 ' +36 / +40
        Html.Append(HtmlRow("Region", row(3)))                                               ' +46 / +50
        ' 11 fragments: the flag img at +62 follows the value at +60.
        Html.Append("<tr><th>Country:</th><td><span><b>" & row(1) & "&nbsp;</b><img src=""/flags/" &
                    row(2).ToLowerInvariant() & ".png"" alt=""flag""></span></td></tr>" & vbLf)     ' +56 / +60
        Html.Append(HtmlRow("Latitude", row(5)))                                             ' +67 / +71
        Html.Append(HtmlRow("Longitude", row(6)))                                            ' +77 / +81
        Html.Append(HtmlRow("Postal", row(7)))                                               ' +87 / +91
        Html.Append(HtmlRow("ISP", row(8)))                                                  ' +97 / +101
        Html.Append(HtmlRow("Organization", row(9)))                                         ' +107 / +111
        Html.Append("</table></div>" & vbLf & "</body></html>" & vbLf)
        Return Html.ToString()
    End Function

    Private Function HtmlRow(label As String, value As String) As String
        Return "<tr><th>" & label & ":</th><td><span><b>" & value & "</b></span></td></tr>" & vbLf
    End Function

    Private Function SendText(response As HttpListenerResponse, status As Integer, type As String, body As String) As String
        Dim Bytes() As Byte = Encoding.UTF8.GetBytes(body)
        response.StatusCode = status
        response.ContentType = type & "; charset=utf-8"
        response.ContentLength64 = Bytes.Length
        response.OutputStream.Write(Bytes, 0, Bytes.Length)
        response.OutputStream.Close()
        Return status & " " & Bytes.Length & " bytes"
    End Function

    ''' <summary>Streams megabytes * 1048576 bytes of a repeating pattern in 64 KB chunks.</summary>
    Private Function SendData(response As HttpListenerResponse, megabytes As Integer) As String
        Dim Chunk(65535) As Byte
        For k As Integer = 0 To Chunk.Length - 1
            Chunk(k) = CByte(k Mod 251)
        Next
        response.ContentType = "application/octet-stream"
        response.ContentLength64 = CLng(megabytes) * 1048576
        For n As Integer = 1 To megabytes * 16
            response.OutputStream.Write(Chunk, 0, Chunk.Length)
        Next
        response.OutputStream.Close()
        Return "200 " & megabytes & " MB"
    End Function

    Private Sub Log(line As String)
        Console.WriteLine(Date.Now.ToString("HH:mm:ss.fff") & " " & line)
    End Sub
End Module
