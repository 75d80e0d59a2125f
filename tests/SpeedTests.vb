''' <summary>
''' Runs inside stubs/host, against the stand-in server's generated files on 10.77.0.1.
''' </summary>
Public Class SpeedTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own instance, so each one starts a fresh form that Ui.Start has already
    ''' waited through its fade-in.
    ''' </summary>
    Private ReadOnly Form As Form1 = Ui.Start()
    Private ReadOnly Button As Button = Member(Form, "BtnStartSpeedTest")
    Private Const Server As String = "http://10.77.0.1:8080/"

    Public Sub New()
        ' As under a debugger on Windows: the worker must leave the controls to the UI thread.
        Control.CheckForIllegalCrossThreadCalls = True
        Quiet(Form)
        ' The click runs on the UI thread through Run, so the handler sees lbl_IP already set and
        ' the button enabled.
        Run(Sub()
                Member(Form, "lbl_IP").Text = "10.77.0.1"
                Member(Form, "BtnInternetSpeedTest").Enabled = True
                Member(Form, "BtnInternetSpeedTest").PerformClick()
            End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Control.CheckForIllegalCrossThreadCalls = False
        ' The tests point the shared F100MBS1 target at the test server, so the configured value
        ' is copied back to keep later tests from inheriting it.
        YourIpWebTarget.Target.F100MBS1 = Settings("F100MBS1")
        Quiet(Form)
    End Sub

    Private Function Text(name As String) As String
        Return Member(Form, name).Text
    End Function

    <Fact>
    Public Sub ASpeedTestPingsDownloadsAndShowsTheSpeed()
        YourIpWebTarget.Target.F100MBS1 = Server & "100MB.bin"
        Run(Sub() Button.PerformClick())
        ' The ping label is checked as soon as the click returns, so the click handler must finish
        ' the ping before it returns, while the download goes on.
        Assert.Matches("^\d+ ms$", Text("lbl_PingTest"))
        Assert.True(WaitFor(Function() Member(Form, "lbl_PingTest").ForeColor = Color.FromArgb(149, 219, 133), 10))
        ' The button text returning to its start caption marks the end of the download, allowed up
        ' to 120 seconds.
        Assert.True(WaitFor(Function() Button.Text = "Start Speed Test", 120))
        Assert.Matches("^[\d.]+ (bytes|KB|MB)/s$", Text("lbl_DownloadTest"))
        Assert.NotEqual(0, Member(Form, "ct_SpeedTest").Series("Series1").Points.Count)
        Assert.True(Button.Enabled)
    End Sub

    <Fact>
    Public Sub ARefusedDownloadEndsTheTestAsFailed()
        ' A file the server does not have makes the download fail, and the form must reset its
        ' labels to "--" and its meter to 0.
        YourIpWebTarget.Target.F100MBS1 = Server & "missing.bin"
        Run(Sub() Button.PerformClick())
        Assert.True(WaitFor(Function() Button.Text = "Start Speed Test" AndAlso Button.Enabled, 30))
        Assert.Equal("--", Text("lbl_PingTest"))
        Assert.Equal("--", Text("lbl_DownloadTest"))
        Assert.Equal(0, Member(Form, "AG_SpeedMeter").Value)
    End Sub

    <Fact>
    Public Sub CancelStopsARunningDownload()
        YourIpWebTarget.Target.F100MBS1 = Server & "100MB.bin"
        Run(Sub() Button.PerformClick())
        ' The click switches the caption synchronously, before any download progress exists.
        Assert.Equal("Cancel Test", Button.Text)
        Assert.True(WaitFor(Function() Text("lbl_DownloadTest").EndsWith("/s"), 30))
        ' A second click cancels: the caption resets at once, but the worker is only awaited
        ' afterwards, and the chart points must be cleared.
        Run(Sub() Button.PerformClick())
        Assert.Equal("Start Speed Test", Button.Text)
        Assert.True(WaitFor(Function() Not Member(Form, "bw_DownloadTestSpeed").IsBusy, 30))
        Assert.Equal("--", Text("lbl_DownloadTest"))
        Assert.Equal(0, Member(Form, "ct_SpeedTest").Series("Series1").Points.Count)
    End Sub

    <Fact>
    Public Sub ThePingPicksTheFile()
        ' Label text is paired with the file expected from it. 0 and 100 ms give the 100 MB file,
        ' 101 ms up to "500 ms-c" give 10 MB, and 501 ms or "TimedOut" give 1 MB.
        For Each Band In {({"0 ms", YourIpWebTarget.Target.F100MBS1}), ({"100 ms", YourIpWebTarget.Target.F100MBS1}),
                          ({"101 ms", YourIpWebTarget.Target.F10MBS1}), ({"500 ms-c", YourIpWebTarget.Target.F10MBS1}),
                          ({"501 ms", YourIpWebTarget.Target.F1MBS1}), ({"TimedOut", YourIpWebTarget.Target.F1MBS1})}
            Run(Sub() Member(Form, "lbl_PingTest").Text = Band(0))
            Assert.Equal(Band(1), Member(Form, "SelectDownloadServerByPing"))
        Next
    End Sub

    <Fact>
    Public Sub FormatBytesNamesEachRange()
        ' 1536 = 1.5 × 1024 gives "1.5 KB" and 2097152 = 2 × 1048576 gives "2 MB" without
        ' decimals. 1073741824 and -1 fall outside every range and give an empty string.
        Assert.Equal("512 bytes", Form.FormatBytes(512))
        Assert.Equal("1.5 KB", Form.FormatBytes(1536))
        Assert.Equal("1.5 MB", Form.FormatBytes(1572864))
        Assert.Equal("2 MB", Form.FormatBytes(2097152))
        Assert.Equal("", Form.FormatBytes(1073741824))
        Assert.Equal("", Form.FormatBytes(-1))
    End Sub
End Class
