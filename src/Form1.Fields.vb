' Holds the main form's shared and per-instance state, fills it through field initializers before
' InitializeComponent runs, and releases the designer components when the form is disposed.
Imports System.Net.NetworkInformation
Imports Newtonsoft.Json
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Diagnostics.CodeAnalysis

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Varibles"

    ''' <summary>
    ''' Shared, so every Form1 instance reads and writes this one value.
    ''' </summary>
    Public Shared fRadius As Integer = 15
    Dim Start_Point As New System.Drawing.Point()
    Dim Start_Move As Boolean = False
    Dim MoveStatus As Boolean = False
    Dim FormWith_Status As Boolean = False
    Dim About_Clicked As Boolean = False
    Dim IPDetail_Clicked As Boolean = False
    Dim InternetSpeedTest_Clicked As Boolean = False
    Dim Donate_Clicked As Boolean = False
    Dim CountView As Short = 2
    Dim ViewFlag As Boolean = False
    Dim PingSleep As Short = 6
    Dim FlagMax As Boolean = False
    Dim LastMax As Integer = 0
    Dim IsWirelessNetwork As Boolean = False
    Dim Flag_PublicIpIsSet As Boolean = False

    Dim LoadStatus As Boolean = False
    Dim WaiteForNextIP As Short = 4
    Dim IsPinged As Boolean = False
    Dim KeysBackData As New List(Of String)
    Dim KeysBackInfo As New List(Of String)
    ''' <summary>
    ''' Shared like yChart, so these lists outlive any single form, unlike the per-instance KeysBack
    ''' lists.
    ''' </summary>
    Private Shared xChart As New List(Of String)
    Private Shared yChart As New List(Of String)
    Dim PIP As String = String.Empty
    Dim xChartPoint As Integer = 0
    Dim HighSpeed As Long = 0
    Dim ChaterGetDataCounter As Integer = 0
    Dim FileAddress As String = String.Empty
    Dim InitNicStats As Boolean = False
    Dim NicLastBytes As Long = 0
    Dim NicLastTime As Date
    Dim FlagSet As Boolean = False
    Dim ISBackageColor1 As Color = Color.FromArgb(9, 28, 53)
    Dim IsBackageColor2 As Color = Color.FromArgb(19, 64, 116)
    Dim FeedUp As Double = 0.000000000000000
    Dim FeedState As Boolean = True
    Dim SKH As New List(Of String)
    ''' <summary>
    ''' Computed once per instance as screen height minus working-area height plus 10; for example
    ''' 1080 and 1040 give 50.
    ''' </summary>
    Dim TaskbarHeight As Short = CShort(My.Computer.Screen.Bounds.Height -
        My.Computer.Screen.WorkingArea.Height + 10)
    Dim borderForm As New Form()
    Dim Status_GetInfo As Boolean = True

#End Region

    ''' <summary>
    ''' VB runs the field initializers above before this body, so borderForm and TaskbarHeight
    ''' already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if releasing components throws.
        Try
            ' Components are released only on an explicit Dispose, not on the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
