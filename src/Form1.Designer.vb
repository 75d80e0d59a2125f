Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Main_Panel = New System.Windows.Forms.Panel()
        Me.Panel_Settings = New System.Windows.Forms.Panel()
        Me.nBtnSettings_Cancel = New YourIP.NButton()
        Me.nBtnSettings_Ok = New YourIP.NButton()
        Me.cbSettings_LanguageList = New System.Windows.Forms.ComboBox()
        Me.lblSettings_Title = New System.Windows.Forms.Label()
        Me.Panel_IPDetail = New System.Windows.Forms.Panel()
        Me.lbl_OpenLocation = New System.Windows.Forms.Label()
        Me.lbl_CopyIP = New System.Windows.Forms.Label()
        Me.TableLP_IPDetail = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_IP_t = New System.Windows.Forms.Label()
        Me.lbl_IP = New System.Windows.Forms.Label()
        Me.lbl_VPN_t = New System.Windows.Forms.Label()
        Me.lbl_VPN = New System.Windows.Forms.Label()
        Me.lbl_City_t = New System.Windows.Forms.Label()
        Me.lbl_City = New System.Windows.Forms.Label()
        Me.lbl_Region_t = New System.Windows.Forms.Label()
        Me.lbl_Region = New System.Windows.Forms.Label()
        Me.lbl_Location_t = New System.Windows.Forms.Label()
        Me.lbl_Location = New System.Windows.Forms.Label()
        Me.lbl_Postal_t = New System.Windows.Forms.Label()
        Me.lbl_Postal = New System.Windows.Forms.Label()
        Me.lbl_CountryName_t = New System.Windows.Forms.Label()
        Me.lbl_CountryName = New System.Windows.Forms.Label()
        Me.lbl_ISP_t = New System.Windows.Forms.Label()
        Me.lbl_ISP = New System.Windows.Forms.Label()
        Me.lbl_Organization_t = New System.Windows.Forms.Label()
        Me.lbl_Organization = New System.Windows.Forms.Label()
        Me.Panel_InsernetSpeedTest = New System.Windows.Forms.Panel()
        Me.TableLP_InternetSpeed = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.AG_SpeedMeter = New YourIP.AGauge()
        Me.ct_SpeedTest = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TableLP_DetailSpeed = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_PingTest_t = New System.Windows.Forms.Label()
        Me.lbl_PingTest = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lbl_DownloadTest_t = New System.Windows.Forms.Label()
        Me.lbl_DownloadTest = New System.Windows.Forms.Label()
        Me.BtnStartSpeedTest = New YourIP.NButton()
        Me.Panel_Donate = New System.Windows.Forms.Panel()
        Me.lbl_Donate_t = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pbTether_TRX = New System.Windows.Forms.PictureBox()
        Me.pbUSDC_TRX = New System.Windows.Forms.PictureBox()
        Me.lbl_Download_t = New System.Windows.Forms.Label()
        Me.lb_DownloadP_t = New System.Windows.Forms.Label()
        Me.BtnMore = New YourIP.NButton()
        Me.Panel_About = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_ProductName_t = New System.Windows.Forms.Label()
        Me.lbl_ProductName = New System.Windows.Forms.Label()
        Me.lbl_Verion_t = New System.Windows.Forms.Label()
        Me.lbl_Verion = New System.Windows.Forms.Label()
        Me.lbl_Developer_t = New System.Windows.Forms.Label()
        Me.lbl_Developer = New System.Windows.Forms.Label()
        Me.lbl_CopyRight_t = New System.Windows.Forms.Label()
        Me.lbl_CopyRight = New System.Windows.Forms.Label()
        Me.lbl_Description_t = New System.Windows.Forms.Label()
        Me.lbl_Description = New System.Windows.Forms.TextBox()
        Me.pbInstagram = New System.Windows.Forms.PictureBox()
        Me.lblInstagram = New System.Windows.Forms.Label()
        Me.pbGMail = New System.Windows.Forms.PictureBox()
        Me.lblGMail = New System.Windows.Forms.Label()
        Me.Panel_Bar = New System.Windows.Forms.Panel()
        Me.BtnIPDetail = New System.Windows.Forms.Button()
        Me.BtnInternetSpeedTest = New System.Windows.Forms.Button()
        Me.BtnDonate = New System.Windows.Forms.Button()
        Me.BtnAbout = New System.Windows.Forms.Button()
        Me.Panel_TopBar = New System.Windows.Forms.Panel()
        Me.pb_Icon = New System.Windows.Forms.PictureBox()
        Me.lbl_Title = New System.Windows.Forms.Label()
        Me.BtnSettings = New System.Windows.Forms.Button()
        Me.BtnReload = New System.Windows.Forms.Button()
        Me.BtnMinimize = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.Panel_YourIP = New System.Windows.Forms.Panel()
        Me.pb_Flag = New System.Windows.Forms.PictureBox()
        Me.pb_BackageFlage = New System.Windows.Forms.PictureBox()
        Me.lbl_PrivateIP_t = New System.Windows.Forms.Label()
        Me.pb_PrivateIcon = New System.Windows.Forms.PictureBox()
        Me.lbl_PrivateIP = New System.Windows.Forms.Label()
        Me.lbl_PublicIP_t = New System.Windows.Forms.Label()
        Me.pb_PublicIcon = New System.Windows.Forms.PictureBox()
        Me.lbl_PublicIP = New System.Windows.Forms.Label()
        Me.Time_IPInfoRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_FeedForm = New System.Windows.Forms.Timer(Me.components)
        Me.bw_DownloadTestSpeed = New System.ComponentModel.BackgroundWorker()
        Me.bw_UploadTestSpeed = New System.ComponentModel.BackgroundWorker()
        Me.Noti_YourIP = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ImList_SetFlag = New System.Windows.Forms.ImageList(Me.components)
        Me.Main_Panel.SuspendLayout()
        Me.Panel_Settings.SuspendLayout()
        Me.Panel_IPDetail.SuspendLayout()
        Me.TableLP_IPDetail.SuspendLayout()
        Me.Panel_InsernetSpeedTest.SuspendLayout()
        Me.TableLP_InternetSpeed.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLP_DetailSpeed.SuspendLayout()
        Me.Panel_Donate.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel_About.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel_Bar.SuspendLayout()
        Me.Panel_TopBar.SuspendLayout()
        Me.Panel_YourIP.SuspendLayout()
        Me.SuspendLayout()
        '
        'Main_Panel
        '
        Me.Main_Panel.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        Me.Main_Panel.Controls.Add(Me.Panel_Settings)
        Me.Main_Panel.Controls.Add(Me.Panel_IPDetail)
        Me.Main_Panel.Controls.Add(Me.Panel_InsernetSpeedTest)
        Me.Main_Panel.Controls.Add(Me.Panel_Donate)
        Me.Main_Panel.Controls.Add(Me.Panel_About)
        Me.Main_Panel.Controls.Add(Me.Panel_Bar)
        Me.Main_Panel.Controls.Add(Me.Panel_TopBar)
        Me.Main_Panel.Controls.Add(Me.Panel_YourIP)
        Me.Main_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Main_Panel.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.Main_Panel.Location = New System.Drawing.Point(0, 0)
        Me.Main_Panel.Margin = New System.Windows.Forms.Padding(0)
        Me.Main_Panel.Name = "Main_Panel"
        Me.Main_Panel.Size = New System.Drawing.Size(375, 176)
        Me.Main_Panel.TabIndex = 0
        '
        'Panel_Settings
        '
        Me.Panel_Settings.BackColor = System.Drawing.Color.FromArgb(15, 43, 81)
        Me.Panel_Settings.Controls.Add(Me.nBtnSettings_Cancel)
        Me.Panel_Settings.Controls.Add(Me.nBtnSettings_Ok)
        Me.Panel_Settings.Controls.Add(Me.cbSettings_LanguageList)
        Me.Panel_Settings.Controls.Add(Me.lblSettings_Title)
        Me.Panel_Settings.Location = New System.Drawing.Point(0, 30)
        Me.Panel_Settings.Name = "Panel_Settings"
        Me.Panel_Settings.Size = New System.Drawing.Size(375, 115)
        Me.Panel_Settings.TabIndex = 7
        Me.Panel_Settings.Visible = False
        '
        'nBtnSettings_Cancel
        '
        Me.nBtnSettings_Cancel.FlatAppearance.BorderSize = 0
        Me.nBtnSettings_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.nBtnSettings_Cancel.Location = New System.Drawing.Point(275, 76)
        Me.nBtnSettings_Cancel.Name = "nBtnSettings_Cancel"
        Me.nBtnSettings_Cancel.Size = New System.Drawing.Size(80, 28)
        Me.nBtnSettings_Cancel.TabIndex = 3
        Me.nBtnSettings_Cancel.Text = "Cancel"
        '
        'nBtnSettings_Ok
        '
        Me.nBtnSettings_Ok.FlatAppearance.BorderSize = 0
        Me.nBtnSettings_Ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.nBtnSettings_Ok.Location = New System.Drawing.Point(185, 76)
        Me.nBtnSettings_Ok.Name = "nBtnSettings_Ok"
        Me.nBtnSettings_Ok.Size = New System.Drawing.Size(80, 28)
        Me.nBtnSettings_Ok.TabIndex = 2
        Me.nBtnSettings_Ok.Text = "OK"
        '
        'cbSettings_LanguageList
        '
        Me.cbSettings_LanguageList.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.cbSettings_LanguageList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSettings_LanguageList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSettings_LanguageList.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.cbSettings_LanguageList.FormattingEnabled = True
        Me.cbSettings_LanguageList.Location = New System.Drawing.Point(20, 42)
        Me.cbSettings_LanguageList.Name = "cbSettings_LanguageList"
        Me.cbSettings_LanguageList.Size = New System.Drawing.Size(335, 21)
        Me.cbSettings_LanguageList.TabIndex = 1
        '
        'lblSettings_Title
        '
        Me.lblSettings_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSettings_Title.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.lblSettings_Title.Location = New System.Drawing.Point(20, 14)
        Me.lblSettings_Title.Name = "lblSettings_Title"
        Me.lblSettings_Title.Size = New System.Drawing.Size(335, 22)
        Me.lblSettings_Title.TabIndex = 0
        Me.lblSettings_Title.Text = "Select your language:"
        Me.lblSettings_Title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel_IPDetail
        '
        Me.Panel_IPDetail.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        Me.Panel_IPDetail.Controls.Add(Me.lbl_CopyIP)
        Me.Panel_IPDetail.Controls.Add(Me.lbl_OpenLocation)
        Me.Panel_IPDetail.Controls.Add(Me.TableLP_IPDetail)
        Me.Panel_IPDetail.Location = New System.Drawing.Point(0, 176)
        Me.Panel_IPDetail.Name = "Panel_IPDetail"
        Me.Panel_IPDetail.Size = New System.Drawing.Size(375, 238)
        Me.Panel_IPDetail.TabIndex = 3
        Me.Panel_IPDetail.Visible = False
        '
        'lbl_CopyIP
        '
        Me.lbl_CopyIP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_CopyIP.Font = New System.Drawing.Font("Source Code Pro", 11.0!, System.Drawing.FontStyle.Regular)
        Me.lbl_CopyIP.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lbl_CopyIP.Location = New System.Drawing.Point(297, 8)
        Me.lbl_CopyIP.Name = "lbl_CopyIP"
        Me.lbl_CopyIP.Size = New System.Drawing.Size(70, 23)
        Me.lbl_CopyIP.TabIndex = 1
        Me.lbl_CopyIP.Text = "Copy"
        Me.lbl_CopyIP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_OpenLocation
        '
        Me.lbl_OpenLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_OpenLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline)
        Me.lbl_OpenLocation.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lbl_OpenLocation.Location = New System.Drawing.Point(200, 215)
        Me.lbl_OpenLocation.Name = "lbl_OpenLocation"
        Me.lbl_OpenLocation.Size = New System.Drawing.Size(167, 20)
        Me.lbl_OpenLocation.TabIndex = 2
        Me.lbl_OpenLocation.Text = "Open on map"
        Me.lbl_OpenLocation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_OpenLocation.Visible = False
        '
        'TableLP_IPDetail
        '
        Me.TableLP_IPDetail.ColumnCount = 2
        Me.TableLP_IPDetail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLP_IPDetail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_IP_t, 0, 0)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_IP, 1, 0)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_VPN_t, 0, 1)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_VPN, 1, 1)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_City_t, 0, 2)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_City, 1, 2)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_Region_t, 0, 3)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_Region, 1, 3)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_Location_t, 0, 4)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_Location, 1, 4)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_Postal_t, 0, 5)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_Postal, 1, 5)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_CountryName_t, 0, 6)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_CountryName, 1, 6)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_ISP_t, 0, 7)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_ISP, 1, 7)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_Organization_t, 0, 8)
        Me.TableLP_IPDetail.Controls.Add(Me.lbl_Organization, 1, 8)
        Me.TableLP_IPDetail.Location = New System.Drawing.Point(8, 8)
        Me.TableLP_IPDetail.Name = "TableLP_IPDetail"
        Me.TableLP_IPDetail.RowCount = 9
        Me.TableLP_IPDetail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLP_IPDetail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLP_IPDetail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLP_IPDetail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLP_IPDetail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLP_IPDetail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLP_IPDetail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLP_IPDetail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLP_IPDetail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLP_IPDetail.Size = New System.Drawing.Size(359, 207)
        Me.TableLP_IPDetail.TabIndex = 0
        '
        'lbl_IP_t
        '
        Me.lbl_IP_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_IP_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_IP_t.Name = "lbl_IP_t"
        Me.lbl_IP_t.TabIndex = 0
        Me.lbl_IP_t.Text = "IP Address:"
        Me.lbl_IP_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_IP
        '
        Me.lbl_IP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_IP.Margin = New System.Windows.Forms.Padding(3, 0, 72, 0)
        Me.lbl_IP.Name = "lbl_IP"
        Me.lbl_IP.TabIndex = 1
        Me.lbl_IP.Text = "?"
        Me.lbl_IP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_IP.AutoEllipsis = True
        '
        'lbl_VPN_t
        '
        Me.lbl_VPN_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_VPN_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_VPN_t.Name = "lbl_VPN_t"
        Me.lbl_VPN_t.TabIndex = 2
        Me.lbl_VPN_t.Text = "VPN:"
        Me.lbl_VPN_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_VPN
        '
        Me.lbl_VPN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_VPN.Name = "lbl_VPN"
        Me.lbl_VPN.TabIndex = 3
        Me.lbl_VPN.Text = "?"
        Me.lbl_VPN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_VPN.AutoEllipsis = True
        '
        'lbl_City_t
        '
        Me.lbl_City_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_City_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_City_t.Name = "lbl_City_t"
        Me.lbl_City_t.TabIndex = 4
        Me.lbl_City_t.Text = "City:"
        Me.lbl_City_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_City
        '
        Me.lbl_City.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_City.Name = "lbl_City"
        Me.lbl_City.TabIndex = 5
        Me.lbl_City.Text = "?"
        Me.lbl_City.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_City.AutoEllipsis = True
        '
        'lbl_Region_t
        '
        Me.lbl_Region_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Region_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_Region_t.Name = "lbl_Region_t"
        Me.lbl_Region_t.TabIndex = 6
        Me.lbl_Region_t.Text = "Region:"
        Me.lbl_Region_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Region
        '
        Me.lbl_Region.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Region.Name = "lbl_Region"
        Me.lbl_Region.TabIndex = 7
        Me.lbl_Region.Text = "?"
        Me.lbl_Region.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Region.AutoEllipsis = True
        '
        'lbl_Location_t
        '
        Me.lbl_Location_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Location_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_Location_t.Name = "lbl_Location_t"
        Me.lbl_Location_t.TabIndex = 8
        Me.lbl_Location_t.Text = "Location:"
        Me.lbl_Location_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Location
        '
        Me.lbl_Location.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Location.Name = "lbl_Location"
        Me.lbl_Location.TabIndex = 9
        Me.lbl_Location.Text = "?"
        Me.lbl_Location.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Location.AutoEllipsis = True
        '
        'lbl_Postal_t
        '
        Me.lbl_Postal_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Postal_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_Postal_t.Name = "lbl_Postal_t"
        Me.lbl_Postal_t.TabIndex = 10
        Me.lbl_Postal_t.Text = "Postal:"
        Me.lbl_Postal_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Postal
        '
        Me.lbl_Postal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Postal.Name = "lbl_Postal"
        Me.lbl_Postal.TabIndex = 11
        Me.lbl_Postal.Text = "?"
        Me.lbl_Postal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Postal.AutoEllipsis = True
        '
        'lbl_CountryName_t
        '
        Me.lbl_CountryName_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_CountryName_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_CountryName_t.Name = "lbl_CountryName_t"
        Me.lbl_CountryName_t.TabIndex = 12
        Me.lbl_CountryName_t.Text = "Country Name:"
        Me.lbl_CountryName_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_CountryName
        '
        Me.lbl_CountryName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_CountryName.Name = "lbl_CountryName"
        Me.lbl_CountryName.TabIndex = 13
        Me.lbl_CountryName.Text = "?"
        Me.lbl_CountryName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_CountryName.AutoEllipsis = True
        '
        'lbl_ISP_t
        '
        Me.lbl_ISP_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ISP_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_ISP_t.Name = "lbl_ISP_t"
        Me.lbl_ISP_t.TabIndex = 14
        Me.lbl_ISP_t.Text = "ISP:"
        Me.lbl_ISP_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_ISP
        '
        Me.lbl_ISP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ISP.Name = "lbl_ISP"
        Me.lbl_ISP.TabIndex = 15
        Me.lbl_ISP.Text = "?"
        Me.lbl_ISP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_ISP.AutoEllipsis = True
        '
        'lbl_Organization_t
        '
        Me.lbl_Organization_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Organization_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_Organization_t.Name = "lbl_Organization_t"
        Me.lbl_Organization_t.TabIndex = 16
        Me.lbl_Organization_t.Text = "Organization:"
        Me.lbl_Organization_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Organization
        '
        Me.lbl_Organization.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Organization.Name = "lbl_Organization"
        Me.lbl_Organization.TabIndex = 17
        Me.lbl_Organization.Text = "?"
        Me.lbl_Organization.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Organization.AutoEllipsis = True
        '
        'Panel_InsernetSpeedTest
        '
        Me.Panel_InsernetSpeedTest.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        Me.Panel_InsernetSpeedTest.Controls.Add(Me.TableLP_InternetSpeed)
        Me.Panel_InsernetSpeedTest.Location = New System.Drawing.Point(0, 414)
        Me.Panel_InsernetSpeedTest.Name = "Panel_InsernetSpeedTest"
        Me.Panel_InsernetSpeedTest.Size = New System.Drawing.Size(375, 318)
        Me.Panel_InsernetSpeedTest.TabIndex = 4
        Me.Panel_InsernetSpeedTest.Visible = False
        '
        'TableLP_InternetSpeed
        '
        Me.TableLP_InternetSpeed.ColumnCount = 1
        Me.TableLP_InternetSpeed.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLP_InternetSpeed.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLP_InternetSpeed.Controls.Add(Me.Label30, 0, 1)
        Me.TableLP_InternetSpeed.Controls.Add(Me.TableLP_DetailSpeed, 0, 2)
        Me.TableLP_InternetSpeed.Controls.Add(Me.BtnStartSpeedTest, 0, 3)
        Me.TableLP_InternetSpeed.Location = New System.Drawing.Point(5, 5)
        Me.TableLP_InternetSpeed.Name = "TableLP_InternetSpeed"
        Me.TableLP_InternetSpeed.RowCount = 4
        Me.TableLP_InternetSpeed.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.TableLP_InternetSpeed.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.TableLP_InternetSpeed.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLP_InternetSpeed.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLP_InternetSpeed.Size = New System.Drawing.Size(365, 308)
        Me.TableLP_InternetSpeed.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.AG_SpeedMeter, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ct_SpeedTest, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(365, 156)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'AG_SpeedMeter
        '
        Me.AG_SpeedMeter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AG_SpeedMeter.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        Me.AG_SpeedMeter.ForeColor = System.Drawing.Color.White
        Me.AG_SpeedMeter.Location = New System.Drawing.Point(5, 13)
        Me.AG_SpeedMeter.MaxValue = 1.0!
        Me.AG_SpeedMeter.Name = "AG_SpeedMeter"
        Me.AG_SpeedMeter.NeedleColor = YourIP.AGaugeNeedleColor.Red
        Me.AG_SpeedMeter.NeedleType = YourIP.NeedleType.Advance
        Me.AG_SpeedMeter.ScaleLinesMajorStepValue = 1.0!
        Me.AG_SpeedMeter.Size = New System.Drawing.Size(160, 130)
        Me.AG_SpeedMeter.TabIndex = 0
        Me.AG_SpeedMeter.Value = 0.0!
        '
        'ct_SpeedTest
        '
        Me.ct_SpeedTest.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        ChartArea1.Name = "ChartArea1"
        Me.ct_SpeedTest.ChartAreas.Add(ChartArea1)
        Me.ct_SpeedTest.Location = New System.Drawing.Point(173, 3)
        Me.ct_SpeedTest.Name = "ct_SpeedTest"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
        Series1.Color = System.Drawing.Color.CornflowerBlue
        Series1.Name = "Series1"
        Me.ct_SpeedTest.Series.Add(Series1)
        Me.ct_SpeedTest.Size = New System.Drawing.Size(189, 150)
        Me.ct_SpeedTest.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(19, 64, 116)
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label30.Margin = New System.Windows.Forms.Padding(12, 4, 12, 4)
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 1
        '
        'TableLP_DetailSpeed
        '
        Me.TableLP_DetailSpeed.ColumnCount = 3
        Me.TableLP_DetailSpeed.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLP_DetailSpeed.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLP_DetailSpeed.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLP_DetailSpeed.Controls.Add(Me.lbl_PingTest_t, 0, 0)
        Me.TableLP_DetailSpeed.Controls.Add(Me.lbl_PingTest, 0, 1)
        Me.TableLP_DetailSpeed.Controls.Add(Me.Label31, 1, 0)
        Me.TableLP_DetailSpeed.Controls.Add(Me.lbl_DownloadTest_t, 2, 0)
        Me.TableLP_DetailSpeed.Controls.Add(Me.lbl_DownloadTest, 2, 1)
        Me.TableLP_DetailSpeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLP_DetailSpeed.Location = New System.Drawing.Point(0, 165)
        Me.TableLP_DetailSpeed.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLP_DetailSpeed.Name = "TableLP_DetailSpeed"
        Me.TableLP_DetailSpeed.RowCount = 2
        Me.TableLP_DetailSpeed.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLP_DetailSpeed.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLP_DetailSpeed.Size = New System.Drawing.Size(365, 80)
        Me.TableLP_DetailSpeed.TabIndex = 2
        '
        'lbl_PingTest_t
        '
        Me.lbl_PingTest_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PingTest_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular)
        Me.lbl_PingTest_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_PingTest_t.Name = "lbl_PingTest_t"
        Me.lbl_PingTest_t.TabIndex = 0
        Me.lbl_PingTest_t.Text = "Ping"
        Me.lbl_PingTest_t.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl_PingTest
        '
        Me.lbl_PingTest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PingTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_PingTest.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.lbl_PingTest.Name = "lbl_PingTest"
        Me.lbl_PingTest.TabIndex = 1
        Me.lbl_PingTest.Text = "--"
        Me.lbl_PingTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(19, 64, 116)
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label31.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.Label31.Name = "Label31"
        Me.TableLP_DetailSpeed.SetRowSpan(Me.Label31, 2)
        Me.Label31.TabIndex = 2
        '
        'lbl_DownloadTest_t
        '
        Me.lbl_DownloadTest_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_DownloadTest_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular)
        Me.lbl_DownloadTest_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_DownloadTest_t.Name = "lbl_DownloadTest_t"
        Me.lbl_DownloadTest_t.TabIndex = 3
        Me.lbl_DownloadTest_t.Text = "Download"
        Me.lbl_DownloadTest_t.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lbl_DownloadTest
        '
        Me.lbl_DownloadTest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_DownloadTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_DownloadTest.Name = "lbl_DownloadTest"
        Me.lbl_DownloadTest.TabIndex = 4
        Me.lbl_DownloadTest.Text = "--"
        Me.lbl_DownloadTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnStartSpeedTest
        '
        Me.BtnStartSpeedTest.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnStartSpeedTest.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnStartSpeedTest.FlatAppearance.BorderSize = 0
        Me.BtnStartSpeedTest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnStartSpeedTest.Location = New System.Drawing.Point(102, 266)
        Me.BtnStartSpeedTest.Name = "BtnStartSpeedTest"
        Me.BtnStartSpeedTest.Size = New System.Drawing.Size(160, 34)
        Me.BtnStartSpeedTest.TabIndex = 3
        Me.BtnStartSpeedTest.Text = "Start Speed Test"
        Me.BtnStartSpeedTest.UseVisualStyleBackColor = False
        '
        'Panel_Donate
        '
        Me.Panel_Donate.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        Me.Panel_Donate.Controls.Add(Me.BtnMore)
        Me.Panel_Donate.Controls.Add(Me.lb_DownloadP_t)
        Me.Panel_Donate.Controls.Add(Me.lbl_Download_t)
        Me.Panel_Donate.Controls.Add(Me.Panel1)
        Me.Panel_Donate.Controls.Add(Me.lbl_Donate_t)
        Me.Panel_Donate.Location = New System.Drawing.Point(0, 732)
        Me.Panel_Donate.Name = "Panel_Donate"
        Me.Panel_Donate.Size = New System.Drawing.Size(375, 341)
        Me.Panel_Donate.TabIndex = 5
        Me.Panel_Donate.Visible = False
        '
        'lbl_Donate_t
        '
        Me.lbl_Donate_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Donate_t.Location = New System.Drawing.Point(10, 8)
        Me.lbl_Donate_t.Name = "lbl_Donate_t"
        Me.lbl_Donate_t.Size = New System.Drawing.Size(355, 24)
        Me.lbl_Donate_t.TabIndex = 0
        Me.lbl_Donate_t.Text = "Donate"
        Me.lbl_Donate_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(15, 43, 81)
        Me.Panel1.Controls.Add(Me.pbUSDC_TRX)
        Me.Panel1.Controls.Add(Me.pbTether_TRX)
        Me.Panel1.Location = New System.Drawing.Point(10, 38)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(355, 150)
        Me.Panel1.TabIndex = 1
        '
        'pbTether_TRX
        '
        Me.pbTether_TRX.BackColor = System.Drawing.Color.FromArgb(19, 64, 116)
        Me.pbTether_TRX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbTether_TRX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbTether_TRX.Location = New System.Drawing.Point(25, 10)
        Me.pbTether_TRX.Name = "pbTether_TRX"
        Me.pbTether_TRX.Size = New System.Drawing.Size(140, 130)
        Me.pbTether_TRX.TabIndex = 0
        Me.pbTether_TRX.Tag = "usdt-trc20.wallet.example"
        '
        'pbUSDC_TRX
        '
        Me.pbUSDC_TRX.BackColor = System.Drawing.Color.FromArgb(19, 64, 116)
        Me.pbUSDC_TRX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbUSDC_TRX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbUSDC_TRX.Location = New System.Drawing.Point(190, 10)
        Me.pbUSDC_TRX.Name = "pbUSDC_TRX"
        Me.pbUSDC_TRX.Size = New System.Drawing.Size(140, 130)
        Me.pbUSDC_TRX.TabIndex = 1
        Me.pbUSDC_TRX.Tag = "usdc-trc20.wallet.example"
        '
        'lbl_Download_t
        '
        Me.lbl_Download_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Download_t.Location = New System.Drawing.Point(10, 200)
        Me.lbl_Download_t.Name = "lbl_Download_t"
        Me.lbl_Download_t.Size = New System.Drawing.Size(355, 24)
        Me.lbl_Download_t.TabIndex = 2
        Me.lbl_Download_t.Text = "Download"
        Me.lbl_Download_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb_DownloadP_t
        '
        Me.lb_DownloadP_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lb_DownloadP_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lb_DownloadP_t.Location = New System.Drawing.Point(10, 228)
        Me.lb_DownloadP_t.Name = "lb_DownloadP_t"
        Me.lb_DownloadP_t.Size = New System.Drawing.Size(355, 40)
        Me.lb_DownloadP_t.TabIndex = 3
        Me.lb_DownloadP_t.Text = "For more information and updates click the button below"
        Me.lb_DownloadP_t.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'BtnMore
        '
        Me.BtnMore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnMore.FlatAppearance.BorderSize = 0
        Me.BtnMore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnMore.Location = New System.Drawing.Point(137, 282)
        Me.BtnMore.Name = "BtnMore"
        Me.BtnMore.Size = New System.Drawing.Size(100, 34)
        Me.BtnMore.TabIndex = 4
        Me.BtnMore.Text = "More"
        Me.BtnMore.UseVisualStyleBackColor = False
        Me.BtnMore.Tag = "https://yourip.example/"
        '
        'Panel_About
        '
        Me.Panel_About.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        Me.Panel_About.Controls.Add(Me.lblGMail)
        Me.Panel_About.Controls.Add(Me.pbGMail)
        Me.Panel_About.Controls.Add(Me.lblInstagram)
        Me.Panel_About.Controls.Add(Me.pbInstagram)
        Me.Panel_About.Controls.Add(Me.lbl_Description)
        Me.Panel_About.Controls.Add(Me.lbl_Description_t)
        Me.Panel_About.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel_About.Controls.Add(Me.PictureBox1)
        Me.Panel_About.Location = New System.Drawing.Point(0, 1073)
        Me.Panel_About.Name = "Panel_About"
        Me.Panel_About.Size = New System.Drawing.Size(375, 300)
        Me.Panel_About.TabIndex = 6
        Me.Panel_About.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(10, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.TabIndex = 0
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lbl_ProductName_t, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lbl_ProductName, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lbl_Verion_t, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lbl_Verion, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lbl_Developer_t, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lbl_Developer, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lbl_CopyRight_t, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lbl_CopyRight, 1, 3)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(84, 8)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(283, 112)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'lbl_ProductName_t
        '
        Me.lbl_ProductName_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProductName_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_ProductName_t.Name = "lbl_ProductName_t"
        Me.lbl_ProductName_t.TabIndex = 0
        Me.lbl_ProductName_t.Text = "Product Name:"
        Me.lbl_ProductName_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_ProductName
        '
        Me.lbl_ProductName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProductName.Name = "lbl_ProductName"
        Me.lbl_ProductName.TabIndex = 1
        Me.lbl_ProductName.Text = ""
        Me.lbl_ProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_ProductName.AutoEllipsis = True
        '
        'lbl_Verion_t
        '
        Me.lbl_Verion_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Verion_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_Verion_t.Name = "lbl_Verion_t"
        Me.lbl_Verion_t.TabIndex = 2
        Me.lbl_Verion_t.Text = "Version:"
        Me.lbl_Verion_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Verion
        '
        Me.lbl_Verion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Verion.Name = "lbl_Verion"
        Me.lbl_Verion.TabIndex = 3
        Me.lbl_Verion.Text = ""
        Me.lbl_Verion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Verion.AutoEllipsis = True
        '
        'lbl_Developer_t
        '
        Me.lbl_Developer_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Developer_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_Developer_t.Name = "lbl_Developer_t"
        Me.lbl_Developer_t.TabIndex = 4
        Me.lbl_Developer_t.Text = "Developer:"
        Me.lbl_Developer_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Developer
        '
        Me.lbl_Developer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Developer.Name = "lbl_Developer"
        Me.lbl_Developer.TabIndex = 5
        Me.lbl_Developer.Text = ""
        Me.lbl_Developer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Developer.AutoEllipsis = True
        '
        'lbl_CopyRight_t
        '
        Me.lbl_CopyRight_t.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_CopyRight_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_CopyRight_t.Name = "lbl_CopyRight_t"
        Me.lbl_CopyRight_t.TabIndex = 6
        Me.lbl_CopyRight_t.Text = "Copyright:"
        Me.lbl_CopyRight_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_CopyRight
        '
        Me.lbl_CopyRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_CopyRight.Name = "lbl_CopyRight"
        Me.lbl_CopyRight.TabIndex = 7
        Me.lbl_CopyRight.Text = ""
        Me.lbl_CopyRight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_CopyRight.AutoEllipsis = True
        '
        'lbl_Description_t
        '
        Me.lbl_Description_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_Description_t.Location = New System.Drawing.Point(10, 128)
        Me.lbl_Description_t.Name = "lbl_Description_t"
        Me.lbl_Description_t.Size = New System.Drawing.Size(355, 20)
        Me.lbl_Description_t.TabIndex = 2
        Me.lbl_Description_t.Text = "Description:"
        Me.lbl_Description_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Description
        '
        Me.lbl_Description.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        Me.lbl_Description.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_Description.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.lbl_Description.Location = New System.Drawing.Point(12, 150)
        Me.lbl_Description.Multiline = True
        Me.lbl_Description.Name = "lbl_Description"
        Me.lbl_Description.ReadOnly = True
        Me.lbl_Description.Size = New System.Drawing.Size(353, 62)
        Me.lbl_Description.TabIndex = 3
        Me.lbl_Description.TabStop = False
        Me.lbl_Description.Text = "Shows your private and public IP address, the public address's details, and tests your internet speed."
        '
        'pbInstagram
        '
        Me.pbInstagram.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbInstagram.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbInstagram.Location = New System.Drawing.Point(12, 224)
        Me.pbInstagram.Name = "pbInstagram"
        Me.pbInstagram.Size = New System.Drawing.Size(24, 24)
        Me.pbInstagram.TabIndex = 4
        '
        'lblInstagram
        '
        Me.lblInstagram.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInstagram.Location = New System.Drawing.Point(42, 224)
        Me.lblInstagram.Name = "lblInstagram"
        Me.lblInstagram.Size = New System.Drawing.Size(250, 24)
        Me.lblInstagram.TabIndex = 5
        Me.lblInstagram.Text = "yourip.example"
        Me.lblInstagram.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbGMail
        '
        Me.pbGMail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbGMail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbGMail.Location = New System.Drawing.Point(12, 258)
        Me.pbGMail.Name = "pbGMail"
        Me.pbGMail.Size = New System.Drawing.Size(24, 24)
        Me.pbGMail.TabIndex = 6
        '
        'lblGMail
        '
        Me.lblGMail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGMail.Location = New System.Drawing.Point(42, 258)
        Me.lblGMail.Name = "lblGMail"
        Me.lblGMail.Size = New System.Drawing.Size(250, 24)
        Me.lblGMail.TabIndex = 7
        Me.lblGMail.Text = "contact@yourip.example"
        Me.lblGMail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel_Bar
        '
        Me.Panel_Bar.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        Me.Panel_Bar.Controls.Add(Me.BtnAbout)
        Me.Panel_Bar.Controls.Add(Me.BtnDonate)
        Me.Panel_Bar.Controls.Add(Me.BtnInternetSpeedTest)
        Me.Panel_Bar.Controls.Add(Me.BtnIPDetail)
        Me.Panel_Bar.Location = New System.Drawing.Point(0, 145)
        Me.Panel_Bar.Name = "Panel_Bar"
        Me.Panel_Bar.Size = New System.Drawing.Size(375, 31)
        Me.Panel_Bar.TabIndex = 2
        '
        'BtnIPDetail
        '
        Me.BtnIPDetail.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.BtnIPDetail.FlatAppearance.BorderSize = 0
        Me.BtnIPDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnIPDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.BtnIPDetail.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.BtnIPDetail.Location = New System.Drawing.Point(0, 0)
        Me.BtnIPDetail.Name = "BtnIPDetail"
        Me.BtnIPDetail.Size = New System.Drawing.Size(93, 31)
        Me.BtnIPDetail.TabIndex = 0
        Me.BtnIPDetail.Text = "IP Detail"
        Me.BtnIPDetail.UseVisualStyleBackColor = False
        '
        'BtnInternetSpeedTest
        '
        Me.BtnInternetSpeedTest.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.BtnInternetSpeedTest.FlatAppearance.BorderSize = 0
        Me.BtnInternetSpeedTest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnInternetSpeedTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.BtnInternetSpeedTest.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.BtnInternetSpeedTest.Location = New System.Drawing.Point(94, 0)
        Me.BtnInternetSpeedTest.Name = "BtnInternetSpeedTest"
        Me.BtnInternetSpeedTest.Size = New System.Drawing.Size(93, 31)
        Me.BtnInternetSpeedTest.TabIndex = 1
        Me.BtnInternetSpeedTest.Text = "Speed Test"
        Me.BtnInternetSpeedTest.UseVisualStyleBackColor = False
        '
        'BtnDonate
        '
        Me.BtnDonate.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.BtnDonate.FlatAppearance.BorderSize = 0
        Me.BtnDonate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDonate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.BtnDonate.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.BtnDonate.Location = New System.Drawing.Point(188, 0)
        Me.BtnDonate.Name = "BtnDonate"
        Me.BtnDonate.Size = New System.Drawing.Size(93, 31)
        Me.BtnDonate.TabIndex = 2
        Me.BtnDonate.Text = "Donate"
        Me.BtnDonate.UseVisualStyleBackColor = False
        '
        'BtnAbout
        '
        Me.BtnAbout.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.BtnAbout.FlatAppearance.BorderSize = 0
        Me.BtnAbout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.BtnAbout.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.BtnAbout.Location = New System.Drawing.Point(282, 0)
        Me.BtnAbout.Name = "BtnAbout"
        Me.BtnAbout.Size = New System.Drawing.Size(93, 31)
        Me.BtnAbout.TabIndex = 3
        Me.BtnAbout.Text = "About"
        Me.BtnAbout.UseVisualStyleBackColor = False
        '
        'Panel_TopBar
        '
        Me.Panel_TopBar.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.Panel_TopBar.Controls.Add(Me.BtnClose)
        Me.Panel_TopBar.Controls.Add(Me.BtnMinimize)
        Me.Panel_TopBar.Controls.Add(Me.BtnReload)
        Me.Panel_TopBar.Controls.Add(Me.BtnSettings)
        Me.Panel_TopBar.Controls.Add(Me.lbl_Title)
        Me.Panel_TopBar.Controls.Add(Me.pb_Icon)
        Me.Panel_TopBar.Location = New System.Drawing.Point(0, 0)
        Me.Panel_TopBar.Name = "Panel_TopBar"
        Me.Panel_TopBar.Size = New System.Drawing.Size(375, 30)
        Me.Panel_TopBar.TabIndex = 1
        '
        'pb_Icon
        '
        Me.pb_Icon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_Icon.Location = New System.Drawing.Point(7, 7)
        Me.pb_Icon.Name = "pb_Icon"
        Me.pb_Icon.Size = New System.Drawing.Size(16, 16)
        Me.pb_Icon.TabIndex = 0
        '
        'lbl_Title
        '
        Me.lbl_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lbl_Title.Location = New System.Drawing.Point(28, 0)
        Me.lbl_Title.Name = "lbl_Title"
        Me.lbl_Title.Size = New System.Drawing.Size(228, 30)
        Me.lbl_Title.TabIndex = 1
        Me.lbl_Title.Text = "Your IP"
        Me.lbl_Title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSettings
        '
        Me.BtnSettings.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.BtnSettings.FlatAppearance.BorderSize = 0
        Me.BtnSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnSettings.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.BtnSettings.Location = New System.Drawing.Point(259, 0)
        Me.BtnSettings.Name = "BtnSettings"
        Me.BtnSettings.Size = New System.Drawing.Size(29, 30)
        Me.BtnSettings.TabIndex = 2
        Me.BtnSettings.Text = "⚙"
        Me.BtnSettings.UseVisualStyleBackColor = False
        '
        'BtnReload
        '
        Me.BtnReload.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.BtnReload.FlatAppearance.BorderSize = 0
        Me.BtnReload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnReload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnReload.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.BtnReload.Location = New System.Drawing.Point(288, 0)
        Me.BtnReload.Name = "BtnReload"
        Me.BtnReload.Size = New System.Drawing.Size(29, 30)
        Me.BtnReload.TabIndex = 3
        Me.BtnReload.Text = "⟳"
        Me.BtnReload.UseVisualStyleBackColor = False
        '
        'BtnMinimize
        '
        Me.BtnMinimize.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.BtnMinimize.FlatAppearance.BorderSize = 0
        Me.BtnMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnMinimize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnMinimize.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.BtnMinimize.Location = New System.Drawing.Point(317, 0)
        Me.BtnMinimize.Name = "BtnMinimize"
        Me.BtnMinimize.Size = New System.Drawing.Size(29, 30)
        Me.BtnMinimize.TabIndex = 4
        Me.BtnMinimize.Text = "_"
        Me.BtnMinimize.UseVisualStyleBackColor = False
        '
        'BtnClose
        '
        Me.BtnClose.BackColor = System.Drawing.Color.FromArgb(11, 37, 69)
        Me.BtnClose.FlatAppearance.BorderSize = 0
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnClose.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.BtnClose.Location = New System.Drawing.Point(346, 0)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(29, 30)
        Me.BtnClose.TabIndex = 5
        Me.BtnClose.Text = "X"
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'Panel_YourIP
        '
        Me.Panel_YourIP.BackColor = System.Drawing.Color.FromArgb(15, 43, 81)
        Me.Panel_YourIP.Controls.Add(Me.lbl_PublicIP)
        Me.Panel_YourIP.Controls.Add(Me.pb_PublicIcon)
        Me.Panel_YourIP.Controls.Add(Me.lbl_PublicIP_t)
        Me.Panel_YourIP.Controls.Add(Me.lbl_PrivateIP)
        Me.Panel_YourIP.Controls.Add(Me.pb_PrivateIcon)
        Me.Panel_YourIP.Controls.Add(Me.lbl_PrivateIP_t)
        Me.Panel_YourIP.Controls.Add(Me.pb_Flag)
        Me.Panel_YourIP.Controls.Add(Me.pb_BackageFlage)
        Me.Panel_YourIP.Location = New System.Drawing.Point(0, 30)
        Me.Panel_YourIP.Name = "Panel_YourIP"
        Me.Panel_YourIP.Size = New System.Drawing.Size(375, 115)
        Me.Panel_YourIP.TabIndex = 0
        '
        'pb_Flag
        '
        Me.pb_Flag.BackColor = System.Drawing.Color.FromArgb(15, 43, 81)
        Me.pb_Flag.Image = Global.YourIP.My.Resources.Resources.UnknownNetwork
        Me.pb_Flag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_Flag.Location = New System.Drawing.Point(8, 12)
        Me.pb_Flag.Name = "pb_Flag"
        Me.pb_Flag.Size = New System.Drawing.Size(92, 90)
        Me.pb_Flag.TabIndex = 0
        '
        'pb_BackageFlage
        '
        Me.pb_BackageFlage.BackColor = System.Drawing.Color.Transparent
        Me.pb_BackageFlage.Image = Global.YourIP.My.Resources.Resources.pb_BackageFlage_Image
        Me.pb_BackageFlage.Location = New System.Drawing.Point(8, 12)
        Me.pb_BackageFlage.Name = "pb_BackageFlage"
        Me.pb_BackageFlage.Size = New System.Drawing.Size(92, 90)
        Me.pb_BackageFlage.TabIndex = 1
        '
        'lbl_PrivateIP_t
        '
        Me.lbl_PrivateIP_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbl_PrivateIP_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_PrivateIP_t.Location = New System.Drawing.Point(112, 6)
        Me.lbl_PrivateIP_t.Name = "lbl_PrivateIP_t"
        Me.lbl_PrivateIP_t.Size = New System.Drawing.Size(255, 20)
        Me.lbl_PrivateIP_t.TabIndex = 2
        Me.lbl_PrivateIP_t.Text = "Private IP"
        Me.lbl_PrivateIP_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pb_PrivateIcon
        '
        Me.pb_PrivateIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_PrivateIcon.Location = New System.Drawing.Point(112, 29)
        Me.pb_PrivateIcon.Name = "pb_PrivateIcon"
        Me.pb_PrivateIcon.Size = New System.Drawing.Size(22, 22)
        Me.pb_PrivateIcon.TabIndex = 3
        '
        'lbl_PrivateIP
        '
        Me.lbl_PrivateIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_PrivateIP.Location = New System.Drawing.Point(138, 26)
        Me.lbl_PrivateIP.Name = "lbl_PrivateIP"
        Me.lbl_PrivateIP.Size = New System.Drawing.Size(230, 28)
        Me.lbl_PrivateIP.TabIndex = 4
        Me.lbl_PrivateIP.Text = "?"
        Me.lbl_PrivateIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_PublicIP_t
        '
        Me.lbl_PublicIP_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbl_PublicIP_t.ForeColor = System.Drawing.Color.FromArgb(160, 188, 220)
        Me.lbl_PublicIP_t.Location = New System.Drawing.Point(112, 58)
        Me.lbl_PublicIP_t.Name = "lbl_PublicIP_t"
        Me.lbl_PublicIP_t.Size = New System.Drawing.Size(255, 20)
        Me.lbl_PublicIP_t.TabIndex = 5
        Me.lbl_PublicIP_t.Text = "Public IP"
        Me.lbl_PublicIP_t.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pb_PublicIcon
        '
        Me.pb_PublicIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_PublicIcon.Location = New System.Drawing.Point(112, 81)
        Me.pb_PublicIcon.Name = "pb_PublicIcon"
        Me.pb_PublicIcon.Size = New System.Drawing.Size(22, 22)
        Me.pb_PublicIcon.TabIndex = 6
        '
        'lbl_PublicIP
        '
        Me.lbl_PublicIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_PublicIP.Location = New System.Drawing.Point(138, 78)
        Me.lbl_PublicIP.Name = "lbl_PublicIP"
        Me.lbl_PublicIP.Size = New System.Drawing.Size(230, 28)
        Me.lbl_PublicIP.TabIndex = 7
        Me.lbl_PublicIP.Text = "?"
        Me.lbl_PublicIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Time_IPInfoRefresh
        '
        Me.Time_IPInfoRefresh.Interval = 1000
        '
        'Timer_FeedForm
        '
        Me.Timer_FeedForm.Interval = 15
        '
        'bw_DownloadTestSpeed
        '
        Me.bw_DownloadTestSpeed.WorkerSupportsCancellation = True
        '
        'Noti_YourIP
        '
        Me.Noti_YourIP.Icon = Global.YourIP.My.Resources.Resources.AppIcon
        Me.Noti_YourIP.Text = "Your IP"
        '
        'ImList_SetFlag
        '
        Me.ImList_SetFlag.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImList_SetFlag.ImageSize = New System.Drawing.Size(16, 11)
        Me.ImList_SetFlag.TransparentColor = System.Drawing.Color.Transparent
        'One blank 16x11 placeholder per ISO 3166-1 alpha-2 code, keyed "xx.png" as InsertIPInfo looks them up.
        For Each code As String In ("ad ae af ag ai al am ao aq ar as at au aw ax az ba bb bd be bf bg bh bi bj bl bm bn bo bq br bs bt bv bw by bz " &
            "ca cc cd cf cg ch ci ck cl cm cn co cr cu cv cw cx cy cz de dj dk dm do dz ec ee eg eh er es et fi fj fk fm fo fr " &
            "ga gb gd ge gf gg gh gi gl gm gn gp gq gr gs gt gu gw gy hk hm hn hr ht hu id ie il im in io iq ir is it je jm jo jp " &
            "ke kg kh ki km kn kp kr kw ky kz la lb lc li lk lr ls lt lu lv ly ma mc md me mf mg mh mk ml mm mn mo mp mq mr ms mt " &
            "mu mv mw mx my mz na nc ne nf ng ni nl no np nr nu nz om pa pe pf pg ph pk pl pm pn pr ps pt pw py qa re ro rs ru rw " &
            "sa sb sc sd se sg sh si sj sk sl sm sn so sr ss st sv sx sy sz tc td tf tg th tj tk tl tm tn to tr tt tv tw tz " &
            "ua ug um us uy uz va vc ve vg vi vn vu wf ws ye yt za zm zw").Split(" "c)
            Me.ImList_SetFlag.Images.Add(code & ".png", New System.Drawing.Bitmap(16, 11))
        Next
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(9, 28, 53)
        Me.ClientSize = New System.Drawing.Size(375, 176)
        Me.Controls.Add(Me.Main_Panel)
        Me.ForeColor = System.Drawing.Color.FromArgb(238, 244, 237)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Global.YourIP.My.Resources.Resources.AppIcon
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0.0R
        Me.ShowInTaskbar = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Your IP"
        Me.Main_Panel.ResumeLayout(False)
        Me.Panel_Settings.ResumeLayout(False)
        Me.Panel_IPDetail.ResumeLayout(False)
        Me.TableLP_IPDetail.ResumeLayout(False)
        Me.Panel_InsernetSpeedTest.ResumeLayout(False)
        Me.TableLP_InternetSpeed.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLP_DetailSpeed.ResumeLayout(False)
        Me.Panel_Donate.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel_About.ResumeLayout(False)
        Me.Panel_About.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.Panel_Bar.ResumeLayout(False)
        Me.Panel_TopBar.ResumeLayout(False)
        Me.Panel_YourIP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents lbl_Organization As Label
    Friend WithEvents lbl_Organization_t As Label
    Friend WithEvents lbl_OpenLocation As Label
    Friend WithEvents lbl_VPN As Label
    Friend WithEvents lbl_VPN_t As Label
    Friend WithEvents lbl_ISP As Label
    Friend WithEvents lbl_ISP_t As Label
    Friend WithEvents lbl_CountryName As Label
    Friend WithEvents lbl_CountryName_t As Label
    Friend WithEvents lbl_Postal As Label
    Friend WithEvents lbl_Postal_t As Label
    Friend WithEvents lbl_Location As Label
    Friend WithEvents lbl_Location_t As Label
    Friend WithEvents lbl_Region As Label
    Friend WithEvents lbl_Region_t As Label
    Friend WithEvents lbl_City As Label
    Friend WithEvents lbl_City_t As Label
    Friend WithEvents lbl_IP As Label
    Friend WithEvents lbl_IP_t As Label
    Friend WithEvents Time_IPInfoRefresh As Timer
    Friend WithEvents lbl_CopyIP As Label
    Friend WithEvents bw_DownloadTestSpeed As System.ComponentModel.BackgroundWorker
    Friend WithEvents bw_UploadTestSpeed As System.ComponentModel.BackgroundWorker
    Friend WithEvents ct_SpeedTest As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ImList_SetFlag As ImageList
    Friend WithEvents Panel_InsernetSpeedTest As Panel
    Friend WithEvents Panel_IPDetail As Panel
    Friend WithEvents Panel_Donate As Panel
    Friend WithEvents Panel_About As Panel
    Friend WithEvents lbl_CopyRight As Label
    Friend WithEvents lbl_Developer As Label
    Friend WithEvents lbl_Verion As Label
    Friend WithEvents lbl_ProductName As Label
    Friend WithEvents lbl_Description_t As Label
    Friend WithEvents lbl_CopyRight_t As Label
    Friend WithEvents lbl_Developer_t As Label
    Friend WithEvents lbl_Verion_t As Label
    Friend WithEvents lbl_ProductName_t As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Noti_YourIP As NotifyIcon
    Friend WithEvents Timer_FeedForm As Timer
    Friend WithEvents lbl_Donate_t As Label
    Friend WithEvents pbGMail As PictureBox
    Friend WithEvents lblGMail As Label
    Friend WithEvents BtnMore As NButton
    Friend WithEvents lb_DownloadP_t As Label
    Friend WithEvents lbl_Download_t As Label
    Friend WithEvents pbUSDC_TRX As PictureBox
    Friend WithEvents pbTether_TRX As PictureBox
    Friend WithEvents Panel_Settings As Panel
    Friend WithEvents nBtnSettings_Cancel As NButton
    Friend WithEvents nBtnSettings_Ok As NButton
    Friend WithEvents lblSettings_Title As Label
    Friend WithEvents BtnSettings As Button
    Friend WithEvents Panel_Bar As Panel
    Friend WithEvents BtnAbout As Button
    Friend WithEvents BtnIPDetail As Button
    Friend WithEvents BtnDonate As Button
    Friend WithEvents BtnInternetSpeedTest As Button
    Friend WithEvents Panel_YourIP As Panel
    Friend WithEvents pb_PrivateIcon As PictureBox
    Friend WithEvents pb_PublicIcon As PictureBox
    Friend WithEvents pb_BackageFlage As PictureBox
    Friend WithEvents lbl_PrivateIP_t As Label
    Friend WithEvents lbl_PrivateIP As Label
    Friend WithEvents lbl_PublicIP_t As Label
End Class
