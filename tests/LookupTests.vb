''' <summary>
''' Runs inside stubs/host: the program's adapter "Ethernet" is 10.77.0.2, and its settings point at
''' the stand-in server on 10.77.0.1, whose table gives 10.77.0.2 the Berlin row.
''' </summary>
Public Class LookupTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for every Fact, so each test gets its own form from
    ''' Ui.Start, and Dispose runs when that test ends.
    ''' </summary>
    Private ReadOnly Form As Form1 = Ui.Start()
    Private Const Server As String = "http://10.77.0.1:8080/"

    Public Sub Dispose() Implements IDisposable.Dispose
        Quiet(Form)
    End Sub

    Private Function Text(name As String) As String
        Return Member(Form, name).Text
    End Function

    ''' <summary>
    ''' The location is expected as latitude and longitude joined by a comma. The title is expected
    ''' as "Your IP", a bar, then the country name.
    ''' </summary>
    Private Sub AssertBerlinRow()
        Assert.Equal("10.77.0.2", Text("lbl_PublicIP"))
        Assert.Equal("10.77.0.2", Text("lbl_IP"))
        Assert.Equal("No VPN Detected", Text("lbl_VPN"))
        Assert.Equal("Berlin", Text("lbl_City"))
        Assert.Equal("Germany", Text("lbl_CountryName"))
        Assert.Equal("52.52,13.405", Text("lbl_Location"))
        Assert.Equal("10115", Text("lbl_Postal"))
        Assert.Equal("Fictional Home Broadband", Text("lbl_ISP"))
        Assert.Equal("Sample Household Lab", Text("lbl_Organization"))
        Assert.Equal("Your IP | Germany", Text("lbl_Title"))
        Assert.True(Member(Form, "FlagSet"))
        Assert.True(Member(Form, "BtnIPDetail").Enabled)
        Assert.True(Member(Form, "BtnInternetSpeedTest").Enabled)
    End Sub

    <Fact>
    Public Sub RefreshShowsThePrivateAddressThenThePublicDetailsAndReloadFetchesThemAgain()
        ' The private address comes from the adapter alone, so it is awaited before the title,
        ' which needs the lookup reply.
        Assert.True(WaitFor(Function() Text("lbl_PrivateIP") = "10.77.0.2"))
        Assert.Contains("10.77.0.2", Member(Form, "Noti_YourIP").Text)
        Assert.True(WaitFor(Function() Text("lbl_Title") = "Your IP | Germany"))
        AssertBerlinRow()
        Run(Sub() Member(Form, "BtnReload").PerformClick())
        ' These are read without waiting: right after the click, both labels must already be back
        ' to "?" before the new reply refills them.
        Assert.Equal("?", Text("lbl_PublicIP"))
        Assert.Equal("?", Text("lbl_City"))
        Assert.True(WaitFor(Function() Text("lbl_City") = "Berlin"))
        AssertBerlinRow()
    End Sub

    <Fact>
    Public Sub AnAdapterWithNoAddressIsPassedOver()
        ' The veth pair has a link but no IPv4 address. Deleting YourIPNone in Finally also
        ' removes its peer YourIPNone2.
        Process.Start("ip", "link add YourIPNone type veth peer name YourIPNone2").WaitForExit()
        Try
            ' The label is set back to "?" so the wait can only pass once the form fills it again
            ' with the pair present.
            Run(Sub() Member(Form, "lbl_PrivateIP").Text = "?")
            Assert.True(WaitFor(Function() Text("lbl_PrivateIP") = "10.77.0.2", 10))
        Finally
            Process.Start("ip", "link del YourIPNone").WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub TheTrayTextKeepsToItsLimit()
        Quiet(Form)
        ' TrayText sets the title, public address and FlagMax, then reads the tray text, all in
        ' one Run call. For the 55-character title, the title plus CrLf uses 57 of the 63
        ' characters, so only "Privat" of the private line survives.
        Dim TrayText = Function(title As String, publicIP As String, flagMax As Boolean) Run(Function()
                                                                                               Member(Form, "lbl_Title").Text = title
                                                                                               Member(Form, "lbl_PublicIP").Text = publicIP
                                                                                               Member(Form, "FlagMax", flagMax)
                                                                                               Member(Form, "WaiteForNextIP", 0S)
                                                                                               Member(Form, "InvokeSetGetIP", New List(Of String) From {"10.77.0.2"})
                                                                                               Return Member(Form, "Noti_YourIP").Text
                                                                                           End Function)
        Dim LongTitle As String = "Your IP on a network whose name is longer than the tray"
        Assert.Equal((LongTitle & vbCrLf & "PrivateIP: 10.77.0.2").Substring(0, 63), TrayText(LongTitle, "10.77.0.2", True))
        Assert.Equal((LongTitle & vbCrLf & "Private: 10.77.0.2").Substring(0, 63), TrayText(LongTitle, "10.77.0.2", False))
        Dim IPv6 As String = "2001:0db8:85a3:0000:0000:8a2e:0370:7334"
        ' The title splits at the bar onto two lines. 7 + 2 + 7 + 2 + 8 characters of labels plus
        ' the 39-character IPv6 address make 65, so the last two digits are cut.
        Assert.Equal(("Your IP" & vbCrLf & "Germany" & vbCrLf & "Public: " & IPv6).Substring(0, 63), TrayText("Your IP | Germany", IPv6, False))
    End Sub

    <Fact>
    Public Sub AFlagWithNoImageShowsTheUnknownNetworkImage()
        Quiet(Form)
        ' The server has no flags route, so flags/zz.png gets a 404. The test compares image
        ' sizes, not instances, against the UnknownNetwork resource.
        Member(Form, "InsertIPInfo", New List(Of String) From {"10.77.0.2", "No VPN Detected", "Berlin", "Berlin", "Germany", "52.52,13.405", "10115", "ISP", "Organization", Server & "flags/zz.png"})
        Dim Unknown As Image = Member(GetType(Form1).Assembly.GetType("YourIP.My.Resources.Resources"), "UnknownNetwork")
        Assert.Equal(Unknown.Size, Run(Function() Member(Form, "pb_Flag").Image.Size))
    End Sub

    <Fact>
    Public Sub AnAddressTheServiceDoesNotKnowSwitchesToThePageService()
        Quiet(Form)
        ' The lookup for this address answers success false. The form must then switch
        ' URLIPInfoPath to the page route, whose empty last segment makes the server use the
        ' client's own row.
        Member(Form, "URLIPInfoPath", Server & "203.0.113.9")
        Member(Form, "GetUserCountryByIp")
        Assert.True(WaitFor(Function() Not Member(Form, "Status_GetInfo")))
        Assert.True(WaitFor(Function() Text("lbl_PublicIP") = "?"))
        Member(Form, "IsPinged", True)
        Member(Form, "LoadPublicIPInfo")
        Assert.Equal(Server & "page/", Member(Form, "URLIPInfoPath"))
        Assert.True(WaitFor(Function() Text("lbl_City") = "Berlin"))
        AssertBerlinRow()
    End Sub

    <Fact>
    Public Sub AFailedRequestClearsTheDisplay()
        Quiet(Form)
        Run(Sub() Member(Form, "lbl_PublicIP").Text = "192.0.2.10")
        ' The 404 here must leave every address label at "?" and Status_GetInfo false.
        Member(Form, "URLIPInfoPath", Server & "missing/")
        Member(Form, "GetUserCountryByIp")
        Assert.True(WaitFor(Function() Text("lbl_PublicIP") = "?"))
        Assert.False(Member(Form, "Status_GetInfo"))
    End Sub

    <Fact>
    Public Sub CheckIPKeepsTheLastFourPartAddress()
        Assert.Equal("192.0.2.7", ValidIP.CheckIP(New List(Of String) From {"10.0.0.1", "192.0.2.7", "host-1-2-3-4.example", "1.2.3", "1.2.3.x"}))
        Assert.Equal("", ValidIP.CheckIP(New List(Of String) From {"12345", "a.b.c.d"}))
    End Sub

    <Fact>
    Public Sub NoNetworkAndLoopbackClearTheAddresses()
        Quiet(Form)
        Run(Sub() Member(Form, "lbl_City").Text = "Berlin")
        ' "disconnected" clears the private address at once and ends the tray text with the
        ' no-network note. City is cleared later, so it is awaited.
        Member(Form, "InvokeSetGetIP", New List(Of String) From {"disconnected"})
        Assert.Equal("?", Text("lbl_PrivateIP"))
        Assert.EndsWith("No Network Available", Member(Form, "Noti_YourIP").Text)
        Assert.True(WaitFor(Function() Text("lbl_City") = "?"))
        Run(Sub() Member(Form, "lbl_City").Text = "Berlin")
        ' A loopback address is handled like no network.
        Member(Form, "InvokeSetGetIP", New List(Of String) From {"127.0.0.1"})
        Assert.True(WaitFor(Function() Text("lbl_City") = "?"))
        Assert.Equal("?", Text("lbl_PrivateIP"))
    End Sub

    <Fact>
    Public Sub OpenLocationShowsTheLocationOnAMap()
        Run(Sub() Member(Form, "lbl_Location").Text = "52.52,13.405")
        Member(Form, "lbl_OpenLocation_Click", Nothing, EventArgs.Empty)
        ' The map query puts the label text after "loc:" unchanged.
        Assert.True(WaitFor(Function() Opened().Contains("https://www.google.com/maps?q=loc:52.52,13.405"), 10))
    End Sub
End Class
