' Looks up the public IP's details from a web service and shows them on the form, then runs a
' ping-and-download speed test. GetUserCountryByIp accepts the reply as JSON or pulls the fields
' out of an HTML page, and builds a ten-item list: IP, VPN, city, region, country, "lat,lon",
' postal code, ISP, organization and flag image URL. IPHandle passes that list to InsertIPInfo on
' the UI thread, which reads the items by position. The speed test starts from the button click,
' which pings, picks the adapter and starts bw_DownloadTestSpeed. Its DoWork picks a file by ping
' time, streams it, and samples the adapter's received-byte counter about once a second. Samples
' reach the display through Invoke calls to ChangeTexts and the chart lists, and OperationComplete
' returns the button to its start state.
Imports Newtonsoft.Json
Imports System.Net
Imports System.IO

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Splits the page on "&lt;", so each piece begins with a tag name and '&gt;' followed by that
    ''' tag's text. Fields are read at fixed piece offsets from a "div" whose third following piece
    ''' is a "Hostname" header. Each field is taken only when its label cell matches, so a changed
    ''' layout stops the chain early. The result holds, in order: address, VPN text, flag image
    ''' source, city, region, country, latitude, longitude, postal code, ISP and organization.
    ''' GetUserCountryByIp indexes it in exactly that order.
    ''' </summary>
    Private Function ExtractIPDatafromDocument(ByVal strDocument As String) As List(Of String)

        Dim str() As String = strDocument.Split("<")
        Dim Ipinformation As New List(Of String)
        ' Value collects the title text and link texts while it has fewer than three items, plus
        ' every hostname cell, and is handed to ValidIP.CheckIP at the end.
        Dim Value As New List(Of String)
        ' ValueAdder becomes 2 when the VPN cell is not "No VPN Detected", and every later offset
        ' subtracts it; e.g. the City label is read at i+36 without a VPN and at i+34 with one.
        Dim ValueAdder As Int16 = 0
        For i As Integer = 0 To str.Length - 1
            Dim strValue As String = String.Empty
            If Not Value.Count > 2 Then
                If str(i).StartsWith("title>") Then
                    ' Takes the text between the title's first and second '-', so the title needs
                    ' at least one '-'.
                    strValue = str(i).Split("-")(1).Trim
                    Value.Add(strValue)
                ElseIf str(i).StartsWith("a href") Then
                    ' The last '>'-segment of an anchor piece is its link text.
                    strValue = str(i).Split(">")(str(i).Split(">").Length - 1).Trim
                    Value.Add(strValue)
                End If
            End If

            If str(i).StartsWith("div") Then
                ' Offsets count pieces (tags) after the div and assume the page's exact markup;
                ' reading past the last piece throws, which ends up in the caller's Catch.
                If str(i + 3).StartsWith("th>") Then
                    If str(i + 3).Split(">")(1).Split(":")(0) = "Hostname" Then
                        Ipinformation.Add(str(i + 7).Split(">")(1))
                        ' The hostname cell also joins the candidates in Value.
                        Value.Add(Ipinformation(0))

                        If str(i + 13).Split(">")(1).Split(":")(0) = "VPN" Then
                            Dim tmp As String = str(i + 18).Split(">")(1)
                            If tmp = "No VPN Detected" Then
                                Ipinformation.Add(str(i + 18).Split(">")(1))
                            Else
                                ValueAdder = 2
                                Ipinformation.Add(str(i + 17).Split(">")(1))
                            End If

                            If str(i + 62 - ValueAdder).StartsWith("img") Then
                                ' Keeps the text after the img tag's first '=' up to the next
                                ' space, quotes removed; e.g. img src="/f/us.png" alt=… gives
                                ' /f/us.png.
                                Ipinformation.Add(str(i + 62 - ValueAdder).Split("=")(1).Split(CChar(Space(1)))(0).Replace("""", ""))

                                If str(i + 36 - ValueAdder).Split(">")(1).Split(":")(0) = "City" Then
                                    Ipinformation.Add(str(i + 40 - ValueAdder).Split(">")(1))

                                    If str(i + 46 - ValueAdder).Split(">")(1).Split(":")(0) = "Region" Then
                                        Ipinformation.Add(str(i + 50 - ValueAdder).Split(">")(1))

                                        If str(i + 56 - ValueAdder).Split(">")(1).Split(":")(0) = "Country" Then
                                            ' The country text is cut at its first '&', dropping
                                            ' an entity and everything after it.
                                            Ipinformation.Add(str(i + 60 - ValueAdder).Split(">")(1).Split("&")(0))

                                            If str(i + 67 - ValueAdder).Split(">")(1).Split(":")(0) = "Latitude" Then
                                                Ipinformation.Add(str(i + 71 - ValueAdder).Split(">")(1))

                                                If str(i + 77 - ValueAdder).Split(">")(1).Split(":")(0) = "Longitude" Then
                                                    Ipinformation.Add(str(i + 81 - ValueAdder).Split(">")(1))

                                                    If str(i + 87 - ValueAdder).Split(">")(1).Split(":")(0) = "Postal" Then
                                                        Ipinformation.Add(str(i + 91 - ValueAdder).Split(">")(1))

                                                        If str(i + 97 - ValueAdder).Split(">")(1).Split(":")(0) = "ISP" Then
                                                            Ipinformation.Add(str(i + 101 - ValueAdder).Split(">")(1))

                                                            If str(i + 107 - ValueAdder).Split(">")(1).Split(":")(0) = "Organization" Then
                                                                Ipinformation.Add(str(i + 111 - ValueAdder).Split(">")(1))
                                                            End If

                                                        End If

                                                    End If

                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            End If

                        End If
                    End If
                End If
            End If
        Next
        ' Item 0 is replaced by the result ValidIP.CheckIP produces from the candidates. When no
        ' Hostname row was found the list is empty, and this assignment throws.
        Ipinformation(0) = ValidIP.CheckIP(Value)
        Return Ipinformation
    End Function

    ''' <summary>
    ''' A reply that is neither "[]" nor begins with "&lt;!" is treated as JSON; any other reply
    ''' goes to the HTML parser. Missing fields become "None" and a missing address becomes "?", so
    ''' InsertIPInfo can always index ten items. Any exception sends whatever Data holds at that
    ''' point to IPHandle.
    ''' </summary>
    Public Sub GetUserCountryByIp()
        Dim OutputConvert As String
        Dim Data As New List(Of String)
        Data.Clear()
        ' PIP starts empty on each call, so the check near the end only uses a value that is
        ' neither empty nor "?".
        PIP = String.Empty
        Try
            OutputConvert = DownloadInformation(URLIPInfoPath, True)
            Dim Ipdata As New Ipdata
            Dim ConvertedIP As New FlagData
            Dim TmpData As New List(Of String)

            If OutputConvert <> "[]" And Not OutputConvert.StartsWith("<!") Then
                'Json Download and Object
                Ipdata = JsonConvert.DeserializeObject(Of Ipdata)(OutputConvert)
                If Ipdata IsNot Nothing Then
                    ' success arrives as text, so "false" makes Status_GetInfo False; the empty
                    ' list sent here clears the display.
                    If Ipdata.success = "false" Then
                        Status_GetInfo = CBool(Ipdata.success)
                        IPHandle(Data)
                        Exit Sub
                    End If
                    OutputConvert = DownloadInformation(URLIPInfoPath & PIP & "?fields=flag.img", False)
                    ' Keeps the object after the second '{' and removes the character before the
                    ' last one. E.g. {"flag":{"img":"x"}} becomes {"img":"x"}}, which then becomes
                    ' {"img":"x"}.
                    OutputConvert = "{" & OutputConvert.Split("{")(2) : OutputConvert = OutputConvert.Remove(OutputConvert.Length - 2, 1)
                    ConvertedIP = JsonConvert.DeserializeObject(Of FlagData)(OutputConvert)
                    OutputConvert = String.Empty
                Else
                    IPHandle(Data)
                    Exit Sub
                End If
            Else
                ' The parser's item 2 (the flag source) goes to ConvertedIP instead of Ipdata,
                ' which moves it from third place to the end of Data.
                TmpData = ExtractIPDatafromDocument(OutputConvert)

                Ipdata.IP = TmpData(0)
                Ipdata.VPN = TmpData(1)
                Ipdata.City = TmpData(3)
                Ipdata.Region = TmpData(4)
                Ipdata.Country = TmpData(5)
                Ipdata.Latitude = TmpData(6)
                Ipdata.Longitude = TmpData(7)
                Ipdata.Postal = TmpData(8)
                Ipdata.ISP = TmpData(9)
                Ipdata.Organization = TmpData(10)

                ConvertedIP.IMG = TmpData(2)
            End If


            ' The order of the Adds below is the index contract InsertIPInfo reads: 0 IP, 1 VPN, 2
            ' city, 3 region, 4 country, 5 location, 6 postal, 7 ISP, 8 organization, 9 flag.
            If Not (Ipdata Is Nothing) Then
                If Ipdata.IP IsNot Nothing Then
                    Data.Add(Ipdata.IP)
                Else
                    Data.Add("?")
                End If

                If Ipdata.VPN IsNot Nothing Then
                    Data.Add(Ipdata.VPN)
                Else
                    Data.Add("None")
                End If

                If Ipdata.City IsNot Nothing Then
                    Data.Add(Ipdata.City)
                Else
                    Data.Add("None")
                End If

                If Ipdata.Region IsNot Nothing Then
                    Data.Add(Ipdata.Region)
                Else
                    Data.Add("None")
                End If

                If Ipdata.Country IsNot Nothing Then
                    Data.Add(Ipdata.Country)
                Else
                    Data.Add("None")
                End If

                ' Latitude and longitude share one item, so both must be present; otherwise the
                ' whole location is "None".
                If Ipdata.Latitude IsNot Nothing And Ipdata.Longitude IsNot Nothing Then
                    Data.Add(String.Concat(Ipdata.Latitude, ",", Ipdata.Longitude))
                Else
                    Data.Add("None")
                End If

                ' And evaluates both sides, but VB compares a Nothing string as equal to "", so a
                ' null Postal and an empty Postal both give "None" without throwing.
                If Ipdata.Postal IsNot Nothing And Ipdata.Postal <> "" Then
                    Data.Add(Ipdata.Postal)
                Else
                    Data.Add("None")
                End If

                If Ipdata.ISP IsNot Nothing Then
                    Data.Add(Ipdata.ISP)
                Else
                    Data.Add("None")
                End If

                If Ipdata.Organization IsNot Nothing Then
                    Data.Add(Ipdata.Organization)
                Else
                    Data.Add("None")
                End If

                If ConvertedIP.IMG IsNot Nothing Then
                    Data.Add(ConvertedIP.IMG)
                Else
                    Data.Add("None")
                End If
            Else
                Data.Clear()
            End If


            'Public IP Exist
            If PIP <> "" And PIP <> "?" Then
                ' PIP either fills the "?" placeholder or becomes the only item, which sends
                ' InsertIPInfo down its address-only path.
                If Data.Count > 0 Then
                    If Data(0) = "?" Then Data(0) = PIP
                Else
                    Data.Add(PIP)
                End If
            End If

            ' An empty list is not sent from here, so the previous display stays; only the Catch
            ' and the failure paths above send an empty list.
            If Data.Count > 0 Then
                IPHandle(Data)
            End If
        Catch ex As Exception
            IPHandle(Data)
        End Try
    End Sub

    Private Sub IPHandle(indata As List(Of String))
        ' BeginInvoke queues InsertIPInfo on the form's UI thread and returns without waiting, so
        ' the caller may be running on a background thread.
        BeginInvoke(New YourIpDelegate.InvokeInsertIPInfo(AddressOf InsertIPInfo), indata)
    End Sub

    ''' <summary>
    ''' Chooses by item count. Zero items clears everything, and one item shows only the address.
    ''' Any other count is read as the full ten-item layout from GetUserCountryByIp.
    ''' </summary>
    Private Sub InsertIPInfo(ByVal indata As List(Of String))
        If indata.Count = 0 Then
            AllItemClear()
            Flag_PublicIpIsSet = False
            LoadStatus = False
        ElseIf indata.Count = 1 Then
            AllItemClear()
            lbl_IP.Text = indata(0)
            lbl_CopyIP.Visible = True
            lbl_PublicIP.Text = indata(0)

            ' A ':' marks the IPv6 form, whose longer text gets a 12.25 pt font instead of 14.25.
            If indata(0).Split(":").Length > 1 Then 'NAT64/IPV6
                lbl_PublicIP.Font = New Font("Microsoft Sans Serif", 12.25, FontStyle.Bold)
            Else
                lbl_PublicIP.Font = New Font("Microsoft Sans Serif", 14.25, FontStyle.Bold)
            End If

            Flag_PublicIpIsSet = False
            LoadStatus = False
        Else
            lbl_IP.Text = indata(0)
            lbl_CopyIP.Visible = True
            lbl_PublicIP.Text = indata(0)
            If indata(0).Split(":").Length > 1 Then 'NAT64/IPV6
                lbl_PublicIP.Font = New Font("Microsoft Sans Serif", 12.25, FontStyle.Bold)
            Else
                lbl_PublicIP.Font = New Font("Microsoft Sans Serif", 14.25, FontStyle.Bold)
            End If

            lbl_VPN.Text = indata(1)
            If indata(2) IsNot Nothing Then lbl_City.Text = indata(2) Else lbl_City.Text = "null"

            lbl_CountryName.Text = indata(4)
            ' The window title becomes the application title, " | " and the country.
            lbl_Title.Text = My.Application.Info.Title & Space(1) & "|" & Space(1) & indata(4)

            If indata(3) IsNot Nothing Then lbl_Region.Text = indata(3) Else lbl_Region.Text = "null"

            lbl_Location.Text = indata(5)

            If indata(6) IsNot Nothing Then lbl_Postal.Text = indata(6) Else lbl_Postal.Text = "null"
            Try
                ' The old flag is disposed before the replacement is chosen. If the box holds no
                ' image, this throws, and the Catch shows the unknown-network image.
                pb_Flag.Image.Dispose()

                Dim Flag_Name As String = indata(9).Split("/")(indata(9).Split("/").Length - 1)
                pb_Flag.SizeMode = PictureBoxSizeMode.CenterImage

                Dim CheckImage As Image
                Dim Keyword As String
                ' Removes three characters starting where the extension begins, then keeps the
                ' first two letters; e.g. "us.svg" becomes "usg", then "us.png". A name with no
                ' extension throws here and falls to the Catch.
                Keyword = Flag_Name.Remove(Flag_Name.Length - Path.GetExtension(Flag_Name).Length, 3)
                If Keyword.Length > 2 Then Keyword = Keyword.Substring(0, 2) & ".png" Else Keyword = Keyword & ".png"
                ' ImageList returns a new copy of a matching flag, or Nothing for an unknown key,
                ' which shows the unknown-network image in place of the disposed one.
                CheckImage = ImList_SetFlag.Images(Keyword)
                pb_Flag.Image = If(CheckImage, My.Resources.UnknownNetwork)
                ' FlagSet records whether the lookup path ran without an exception; that is also
                ' true when it fell back to the unknown-network image.
                FlagSet = True
            Catch ex As Exception 'File Error Download or set
                FlagSet = False
                pb_Flag.Image = My.Resources.UnknownNetwork
            End Try


            lbl_ISP.Text = indata(7)
            lbl_Organization.Text = indata(8)
            lbl_OpenLocation.Visible = True
            BtnInternetSpeedTest.Enabled = True
            BtnIPDetail.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the ping label set by the click handler. A two-part text like "150 ms" or "38 ms-c" is
    ''' parsed; anything else gets F1MBS1. E.g. 150 falls in 101 To 200, giving F10MBS1 and an amber
    ''' colour; 600 gives F1MBS1 and red.
    ''' </summary>
    Private Function SelectDownloadServerByPing() As String
        Dim FileAddress As String = String.Empty
        Dim PingInfo() As String = lbl_PingTest.Text.Split(" ")
        If PingInfo.Length = 2 Then
            Dim PingTime As Integer = CInt(PingInfo(0))
            If Not lbl_PingTest.Text = "--" Then
                Select Case PingTime
                    Case 0 To 100
                        FileAddress = YourIpWebTarget.Target.F100MBS1
                        lbl_PingTest.ForeColor = Color.FromArgb(149, 219, 133)
                    Case 101 To 200
                        FileAddress = YourIpWebTarget.Target.F10MBS1
                        lbl_PingTest.ForeColor = Color.FromArgb(255, 205, 86)
                    Case 201 To 500
                        FileAddress = YourIpWebTarget.Target.F10MBS1
                        lbl_PingTest.ForeColor = Color.FromArgb(255, 103, 87)
                    Case Is > 500
                        FileAddress = YourIpWebTarget.Target.F1MBS1
                        lbl_PingTest.ForeColor = Color.FromArgb(255, 103, 87)
                End Select
            Else
                FileAddress = YourIpWebTarget.Target.F1MBS1
            End If
        Else
            FileAddress = YourIpWebTarget.Target.F1MBS1
        End If
        Return FileAddress
    End Function

    ''' <summary>
    ''' The button text acts as the state, toggling between "Start Speed Test" and "Cancel Test".
    ''' </summary>
    Private Sub BtnStartSpeedTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStartSpeedTest.Click
        If BtnStartSpeedTest.Text = "Start Speed Test" Then
            BtnStartSpeedTest.Enabled = False
            lbl_PingTest.Text = "--"
            lbl_DownloadTest.Text = "--"

            lbl_PingTest.ForeColor = Color.White
            AG_SpeedMeter.MaxValue = 1
            AG_SpeedMeter.ScaleLinesMajorStepValue = 1
            AG_SpeedMeter.Value = 0

            xChart.Clear()
            yChart.Clear()
            ct_SpeedTest.Series("Series1").Points.Clear()
            ' Clearing InitNicStats makes the first BandWidthPerSec call of this run take a
            ' baseline instead of a speed.
            InitNicStats = False

            ' Without a shown address there is nothing to ping, so the button is restored and the
            ' test does not start.
            If lbl_IP.Text = "" Or lbl_IP.Text = "?" Then
                lbl_IP.Text = "?"
                BtnStartSpeedTest.Text = "Start Speed Test"
                BtnStartSpeedTest.Enabled = True
                Exit Sub
            Else
                Dim PingResult As String
                ' Only a four-part dotted address is pinged; an IPv6 text resets the display and
                ' stops.
                If lbl_IP.Text.Split(".").Length = 4 Then
                    ' Ping.Send is synchronous, so the UI thread waits here for the reply or its
                    ' timeout.
                    PingResult = StartPingTest(lbl_IP.Text)
                    Dim PingData() As String = PingResult.Split(" ")
                    ' Only a numeric result like "45 ms" splits into two parts. Status codes such
                    ' as "TimedOut" and an empty result end the test here.
                    If PingData.Length = 2 Then
                        lbl_PingTest.Text = PingResult
                    Else
                        BtnStartSpeedTest.Text = "Start Speed Test"
                        lbl_PingTest.Text = "--"
                        lbl_DownloadTest.Text = "--"

                        lbl_PingTest.ForeColor = Color.White
                        AG_SpeedMeter.MaxValue = 1
                        AG_SpeedMeter.ScaleLinesMajorStepValue = 1
                        AG_SpeedMeter.Value = 0
                        BtnStartSpeedTest.Enabled = True
                        Exit Sub
                    End If
                Else
                    BtnStartSpeedTest.Text = "Start Speed Test"
                    lbl_PingTest.Text = "--"
                    lbl_DownloadTest.Text = "--"

                    lbl_PingTest.ForeColor = Color.White
                    AG_SpeedMeter.MaxValue = 1
                    AG_SpeedMeter.ScaleLinesMajorStepValue = 1
                    AG_SpeedMeter.Value = 0
                    BtnStartSpeedTest.Enabled = True
                    Exit Sub
                End If

                ' ActiveAdapter must be chosen before the worker starts, because BandWidthPerSec
                ' reads its counters.
                CurrentActiveAdapter()

                ' RunWorkerAsync throws InvalidOperationException while the worker is still busy.
                ' After Cancel, the loop stops only at its next CancellationPending check.
                bw_DownloadTestSpeed.RunWorkerAsync()
                BtnStartSpeedTest.Text = "Cancel Test"
                BtnStartSpeedTest.Enabled = True
            End If
        ElseIf BtnStartSpeedTest.Text = "Cancel Test" Then
            BtnStartSpeedTest.Enabled = False
            If bw_DownloadTestSpeed.IsBusy Then
                ' CancelAsync only sets CancellationPending; the loop in DoWork and ChangeTexts
                ' both check it.
                bw_DownloadTestSpeed.CancelAsync()
            End If

            BtnStartSpeedTest.Text = "Start Speed Test"

            xChart.Clear()
            yChart.Clear()
            ct_SpeedTest.Series("Series1").Points.Clear()
            InitNicStats = False

            AG_SpeedMeter.MaxValue = 1
            AG_SpeedMeter.ScaleLinesMajorStepValue = 1
            AG_SpeedMeter.Value = 0

            BtnStartSpeedTest.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Takes the first interface in enumeration order that is Up and is either Ethernet named
    ''' "Ethernet" or Wi-Fi named "Wi-Fi". If none matches, ActiveAdapter keeps whatever it held
    ''' before.
    ''' </summary>
    Private Sub CurrentActiveAdapter()
        Dim NICS() As Net.NetworkInformation.NetworkInterface = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()

        For Each NIC As Net.NetworkInformation.NetworkInterface In NICS
            Select Case NIC.NetworkInterfaceType
                Case Net.NetworkInformation.NetworkInterfaceType.Ethernet
                    If NIC.Name = "Ethernet" And NIC.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up Then
                        ActiveAdapter = NIC
                        Exit Sub
                    End If
                Case Net.NetworkInformation.NetworkInterfaceType.Wireless80211
                    If NIC.Name = "Wi-Fi" And NIC.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up Then
                        ActiveAdapter = NIC
                        Exit Sub
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and reaches the form only through Invoke. It streams the file in
    ''' 4096-byte reads and reports progress until the first speed sample. Every path ends with
    ''' OperationComplete: (True, -1) for failure or cancel, and (False, 1) when the stream ends
    ''' normally.
    ''' </summary>
    Private Sub Bw_DownloadTestSpeed_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw_DownloadTestSpeed.DoWork
        ' The ping label belongs to the UI thread, so the file is chosen there.
        FileAddress = Invoke(New Func(Of String)(AddressOf SelectDownloadServerByPing))

        ' The save name is the last URL segment, e.g. ".../files/a.bin" saves as a.bin in TmpFile.
        Dim FileInfo As String = HTTPFileInfo(FileAddress)
        Dim SaveLocation As String = System.IO.Path.Combine(YourIpWebTarget.Target.TmpFile, FileInfo)

        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        Try
            request = WebRequest.Create(FileAddress)
            response = request.GetResponse()
        Catch ex As WebException
            Dim activ As New YourIpDelegate.DownloadCompleteSafe(AddressOf OperationComplete)
            Invoke(activ, True, -1)
            Exit Sub
        End Try

        ' ContentLength is the size the server reports, and the percentage is computed from it.
        Dim totalFileSize = response.ContentLength
        Dim Drawing As New YourIpDelegate.ChangeTextsSafe(AddressOf ChangeTexts)
        Dim totalDownloaded As Integer
        ' The first call passes speed 0, which is not negative, so the label starts at "0
        ' bytes/s".
        Invoke(Drawing, 0, 0, True)

        Dim myFile As New FileStream(SaveLocation, FileMode.Create)
        Dim MeterStawich As New Stopwatch()

        ' -1 keeps ChangeTexts showing the percentage until BandWidthPerSec returns a real sample.
        Dim CurrentBandWidth As Double = -1
        Try

            While True
                If bw_DownloadTestSpeed.CancellationPending Then Exit While

                Dim myBuffer() As Byte = New Byte(4096 - 1) {}

                ' Start has no effect while the stopwatch is running, so it keeps counting from
                ' the last Reset.
                MeterStawich.Start()

                Dim recivedbyte As Integer = response.GetResponseStream.Read(myBuffer, 0, 4096)

                totalDownloaded += recivedbyte
                ' E.g. 2,048,000 of 10,240,000 bytes gives 20.
                Dim percent As Int16 = CType((CLng(totalDownloaded) * 100) / totalFileSize, Short)

                ' Drawing happens before the end-of-stream check, so the last percentage or speed
                ' is shown.
                Invoke(Drawing, percent, CurrentBandWidth, True)

                ' Read returns 0 only at the end of the stream.
                If recivedbyte = 0 Then
                    Exit While
                End If

                myFile.Write(myBuffer, 0, recivedbyte)

                ' About once a second a sample is taken. The first sample only sets the baseline,
                ' so the label shows the percentage for roughly two seconds.
                If MeterStawich.ElapsedMilliseconds >= 1000 Then
                    ' The speed comes from the adapter's received-byte counter, not from this
                    ' loop's byte count, so other traffic on the adapter is included.
                    CurrentBandWidth = BandWidthPerSec(True)
                    MeterStawich.Reset()
                End If

            End While
        Catch ex As Exception
            ' Releases the response and the file, then reports a failed test.
            MeterStawich.Stop()
            response.Close()
            If myFile.CanRead Then
                myFile.Flush()
                myFile.Close()
            End If
            Dim activ As New YourIpDelegate.DownloadCompleteSafe(AddressOf OperationComplete)
            Invoke(activ, True, -1)
            Exit Sub
        End Try

        MeterStawich.Stop()
        response.Close()
        If myFile.CanRead Then
            myFile.Flush()
            myFile.Close()
        End If

        ' A cancel requested during the last reads still reports a cancelled test.
        If bw_DownloadTestSpeed.CancellationPending Then
            Dim activ As New YourIpDelegate.DownloadCompleteSafe(AddressOf OperationComplete)
            Invoke(activ, True, -1)
        Else
            Dim activ As New YourIpDelegate.DownloadCompleteSafe(AddressOf OperationComplete)
            Invoke(activ, False, 1)
        End If
    End Sub

    ''' <summary>
    ''' Bytes per second through ActiveAdapter since the previous call: received when DownUp is True,
    ''' sent otherwise. The first call after InitNicStats is cleared only takes the baseline and
    ''' returns -1. Each sample counts in ChaterGetDataCounter, and HighSpeed keeps the highest.
    ''' </summary>
    Private Function BandWidthPerSec(ByVal DownUp As Boolean) As Double
        Dim Stats As Net.NetworkInformation.IPv4InterfaceStatistics = ActiveAdapter.GetIPv4Statistics()
        Dim NicBytes As Long = If(DownUp, Stats.BytesReceived, Stats.BytesSent)
        Dim NicTime As Date = Date.Now
        Dim Speed As Double = -1
        ' On the baseline call, HighSpeed and the sample counter are reset for the new run.
        If Not InitNicStats Then
            InitNicStats = True
            HighSpeed = 0
            ChaterGetDataCounter = 0
        Else
            ' E.g. 5,242,880 more bytes over 1.25 s gives 4,194,304 B/s. The 0.001 s floor
            ' prevents division by zero when two calls share a timestamp.
            Speed = (NicBytes - NicLastBytes) / Math.Max((NicTime - NicLastTime).TotalSeconds, 0.001)
            If Speed > HighSpeed Then HighSpeed = CLng(Speed)
            ChaterGetDataCounter += 1
        End If
        NicLastBytes = NicBytes
        NicLastTime = NicTime
        Return Speed
    End Function

    ''' <summary>
    ''' Shows the progress until the first sample, then the speed on the label and the gauge, and one
    ''' chart point for each new sample.
    ''' </summary>
    Private Sub ChangeTexts(ByVal percent As Integer, ByVal speed As Double, ByVal DownUp As Boolean)
        ' A cancelled test keeps the cleared display.
        If bw_DownloadTestSpeed.CancellationPending Then Exit Sub
        ' A negative speed only comes from the initial -1 or the baseline sample.
        If speed < 0 Then
            lbl_DownloadTest.Text = percent & "%"
            Exit Sub
        End If
        lbl_DownloadTest.Text = FormatBytes(CLng(speed)) & "/s"
        ' The gauge counts in MB/s once the highest speed reaches 1 MB/s, else in KB/s.
        Dim Unit As Double = If(HighSpeed >= 1024 * 1024, 1024 * 1024, 1024)
        ' E.g. HighSpeed 3,500,000 uses MB, so the maximum is ceiling(3.34) = 4 with step 1.
        ' HighSpeed 600,000 uses KB, giving a maximum of 586 with step 118.
        AG_SpeedMeter.MaxValue = CSng(Math.Max(1, Math.Ceiling(HighSpeed / Unit)))
        AG_SpeedMeter.ScaleLinesMajorStepValue = CSng(Math.Max(1, Math.Ceiling(AG_SpeedMeter.MaxValue / 5)))
        AG_SpeedMeter.Value = CSng(speed / Unit)
        ' ChangeTexts runs on every read, but a point is added only when the sample counter has
        ' passed the number of stored points, so there is one point per sample.
        If ChaterGetDataCounter > yChart.Count Then
            xChartPoint += 1
            xChart.Add(xChartPoint.ToString())
            ' InvariantCulture always writes the decimal separator as '.', whatever the user's
            ' locale.
            yChart.Add((speed / Unit).ToString(Globalization.CultureInfo.InvariantCulture))
            ' Downloads call with DownUp True, so nextseries is False and the chart is
            ' CornflowerBlue.
            nextseries = Not DownUp
            ChartSpeedTest(xChart, yChart)
        End If
    End Sub

    ''' <summary>
    ''' (True, -1) ends a test that failed or was cancelled; (False, 1) a finished download, whose
    ''' last speed stays on the label.
    ''' </summary>
    Private Sub OperationComplete(ByVal cancelled As Boolean, ByVal DownUp As Integer)
        If cancelled Then
            lbl_PingTest.Text = "--"
            lbl_DownloadTest.Text = "--"
            AG_SpeedMeter.Value = 0
        End If
        ' Both outcomes restore the button text, which the click handler reads as its mode.
        BtnStartSpeedTest.Text = "Start Speed Test"
        BtnStartSpeedTest.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns the segment after the last '/'. A path ending in '/' gives "", and a failing Split
    ''' also gives "".
    ''' </summary>
    Private Function HTTPFileInfo(ByVal path As String) As String
        Try
            Dim strAr() As String = path.Split("/")
            Dim str As String = strAr(strAr.Length - 1)
            Return str
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The ping goes to lbl_IP.Text. Failing that, it goes to My.Settings.PingHost, and the " ms-c"
    ''' suffix marks that fallback. Failed statuses become short codes without a space, so callers
    ''' that split on ' ' see one part. No network, a blank or "?" label, or a socket or ping
    ''' exception gives "".
    ''' </summary>
    Private Function StartPingTest(ByVal ip As String) As String
        Dim PingResult As String = String.Empty
        Try
            If My.Computer.Network.IsAvailable Then
                If Not lbl_IP.Text = "" And Not lbl_IP.Text = "?" Then
                    Using ping As New Net.NetworkInformation.Ping
                    Dim pingReply As Net.NetworkInformation.PingReply = ping.Send(lbl_IP.Text)
                    If pingReply.Status = Net.NetworkInformation.IPStatus.Success Then
                        PingResult = pingReply.RoundtripTime.ToString & " ms"
                    Else
                        ' E.g. a fallback reply of 38 ms gives "38 ms-c", which still splits into
                        ' two parts and counts as a valid ping.
                        pingReply = ping.Send(My.Settings.PingHost)
                        If pingReply.Status = Net.NetworkInformation.IPStatus.Success Then
                            PingResult = pingReply.RoundtripTime.ToString & " ms-c"
                        Else
                            Select Case pingReply.Status
                                Case Net.NetworkInformation.IPStatus.BadDestination
                                    PingResult = "BD"
                                Case Net.NetworkInformation.IPStatus.BadHeader
                                    PingResult = "BH"
                                Case Net.NetworkInformation.IPStatus.BadOption
                                    PingResult = "BO"
                                Case Net.NetworkInformation.IPStatus.BadRoute
                                    PingResult = "BR"
                                Case Net.NetworkInformation.IPStatus.DestinationHostUnreachable
                                    PingResult = "DHU"
                                Case Net.NetworkInformation.IPStatus.DestinationNetworkUnreachable
                                    PingResult = "DNU"
                                Case Net.NetworkInformation.IPStatus.DestinationPortUnreachable
                                    PingResult = "DPortU"
                                Case Net.NetworkInformation.IPStatus.DestinationProtocolUnreachable
                                    PingResult = "DP"
                                Case Net.NetworkInformation.IPStatus.DestinationScopeMismatch
                                    PingResult = "DSM"
                                Case Net.NetworkInformation.IPStatus.DestinationUnreachable
                                    PingResult = "DU"
                                Case Net.NetworkInformation.IPStatus.HardwareError
                                    PingResult = "HE"
                                Case Net.NetworkInformation.IPStatus.IcmpError
                                    PingResult = "IE"
                                Case Net.NetworkInformation.IPStatus.NoResources
                                    PingResult = "NR"
                                Case Net.NetworkInformation.IPStatus.PacketTooBig
                                    PingResult = "PTB"
                                Case Net.NetworkInformation.IPStatus.ParameterProblem
                                    PingResult = "PP"
                                Case Net.NetworkInformation.IPStatus.SourceQuench
                                    PingResult = "SQ"
                                Case Net.NetworkInformation.IPStatus.TimedOut
                                    PingResult = "TimedOut"
                                Case Net.NetworkInformation.IPStatus.TimeExceeded
                                    PingResult = "TE"
                                Case Net.NetworkInformation.IPStatus.TtlExpired
                                    PingResult = "TtlE"
                                Case Net.NetworkInformation.IPStatus.TtlReassemblyTimeExceeded
                                    PingResult = "TtlRT"
                                Case Net.NetworkInformation.IPStatus.UnrecognizedNextHeader
                                    PingResult = "UNH"
                                Case Net.NetworkInformation.IPStatus.Unknown
                                    PingResult = "Unknown"
                                Case Else
                                    PingResult = "--"
                            End Select
                        End If
                    End If
                    ' Returning inside Using still disposes the Ping.
                    Return PingResult
                    End Using
                End If
            End If
        Catch ex As Net.Sockets.SocketException
            Return ""
        Catch ex As Net.NetworkInformation.PingException
            Return ""
        End Try
        Return PingResult
    End Function

    ''' <summary>
    ''' Redraws the chart from the full x and y lists on each call. nextseries picks the colour.
    ''' </summary>
    Public Sub ChartSpeedTest(ByVal x As List(Of String), ByVal y As List(Of String))
        ct_SpeedTest.Series("Series1").IsValueShownAsLabel = False
        ct_SpeedTest.Series("Series1").BorderWidth = 2
        ct_SpeedTest.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
        ' DataBindXY replaces the series' points with the lists' contents, so the lists are the
        ' single record of the chart.
        ct_SpeedTest.Series("Series1").Points.DataBindXY(x, y)

        If nextseries = True Then
            ct_SpeedTest.Series("Series1").Color = Color.LightSeaGreen
        ElseIf nextseries = False Then
            ct_SpeedTest.Series("Series1").Color = Color.CornflowerBlue
        End If
    End Sub

    ''' <summary>
    ''' Picks a unit by range: below 1024 gives bytes, below 1 MB gives KB, and below 1 GB gives MB.
    ''' Zero or more gigabytes, negative values, and any exception give "". FormatNumber rounds to
    ''' two decimals, and converting back to Double drops trailing zeros.
    ''' </summary>
    Public Function FormatBytes(ByVal BytesCaller As Long) As String
        Dim ValueReturn As String = String.Empty
        Try
            Const kb As Integer = 1024
            Const mb As Integer = 1024 * kb
            ' gb is 1,073,741,824, which still fits in Integer.
            Const gb As Integer = 1024 * mb

            Select Case BytesCaller
                Case mb To gb - 1
                    Dim Calculate1 As Double
                    ' E.g. 3,500,000 / 1,048,576 = 3.3378, which rounds to 3.34 and gives "3.34
                    ' MB".
                    Calculate1 = FormatNumber(BytesCaller / mb, 2)
                    If Not CInt(Calculate1.ToString.Split(".")(0)) < 1 Then
                        If Not Calculate1.ToString.Split(".").Length < 3 Then
                            Dim str() As String = Calculate1.ToString.Split(".")
                            ValueReturn = str(0) & "." & str(1) & " " & "MB"
                            Return ValueReturn
                        Else
                            ValueReturn = Calculate1 & " " & "MB"
                            Return ValueReturn
                        End If

                    ElseIf CInt(Calculate1.ToString.Split(".")(0)) < 1 And CInt(Calculate1.ToString.Split(".")(0)) <= 99 Then
                        Calculate1 = FormatNumber(BytesCaller / kb, 2)

                        If Not Calculate1.ToString.Split(".").Length < 3 Then
                            Dim str() As String = Calculate1.ToString.Split(".")
                            ValueReturn = str(0) & "." & str(1) & " " & "KB"
                            Return ValueReturn
                        Else
                            ValueReturn = Calculate1 & " " & "KB"
                            Return ValueReturn
                        End If
                    End If
                Case kb To mb - 1
                    Dim Calculate1 As Double
                    ' E.g. 1536 / 1024 = 1.5, because "1.50" becomes the Double 1.5, so the result
                    ' is "1.5 KB".
                    Calculate1 = FormatNumber(BytesCaller / kb, 2)
                    If Not CInt(Calculate1.ToString.Split(".")(0)) < 1 Then
                        If Not Calculate1.ToString.Split(".").Length < 3 Then
                            Dim str() As String = Calculate1.ToString.Split(".")
                            ValueReturn = str(0) & "." & str(1) & " " & "KB"
                            Return ValueReturn
                        Else
                            ValueReturn = Calculate1 & " " & "KB"
                            Return ValueReturn
                        End If
                    ElseIf CInt(Calculate1.ToString.Split(".")(0)) < 1 And CInt(Calculate1.ToString.Split(".")(0)) <= 99 Then

                        ValueReturn = BytesCaller.ToString("D") & " " & "bytes"
                        Return ValueReturn
                    End If
                ' Values below 1024 are shown as whole bytes, e.g. "512 bytes".
                Case 0 To kb - 1
                    ValueReturn = BytesCaller.ToString("D") & " " & "bytes"
                    Return ValueReturn
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            Return ""
        End Try
        Return ValueReturn
    End Function
End Class
