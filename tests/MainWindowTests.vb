''' <summary>
''' Checks that each box of the main window acts on the desktop and saves its choice under the
''' settings key, inverted, as "0" when ticked and "1" when unticked. Taskbar boxes set a window's
''' show state in the state file, policy boxes write Explorer DWord policies, and other boxes edit
''' the Run value, the desktop context verb or the tray start. Started reapplies saved choices on
''' load, so a second Started form sees what the first one saved.
''' </summary>
Public Class MainWindowTests
    Inherits DesktopTest

    ''' <summary>
    ''' Each row gives a box, the window class it drives, the show state it sets when ticked, and
    ''' its settings name.
    ''' </summary>
    <Theory>
    <InlineData("CheckBox1", "Shell_TrayWnd", "hidden", "Taskbar")>
    <InlineData("CheckBox2", "TrayClockWClass", "hidden", "Clock")>
    <InlineData("CheckBox3", "TrayNotifyWnd", "hidden", "TaskbarButtons")>
    <InlineData("CheckBox6", "TrayNotifyWnd", "maximized", "Collapse")>
    <InlineData("CheckBox7", "TrayNotifyWnd", "minimized", "Some")>
    <InlineData("CheckBox8", "TrayClockWClass", "minimized", "OtherClock")>
    <InlineData("CheckBox9", "TrayClockWClass", "maximized", "Space")>
    Public Sub ABoxShowsItsTaskbarWindowAndSavesTheChoice(ByVal Name As String, ByVal ClassName As String, ByVal Shown As String, ByVal Saved As String)
        Dim Check = Box(Started(), Name)
        Check.Checked = True
        Assert.Equal(Shown, Window(ClassName))
        Assert.Equal("0", Setting(Saved))
        Check.Checked = False
        ' Unticking always puts the window back to normal, whichever state ticking set.
        Assert.Equal("normal", Window(ClassName))
        Assert.Equal("1", Setting(Saved))
    End Sub

    <Fact>
    Public Sub ATaskbarWindowThatIsNotFoundIsLeftAloneAndTheChoiceStillSaved()
        ' The state file is written beforehand with no window lines, so the taskbar window cannot
        ' be found.
        IO.Directory.CreateDirectory(StandIn)
        IO.File.WriteAllText(StandIn & "/state", "composition off" & vbLf)
        Box(Started(), "CheckBox1").Checked = True
        ' An unchanged file shows that nothing was written for the missing window, yet the choice
        ' below is still saved.
        Assert.Equal("composition off" & vbLf, IO.File.ReadAllText(StandIn & "/state"))
        Assert.Equal("0", Setting("Taskbar"))
    End Sub

    <Theory>
    <InlineData("CheckBox4", "NoTrayItemsDisplay", "Tray")>
    <InlineData("CheckBox5", "HideClock", "Clockfor")>
    <InlineData("CheckBox13", "HideSCANetwork", "Network")>
    <InlineData("CheckBox14", "HideSCAVolume", "Vol")>
    Public Sub ABoxWritesItsExplorerPolicyAndSavesTheChoice(ByVal Name As String, ByVal Policy As String, ByVal Saved As String)
        Dim Check = Box(Started(), Name)
        Check.Checked = True
        ' Ticking writes 1 as a DWord, and unticking writes 0 rather than deleting the value.
        Assert.Equal(1, Registry.CurrentUser.OpenSubKey(Policies).GetValue(Policy))
        Assert.Equal(RegistryValueKind.DWord, Registry.CurrentUser.OpenSubKey(Policies).GetValueKind(Policy))
        Assert.Equal("0", Setting(Saved))
        Check.Checked = False
        Assert.Equal(0, Registry.CurrentUser.OpenSubKey(Policies).GetValue(Policy))
        Assert.Equal("1", Setting(Saved))
    End Sub

    <Fact>
    Public Sub RefreshTaskbarMinimizesTheTaskbarAndUnticksItself()
        Dim Check = Box(Started(), "CheckBox10")
        ' The refresh box acts once: it minimizes the taskbar and unticks itself straight away, so
        ' it never stays checked.
        Check.Checked = True
        Assert.Equal("minimized", Window("Shell_TrayWnd"))
        Assert.False(Check.Checked)
    End Sub

    <Fact>
    Public Sub IntegrateToDesktopContextMenuAddsAndDeletesTheVerb()
        Dim Check = Box(Started(), "CheckBox11")
        Check.Checked = True
        Assert.Equal(Application.ExecutablePath, Registry.ClassesRoot.OpenSubKey(ContextKey).GetValue("Icon"))
        Assert.Equal(Application.ExecutablePath, Registry.ClassesRoot.OpenSubKey(ContextKey & "\command").GetValue(""))
        Assert.Equal("0", Setting("context"))
        Check.Checked = False
        ' Unticking deletes the whole verb key, command subkey included.
        Assert.Null(Registry.ClassesRoot.OpenSubKey(ContextKey))
        Assert.Equal("1", Setting("context"))
    End Sub

    <Fact>
    Public Sub RunOnStartupAddsAndDeletesTheRunValue()
        Dim Check = Box(Started(), "CheckBox12")
        Check.Checked = True
        Assert.Equal(Application.ExecutablePath, Registry.CurrentUser.OpenSubKey(RunKey).GetValue("Ultimate Taskbar Controller"))
        Assert.Equal("0", Setting("Startup"))
        Check.Checked = False
        Assert.Null(Registry.CurrentUser.OpenSubKey(RunKey).GetValue("Ultimate Taskbar Controller"))
        Assert.Equal("1", Setting("Startup"))
    End Sub

    <Fact>
    Public Sub RunInTrayOnStartupHidesTheWindowWhenCompositionTurnsOn()
        Dim Form = Started()
        Box(Form, "CheckBox15").Checked = True
        Assert.Equal("0", Setting("StartupOnTray"))
        ' Hiding waits for composition to turn on, which reaches the form as a winhost broadcast,
        ' so Pump runs the messages until the window is gone and the tray icon is shown instead.
        Winhost("composition on")
        Assert.True(Pump(Function() Not Form.Visible))
        Assert.True(Form.NotifyIcon1.Visible)
        ' A second form started while the choice is saved hides itself as well.
        Dim Restarted = Started()
        Assert.True(Pump(Function() Not Restarted.Visible))
        Box(Form, "CheckBox15").Checked = False
        Assert.Equal("1", Setting("StartupOnTray"))
    End Sub

    <Fact>
    Public Sub StartUpCreatesTheSettingsKeyAndReappliesEverySavedChoice()
        ' The first start creates the settings key, which the lines below then fill.
        Started()
        Assert.NotNull(Registry.CurrentUser.OpenSubKey(Settings))
        Registry.CurrentUser.OpenSubKey(Settings, True).SetValue("Taskbar", "0")
        Registry.CurrentUser.OpenSubKey(Settings, True).SetValue("Clockfor", "0")
        Registry.CurrentUser.OpenSubKey(Settings, True).SetValue("Clock", "1")
        ' On this start "0" ticks a box and applies it, so the taskbar is hidden and HideClock is
        ' 1, while "1" leaves the clock box unticked and its window normal.
        Dim Form = Started()
        Assert.True(Box(Form, "CheckBox1").Checked)
        Assert.Equal("hidden", Window("Shell_TrayWnd"))
        Assert.True(Box(Form, "CheckBox5").Checked)
        Assert.Equal(1, Registry.CurrentUser.OpenSubKey(Policies).GetValue("HideClock"))
        Assert.False(Box(Form, "CheckBox2").Checked)
        Assert.Equal("normal", Window("TrayClockWClass"))
    End Sub

    <Fact>
    Public Sub ClosingTheWindowHidesTheTrayIcon()
        Dim Form = Started()
        Form.NotifyIcon1.Visible = True
        ' Closing the window also hides the tray icon, so no icon stays behind.
        Form.Close()
        Assert.False(Form.NotifyIcon1.Visible)
    End Sub
End Class
