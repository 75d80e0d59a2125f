''' <summary>
''' Drives Form1's bar buttons, panels, top-bar drag, settings dialog, donate links and copy label
''' by calling their handlers or PerformClick, then checks layout, label text, clipboard and the
''' stored language. The collapsed form is 176 high, and an open panel sits at (0, 144) and adds its
''' own height. Only one panel is open at a time. The settings test restores "En" in Finally,
''' because other tests expect the English texts.
''' </summary>
Public Class PanelTests
    Implements IDisposable

    Private ReadOnly Form As Form1 = Ui.Start()

    Public Sub Dispose() Implements IDisposable.Dispose
        Quiet(Form)
    End Sub

    Private Sub Click(name As String)
        Run(Sub() Member(Form, name).PerformClick())
    End Sub

    <Fact>
    Public Sub EachBarButtonOpensItsPanelOneAtATime()
        ' These two buttons are only shown enabled after a lookup completes, so they are switched
        ' on by hand here.
        Run(Sub()
                Member(Form, "BtnIPDetail").Enabled = True
                Member(Form, "BtnInternetSpeedTest").Enabled = True
            End Sub)
        For Each Pair In {({"BtnIPDetail", "Panel_IPDetail"}), ({"BtnInternetSpeedTest", "Panel_InsernetSpeedTest"}),
                          ({"BtnDonate", "Panel_Donate"}), ({"BtnAbout", "Panel_About"})}
            Dim Panel As Panel = Member(Form, Pair(1))
            Click(Pair(0))
            ' A panel 200 high, for example, gives a form 376 high; the second click of the same
            ' button closes it back to 176.
            Assert.Equal(176 + Panel.Height, Form.Height)
            Assert.Equal(New Point(0, 144), Panel.Location)
            Assert.True(Panel.Visible)
            Click(Pair(0))
            Assert.Equal(176, Form.Height)
            Assert.False(Panel.Visible)
        Next
        ' Opening About while Donate is open hides Donate, and the height follows About alone.
        Click("BtnDonate")
        Click("BtnAbout")
        Assert.False(Member(Form, "Panel_Donate").Visible)
        Assert.True(Member(Form, "Panel_About").Visible)
        Assert.Equal(176 + Member(Form, "Panel_About").Height, Form.Height)
    End Sub

    <Fact>
    Public Sub AllItemClearPutsTheUnknownMarkBack()
        Run(Sub()
                Member(Form, "lbl_City").Text = "Berlin"
                Member(Form, "lbl_PublicIP").Text = "192.0.2.10"
            End Sub)
        Member(Form, "AllItemClear")
        ' All ten detail labels must read "?", including the ones this test never set.
        For Each Name In {"lbl_PublicIP", "lbl_IP", "lbl_City", "lbl_Region", "lbl_VPN", "lbl_CountryName", "lbl_ISP", "lbl_Location", "lbl_Postal", "lbl_Organization"}
            Assert.Equal("?", Member(Form, Name).Text)
        Next
    End Sub

    <Fact>
    Public Sub DraggingTheTopBarSnapsBackBesideTheTaskbar()
        Dim Side As Point = Form.Location
        ' A drag from (5, 5) to (-200, -100) moves the window; leaving the bar then returns it to
        ' where it started.
        Member(Form, "lbl_TopBar_MouseDown", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Member(Form, "lbl_TopBar_MouseMove", Nothing, New MouseEventArgs(MouseButtons.Left, 0, -200, -100, 0))
        Assert.NotEqual(Side, Form.Location)
        Member(Form, "lbl_TopBar_MouseLeave", Nothing, EventArgs.Empty)
        Assert.Equal(Side, Form.Location)
    End Sub

    <Fact>
    Public Sub SettingsOkStoresFarsiAndCancelKeepsTheStoredLanguage()
        Dim Languages As ComboBox = Member(Form, "cbSettings_LanguageList")
        Try
            Click("BtnSettings")
            Assert.True(Member(Form, "Panel_Settings").Visible)
            ' Index 1 is Farsi and 0 is English. Cancel must put the list back to 0 and keep the
            ' English captions.
            Run(Sub() Languages.SelectedIndex = 1)
            Click("nBtnSettings_Cancel")
            Assert.Equal("En", Settings("Lang"))
            Assert.Equal(0, Languages.SelectedIndex)
            Assert.False(Member(Form, "Panel_Settings").Visible)
            Assert.Equal("Private IP", Member(Form, "lbl_PrivateIP_t").Text)

            Click("BtnSettings")
            Run(Sub() Languages.SelectedIndex = 1)
            Click("nBtnSettings_Ok")
            Run(Sub()
                    ' Lang is read only after Reload, so the check covers what Ok saved and not
                    ' just the value in memory.
                    Settings.Reload()
                    UseHostEndpoints()
                End Sub)
            Assert.Equal("Fa", Settings("Lang"))
            Assert.Equal("آدرس محلی", Member(Form, "lbl_PrivateIP_t").Text)
            Assert.Equal("شروع تست سرعت", Member(Form, "BtnStartSpeedTest").Text)
            Assert.False(Member(Form, "Panel_Settings").Visible)
        Finally
            Settings("Lang") = "En"
            Settings.Save()
        End Try
    End Sub

    <Fact>
    Public Sub LinksReachTheBrowserAndWalletsTheClipboard()
        Click("BtnDonate")
        ' The click comes from the picture box, and the expected target is a mailto: URL built
        ' from the label's text.
        Member(Form, "lblGMail_Click", Member(Form, "pbGMail"), EventArgs.Empty)
        Assert.True(WaitFor(Function() Opened().Contains("mailto:" & Member(Form, "lblGMail").Text), 10))
        Member(Form, "pbWallet_Click", Member(Form, "pbTether_TRX"), EventArgs.Empty)
        ' The wallet address copied is the picture box's Tag.
        Assert.Equal(Member(Form, "pbTether_TRX").Tag, Run(Function() Clipboard.GetText()))
    End Sub

    <Fact>
    Public Sub CopyShowsCopiedUntilTwoTicksLater()
        Quiet(Form)
        Run(Sub() Member(Form, "lbl_IP").Text = "192.0.2.10")
        Member(Form, "lbl_CopyIP_Click", Nothing, EventArgs.Empty)
        Assert.Equal("192.0.2.10", Run(Function() Clipboard.GetText()))
        Assert.Equal("Copied!", Member(Form, "lbl_CopyIP").Text)
        ' The first refresh tick keeps "Copied!", and only the second turns it back to "Copy".
        Member(Form, "Time_IPInfoRefresh_Tick", Nothing, EventArgs.Empty)
        Assert.Equal("Copied!", Member(Form, "lbl_CopyIP").Text)
        Member(Form, "Time_IPInfoRefresh_Tick", Nothing, EventArgs.Empty)
        Assert.Equal("Copy", Member(Form, "lbl_CopyIP").Text)
    End Sub
End Class
