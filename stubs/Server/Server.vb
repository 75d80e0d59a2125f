' Stand-in for the Internet services the program asks about its public address: the JSON
' lookup service (IPInfoURL), the IPv6 address service (IPv6URL), the HTML page service
' (IPInfoPageURL) and the speed-test download files (F100MBS1, F10MBS1, F1MBS1). Every answer is
' worked out from the request and the address table (a TSV file).
' Usage: mono Server.exe <prefix> <table.tsv>, for example
'   mono Server.exe http://10.77.0.1:8080/ /work/main/stubs/ipinfo.tsv
' Routes, relative to the prefix:
'   ipv6                  {"ip": "<asking address>"}
'   page/ or page/<addr>  HTML page laid out for the program's ExtractIPDatafromDocument
'   "" or <addr>          JSON lookup; with ?fields=flag.img only {"flag":{"img":"..."}}
'   <n>MB.bin, <n>MB.zip  n * 1048576 bytes of generated data
'   anything else         404
' "The address" is the last path segment when it parses as an IP address, else the client's.
Module Server
    ' Columns: address, country, country_code, region, city, latitude, longitude, postal, isp,
    ' organization, vpn. Keyed by the address in its normal text form.
    Private ReadOnly Table As New Dictionary(Of String, String())
    Private PrefixPath As String = "/"
    Private Const Columns As Integer = 11
    Private Const NoVpn As String = "No VPN Detected"

    Sub Main(args As String())
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: mono Server.exe <prefix> <table.tsv>")
            Environment.Exit(2)
        End If
        Dim prefix As String = args(0)
        If Not prefix.EndsWith("/") Then prefix &= "/"
        LoadTable(args(1))
        PrefixPath = New Uri(prefix.Replace("://+", "://localhost").Replace("://*", "://localhost")).AbsolutePath

        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Log("listening on " & prefix & " with " & Table.Count & " table rows")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            ThreadPool.QueueUserWorkItem(AddressOf Handle, context)
        Loop
    End Sub

    Private Sub LoadTable(path As String)
        Dim lines() As String = File.ReadAllLines(path)
        For n As Integer = 1 To lines.Length - 1 ' line 0 is the header
            If lines(n).Trim() = "" Then Continue For
            Dim cells() As String = lines(n).TrimEnd(ControlChars.Cr).Split(ControlChars.Tab)
            Array.Resize(cells, Math.Max(cells.Length, Columns))
            For c As Integer = 0 To cells.Length - 1
                cells(c) = If(cells(c), "").Trim()
            Next
            Dim address As IPAddress = Nothing
            If IPAddress.TryParse(cells(0), address) Then Table(Normal(address)) = cells
        Next
    End Sub

    Private Sub Handle(state As Object)
        Dim context As HttpListenerContext = CType(state, HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim response As HttpListenerResponse = context.Response
        Dim client As String = Normal(request.RemoteEndPoint.Address)
        Dim result As String
        Try
            Dim path As String = request.Url.AbsolutePath
            Dim relative As String = If(path.StartsWith(PrefixPath), path.Substring(PrefixPath.Length), path.TrimStart("/"c))
            Dim parts() As String = relative.Split("/"c)
            Dim last As String = Uri.UnescapeDataString(parts(parts.Length - 1))
            Dim parsed As IPAddress = Nothing
            Dim lastIsAddress As Boolean = IPAddress.TryParse(last, parsed)
            Dim address As String = If(lastIsAddress, Normal(parsed), client)
            Dim download As Match = Regex.Match(relative, "^([0-9]{1,5})MB\.(bin|zip)$")

            If relative = "ipv6" Then
                result = SendText(response, 200, "application/json", "{""ip"": " & Js(client) & "}")
            ElseIf parts(0) = "page" AndAlso (parts.Length = 1 OrElse (parts.Length = 2 AndAlso (last = "" OrElse lastIsAddress))) Then
                result = SendText(response, 200, "text/html", Page(address))
            ElseIf relative = "" OrElse (parts.Length = 1 AndAlso lastIsAddress) Then
                result = SendText(response, 200, "application/json", Lookup(request, address))
            ElseIf download.Success Then
                result = SendData(response, CInt(download.Groups(1).Value))
            Else
                result = SendText(response, 404, "text/plain", "Not found" & vbLf)
            End If
        Catch ex As Exception
            ' A client that went away mid-answer, or any other failure, ends only this request.
            result = "failed: " & ex.GetType().Name & ": " & ex.Message
            Try
                response.Abort()
            Catch
            End Try
        End Try
        Log(client & " " & request.HttpMethod & " " & request.RawUrl & " -> " & result)
    End Sub

    ' JSON lookup answer for the address.
    Private Function Lookup(request As HttpListenerRequest, address As String) As String
        Dim row As String() = Nothing
        Dim found As Boolean = Table.TryGetValue(address, row)
        Dim flagUrl As String = Nothing
        If found Then flagUrl = request.Url.GetLeftPart(UriPartial.Authority) & PrefixPath & "flags/" & row(2).ToLowerInvariant() & ".svg"

        If request.QueryString("fields") = "flag.img" Then
            Return "{""flag"":{""img"":" & Js(flagUrl) & "}}"
        End If
        If Not found Then
            Return "{""ip"":" & Js(address) & ",""success"":false,""message"":""Address not in lookup table""}"
        End If
        Return "{""ip"":" & Js(address) & ",""success"":true,""type"":" & Js(AddressType(address)) &
            ",""country"":" & Js(row(1)) & ",""country_code"":" & Js(row(2).ToUpperInvariant()) &
            ",""region"":" & Js(row(3)) & ",""city"":" & Js(row(4)) &
            ",""latitude"":" & Num(row(5)) & ",""longitude"":" & Num(row(6)) &
            ",""postal"":" & Js(row(7)) & ",""flag"":{""img"":" & Js(flagUrl) & "}" &
            ",""isp"":" & Js(row(8)) & ",""organization"":" & Js(row(9)) & ",""vpn"":" & Js(row(10)) & "}"
    End Function

    ' HTML page for the address. ExtractIPDatafromDocument splits it on "<" and reads values at
    ' fixed fragment offsets from the div (see the offsets in the comments), so every tag counts.
    ' A normal row is 10 fragments: tr, th>Label:, /th, td, span, b>value, /b, /span, /td, /tr.
    Private Function Page(address As String) As String
        Dim row As String() = Nothing
        If Not Table.TryGetValue(address, row) Then
            row = {address, "Unknown", "xx", "Unknown", "Unknown", "Unknown", "Unknown", "Unknown", "Unknown", "Unknown", "Unknown"}
        End If
        Dim host As String = "host-" & address.Replace(".", "-").Replace(":", "-") & ".example.net"
        Dim flagPath As String = PrefixPath & "flags/" & row(2).ToLowerInvariant() & ".png"
        Dim sb As New StringBuilder()
        sb.Append("<!DOCTYPE html>" & vbLf)
        sb.Append("<html><head><meta charset=""utf-8""><title>What Is My IP - " & H(address) & "</title></head>" & vbLf)
        sb.Append("<body><h1>Your address details</h1>" & vbLf)
        sb.Append("<div class=""info""><table>" & vbLf)                         ' div +0, table +1
        sb.Append(HtmlRow("Hostname", host))                                        ' +3 / +7
        If row(10) = NoVpn Then
            ' Two extra fragments (i, /i): the program reads "No VPN Detected" at +18.
            sb.Append("<tr><th>VPN:</th><td><span><i><b>" & NoVpn & "</b></i></span></td></tr>" & vbLf)
        Else
            ' Value at +17; every later offset is then 2 less (the program's ValueAdder).
            sb.Append("<tr><th>VPN:</th><td><span><b>" & H(row(10)) & "</b></span></td></tr>" & vbLf)
        End If
        ' 11 fragments (extra br), so City's th lands at +36.
        sb.Append("<tr><th>Type:</th><td><span><b>" & AddressType(address) & "</b></span><br></td></tr>" & vbLf)
        sb.Append(HtmlRow("City", row(4)))                                          ' +36 / +40
        sb.Append(HtmlRow("Region", row(3)))                                        ' +46 / +50
        ' 11 fragments: the flag img at +62 follows the value at +60.
        sb.Append("<tr><th>Country:</th><td><span><b>" & H(row(1)) & "&nbsp;</b><img src=""" & H(flagPath) &
                  """ alt=""flag""></span></td></tr>" & vbLf)                  ' +56 / +60, img +62
        sb.Append(HtmlRow("Latitude", row(5)))                                      ' +67 / +71
        sb.Append(HtmlRow("Longitude", row(6)))                                     ' +77 / +81
        sb.Append(HtmlRow("Postal", row(7)))                                        ' +87 / +91
        sb.Append(HtmlRow("ISP", row(8)))                                           ' +97 / +101
        sb.Append(HtmlRow("Organization", row(9)))                                  ' +107 / +111
        sb.Append("</table></div>" & vbLf & "</body></html>" & vbLf)
        Return sb.ToString()
    End Function

    Private Function HtmlRow(label As String, value As String) As String
        Return "<tr><th>" & label & ":</th><td><span><b>" & H(value) & "</b></span></td></tr>" & vbLf
    End Function

    Private Function SendText(response As HttpListenerResponse, status As Integer, type As String, body As String) As String
        Dim bytes() As Byte = New UTF8Encoding(False).GetBytes(body)
        response.StatusCode = status
        response.ContentType = type & "; charset=utf-8"
        response.ContentLength64 = bytes.Length
        response.OutputStream.Write(bytes, 0, bytes.Length)
        response.OutputStream.Close()
        Return status & " " & bytes.Length & " bytes"
    End Function

    ' Streams megabytes * 1048576 bytes of a repeating pattern in 64 KB chunks.
    Private Function SendData(response As HttpListenerResponse, megabytes As Integer) As String
        Dim total As Long = CLng(megabytes) * 1048576
        Dim chunk(65535) As Byte
        For k As Integer = 0 To chunk.Length - 1
            chunk(k) = CByte(k Mod 251)
        Next
        response.StatusCode = 200
        response.ContentType = "application/octet-stream"
        response.ContentLength64 = total
        Dim sent As Long = 0
        While sent < total
            Dim count As Integer = CInt(Math.Min(chunk.Length, total - sent))
            response.OutputStream.Write(chunk, 0, count)
            sent += count
        End While
        response.OutputStream.Close()
        Return "200 " & total & " bytes"
    End Function

    Private Function Normal(address As IPAddress) As String
        If address.IsIPv4MappedToIPv6 Then address = address.MapToIPv4()
        Return address.ToString()
    End Function

    Private Function AddressType(address As String) As String
        Return If(address.Contains(":"), "IPv6", "IPv4")
    End Function

    ' JSON string literal (or null for Nothing).
    Private Function Js(text As String) As String
        If text Is Nothing Then Return "null"
        Dim sb As New StringBuilder("""")
        For Each ch As Char In text
            Select Case ch
                Case """"c : sb.Append("\""")
                Case "\"c : sb.Append("\\")
                Case Else
                    If AscW(ch) < 32 Then
                        sb.Append("\u" & AscW(ch).ToString("x4"))
                    Else
                        sb.Append(ch)
                    End If
            End Select
        Next
        Return sb.Append("""").ToString()
    End Function

    ' JSON number from the table text, or null when it is not a number.
    Private Function Num(text As String) As String
        Dim value As Double
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, value) Then
            Return value.ToString("R", CultureInfo.InvariantCulture)
        End If
        Return "null"
    End Function

    ' HTML text escaping.
    Private Function H(text As String) As String
        Return text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
    End Function

    Private Sub Log(line As String)
        Console.Out.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & line)
        Console.Out.Flush()
    End Sub
End Module
