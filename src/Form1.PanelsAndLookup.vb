' Runs the form's fold-out panels, its settings, clipboard and link actions, and the lookup of the
' machine's private and public addresses. The four panel handlers share the About_Clicked,
' Donate_Clicked, InternetSpeedTest_Clicked and IPDetail_Clicked flags, and opening one panel
' first clicks the button of whichever is open so it folds away. GetPrivateIP scans the network
' adapters and posts the IPv4 list to InvokeSetGetIP on the UI thread. That method picks the
' address to show, sets the tray text, starts NetPing on a thread, and, once a ping has succeeded
' and LoadStatus is False, calls LoadPublicIPInfo, which starts the public lookup thread. Cricle
' and Circle2 draw two rings in ISBackageColor1 and IsBackageColor2, which the panel handlers
' switch between a folded and an unfolded set.
Imports Newtonsoft.Json
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Imports System.Threading

Partial Public Class Form1
    Inherits Form

#Region "Form Control"

    Private Sub BtnAbout_Click(sender As Object, e As EventArgs) Handles BtnAbout.Click
        ' Select Case True runs only the first matching case, so at most one open panel is folded.
        ' Its handler sets the height back to 176 before the test below runs.
        Select Case True
            Case Donate_Clicked = True
                BtnDonate.PerformClick()
            Case InternetSpeedTest_Clicked = True
                BtnInternetSpeedTest.PerformClick()
            Case IPDetail_Clicked = True
                BtnIPDetail.PerformClick()
        End Select
        ' A height of 176 means no panel is open, so the click unfolds About. Any other height
        ' means About is the open one, so the click folds it.
        If Me.Size.Height = 176 Then
            ' The new height is 176 plus the panel height. With a 200 pixel panel the form grows
            ' to 376, and Panel_Bar's top is set to 376 minus its own height, so the bar sits on
            ' the new bottom edge.
            Me.Size = New Size(375, Me.Height + Panel_About.Height)
            Panel_Bar.Location = New Point(0, 176 + Panel_About.Height - Panel_Bar.Height)
            Panel_About.Location = New Point(0, 144)
            Panel_About.Visible = True
            RestoreLocated(True)
            BtnAbout.BackColor = Color.FromArgb(15, 74, 108)
            About_Clicked = True
            ' Switches the flag picture and both ring colours to the unfolded set, and repaints
            ' pb_Flag so the new colours show at once.
            pb_BackageFlage.Image = My.Resources.pb1_BackageFlage_Image
            pb_Flag.BackColor = Color.FromArgb(19, 64, 116)
            ISBackageColor1 = Color.FromArgb(15, 43, 81)
            IsBackageColor2 = Color.FromArgb(29, 81, 152)
            pb_Flag.Refresh()
        Else
            Me.Size = New Size(375, 176)
            ' A folded panel is parked at y 1073, far below the 176 pixel form, as well as being
            ' hidden.
            Panel_About.Location = New Point(0, 1073)
            Panel_Bar.Location = New Point(0, 145)
            Panel_About.Visible = False
            RestoreLocated(False)
            BtnAbout.BackColor = Color.FromArgb(11, 37, 69)
            About_Clicked = False
            pb_BackageFlage.Image = My.Resources.pb_BackageFlage_Image
            ISBackageColor1 = Color.FromArgb(9, 28, 53)
            IsBackageColor2 = Color.FromArgb(19, 64, 116)
            pb_Flag.BackColor = Color.FromArgb(15, 43, 81)
        End If
    End Sub

    Private Sub BtnIPDetail_Click(sender As Object, e As EventArgs) Handles BtnIPDetail.Click
        Select Case True
            Case About_Clicked = True
                BtnAbout.PerformClick()
            Case Donate_Clicked = True
                BtnDonate.PerformClick()
            Case InternetSpeedTest_Clicked = True
                BtnInternetSpeedTest.PerformClick()
        End Select
        ' Same toggle as the About handler, with Panel_IPDetail and the IPDetail_Clicked flag.
        If Me.Size.Height = 176 Then
            Me.Size = New Size(375, Me.Height + Panel_IPDetail.Height)
            Panel_Bar.Location = New Point(0, 176 + Panel_IPDetail.Height - Panel_Bar.Height)
            Panel_IPDetail.Location = New Point(0, 144)
            Panel_IPDetail.Visible = True
            RestoreLocated(True)
            BtnIPDetail.BackColor = Color.FromArgb(15, 74, 108)
            IPDetail_Clicked = True

            pb_BackageFlage.Image = My.Resources.pb1_BackageFlage_Image
            ISBackageColor1 = Color.FromArgb(15, 43, 81)
            IsBackageColor2 = Color.FromArgb(29, 81, 152)
            pb_Flag.BackColor = Color.FromArgb(19, 64, 116)
        Else
            Me.Size = New Size(375, 176)
            Panel_IPDetail.Location = New Point(0, 176)
            Panel_Bar.Location = New Point(0, 145)
            Panel_IPDetail.Visible = False
            RestoreLocated(False)
            BtnIPDetail.BackColor = Color.FromArgb(11, 37, 69)
            IPDetail_Clicked = False

            pb_BackageFlage.Image = My.Resources.pb_BackageFlage_Image
            ISBackageColor1 = Color.FromArgb(9, 28, 53)
            IsBackageColor2 = Color.FromArgb(19, 64, 116)
            pb_Flag.BackColor = Color.FromArgb(15, 43, 81)
        End If
    End Sub

    ''' <summary>
    ''' This toggle keeps the form's current width instead of setting 375.
    ''' </summary>
    Private Sub BtnInternetSpeedTest_Click(sender As Object, e As EventArgs) Handles BtnInternetSpeedTest.Click
        Select Case True
            Case About_Clicked = True
                BtnAbout.PerformClick()
            Case Donate_Clicked = True
                BtnDonate.PerformClick()
            Case IPDetail_Clicked = True
                BtnIPDetail.PerformClick()
        End Select
        If Me.Size.Height = 176 Then
            Me.Size = New Size(Me.Width, Me.Height + Panel_InsernetSpeedTest.Height)
            Panel_Bar.Location = New Point(0, 176 + Panel_InsernetSpeedTest.Height - Panel_Bar.Height)
            Panel_InsernetSpeedTest.Location = New Point(0, 144)
            Panel_InsernetSpeedTest.Visible = True
            RestoreLocated(True)
            BtnInternetSpeedTest.BackColor = Color.FromArgb(15, 74, 108)
            InternetSpeedTest_Clicked = True

            ' Old results are cleared only while the start button shows its idle caption, so a
            ' test that is still running keeps its labels and chart.
            If BtnStartSpeedTest.Text = "Start Speed Test" Then
                lbl_PingTest.Text = "--"
                lbl_DownloadTest.Text = "--"
                xChart.Clear()
                xChartPoint = 0
                yChart.Clear()
                ct_SpeedTest.Series("Series1").Points.Clear()
            End If

            pb_BackageFlage.Image = My.Resources.pb1_BackageFlage_Image
            ISBackageColor1 = Color.FromArgb(15, 43, 81)
            IsBackageColor2 = Color.FromArgb(29, 81, 152)
            pb_Flag.BackColor = Color.FromArgb(19, 64, 116)


        Else
            Me.Size = New Size(Me.Width, 176)
            Panel_InsernetSpeedTest.Location = New Point(0, 414)
            Panel_Bar.Location = New Point(0, 145)
            Panel_InsernetSpeedTest.Visible = False
            RestoreLocated(False)
            BtnInternetSpeedTest.BackColor = Color.FromArgb(11, 37, 69)
            InternetSpeedTest_Clicked = False


            ' The same reset runs on folding, again only when no test is running.
            If BtnStartSpeedTest.Text = "Start Speed Test" Then
                lbl_PingTest.Text = "--"
                lbl_DownloadTest.Text = "--"
                xChart.Clear()
                xChartPoint = 0
                yChart.Clear()
                ct_SpeedTest.Series("Series1").Points.Clear()
            End If

            pb_BackageFlage.Image = My.Resources.pb_BackageFlage_Image
            ISBackageColor1 = Color.FromArgb(9, 28, 53)
            IsBackageColor2 = Color.FromArgb(19, 64, 116)
            pb_Flag.BackColor = Color.FromArgb(15, 43, 81)
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as the About handler, with Panel_Donate parked at y 732 when folded.
    ''' </summary>
    Private Sub BtnDonate_Click(sender As Object, e As EventArgs) Handles BtnDonate.Click
        Select Case True
            Case About_Clicked = True
                BtnAbout.PerformClick()
            Case InternetSpeedTest_Clicked = True
                BtnInternetSpeedTest.PerformClick()
            Case IPDetail_Clicked = True
                BtnIPDetail.PerformClick()
        End Select
        If Me.Size.Height = 176 Then
            Me.Size = New Size(375, Me.Height + Panel_Donate.Height)
            Panel_Bar.Location = New Point(0, 176 + Panel_Donate.Height - Panel_Bar.Height)
            Panel_Donate.Location = New Point(0, 144)
            Panel_Donate.Visible = True
            RestoreLocated(True)
            BtnDonate.BackColor = Color.FromArgb(15, 74, 108)
            Donate_Clicked = True
            pb_BackageFlage.Image = My.Resources.pb1_BackageFlage_Image
            ISBackageColor1 = Color.FromArgb(15, 43, 81)
            IsBackageColor2 = Color.FromArgb(29, 81, 152)
            pb_Flag.BackColor = Color.FromArgb(19, 64, 116)
        Else
            Me.Size = New Size(375, 176)
            Panel_Donate.Location = New Point(0, 732)
            Panel_Bar.Location = New Point(0, 145)
            Panel_Donate.Visible = False
            RestoreLocated(False)
            BtnDonate.BackColor = Color.FromArgb(11, 37, 69)
            Donate_Clicked = False
            pb_BackageFlage.Image = My.Resources.pb_BackageFlage_Image
            ISBackageColor1 = Color.FromArgb(9, 28, 53)
            IsBackageColor2 = Color.FromArgb(19, 64, 116)
            pb_Flag.BackColor = Color.FromArgb(15, 43, 81)
        End If
    End Sub

    Private Sub lbl_CopyIP_Click(sender As Object, e As EventArgs) Handles lbl_CopyIP.Click
        ' While ViewFlag is True the label keeps its copied look, and this handler ignores further
        ' clicks.
        If ViewFlag = False Then
            ViewFlag = True
            lbl_CopyIP.Font = New Font("Source Code Pro", 11, FontStyle.Italic)
            lbl_CopyIP.Text = "Copied!"
            lbl_CopyIP.ForeColor = Color.FromArgb(15, 134, 148)
            Clipboard.SetText(lbl_IP.Text)
        End If
    End Sub

    Private Sub lbl_OpenLocation_Click(sender As Object, e As EventArgs) Handles lbl_OpenLocation.Click
        ' Passes the text of lbl_Location to the maps query, so the label must hold a location
        ' string the query accepts.
        Process.Start("https://www.google.com/maps?q=loc:" & lbl_Location.Text)
    End Sub

    Private Sub BtnSettings_Click(sender As Object, e As EventArgs) Handles BtnSettings.Click
        ' The settings panel lies over the address area, and a second click hides it again.
        Panel_Settings.Visible = Not Panel_Settings.Visible
        Panel_Settings.BringToFront()
    End Sub

    Private Sub nBtnSettings_Ok_Click(sender As Object, e As EventArgs) Handles nBtnSettings_Ok.Click
        ' Only Farsi switches the texts now. English ones come back at the next start.
        My.Settings.Lang = If(cbSettings_LanguageList.SelectedIndex = 1, "Fa", "En")
        My.Settings.Save()
        If My.Settings.Lang = "Fa" Then SetLanguage()
        Panel_Settings.Visible = False
    End Sub

    Private Sub nBtnSettings_Cancel_Click(sender As Object, e As EventArgs) Handles nBtnSettings_Cancel.Click
        ' Puts the combo back to the saved language, so a choice that was not confirmed does not
        ' stay selected.
        cbSettings_LanguageList.SelectedIndex = If(My.Settings.Lang = "Fa", 1, 0)
        Panel_Settings.Visible = False
    End Sub

    Private Sub BtnReload_Click(sender As Object, e As EventArgs) Handles BtnReload.Click
        ' The refresh timer's next ticks ping and look the details up again.
        AllItemClear()
        ' With LoadStatus False, the next InvokeSetGetIP call that finds a successful ping starts
        ' a new public lookup.
        LoadStatus = False
    End Sub

    Private Sub BtnMore_Click(sender As Object, e As EventArgs) Handles BtnMore.Click
        ' The target opened here is whatever string BtnMore's Tag holds.
        Process.Start(CStr(BtnMore.Tag))
    End Sub

    Private Sub lblGMail_Click(sender As Object, e As EventArgs) Handles lblGMail.Click, pbGMail.Click
        Process.Start("mailto:" & lblGMail.Text)
    End Sub

    Private Sub lblInstagram_Click(sender As Object, e As EventArgs) Handles lblInstagram.Click, pbInstagram.Click
        Process.Start("https://www.instagram.com/" & lblInstagram.Text)
    End Sub

    Private Sub pbWallet_Click(sender As Object, e As EventArgs) Handles pbTether_TRX.Click, pbUSDC_TRX.Click
        ' Each wallet picture holds its address in its Tag.
        Clipboard.SetText(CStr(CType(sender, PictureBox).Tag))
    End Sub

#End Region

#Region "Function Control"


    Private Sub LoadAboutDetail()
        lbl_ProductName.Text = My.Application.Info.ProductName
        lbl_Verion.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        lbl_Developer.Text = My.Application.Info.CompanyName
        lbl_CopyRight.Text = My.Application.Info.Copyright
    End Sub

    ''' <summary>
    ''' Shows or hides the header, every button, the flag, all address and detail labels, the chart
    ''' and the bar together. InvokeSetGetIP calls it with True to bring the form back when the flag
    ''' is hidden.
    ''' </summary>
    Private Sub AllItemVisible(ByVal BoolVisible As Boolean)
        Panel_TopBar.Visible = BoolVisible
        pb_Icon.Visible = BoolVisible
        lbl_Title.Visible = BoolVisible

        BtnAbout.Visible = BoolVisible
        BtnDonate.Visible = BoolVisible
        BtnInternetSpeedTest.Visible = BoolVisible
        BtnIPDetail.Visible = BoolVisible
        BtnSettings.Visible = BoolVisible
        BtnReload.Visible = BoolVisible
        BtnMinimize.Visible = BoolVisible
        BtnClose.Visible = BoolVisible

        pb_Flag.Visible = BoolVisible

        lbl_PrivateIP_t.Visible = BoolVisible
        lbl_PrivateIP.Visible = BoolVisible
        pb_PrivateIcon.Visible = BoolVisible

        lbl_PublicIP_t.Visible = BoolVisible
        lbl_PublicIP.Visible = BoolVisible
        pb_PublicIcon.Visible = BoolVisible

        lbl_IP_t.Visible = BoolVisible
        lbl_IP.Visible = BoolVisible
        lbl_City_t.Visible = BoolVisible
        lbl_City.Visible = BoolVisible
        lbl_Region_t.Visible = BoolVisible
        lbl_Region.Visible = BoolVisible
        lbl_VPN_t.Visible = BoolVisible
        lbl_VPN.Visible = BoolVisible
        lbl_Location_t.Visible = BoolVisible
        lbl_Location.Visible = BoolVisible
        lbl_Postal_t.Visible = BoolVisible
        lbl_Postal.Visible = BoolVisible
        lbl_CountryName_t.Visible = BoolVisible
        lbl_CountryName.Visible = BoolVisible
        lbl_ISP_t.Visible = BoolVisible
        lbl_ISP.Visible = BoolVisible
        lbl_Organization_t.Visible = BoolVisible
        lbl_Organization.Visible = BoolVisible

        ct_SpeedTest.Visible = BoolVisible

        Panel_Bar.Visible = BoolVisible

    End Sub

    Private Sub AllItemClear()
        ' Folds the speed test or IP detail panel if one is open, because their contents depend on
        ' the lookup being cleared. An open About or Donate panel is left alone, which is why
        ' those cases are empty.
        Select Case True
            Case About_Clicked = True

            Case Donate_Clicked = True

            Case InternetSpeedTest_Clicked = True
                BtnInternetSpeedTest.PerformClick()
            Case IPDetail_Clicked = True
                BtnIPDetail.PerformClick()

        End Select


        ' The two buttons whose panels need lookup results are disabled while the details are
        ' unknown.
        BtnInternetSpeedTest.Enabled = False
        BtnIPDetail.Enabled = False


        ' "?" marks an unknown value. InvokeSetGetIP tests lbl_PublicIP for "?" to decide whether
        ' to ping again.
        lbl_PublicIP.Text = "?"

        pb_Flag.SizeMode = PictureBoxSizeMode.CenterImage
        pb_Flag.Image = My.Resources.UnknownNetwork
        lbl_IP.Text = "?"
        lbl_CopyIP.Visible = False
        lbl_City.Text = "?"
        lbl_Region.Text = "?"
        lbl_VPN.Text = "?"
        lbl_CountryName.Text = "?"
        lbl_ISP.Text = "?"
        lbl_Location.Text = "?"
        lbl_Postal.Text = "?"
        lbl_Organization.Text = "?"
        lbl_Title.Text = My.Application.Info.Title

        FlagSet = False '-- For Set Flag In Acurate Size

    End Sub

    ''' <summary>
    ''' Lists IPv4 addresses of Ethernet, Wi-Fi and PPP adapters, and sets FlagMax and
    ''' IsWirelessNetwork for InvokeSetGetIP to read.
    ''' </summary>
    Private Sub GetPrivateIP()
        Dim ListIP As New List(Of String)
        Dim ni() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
        Dim ip As IPInterfaceProperties
        Dim I As Integer = 0
        Dim ia As Integer
        ' Both flags are reset at the start of each scan, so they describe only the adapters found
        ' this time.
        ListIP.Clear()
        FlagMax = False
        IsWirelessNetwork = False

        Try
            ' With no adapters at all, nothing is posted and InvokeSetGetIP does not run for this
            ' scan.
            If ni.Length > 0 Then
                For I = 0 To ni.Length - 1
                    If ni(I).NetworkInterfaceType = NetworkInterfaceType.Ethernet Or ni(I).NetworkInterfaceType = NetworkInterfaceType.Wireless80211 Or ni(I).NetworkInterfaceType = NetworkInterfaceType.Ppp Then
                        If Not IsWirelessNetwork Then
                            ' Becomes True at the first Wi-Fi adapter that is up and stays True
                            ' for the rest of the scan. InvokeSetGetIP then shows the last listed
                            ' address instead of the first.
                            IsWirelessNetwork = ni(I).NetworkInterfaceType = NetworkInterfaceType.Wireless80211 And ni(I).OperationalStatus = OperationalStatus.Up
                        End If
                        ip = ni(I).GetIPProperties()
                        ' An adapter with no unicast address has none to read, so it is passed over.
                        If ip.UnicastAddresses.Count = 0 Then Continue For
                        ' Takes the last unicast address when an adapter has several, or index 0
                        ' otherwise. With 3 addresses, index 2 is read.
                        ia = If(ip.UnicastAddresses.Count > 1, ip.UnicastAddresses.Count - 1, 0)
                        ' FlagMax is set by an adapter that is PPP or whose chosen address has a
                        ' Manual suffix origin, provided it is up, reports a speed other than -1,
                        ' and its description's first word is neither of the two excluded names.
                        If Not FlagMax Then
                            If ni(I).NetworkInterfaceType = NetworkInterfaceType.Ppp OrElse ni(I).GetIPProperties().UnicastAddresses(ia).SuffixOrigin = SuffixOrigin.Manual Then
                                If ni(I).OperationalStatus = OperationalStatus.Up And Not ni(I).Speed = -1 _
                                    And Not ni(I).Description.Split(" "c)(0) = "VMware" _
                                    AndAlso Not ni(I).Description.Split(" "c)(0) = "VirtualBox" Then
                                    FlagMax = True
                                End If
                            End If
                        End If

                        ' Only the address at index ia is tested. If it is IPv4 and the adapter
                        ' passes the same up, speed and name checks, it is listed.
                        If ip.UnicastAddresses(ia).Address.AddressFamily = AddressFamily.InterNetwork Then
                            Dim IPs As String = ni(I).GetIPProperties().UnicastAddresses(ia).Address.ToString()

                            If ni(I).OperationalStatus = OperationalStatus.Up And Not ni(I).Speed = -1 _
                                    And (Not ni(I).Description.Split(" "c)(0) = "VMware" _
                                    AndAlso Not ni(I).Description.Split(" "c)(0) = "VirtualBox") Then
                                ListIP.Add(IPs)
                            End If
                        End If

                    End If
                Next
                ' An empty list becomes a single "disconnected" entry with FlagMax cleared.
                ' InvokeSetGetIP then always gets at least one entry and takes its non-FlagMax
                ' branch, which checks for this marker.
                If ListIP.Count = 0 Then
                    ListIP.Add("disconnected")
                    FlagMax = False
                End If
                ' BeginInvoke runs InvokeSetGetIP on the UI thread with this list, since it writes
                ' to labels. That method clears the list when it is done.
                Me.BeginInvoke(New YourIpDelegate.InvokeGetIP(AddressOf InvokeSetGetIP), ListIP)
            End If
        Catch ex As Exception
            ' A scan that fails is not repeated here, where the same failure would recur without
            ' end: the next Time_IPInfoRefresh tick scans again.
        End Try
    End Sub

    Private Sub InvokeSetGetIP(ip As List(Of String))
        ' An empty list triggers an immediate rescan. A list from GetPrivateIP is never empty,
        ' because of the "disconnected" marker.
        If ip.Count <= 0 Then
            GetPrivateIP()
            Exit Sub
        End If
        ' The non-FlagMax branch sets WaiteForNextIP to 4, so the first FlagMax calls only count
        ' down: 3, 2 and 1 exit, and the fourth call, at 0, goes on. After that the value is held
        ' at 0, so every later call goes on.
        If FlagMax Then
            WaiteForNextIP -= 1
            If WaiteForNextIP > 0 Then Exit Sub
            WaiteForNextIP = 0
            If IsWirelessNetwork Then
                lbl_PrivateIP.Text = ip(ip.Count - 1)
            Else
                lbl_PrivateIP.Text = ip(0)
            End If
            Noti_YourIP.Text = Strings.Left(lbl_Title.Text & vbCrLf & "PrivateIP: " & lbl_PrivateIP.Text, 63)

            ' Starts a ping when this branch has not yet set the public state or the last ping
            ' failed. IsPinged, tested next, still holds the previous ping's result, because the
            ' new thread has only just started.
            If Not Flag_PublicIpIsSet Or Not IsPinged Then
                lbl_PublicIP.Text = "?"
                Flag_PublicIpIsSet = True
                LoadStatus = False
                YourIpThread.ThreadNetPing = New Thread(AddressOf NetPing)
                YourIpThread.ThreadNetPing.Priority = ThreadPriority.Highest
                YourIpThread.ThreadNetPing.IsBackground = True
                YourIpThread.ThreadNetPing.Start()
            End If
            If IsPinged Then

                ' LoadStatus is set before LoadPublicIPInfo runs, so later calls do not start a
                ' second lookup while the first thread is working.
                If Not LoadStatus Then
                    ' BeginInvoke queues AllItemClear to run after this handler returns, so it
                    ' runs after LoadPublicIPInfo below has started its thread.
                    Me.BeginInvoke(New YourIpDelegate.InvokeClear(AddressOf AllItemClear))
                    LoadStatus = True
                    LoadPublicIPInfo()
                End If



            End If
        Else
            If Not FlagMax Then
                ' Re-arms the four-call wait used when the state next changes to FlagMax.
                WaiteForNextIP = 4
                If IsWirelessNetwork Then
                    lbl_PrivateIP.Text = ip(ip.Count - 1)
                ElseIf Not ip(0) = "disconnected" Then
                    lbl_PrivateIP.Text = ip(0)
                End If

                If ip(0) = "disconnected" Then
                    Noti_YourIP.Text = Strings.Left(lbl_Title.Text & vbCrLf & "No Network Available", 63)
                Else
                    Dim NotifyText As String = ""
                    Dim ListNotify As New List(Of String)
                    ' With the title "A | B", the full text is "A", "B", the private line and the
                    ' public line, each on its own line. The two fallbacks drop "A", or drop the
                    ' private line.
                    If lbl_Title.Text.Split("|"c).Length <= 1 Then
                        NotifyText = lbl_Title.Text & vbCrLf & "Private: " & lbl_PrivateIP.Text
                    Else
                        If lbl_Title.Text.Split("|"c).Length = 2 Then
                            NotifyText = lbl_Title.Text.Split("|"c)(0).Trim & vbCrLf & lbl_Title.Text.Split("|"c)(1).Trim & vbCrLf & "Private: " & lbl_PrivateIP.Text & vbCrLf & "Public: " & lbl_PublicIP.Text
                            ListNotify.Add(lbl_Title.Text.Split("|"c)(1).Trim & vbCrLf & "Private: " & lbl_PrivateIP.Text & vbCrLf & "Public: " & lbl_PublicIP.Text)
                            ListNotify.Add(lbl_Title.Text.Split("|"c)(0).Trim & vbCrLf & lbl_Title.Text.Split("|"c)(1).Trim & vbCrLf & "Public: " & lbl_PublicIP.Text)
                        End If
                    End If

                    ' The tray text takes at most 63 characters. Past that it falls back to the
                    ' text without the first title part, and if that is still too long, to the
                    ' text without the private address, cut to fit. A title with no "|" leaves no
                    ' fallback, so its text is cut to fit.
                    If NotifyText.Length < 64 Then
                        Noti_YourIP.Text = NotifyText
                    ElseIf ListNotify.Count = 0 Then
                        Noti_YourIP.Text = NotifyText.Substring(0, 63)
                    Else
                        NotifyText = ListNotify(0)
                        Noti_YourIP.Text = Strings.Left(If(NotifyText.Length > 63, ListNotify(1), NotifyText), 63)
                    End If
                End If

                ' Leaving the FlagMax state forgets the public address and allows a new lookup.
                If Flag_PublicIpIsSet Then
                    lbl_PublicIP.Text = "?"
                    Flag_PublicIpIsSet = False
                    LoadStatus = False
                End If

                If Not lbl_PrivateIP.Text = "?" And Not lbl_PrivateIP.Text = "127.0.0.1" And Not ip(0) = "disconnected" Then

                    ' PingSleep counts down only once it is 5 or less, and NetPing lowers it by
                    ' one when a ping throws. From 6, one exception gives 5, and this branch then
                    ' counts 4, 3, 2, 1, 0. On the fifth call it resets to 6 and clears the
                    ' details.
                    If PingSleep <= 5 Then
                        PingSleep -= 1
                        If PingSleep <= 0 Then
                            PingSleep = 6
                            If IsWirelessNetwork Then
                                lbl_PrivateIP.Text = ip(ip.Count - 1)
                            ElseIf Not ip(0) = "disconnected" Then
                                lbl_PrivateIP.Text = ip(0)
                            End If
                            Me.BeginInvoke(New YourIpDelegate.InvokeClear(AddressOf AllItemClear))
                        End If
                    Else
                        ' LastTrueIP is the private address at the last successful ping. A
                        ' different address now means the public details may be stale.
                        If LastTrueIP <> lbl_PrivateIP.Text Then
                            lbl_PublicIP.Text = "?"
                            LoadStatus = False
                        End If

                        ' A ping thread starts only while the public address is unknown, shown as
                        ' "?" or empty. LoadPublicIPInfo sets it to empty when it starts.
                        If lbl_PublicIP.Text = "?" Or lbl_PublicIP.Text = "" Then

                            YourIpThread.ThreadNetPing = New Thread(AddressOf NetPing)
                            YourIpThread.ThreadNetPing.Priority = ThreadPriority.Highest
                            YourIpThread.ThreadNetPing.IsBackground = True
                            YourIpThread.ThreadNetPing.Start()

                            If IsPinged Then

                                If Not LoadStatus Then
                                    Me.BeginInvoke(New YourIpDelegate.InvokeClear(AddressOf AllItemClear))
                                    LoadStatus = True
                                    LoadPublicIPInfo()
                                End If



                            End If


                        End If
                    End If
                ElseIf lbl_PrivateIP.Text = "127.0.0.1" Or ip(0) = "disconnected" Then
                    If pb_Flag.Visible = False Then
                        AllItemVisible(True)
                        pb_Flag.Image = My.Resources.UnknownNetwork
                    End If
                    Me.BeginInvoke(New YourIpDelegate.InvokeClear(AddressOf AllItemClear))
                    lbl_PrivateIP.Text = "?"
                    LoadStatus = False
                End If
            End If
        End If

        ' Empties the list that GetPrivateIP built and handed over.
        ip.Clear()
    End Sub

    ''' <summary>
    ''' Pings with a 3000 ms timeout. No reply counts as a failure; an exception also lowers PingSleep.
    ''' </summary>
    Private Sub NetPing()
        Try
            ' The ping host comes from settings, with a 3000 ms timeout. This method runs on its
            ' own background thread, started by InvokeSetGetIP.
            If My.Computer.Network.Ping(My.Settings.PingHost, 1000 * 3) Then
                IsPinged = True
                ' Stores the address that reached the host, which InvokeSetGetIP compares with the
                ' current one.
                LastTrueIP = lbl_PrivateIP.Text

            Else
                IsPinged = False
            End If
        Catch ex As Exception
            IsPinged = False
            PingSleep -= 1
        End Try

    End Sub

    Private Sub LoadPublicIPInfo()
        ' With no network, the details are cleared. With a network but no successful ping, nothing
        ' happens and a later call retries.
        If My.Computer.Network.IsAvailable Then
            If IsPinged Then
                ' Changes "?" to an empty string, which InvokeSetGetIP still treats as unknown.
                If lbl_PublicIP.Text = "?" Then
                    lbl_PublicIP.Text = ""
                End If
                ' Status_GetInfo is set to False by DownloadInformation after a web error, so
                ' after a failure the page URL from settings is used instead of IPInfoURL.
                If Not Status_GetInfo Then
                    URLIPInfoPath = My.Settings.IPInfoPageURL
                Else
                    URLIPInfoPath = My.Settings.IPInfoURL

                End If

                ' The lookup runs as a named background thread, so it does not keep the process
                ' alive when the form closes.
                YourIpThread.ThreadGetForIP = New Thread(AddressOf GetUserCountryByIp)
                YourIpThread.ThreadGetForIP.IsBackground = True
                YourIpThread.ThreadGetForIP.Priority = ThreadPriority.Highest
                YourIpThread.ThreadGetForIP.Name = "GetIPInfo"
                YourIpThread.ThreadGetForIP.Start()

            Else
                Exit Sub

            End If
        Else
            AllItemClear()

        End If

    End Sub

#End Region

#Region "Circle Control"
    Sub Cricle(e As PaintEventArgs)
        Dim grp As Graphics = e.Graphics
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.CompositingMode = Drawing2D.CompositingMode.SourceOver
        ' A new 3 pixel pen is made on each paint and disposed at the end, so a colour change
        ' takes effect at the next repaint.
        Dim red As Pen = New Pen(ISBackageColor1, 3)
        Dim start As Single = 0.0F
        Dim sweep As Single = 360.0F ' 360 degrees is full ellipse
        Dim radius As Single = 30.5F ' half the diamter of the ellipse
        ' A circle 61 pixels across with its left edge at x 15 and top at y 22.
        Dim x As Single = 14 + 1
        Dim y As Single = 22

        grp.DrawArc(red, x, y, 2 * radius, 2 * radius, start, sweep)
        red.Dispose()

    End Sub

    Sub Circle2(e As PaintEventArgs)
        Dim grp As Graphics = e.Graphics
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.CompositingMode = Drawing2D.CompositingMode.SourceOver
        ' The 2 pixel outer ring runs from 18 to 87 vertically. It sits 4 pixels outside the inner
        ' ring's span of 22 to 83 at top and bottom, matching the horizontal gap.
        Dim red As Pen = New Pen(IsBackageColor2, 2)
        Dim start As Single = 0.0F
        Dim sweep As Single = 360.0F ' 360 degrees is full ellipse
        Dim radius As Single = 34.5F ' half the diamter of the ellipse
        ' A 69 pixel circle from 11 to 80 across. It sits 4 pixels outside the inner ring, which
        ' spans 15 to 76, on each side.
        Dim x As Single = 10 + 1
        Dim y As Single = 17 + 1

        grp.DrawArc(red, x, y, 2 * radius, 2 * radius, start, sweep)
        red.Dispose()
    End Sub

#End Region

#Region "Internet Control"
    ''' <summary>
    ''' Returns the body downloaded from GetAPIA once it is not empty, looping while the body comes
    ''' back empty. When bIP is True, the IPv6URL JSON is read first into Ipdata and its IP stored
    ''' in PIP, or "?" on a web error. A WebException on GetAPIA sets Status_GetInfo to False and
    ''' returns PIP instead of a body, so the caller gets the address rather than the details.
    ''' Exceptions other than WebException, such as a JSON parse error, are not caught here and pass
    ''' to the caller.
    ''' </summary>
    Private Function DownloadInformation(ByVal GetAPIA As String, bIP As Boolean) As String
        Dim Str As String = String.Empty
        Dim IpD As String

        Dim webClient As New WebClient()
        webClient.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")

        Do While True
            Try
                If bIP Then
                    Try
                        IpD = webClient.DownloadString(My.Settings.IPv6URL)
                        webClient.Dispose()
                        Dim ipv6 As Ipdata = JsonConvert.DeserializeObject(Of Ipdata)(IpD)
                        PIP = ipv6.IP
                    Catch ex As WebException
                        PIP = "?"
                    End Try

                End If

                Str = webClient.DownloadString(GetAPIA)
                webClient.Dispose()
                If Not Str = "" Then Exit Do

            Catch ex As WebException

                Status_GetInfo = False
                Return PIP


            End Try
        Loop
        Return Str
    End Function

#End Region

End Class
