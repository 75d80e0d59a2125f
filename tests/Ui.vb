<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs Form1 as the program does: on one STA thread with a message loop, which the tests reach
''' through Invoke, with the stand-ins the program's start puts in place. Form1's private members
''' are reached through Member.
''' </summary>
Public Module Ui
    Private ReadOnly Pump As Control = StartPump()

    Private Function StartPump() As Control
        Dim Ready As New Threading.ManualResetEvent(False)
        Dim Made As Control = Nothing
        Dim UiThread As New Threading.Thread(Sub()
                                                 ' The runner is the started program here, so My.Application's details
                                                 ' are set to the program's own, as when it starts itself.
                                                 Dim Program As Object = GetType(Form1).Assembly.GetType("YourIP.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
                                                 GetType(ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Program, New ApplicationServices.AssemblyInfo(GetType(Form1).Assembly))
                                                 Made = New Control()
                                                 Made.CreateControl()
                                                 Ready.Set()
                                                 Application.Run()
                                             End Sub)
        UiThread.SetApartmentState(Threading.ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Ready.WaitOne()
        UseHostEndpoints()
        SuffixOriginStandIn.PutInPlace()
        ShellExecuteStandIn.PutInPlace()
        WindowStateStandIn.PutInPlace()
        Return Made
    End Function

    ''' <summary>
    ''' The program reads its endpoints from its config, which stubs/host points at the stand-in
    ''' server; the runner's process reads the runner's config, so the values are copied in.
    ''' </summary>
    Public Sub UseHostEndpoints()
        For Each Setting In XDocument.Load(New Uri(GetType(Ui).Assembly.CodeBase).LocalPath & ".config").Descendants("setting")
            Settings(Setting.@name) = Setting.<value>.Value
        Next
    End Sub

    Public Function Run(Of T)(work As Func(Of T)) As T
        Return CType(Pump.Invoke(work), T)
    End Function

    Public Sub Run(work As Action)
        Pump.Invoke(work)
    End Sub

    ''' <summary>
    ''' Makes and shows Form1 as My.Application does, so Load runs, and waits for its fade-in: the
    ''' fading forms share one thread slot, so only one fades at a time.
    ''' </summary>
    Public Function Start(Optional lang As String = "En") As Form1
        Settings("Lang") = lang
        Dim Form As Form1 = Run(Function()
                                    Dim Made As New Form1()
                                    Made.Show()
                                    Return Made
                                End Function)
        WaitFor(Function() Form.Opacity = 1 AndAlso Not Member(Form, "Timer_FeedForm").Enabled, 10)
        Return Form
    End Function

    ''' <summary>Stops the form's refresh; it stays open, as its worker threads may still post to it.</summary>
    Public Sub Quiet(form As Form1)
        Run(Sub() Member(form, "Time_IPInfoRefresh").Stop())
    End Sub

    ''' <summary>
    ''' A private field or property of target (set first when one value is given), or the result of
    ''' its private method called with args. Runs on the UI thread.
    ''' </summary>
    Public Function Member(target As Object, name As String, ParamArray args() As Object) As Object
        Const Flags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
        Dim Owner As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim Field As FieldInfo = Owner.GetField(name, Flags)
        Dim Prop As PropertyInfo = Owner.GetProperty(name, Flags)
        Return Run(Function()
                       If Field IsNot Nothing AndAlso args.Length = 1 Then Field.SetValue(target, args(0))
                       If Field IsNot Nothing Then Return Field.GetValue(target)
                       If Prop IsNot Nothing Then Return Prop.GetValue(target)
                       Return Owner.GetMethod(name, Flags).Invoke(target, args)
                   End Function)
    End Function

    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30) As Boolean
        Dim Deadline As Date = Date.Now.AddSeconds(seconds)
        Do
            If Run(condition) Then Return True
            Threading.Thread.Sleep(100)
        Loop While Date.Now < Deadline
        Return False
    End Function

    Public ReadOnly Property Settings As Configuration.ApplicationSettingsBase
        Get
            Return GetType(Form1).Assembly.GetType("YourIP.My.MySettings").GetProperty("Default").GetValue(Nothing)
        End Get
    End Property

    ''' <summary>What the browser stand-in (stubs/xdg-open) was given so far.</summary>
    Public Function Opened() As String
        Dim Log As String = Environment.GetEnvironmentVariable("XDG_OPEN_LOG")
        Return If(IO.File.Exists(Log), IO.File.ReadAllText(Log), "")
    End Function
End Module
