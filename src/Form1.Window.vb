' Lets the borderless main form be dragged by its top bar or title, snaps it back to a fixed spot
' near the bottom-right of the screen, fades it in and out, and drives the periodic IP refresh.
' Both sets of drag handlers share Start_Move, Start_Point and MoveStatus, and FormWith_Status
' records which placement is in force. Each tick of Timer_FeedForm starts a worker thread that
' steps FeedUp and hands the Opacity change back to the UI thread with BeginInvoke. FeedState sets
' the direction: BtnClose_Click sets it to False, and reaching zero opacity closes the form.
Imports System.IO
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Form Moving"
    ''' <summary>
    ''' Start_Move stays on only while the button is held. MoveStatus outlives the release so that
    ''' the next move or leave event snaps the form into place.
    ''' </summary>
    Private Sub lbl_TopBar_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel_TopBar.MouseDown
        Start_Move = True 'set state for the mouse key is down and the form can be moving
        Start_Point = New Point(e.X, e.Y) 'point of MousePosition.X and MousePosition.Y
        MoveStatus = True
    End Sub
    Private Sub lbl_TopBar_MouseMove(sender As Object, e As MouseEventArgs) Handles Panel_TopBar.MouseMove
        If Start_Move Then
            ' Subtracting the press offset moves the form by exactly the pointer's travel since
            ' MouseDown. For example, a press at (40,10) and a pointer now mapped to (540,310)
            ' gives Location (500,300).
            Dim p2 As Point = New Point(PointToScreen(e.Location))
            Me.Location = New Point((p2.X - Start_Point.X), (p2.Y - Start_Point.Y))
            Return
        ElseIf MoveStatus Then
            MoveStatus = False
            ' Both branches end in RestoreLocated at the same bottom-right point. When
            ' FormWith_Status is True, ReLocated(True) moves the form there first.
            If FormWith_Status = True Then
                ReLocated(FormWith_Status)
                RestoreLocated(FormWith_Status)
            ElseIf FormWith_Status = False Then
                RestoreLocated(FormWith_Status)
            End If
        End If
    End Sub
    ''' <summary>
    ''' This only ends the drag. MoveStatus stays set, so the snap waits for the next move or leave
    ''' event.
    ''' </summary>
    Private Sub lbl_TopBar_MouseUp(sender As Object, e As MouseEventArgs) Handles Panel_TopBar.MouseUp
        Start_Move = False
    End Sub
    ''' <summary>
    ''' Leaving the bar mid-drag cancels the drag, even with the button held, and snaps the form at
    ''' once.
    ''' </summary>
    Private Sub lbl_TopBar_MouseLeave(sender As Object, e As EventArgs) Handles Panel_TopBar.MouseLeave
        If MoveStatus Then
            Start_Move = False
            MoveStatus = False
            If FormWith_Status = True Then
                ReLocated(FormWith_Status)
                RestoreLocated(FormWith_Status)
            ElseIf FormWith_Status = False Then
                RestoreLocated(FormWith_Status)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The title label repeats the top-bar handlers on the same shared fields, so a drag started on
    ''' one can be ended by the other's events.
    ''' </summary>
    Private Sub lbl_Title_MouseDown(sender As Object, e As MouseEventArgs) Handles lbl_Title.MouseDown
        Start_Move = True 'set state for the mouse key is down and the form can be moving
        Start_Point = New Point(e.X, e.Y) 'point of MousePosition.X and MousePosition.Y
        MoveStatus = True
    End Sub
    Private Sub lbl_Title_MouseMove(sender As Object, e As MouseEventArgs) Handles lbl_Title.MouseMove
        If Start_Move Then
            Dim p2 As Point = New Point(PointToScreen(e.Location))
            Me.Location = New Point((p2.X - Start_Point.X), (p2.Y - Start_Point.Y))
            Return
        ElseIf MoveStatus Then
            MoveStatus = False
            If FormWith_Status = True Then
                ReLocated(FormWith_Status)
                RestoreLocated(FormWith_Status)
            ElseIf FormWith_Status = False Then
                RestoreLocated(FormWith_Status)
            End If
        End If
    End Sub
    Private Sub lbl_Title_MouseUp(sender As Object, e As MouseEventArgs) Handles lbl_Title.MouseUp
        Start_Move = False
    End Sub
    Private Sub lbl_Title_MouseLeave(sender As Object, e As EventArgs) Handles lbl_Title.MouseLeave
        If MoveStatus Then
            Start_Move = False
            MoveStatus = False
            If FormWith_Status = True Then
                ReLocated(FormWith_Status)
                RestoreLocated(FormWith_Status)
            ElseIf FormWith_Status = False Then
                RestoreLocated(FormWith_Status)
            End If
        End If
    End Sub
#End Region

#Region "Form Relocate"
    ''' <summary>
    ''' Works out a centred point and a bottom-right point from the screen bounds, Me.Size and
    ''' TaskbarHeight, then applies one of them according to Status.
    ''' </summary>
    Private Sub ReLocated(ByVal Status As Boolean)
        Dim MoveNormalX As Integer
        Dim MoveNormalY As Integer
        'Main1
        MoveNormalX = CInt(My.Computer.Screen.Bounds.Width / 2 - (Me.Size.Width / 2))
        MoveNormalY = CInt(My.Computer.Screen.Bounds.Height / 2 - (Me.Size.Height / 2))
        Dim NewLocation1 As New Point(MoveNormalX, MoveNormalY)

        'Main2
        Dim MoveSideX As Integer
        ' Starts the form at half the screen width plus its own width plus TaskbarHeight. If
        ' TaskbarHeight were 40, a 1920-wide screen gives 960+415=1375.
        MoveSideX = CInt(My.Computer.Screen.Bounds.Width / 2 + (Me.Size.Width + TaskbarHeight))
        Dim EndOfScreenSideX As Integer
        'End of Screen
        EndOfScreenSideX = My.Computer.Screen.Bounds.Width - MoveSideX - Me.Size.Width
        ' When less than 8 pixels would remain to the right, the form is pulled left to leave an
        ' 8-pixel gap. On a 1366-wide screen: 1366-1098-375=-107, so MoveSideX becomes
        ' 1098-115=983 and the right edge sits at 1358.
        If EndOfScreenSideX < 8 Then

            EndOfScreenSideX = EndOfScreenSideX - 8
            MoveSideX = MoveSideX + EndOfScreenSideX
        End If

        'Main3
        Dim MoveSideY As Integer
        Dim EndOfScreenHight As Integer
        ' Places the bottom edge TaskbarHeight above the screen bottom, e.g. 1080-(176+40)=864.
        MoveSideY = My.Computer.Screen.Bounds.Height - (Me.Size.Height + TaskbarHeight)
        EndOfScreenHight = My.Computer.Screen.Bounds.Height - (Me.Size.Height + MoveSideY)
        If EndOfScreenHight < 47 Then
            EndOfScreenHight = MoveSideY + EndOfScreenHight
        End If

        Dim NewLocation As New Point(MoveSideX, MoveSideY)
        ' True uses the bottom-right point; False centres the form.
        If Status = True Then
            Me.Location = NewLocation
        ElseIf Status = False Then
            Me.Location = NewLocation1
        End If


    End Sub
    ''' <summary>
    ''' Repeats the bottom-right calculation from ReLocated. Both branches place the form at that
    ''' same point; they differ only in the value stored into FormWith_Status.
    ''' </summary>
    Private Sub RestoreLocated(ByVal Status As Boolean)
        'Main2
        Dim MoveSideX As Integer
        MoveSideX = CInt(My.Computer.Screen.Bounds.Width / 2 + (Me.Size.Width + TaskbarHeight))
        Dim EndOfScreenSideX As Integer
        'End of Screen
        EndOfScreenSideX = My.Computer.Screen.Bounds.Width - MoveSideX - Me.Size.Width
        If EndOfScreenSideX < 8 Then

            EndOfScreenSideX = EndOfScreenSideX - 8
            MoveSideX = MoveSideX + EndOfScreenSideX
        End If

        'Main3
        Dim MoveSideY As Integer
        Dim EndOfScreenHight As Integer
        MoveSideY = My.Computer.Screen.Bounds.Height - (Me.Size.Height + TaskbarHeight)
        EndOfScreenHight = My.Computer.Screen.Bounds.Height - (Me.Size.Height + MoveSideY)
        If EndOfScreenHight < 47 Then
            EndOfScreenHight = MoveSideY + EndOfScreenHight
        End If

        Dim NewLocation As New Point(MoveSideX, MoveSideY)
        Dim RestorePoint As New Point(MoveSideX, MoveSideY)
        If Status = True Then
            Me.Location = NewLocation
            FormWith_Status = True
        ElseIf Status = False Then
            Me.Location = RestorePoint
            FormWith_Status = False

        End If
    End Sub
#End Region

#Region "Feed"
    ''' <summary>
    ''' Every tick starts a fresh thread, so one fade step runs per timer interval until FeedForm
    ''' stops the timer.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer_FeedForm.Tick

        Try
            YourIpThread.ThreadFeedForm = New Thread(AddressOf FeedForm)
            YourIpThread.ThreadFeedForm.IsBackground = True
            YourIpThread.ThreadFeedForm.Priority = ThreadPriority.Normal
            YourIpThread.ThreadFeedForm.Start(FeedState)
        Catch ex As ThreadStartException

            ' Only ThreadStartException is caught. The thread's state then decides between
            ' aborting it and, when it is still unstarted, building and starting a new one.
            Select Case YourIpThread.ThreadFeedForm.ThreadState
                Case System.Threading.ThreadState.Aborted
                    'Ends the abort
                    System.Threading.Thread.ResetAbort()
                Case System.Threading.ThreadState.AbortRequested
                    'Ends the abort
                    System.Threading.Thread.ResetAbort()
                Case System.Threading.ThreadState.Background
                    YourIpThread.ThreadFeedForm.Abort()
                Case System.Threading.ThreadState.Running
                    YourIpThread.ThreadFeedForm.Abort()
                Case System.Threading.ThreadState.Stopped
                    YourIpThread.ThreadFeedForm.Abort()
                Case System.Threading.ThreadState.StopRequested
                    YourIpThread.ThreadFeedForm.Abort()
                Case System.Threading.ThreadState.Suspended
                    YourIpThread.ThreadFeedForm.Abort()
                Case System.Threading.ThreadState.SuspendRequested
                    YourIpThread.ThreadFeedForm.Abort()
                Case System.Threading.ThreadState.Unstarted
                    'Please Start Thread
                    YourIpThread.ThreadFeedForm = New Thread(AddressOf FeedForm)
                    YourIpThread.ThreadFeedForm.IsBackground = True
                    YourIpThread.ThreadFeedForm.Priority = ThreadPriority.Normal
                    YourIpThread.ThreadFeedForm.Start(FeedState)
                Case System.Threading.ThreadState.WaitSleepJoin
            End Select
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. Fading in raises FeedUp by 0.02 per tick, so going from 0 to 1
    ''' takes 50 ticks.
    ''' </summary>
    Private Sub FeedForm(ByVal State As Boolean)

        If State = True Then
            FeedUp += 0.02

            If Me.Opacity < 1 Then

                ' Opacity belongs to the UI thread, so the new value is applied through
                ' BeginInvoke and not set here.
                Me.BeginInvoke(New YourIpDelegate.InvokeFeedUp(AddressOf FeedFormInvoke), New Object() {True})
            ElseIf Me.Opacity = 1 Then
                ' Form.Opacity clamps assigned values to 0–1, so an overshooting FeedUp still
                ' leaves Opacity at exactly 1 and this stop branch is reached.
                Timer_FeedForm.Stop()
                Timer_FeedForm.Enabled = False
                ' Resyncing FeedUp to the real opacity makes a later fade out start from 1 and not
                ' from an overshot value.
                FeedUp = Opacity
                Try
                    ' This aborts the very thread running this code, ending the step.
                    YourIpThread.ThreadFeedForm.Abort()
                Catch exx As Exception
                    'Ends the abort
                    System.Threading.Thread.ResetAbort()
                End Try

            End If

        ElseIf State = False Then

            FeedUp -= 0.06

            ' Each step lowers FeedUp by 0.06, so a fade from full opacity takes about 17 ticks.
            If Me.Opacity > 0 Then
                Me.BeginInvoke(New YourIpDelegate.InvokeFeedUp(AddressOf FeedFormInvoke), New Object() {False})
            ElseIf Me.Opacity = 0 Then

                Timer_FeedForm.Stop()
                Timer_FeedForm.Enabled = False
                FeedUp = Opacity
                Try
                    YourIpThread.ThreadFeedForm.Abort()
                Catch ex As Exception
                    'Ends the abort
                    System.Threading.Thread.ResetAbort()
                    Me.BeginInvoke(New YourIpDelegate.InvokeFeedUp(AddressOf FeedFormInvoke), New Object() {False})


                End Try
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread through BeginInvoke. During a fade out, reaching zero opacity closes
    ''' the form, which completes the close that BtnClose_Click began.
    ''' </summary>
    Private Sub FeedFormInvoke(ByVal State As Boolean)
        If State = True Then
            Me.Opacity = FeedUp

        ElseIf State = False Then
            Me.Opacity = FeedUp
            If Me.Opacity = 0 Then
                Me.Close()
            End If
        End If
    End Sub
#End Region

#Region "Timer_Load"
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A second copy leaves here, before any timer or thread is started.
        If CheckRunState() Then
            Application.Exit()
            Exit Sub
        End If

        ' CopyFontTo runs immediately on the UI thread to build the argument. Only InstallProgress
        ' is deferred until the message loop processes the invoke.
        Me.BeginInvoke(New YourIpDelegate.InvokeInstallFont(AddressOf InstallFont.InstallProgress), New Object() {InstallFont.CopyFontTo(InstallFont.GetSystemPath())})

        Timer_FeedForm.Enabled = True
        Timer_FeedForm.Start()

        ' The size must be set before ReLocated, because both of its positions are computed from
        ' Me.Size.
        Me.Size = New Size(375, 176)
        ReLocated(True)
        AllItemVisible(True)
        AllItemClear()
        LoadAboutDetail()
        LanguageState()

        Noti_YourIP.Text = lbl_Title.Text
        Noti_YourIP.Visible = True

        ' Starts the periodic IP checks handled in Time_IPInfoRefresh_Tick.
        Time_IPInfoRefresh.Enabled = True
        Time_IPInfoRefresh.Start()

        ' Farsi texts are applied only at load, from the saved setting.
        If (My.Settings.Lang = "Fa") Then
            SetLanguage()

        End If

    End Sub
    ''' <summary>
    ''' Returns True when another instance is detected and the user has dismissed the notice.
    ''' </summary>
    Private Function CheckRunState() As Boolean
        Dim Exit_Return As Boolean
        Exit_Return = False

        Dim PName As String
        PName = My.Application.Info.ProductName
        ' GetProcessesByName also counts this process, so a count above 1 means another copy. Or
        ' does not short-circuit, so all three names are always looked up.
        If (System.Diagnostics.Process.GetProcessesByName(PName).Length > 1) Or (System.Diagnostics.Process.GetProcessesByName("EVDARIA IP (32 bit)").Length > 1) Or (System.Diagnostics.Process.GetProcessesByName("Your IP").Length > 1) Then
            Dim Ans As MsgBoxResult
            ' An Information box has only an OK button, so dismissing it always sets Exit_Return.
            Ans = MsgBox("Program is runing!", MsgBoxStyle.Information, My.Application.Info.Title)
            If Ans = MsgBoxResult.Ok Then
                Exit_Return = True
            End If
        Else
            Exit_Return = False
        End If

        Return Exit_Return
    End Function
    ''' <summary>
    ''' Adds two items on every call, so it must run once. Index 0 is English and index 1 is Farsi.
    ''' The function always returns True.
    ''' </summary>
    Private Function LanguageState() As Boolean
        cbSettings_LanguageList.Items.Add("English")
        cbSettings_LanguageList.Items.Add("Farsi")

        cbSettings_LanguageList.SelectedIndex = 0
        cbSettings_LanguageList.Update()
        cbSettings_LanguageList.Refresh()
        If (My.Settings.Lang = "Fa") Then
            cbSettings_LanguageList.SelectedIndex = 1
        Else
            cbSettings_LanguageList.SelectedIndex = 0
        End If

        LanguageState = True
        Return LanguageState
    End Function
    ''' <summary>
    ''' Overwrites the visible texts of the settings, IP, speed-test, donate and about labels and
    ''' buttons. English texts are not restored here.
    ''' </summary>
    Private Sub SetLanguage()

        lblSettings_Title.Text = "زبان خود را انتخاب کنید:"
        nBtnSettings_Ok.Text = "تایید"
        nBtnSettings_Cancel.Text = "انصراف"
        '
        lbl_PrivateIP_t.Text = "آدرس محلی"
        lbl_PublicIP_t.Text = "آدرس عمومی"
        '
        lbl_IP_t.Text = "آدرس اینترنتی:"
        lbl_VPN_t.Text = "شبکه ارتباط خصوصی:"
        lbl_City_t.Text = "شهر:"
        lbl_Region_t.Text = "منطقه:"
        lbl_Location_t.Text = "موقعیت:"
        lbl_Postal_t.Text = "کد پستی:"
        lbl_CountryName_t.Text = "نام کشور:"
        lbl_ISP_t.Text = "سرویس دهنده:"
        lbl_Organization_t.Text = "سازمان:"
        '
        lbl_PingTest_t.Text = "پینگ"
        lbl_DownloadTest_t.Text = "دانلود"
        '
        BtnStartSpeedTest.Text = "شروع تست سرعت"
        '
        lbl_Donate_t.Text = "بخشیدن"
        BtnMore.Text = "بیشتر"
        '
        lbl_Download_t.Text = "دانلود"
        lb_DownloadP_t.Text = "برای اطلاعات بیشتر و بروز رسانی ها روی کلید زیر کلیک کنید"
        lbl_ProductName_t.Text = "نام محصول:"
        lbl_Verion_t.Text = "نسخه:"
        lbl_Developer_t.Text = "توسعه دهنده:"
        lbl_CopyRight_t.Text = "حق انتشار:"
        lbl_Description_t.Text = "توضیحات:"
    End Sub
    ''' <summary>
    ''' Writes an encrypted copy of the plain data file beside it. Any failure, including a missing
    ''' folder, is swallowed silently.
    ''' </summary>
    Private Sub LoadAndEncryptServerLink()

        Try

            If File.Exists(Application.StartupPath & "\Data\" & "sl.data") Then

                ' The key and IV are both derived from the same password constant, so decrypting
                ' needs the same pair.
                Dim key() As Byte = FileSecurity.CreateKey(FileSecurity.PasswordEVDARIA)
                Dim iv() As Byte = FileSecurity.CreateIV(FileSecurity.PasswordEVDARIA)
                '
                FileSecurity.EncryptOrDecryptFile(Application.StartupPath + "\Data\" & "sl.data",
                                                      Application.StartupPath + "\Data\" & "sl.evdaria",
                                                      key, iv, FileSecurity.CryptoAction.ActionEncrypt)


            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub Time_IPInfoRefresh_Tick(sender As Object, e As EventArgs) Handles Time_IPInfoRefresh.Tick


        ' Each tick starts a new background thread running GetPrivateIP at highest priority, so
        ' slow lookups can overlap.
        YourIpThread.ThreadIPTimeCheck = New Thread(AddressOf GetPrivateIP)
        YourIpThread.ThreadIPTimeCheck.Priority = ThreadPriority.Highest
        YourIpThread.ThreadIPTimeCheck.IsBackground = True

        YourIpThread.ThreadIPTimeCheck.Start()

        ' Counts down only after ViewFlag is set. With CountView at 2, the Copy label returns on
        ' the second tick afterwards.
        If ViewFlag Then
            CountView -= 1
        End If
        ' Resetting to 2 and clearing ViewFlag prepares the next countdown.
        If CountView <= 0 Then
            CountView = 2
            ViewFlag = False

            lbl_CopyIP.Font = New Font("Source Code Pro", 11, FontStyle.Regular)
            lbl_CopyIP.Text = "Copy"
            lbl_CopyIP.ForeColor = Color.DodgerBlue
        End If
    End Sub
    ''' <summary>
    ''' BtnMinimize_Click hides the form, so this tray double click is the way to bring it back.
    ''' </summary>
    Private Sub Noti_YourIP_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Noti_YourIP.MouseDoubleClick
        If WindowState = FormWindowState.Minimized Then
            Me.Show()
            WindowState = FormWindowState.Normal
        End If
    End Sub
    ''' <summary>
    ''' Draws only when FlagSet is on, using the two circle helpers on the same paint event.
    ''' </summary>
    Private Sub pb_Flag_Paint(sender As Object, e As PaintEventArgs) Handles pb_Flag.Paint
        If (FlagSet) Then
            Cricle(e)
            Circle2(e)
        ElseIf (FlagSet = False) Then
            e.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Stops the IP timer first so no new worker threads start while the existing ones are aborted.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Time_IPInfoRefresh.Stop()
        Time_IPInfoRefresh.Enabled = False
        Try
            If YourIpThread.ThreadGetForIP IsNot Nothing Then
                YourIpThread.ThreadGetForIP.Abort()
            End If

            If YourIpThread.ThreadGetForASN IsNot Nothing Then
                YourIpThread.ThreadGetForASN.Abort()
            End If

            If YourIpThread.ThreadIP IsNot Nothing Then
                YourIpThread.ThreadIP.Abort()
            End If

            If YourIpThread.ThreadASN IsNot Nothing Then
                YourIpThread.ThreadASN.Abort()
            End If

            If YourIpThread.ThreadIPTimeCheck IsNot Nothing Then
                YourIpThread.ThreadIPTimeCheck.Abort()
            End If

        Catch ex As Exception
            'Ends the abort
            System.Threading.Thread.ResetAbort()
        End Try

        ' Hides the tray icon before the fade so it does not linger after the form closes.
        Noti_YourIP.Visible = False
        ' With FeedState False, the restarted timer fades the form out, and FeedFormInvoke closes
        ' it at zero opacity.
        FeedState = False
        Timer_FeedForm.Enabled = True
        Timer_FeedForm.Start()
    End Sub
    ''' <summary>
    ''' Minimizing and hiding leaves only the tray icon as a way back.
    ''' </summary>
    Private Sub BtnMinimize_Click(sender As Object, e As EventArgs) Handles BtnMinimize.Click
        WindowState = FormWindowState.Minimized
        Me.Hide()
    End Sub

End Class
