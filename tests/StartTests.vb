''' <summary>
''' Checks the program's start and window behaviour against the Ui module's single UI thread: the
''' shown window and its about details, the language chosen from the stored setting, the font copy,
''' minimizing to the tray, closing, and the single-instance check of the real program. Most tests
''' start a form with Ui.Start and end with Quiet in a Finally block, which stops its refresh timer
''' but leaves the form open. The close test lets the form dispose itself instead. The
''' single-instance test runs the built program as two separate processes rather than through Ui.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheWindowWithTheAboutDetailsAndTheTrayIcon()
        Dim Form As Form1 = Ui.Start()
        Try
            Dim Program As Assembly = GetType(Form1).Assembly
            Assert.Equal(New Size(375, 176), Form.Size)
            Assert.Equal("Your IP", Member(Form, "lbl_Title").Text)
            Assert.Equal(Program.GetCustomAttribute(Of AssemblyProductAttribute)().Product, Member(Form, "lbl_ProductName").Text)
            Assert.Equal(Program.GetName().Version.ToString(3), Member(Form, "lbl_Verion").Text)
            Assert.Equal(Program.GetCustomAttribute(Of AssemblyCompanyAttribute)().Company, Member(Form, "lbl_Developer").Text)
            Assert.Equal(Program.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright, Member(Form, "lbl_CopyRight").Text)
            Assert.True(Member(Form, "Noti_YourIP").Visible)
            Assert.Equal(1.0, Form.Opacity)
        Finally
            Quiet(Form)
        End Try
    End Sub

    <Fact>
    Public Sub LanguageAtTheStartFollowsTheStoredSetting()
        ' Start stores the language in Settings before the form is built, so each form reads its
        ' own value. Farsi is expected at list index 1 and English at index 0.
        Dim Farsi As Form1 = Ui.Start("Fa")
        Dim English As Form1 = Ui.Start("En")
        Try
            Assert.Equal("آدرس محلی", Member(Farsi, "lbl_PrivateIP_t").Text)
            Assert.Equal("شروع تست سرعت", Member(Farsi, "BtnStartSpeedTest").Text)
            Assert.Equal(1, Member(Farsi, "cbSettings_LanguageList").SelectedIndex)
            Assert.Equal("Private IP", Member(English, "lbl_PrivateIP_t").Text)
            Assert.Equal("Start Speed Test", Member(English, "BtnStartSpeedTest").Text)
            Assert.Equal(0, Member(English, "cbSettings_LanguageList").SelectedIndex)
        Finally
            Quiet(Farsi)
            Quiet(English)
        End Try
    End Sub

    <Fact>
    Public Sub InstallFontCopiesTheProgramsFontsOnce()
        ' A random, new folder makes the first call copy every font; the second call finds them
        ' present and copies nothing.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Dim Copied As List(Of String) = InstallFont.CopyFontTo(Folder)
        Assert.Contains(IO.Path.Combine(Folder, "SourceCodePro-Regular.ttf"), Copied)
        Assert.True(Copied.All(Function(f) IO.File.Exists(f)))
        Assert.Empty(InstallFont.CopyFontTo(Folder))
    End Sub

    <Fact>
    Public Sub MinimizeHidesTheFormAndTheTrayDoubleClickRestoresIt()
        Dim Form As Form1 = Ui.Start()
        Dim DoubleClick As New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)
        Try
            ' Visible is false once the click returns, but the minimized state is polled for up to
            ' 5 seconds.
            Run(Sub() Member(Form, "BtnMinimize").PerformClick())
            Assert.False(Form.Visible)
            Assert.True(WaitFor(Function() Form.WindowState = FormWindowState.Minimized, 5))
            ' The private tray handler is called directly with no sender. The second call, made
            ' while the form is already shown, must leave it visible and normal.
            Member(Form, "Noti_YourIP_MouseDoubleClick", Nothing, DoubleClick)
            Assert.True(Form.Visible)
            Assert.Equal(FormWindowState.Normal, Form.WindowState)
            Member(Form, "Noti_YourIP_MouseDoubleClick", Nothing, DoubleClick)
            Assert.True(Form.Visible)
            Assert.Equal(FormWindowState.Normal, Form.WindowState)
        Finally
            Quiet(Form)
        End Try
    End Sub

    <Fact>
    Public Sub ASecondStartSaysTheProgramIsRunningAndExits()
        Dim Program As New ProcessStartInfo("Your IP", """Your IP.exe""") With {.UseShellExecute = False, .WorkingDirectory = IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location)}
        Dim First As Process = Process.Start(Program)
        Try
            ' The first instance gets four seconds to start before the second is launched.
            Threading.Thread.Sleep(4000)
            Dim Second As Process = Process.Start(Program)
            Threading.Thread.Sleep(4000)
            ' The second start stays alive while its message box waits.
            Assert.False(Second.HasExited)
            ' The message box has the focus; its OK ends the second start.
            Process.Start("xdotool", "key Return").WaitForExit()
            Assert.True(Second.WaitForExit(10000))
            Assert.False(First.HasExited)
        Finally
            ' Kill in Finally keeps the first instance from outliving the test.
            First.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub CloseStopsTheRefreshHidesTheTrayAndFadesOutToClosed()
        Dim Form As Form1 = Ui.Start()
        ' Quiet is not called because the form closes itself: the timer and tray icon stop at
        ' once, and disposal follows the fade-out.
        Run(Sub() Member(Form, "BtnClose").PerformClick())
        Assert.False(Member(Form, "Time_IPInfoRefresh").Enabled)
        Assert.False(Member(Form, "Noti_YourIP").Visible)
        Assert.True(WaitFor(Function() Form.IsDisposed, 10))
    End Sub
End Class
