<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts on a fresh stand-in desktop (every taskbar window shown, composition off) with
''' no saved choices, and builds AeroForm as the program's start does. HOME and
''' MONO_REGISTRY_PATH are the tests' own (tests/run), so is the stand-in's folder under HOME.
''' </summary>
Public MustInherit Class DesktopTest
    Implements IDisposable
    Public Const Settings = "Software\Ultimate Taskbar Controller"
    Public Const Policies = "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer"
    Public Const RunKey = "Software\Microsoft\Windows\CurrentVersion\Run"
    Public Const ContextKey = "DesktopBackground\Shell\Ultimate Taskbar Controller"
    Public Const DWM = "HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM"
    Public Shared ReadOnly StandIn As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".winhost")
    Private Forms As New List(Of AeroForm)

    Public Sub New()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        IO.File.Delete(StandIn & "/state")
        IO.File.Delete(StandIn & "/browser")
        Registry.CurrentUser.DeleteSubKeyTree(Settings, False)
        Registry.CurrentUser.DeleteSubKeyTree(Policies, False)
        Registry.CurrentUser.OpenSubKey(RunKey, True).DeleteValue("Ultimate Taskbar Controller", False)
        Registry.ClassesRoot.DeleteSubKeyTree(ContextKey, False)
    End Sub

    ''' <summary>AeroForm built, shown and loaded, as the program's start does it.</summary>
    Public Function Started(Optional ByVal BackgroundImage As Image = Nothing) As AeroForm
        Dim Form As New AeroForm()
        Form.BackgroundImage = BackgroundImage
        Forms.Add(Form)
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

    Public Function Box(ByVal Form As AeroForm, ByVal Name As String) As CheckBox
        Return CType(Form.Controls(Name), CheckBox)
    End Function

    ''' <summary>The show state of a taskbar window in the stand-in's state file.</summary>
    Public Function Window(ByVal ClassName As String) As String
        For Each Line In IO.File.ReadAllLines(StandIn & "/state")
            Dim Words = Line.Split(" "c)
            If Words(0) = "window" AndAlso Words(4) = ClassName Then Return Words(5)
        Next
        Return Nothing
    End Function

    ''' <summary>The margins that the stand-in holds for the form, as "left right top bottom".</summary>
    Public Function Margins(ByVal Form As AeroForm) As String
        Dim Head = "margins 0x" & Form.Handle.ToInt64().ToString("x") & " "
        If Not IO.File.Exists(StandIn & "/state") Then Return Nothing
        Dim Line = IO.File.ReadAllLines(StandIn & "/state").FirstOrDefault(Function(L) L.StartsWith(Head))
        Return If(Line Is Nothing, Nothing, Line.Substring(Head.Length))
    End Function

    Public Function Setting(ByVal Name As String) As Object
        Return Registry.CurrentUser.OpenSubKey(Settings).GetValue(Name)
    End Function

    ''' <summary>Runs stubs/winhost, the desktop's own controls, found on PATH.</summary>
    Public Sub Winhost(ByVal Arguments As String)
        Using P = Process.Start(New ProcessStartInfo("winhost", Arguments) With {.UseShellExecute = False})
            P.WaitForExit()
            Assert.Equal(0, P.ExitCode)
        End Using
    End Sub

    ''' <summary>Pumps messages until the condition holds, ten seconds at most.</summary>
    Public Function Pump(ByVal Condition As Func(Of Boolean)) As Boolean
        Dim Watch = Stopwatch.StartNew()
        Do Until Condition() OrElse Watch.ElapsedMilliseconds > 10000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return Condition()
    End Function

    ''' <summary>
    ''' Disposing a form leaves its HookWindow alive; it is let go too, so that no later broadcast
    ''' reaches a disposed form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Form In Forms
            CType(GetType(AeroForm).GetField("_WindowListener", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form), NativeWindow).ReleaseHandle()
            Form.Dispose()
        Next
    End Sub
End Class

''' <summary>
''' The test assembly run as a program: builds AeroForm and clicks the tray menu's Close, for
''' TrayTests.CloseEndsTheProgramAtOnce. It prints "not ended" if the program goes on.
''' </summary>
Public Module CloseInChild
    Public Sub Main()
        Dim Form As New AeroForm()
        Form.Show()
        Application.DoEvents()
        Console.WriteLine("clicking Close")
        Form.CloseToolStripMenuItem.PerformClick()
        Console.WriteLine("not ended")
    End Sub
End Module
