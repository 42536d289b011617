''' <summary>
''' Checks how the form lays glass over its client area, hides its labels on paint and reacts to
''' desktop composition and colour messages, each test starting from a fresh form with composition
''' off. Composition is switched either through the form's AeroEnabled property or by running
''' winhost, whose broadcasts reach the form only once Pump lets messages through. Results are read
''' back from the margins line that the state file keeps for the form's handle, and from the DWM
''' registry values.
''' </summary>
Public Class AeroTests
    Inherits DesktopTest

    <Fact>
    Public Sub ResetAeroGlassExtendsTheFrameOverTheClientAreaOnlyWithCompositionOn()
        Dim Picture As New Bitmap(4, 4)
        Dim Form = Started(Picture)
        Form.BackColor = Color.Red
        Form.ResetAeroGlass()
        ' A fresh desktop has composition off, so no margins are written and the picture stays as
        ' the background.
        Assert.Null(Margins(Form))
        Assert.Same(Picture, Form.BackgroundImage)
        Form.AeroEnabled = True
        Form.BackColor = Color.Red
        Form.ResetAeroGlass()
        ' Margins of -1 on every side stretch the glass over the whole client area, and the back
        ' colour turns black and the picture is dropped with it.
        Assert.Equal("-1 -1 -1 -1", Margins(Form))
        Assert.Equal(Color.Black.ToArgb(), Form.BackColor.ToArgb())
        Assert.Null(Form.BackgroundImage)
    End Sub

    <Fact>
    Public Sub ExceptFromAeroLeavesTheControlOutOfTheGlassByTheCommentsExample()
        Dim Form = Started()
        Form.ExceptFromAero(Form.Button1)
        Assert.Null(Margins(Form))
        Form.AeroEnabled = True
        Form.ClientSize = New Size(553, 406)
        Form.Button1.Bounds = New Rectangle(12, 30, 188, 34)
        Form.ExceptFromAero(Form.Button1)
        ' Each expected margin is the gap from the button to a client edge plus 3: left 12+3=15,
        ' right 553-(12+188)+3=356, top 30+3=33, bottom 406-(30+34)+3=345.
        Assert.Equal("15 356 33 345", Margins(Form))
    End Sub

    <Fact>
    Public Sub EveryRegisteredLabelIsHiddenOnPaintWithCompositionOn()
        Dim Form = Started()
        Dim Added As New Label()
        Form.Controls.Add(Added)
        Form.ShowLabel(Added)
        Form.Refresh()
        ' With composition off, painting leaves the labels shown.
        Assert.True(Form.Label1.Visible)
        Form.AeroEnabled = True
        Form.Refresh()
        For Each Label In {Form.Label1, Form.Label2, Form.Label3, Form.Label4, Form.LinkLabel1, Added}
            Assert.False(Label.Visible, Label.Name)
        Next
        ' Eleven further paints run before the check that a device context can still be created.
        For Paint = 1 To 11
            Form.Refresh()
        Next
        Assert.NotEqual(IntPtr.Zero, AeroForm.AeroAPIs.CreateCompatibleDC(IntPtr.Zero))
    End Sub

    <Fact>
    Public Sub CompositionMessagesRaiseEnabledAndDisabledOnlyOnAChange()
        Dim Picture As New Bitmap(4, 4)
        Dim Form = Started(Picture)
        Dim Enabled = 0, Disabled = 0
        AddHandler Form.AeroEffectEnabled, Sub() Enabled += 1
        AddHandler Form.AeroEffectDisabled, Sub() Disabled += 1
        ' Composition already starts off, so this off message is no change and only the following
        ' on raises AeroEffectEnabled.
        Winhost("composition off")
        Winhost("composition on")
        Assert.True(Pump(Function() Enabled = 1))
        Assert.Equal("-1 -1 -1 -1", Margins(Form))
        Assert.Null(Form.BackgroundImage)
        ' On again is no change, so only the off raises AeroEffectDisabled, and Enabled stays at
        ' one.
        Winhost("composition on")
        Winhost("composition off")
        Assert.True(Pump(Function() Disabled = 1))
        Assert.Equal(1, Enabled)
        Assert.Same(Picture, Form.BackgroundImage)
    End Sub

    ''' <summary>
    ''' Mono keeps a registry key that the program has read in memory, so the test writes the colour
    ''' that stubs/winhost writes in this process too; the message comes from winhost's broadcast.
    ''' </summary>
    <Fact>
    Public Sub AColourMessageRaisesTheColourAndGlassStateFromTheRegistry()
        Dim Form = Started()
        Dim Raised As Color, Glass As Boolean = True
        AddHandler Form.AeroColorOrGlassChanged, Sub(Sender, NewColor, GlassEnabled)
                                                     Raised = NewColor
                                                     Glass = GlassEnabled
                                                 End Sub
        Registry.SetValue(DWM, "ColorizationColor", &HFF112233, RegistryValueKind.DWord)
        Registry.SetValue(DWM, "ColorizationOpaqueBlend", 1, RegistryValueKind.DWord)
        ' The broadcast brings the colour, and GlassEnabled must read false because
        ' ColorizationOpaqueBlend was set to 1.
        Winhost("color FF112233 opaque")
        Assert.True(Pump(Function() Raised.ToArgb() = &HFF112233))
        Assert.False(Glass)
    End Sub

    <Fact>
    Public Sub AeroEnabledGlassAndColourFollowTheDesktop()
        Dim Form = Started()
        Form.AeroEnabled = True
        ' Setting AeroEnabled has winhost record composition on in the state file.
        Assert.Contains("composition on", IO.File.ReadAllText(StandIn & "/state"))
        Assert.True(Form.AeroEnabled)
        Form.AeroEnabled = False
        Assert.False(Form.AeroEnabled)
        Form.AeroGlassEnabled = True
        ' Glass on is kept as ColorizationOpaqueBlend 0 and glass off as 1.
        Assert.Equal(0, Registry.GetValue(DWM, "ColorizationOpaqueBlend", Nothing))
        Assert.True(Form.AeroGlassEnabled)
        Form.AeroGlassEnabled = False
        Assert.Equal(1, Registry.GetValue(DWM, "ColorizationOpaqueBlend", Nothing))
        Assert.False(Form.AeroGlassEnabled)
        Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\DWM", True).DeleteValue("ColorizationOpaqueBlend")
        ' With the value deleted, glass reads as off.
        Assert.False(Form.AeroGlassEnabled)
        Registry.SetValue(DWM, "ColorizationColor", -1, RegistryValueKind.DWord)
        ' A DWord of -1 has every bit set, which is opaque white as ARGB.
        Assert.Equal(Color.White.ToArgb(), AeroForm.CurrentAeroColor.ToArgb())
        Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\DWM", True).DeleteValue("ColorizationColor")
        ' With no ColorizationColor value, the colour comes back as ARGB 0.
        Assert.Equal(0, AeroForm.CurrentAeroColor.ToArgb())
    End Sub
End Class
