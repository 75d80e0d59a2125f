Imports System.Net.NetworkInformation

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is declared WithEvents, so any Handles clause that names it is attached
    ''' automatically, and assigning a different control to the field moves those handlers off the
    ''' old instance and onto the new one.
    ''' </summary>
    Friend WithEvents lbl_PublicIP As Label
    Friend WithEvents BtnClose As Button
    Friend WithEvents BtnMinimize As Button
    Friend WithEvents pb_Icon As PictureBox
    Friend WithEvents lbl_Title As Label
    Friend WithEvents pb_Flag As PictureBox
    Friend WithEvents cbSettings_LanguageList As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Main_Panel As Panel
    Friend WithEvents Panel_TopBar As Panel
    Friend WithEvents TableLP_IPDetail As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents pbInstagram As PictureBox
    Friend WithEvents lblInstagram As Label
    Friend WithEvents lbl_Description As TextBox
    Friend WithEvents BtnReload As Button
    Friend WithEvents TableLP_InternetSpeed As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents BtnStartSpeedTest As NButton
    Friend WithEvents TableLP_DetailSpeed As TableLayoutPanel
    Friend WithEvents Label31 As Label
    Friend WithEvents lbl_DownloadTest_t As Label
    Friend WithEvents lbl_DownloadTest As Label
    Friend WithEvents lbl_PingTest As Label
    Friend WithEvents lbl_PingTest_t As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents AG_SpeedMeter As AGauge

    ''' <summary>
    ''' Dim at class level makes this field Private to Form1; it holds Nothing until some code
    ''' assigns it.
    ''' </summary>
    Dim LastTrueIP As String
    ''' <summary>
    ''' Private to Form1 and False, the Boolean default, until some code sets it.
    ''' </summary>
    Dim nextseries As Boolean
    ''' <summary>
    ''' This stays Nothing until an adapter is assigned, so reading its statistics before then
    ''' throws.
    ''' </summary>
    Dim ActiveAdapter As NetworkInterface
    ''' <summary>
    ''' Private and Nothing until assigned, so calling a String method on it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim URLIPInfoPath As String
End Class
