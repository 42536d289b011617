''' <summary>
''' Checks the tray side of the form: moving to the tray and back, the tray menu's items that tick
''' and untick the main window's boxes, Revert Back All, Close, and the homepage links. Protected
''' click handlers are called through reflection where no public way to raise them exists. Close is
''' tested in a child process because it ends the whole program.
''' </summary>
Public Class TrayTests
    Inherits DesktopTest

    <Fact>
    Public Sub MoveToTrayAndADoubleClickOnTheIconSwapWindowAndIcon()
        Dim Form = Started()
        Form.Button1.PerformClick()
        Assert.False(Form.Visible)
        Assert.True(Form.NotifyIcon1.Visible)
        ' A double click is raised by calling NotifyIcon's protected OnMouseDoubleClick through
        ' reflection.
        GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        Assert.True(Form.Visible)
        Assert.False(Form.NotifyIcon1.Visible)
    End Sub

    <Fact>
    Public Sub TheTrayMenuTicksAndUnticksTheBoxes()
        Dim Form = Started()
        ' Each box has one menu item that ticks it and a second that unticks it.
        Dim Pairs = {({Form.TaskbarToolStripMenuItem, Form.ToolStripMenuItem2}, "CheckBox1"),
                     ({Form.ClockToolStripMenuItem, Form.ToolStripMenuItem3}, "CheckBox2"),
                     ({Form.TaskbarButtonsToolStripMenuItem, Form.ToolStripMenuItem4}, "CheckBox3"),
                     ({Form.ClockForeverToolStripMenuItem, Form.ToolStripMenuItem5}, "CheckBox5"),
                     ({Form.NetworkIconToolStripMenuItem, Form.ToolStripMenuItem6}, "CheckBox13"),
                     ({Form.VolumeIconToolStripMenuItem, Form.ToolStripMenuItem7}, "CheckBox14"),
                     ({Form.NotificationAreaToolStripMenuItem, Form.NotificationAreaToolStripMenuItem1}, "CheckBox4")}
        For Each Pair In Pairs
            Pair.Item1(0).PerformClick()
            Assert.True(Box(Form, Pair.Item2).Checked, Pair.Item2)
            ' A second click on the ticking item leaves the box ticked, so the item sets the box
            ' rather than toggling it.
            Pair.Item1(0).PerformClick()
            Assert.True(Box(Form, Pair.Item2).Checked, Pair.Item2)
            Pair.Item1(1).PerformClick()
            Assert.False(Box(Form, Pair.Item2).Checked, Pair.Item2)
        Next
        ' CheckBox1 was unticked by its pair, so the taskbar is normal again.
        Assert.Equal("normal", Window("Shell_TrayWnd"))
        ' These four items only tick their boxes; no unticking item is paired with them.
        For Each Item In {(Form.CollapseTaskbarToolStripMenuItem, "CheckBox6"), (Form.SomethingNewToolStripMenuItem, "CheckBox7"),
                            (Form.UseOtherClockToolStripMenuItem, "CheckBox8"), (Form.MakeSpaceBetweenVolAndClockToolStripMenuItem, "CheckBox9")}
            Item.Item1.PerformClick()
            Assert.True(Box(Form, Item.Item2).Checked, Item.Item2)
        Next
        Form.RefreshTaskbarToolStripMenuItem.PerformClick()
        Assert.Equal("minimized", Window("Shell_TrayWnd"))
        Assert.False(Box(Form, "CheckBox10").Checked)
    End Sub

    <Fact>
    Public Sub RevertBackAllUnticksTheTaskbarBoxesAndLeavesContextStartupAndTray()
        Dim Form = Started()
        ' Box 10 is left out because it unticks itself as soon as it is ticked.
        For Each Number In {1, 2, 3, 4, 5, 6, 7, 8, 9, 11, 12, 13, 14, 15}
            Box(Form, "CheckBox" & Number).Checked = True
        Next
        Form.RevertBackAllToolStripMenuItem.PerformClick()
        ' Revert Back All unticks the taskbar and policy boxes, which also puts TrayNotifyWnd back
        ' to normal and writes HideSCAVolume as 0.
        For Each Number In {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 13, 14}
            Assert.False(Box(Form, "CheckBox" & Number).Checked, "CheckBox" & Number)
        Next
        ' The context verb, run on startup and tray start boxes keep their ticks.
        For Each Number In {11, 12, 15}
            Assert.True(Box(Form, "CheckBox" & Number).Checked, "CheckBox" & Number)
        Next
        Assert.Equal("normal", Window("TrayNotifyWnd"))
        Assert.Equal(0, Registry.CurrentUser.OpenSubKey(Policies).GetValue("HideSCAVolume"))
    End Sub

    <Fact>
    Public Sub CloseEndsTheProgramAtOnce()
        ' The test assembly runs as its own program under mono, through CloseInChild, so that
        ' ending the program does not end the test run.
        Dim Start As New ProcessStartInfo("mono", """" & GetType(CloseInChild).Assembly.Location & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using Child = Process.Start(Start)
            ' Reading all the output before waiting keeps the child from blocking on a full output
            ' pipe.
            Dim Output = Child.StandardOutput.ReadToEnd()
            Assert.True(Child.WaitForExit(60000))
            Assert.Contains("clicking Close", Output)
            ' "not ended" is printed only if PerformClick returns, so its absence shows that Close
            ' ended the program at once.
            Assert.DoesNotContain("not ended", Output)
            Assert.Equal(0, Child.ExitCode)
        End Using
    End Sub

    <Fact(Skip:="Mono 6.8 never runs xdg-open for Process.Start of an address (see README)")>
    Public Sub VisitHomepageAndTheLinkOpenTheHomepageInTheBrowser()
        Dim Form = Started()
        Dim Record = StandIn & "/browser"
        ' Each opening of the homepage appends one line to the browser record file.
        Form.RadioButton1.PerformClick()
        Assert.True(Pump(Function() IO.File.Exists(Record) AndAlso IO.File.ReadAllLines(Record).Length = 1))
        ' The link's click is raised by calling LinkLabel's protected OnLinkClicked through
        ' reflection.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form.LinkLabel1, {New LinkLabelLinkClickedEventArgs(Form.LinkLabel1.Links(0))})
        Assert.True(Pump(Function() IO.File.ReadAllLines(Record).Length = 2))
        ' Both ways open the same homepage address.
        Assert.Equal({"http://www.tweak-news.example", "http://www.tweak-news.example"}, IO.File.ReadAllLines(Record))
    End Sub
End Class
