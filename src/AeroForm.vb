' Turns the form's client area into DWM glass and lets the user hide, show, minimize or maximize
' parts of the Windows taskbar. Handles for the taskbar, its notification area and its clock are
' looked up once, at construction, and passed to ShowWindow from the CheckedChanged handlers. Each
' handler also saves its state as a "0"/"1" string under the program's HKCU\Software subkey, and
' Load reads those strings back and ticks boxes, which replays the handlers. Tray menu items and
' the revert item only set checkboxes, so all the work runs through those handlers. A hidden
' HookWindow forwards DWM broadcasts that become the form's Aero events, and Paint redraws
' registered labels as glowing theme text through the AeroAPIs declarations.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.ComponentModel
''' <summary>
''' The glass members (the Aero properties and events, ResetAeroGlass, ExceptFromAero, DrawTextGlow
''' and Paint) and the taskbar handlers meet only in AeroForm_AeroEffectEnabled, which also carries
''' out the tray-on-start hide.
''' </summary>
Public Class AeroForm
    Dim myProcesses() As Process
    Dim myProcess As Process
    'getting handle
    Dim WM_PAINT As Integer = &HF
    Private Declare Function SendMessage Lib "USER32.DLL" Alias "SendMessage" ( _
        ByVal hwnd As IntPtr, _
        ByVal msg As Int32, _
        ByVal character As Int32, _
        ByVal lpsText As IntPtr) As Int32

    ''' <summary>
    ''' Class name goes in lpsz1 and window title in lpsz2. Passing vbNullString sends a null title,
    ''' so any title matches. A return of 0 means no match.
    ''' </summary>
    Private Declare Auto Function FindWindowEx Lib "user32" (ByVal hWnd1 As Int32, ByVal hWnd2 As Int32, <MarshalAs(UnmanagedType.LPTStr)> ByVal lpsz1 As String, <MarshalAs(UnmanagedType.LPTStr)> ByVal lpsz2 As String) As Int32

    ''' <summary>
    ''' These three field initializers run once per form instance, so every handler below works on
    ''' the handles found at construction; they are not looked up again later.
    ''' </summary>
    Private shelltraywnd As Integer = FindWindowEx(0, 0, "shell_traywnd", vbNullString)
    ''' <summary>
    ''' The search is a chain: the notification window is a child of the taskbar handle found above,
    ''' and the clock is a child of that notification window.
    ''' </summary>
    Private traynotifywnd As Integer = FindWindowEx(shelltraywnd, 0, "traynotifywnd", vbNullString)
    Private trayclockwclass As Integer = FindWindowEx(traynotifywnd, 0, "trayclockwclass", vbNullString)

    ''' <summary>
    ''' The handlers use the Win32 nCmdShow values 0 (hide), 1 (show normally), 2 (show minimized)
    ''' and 3 (show maximized).
    ''' </summary>
    Private Declare Auto Function ShowWindow Lib "user32" _
               (ByVal hwnd As Integer, _
                  ByVal nCmdShow As Integer) As Integer
    ''' <summary>
    ''' Holds the BackgroundImage as it was at Load, before ResetAeroGlass clears it, so it can be
    ''' put back when composition turns off.
    ''' </summary>
    Private RealBackGroundImage As Image
    Private _AutoAeroChange As Boolean = True
    ''' <summary>
    ''' When True, the composition on/off events switch the form between full glass and the saved
    ''' background image; when False, those events leave the background alone.
    ''' </summary>
    <Category("Aero"), Description("Is Automatical change AeroBackgound to True when Aero is Enable?"), DefaultValue(True)> _
    Public Property AutoAeroChange() As Boolean
        Get
            Return _AutoAeroChange
        End Get
        Set(ByVal value As Boolean)
            _AutoAeroChange = value
        End Set
    End Property
    ''' <summary>
    ''' Composition went off, so the glass margins no longer show; putting the saved image back
    ''' gives the form a visible background again.
    ''' </summary>
    Private Sub AeroForm_AeroEffectDisabled(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AeroEffectDisabled
        If Me.DesignMode Then Exit Sub
        If AutoAeroChange Then
            Me.BackgroundImage = RealBackGroundImage
        End If
    End Sub
    ''' <summary>
    ''' The tray-on-start check lives here, so it runs each time composition switches on, including
    ''' the first check queued by Load. It hides the form and shows the tray icon with a 10-second
    ''' balloon.
    ''' </summary>
    Private Sub AeroForm_AeroEffectEnabled(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AeroEffectEnabled
        If CheckBox15.Checked = True Then
            Me.Visible = False
            NotifyIcon1.Visible = True
            NotifyIcon1.ShowBalloonTip(10000, "Run in Tray on Startup is Enabled!", "Ultimate Taskbar Controller is here! You can disable Run in Tray on Startup by double-clicking icon.", ToolTipIcon.Info)
        End If
        ' The design-mode exit comes after the tray block, so it guards only the glass reset.
        If Me.DesignMode Then Exit Sub
        If AutoAeroChange Then
            ResetAeroGlass()
        End If
    End Sub

    ''' <summary>
    ''' Last composition state seen by WindowListener_MessageArrived. It starts False, so
    ''' composition being on at the first check counts as a change.
    ''' </summary>
    Private IsGlassEnabled As Boolean
    <Category("Aero"), Description("Is Aero Glass Enabled?"), DefaultValue(True)> _
    Public Property AeroEnabled() As Boolean
        Get
            'Is Windows Vista or Newer Version?
            If (Environment.OSVersion.Version.Major >= 6) Then
                ' dwmapi is only called on major version 6 or later; earlier systems report False
                ' without touching that library.
                Dim Result As Boolean
                AeroAPIs.DwmIsCompositionEnabled(Result)
                Return Result
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Skipped in the designer so that editing the property cannot switch composition for
            ' the whole desktop.
            If Me.DesignMode Then Exit Property
            Try
                ' With PreserveSig False a failing HRESULT becomes an exception, which is
                ' swallowed here; the resulting state change, if any, arrives later as a DWM
                ' broadcast through WindowListener.
                AeroAPIs.DwmEnableComposition(value)
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Passed as the glow size to DrawThemeTextEx on every Paint, so a new value shows at the next
    ''' repaint.
    ''' </summary>
    Private _GlowValue As Integer = 9
    <Category("Aero"), Description("Sets Labels Glow Value."), DefaultValue(9)> _
    Public Property GlowValue() As Integer
        Get
            Return _GlowValue
        End Get
        Set(ByVal value As Integer)
            _GlowValue = value
        End Set
    End Property

    ''' <summary>
    ''' Read only in AeroForm_Load; changing it afterwards neither adds nor removes labels from the
    ''' Labels array.
    ''' </summary>
    Private _AutoShowLabels As Boolean = True
    <Category("Aero"), Description("Is Automatical call ShowLabel for Labels?" & vbNewLine & "It can be slow in big forms."), DefaultValue(True)> _
    Public Property AutoShowLabels() As Boolean
        Get
            Return _AutoShowLabels
        End Get
        Set(ByVal value As Boolean)
            _AutoShowLabels = value
        End Set
    End Property

    <Category("Aero"), Description("Current Aero Color.")> _
    Public Shared ReadOnly Property CurrentAeroColor() As System.Drawing.Color
        Get
            ' ColorizationColor is read as a signed DWORD. When the value is missing, the default
            ' "00000000" gives 0, which is fully transparent black. Example: a stored value of -1
            ' gives Color.FromArgb(-1), opaque white with A, R, G and B all 255.
            Dim ColorBack = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationColor", "00000000")
            Return Color.FromArgb(CInt(ColorBack))
        End Get
    End Property

    <Category("Aero"), Description("Aero Glass Enabled."), DefaultValue(True)> _
    Public Property AeroGlassEnabled() As Boolean
        Get
            ' The missing-value default "00000001" compares numerically as 1, so an absent value
            ' reads as opaque (False), while a stored DWORD 0 reads as glass (True).
            Dim OpaqueBlend = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", "00000001")
            If OpaqueBlend = 0 Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim OpaqueBlend As String
            ' The eight-digit strings are converted to DWORD 0 or 1 by SetValue because of
            ' RegistryValueKind.DWord; glass on is written as 0.
            If value = True Then OpaqueBlend = "00000000" Else OpaqueBlend = "00000001"
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", OpaqueBlend, RegistryValueKind.DWord)
        End Set
    End Property

    ''' <summary>
    ''' AeroEffectEnabled and AeroEffectDisabled are raised only from WindowListener_MessageArrived,
    ''' and AeroColorOrGlassChanged only from WindowListener_ColorChanged.
    ''' </summary>
    <Category("Aero"), Description("Occurs when Areo Turn on.")> _
    Public Event AeroEffectEnabled(ByVal sender As Object, ByVal e As EventArgs)
    <Category("Aero"), Description("Occurs when Areo Turn off.")> _
    Public Event AeroEffectDisabled(ByVal sender As Object, ByVal e As EventArgs)
    <Category("Aero"), Description("Occurs when Aero Color changed.")> _
    Public Event AeroColorOrGlassChanged(ByVal Sender As Object, ByVal NewColor As Drawing.Color, ByVal GlassEnabled As Boolean)
    ''' <summary>
    ''' Created together with the form, so its hidden window receives DWM broadcasts for as long as
    ''' the form instance lives.
    ''' </summary>
    Private WithEvents WindowListener As New HookWindow()
    ''' <summary>
    ''' Rereads both registry values in the same way as CurrentAeroColor and AeroGlassEnabled, then
    ''' hands the pair to subscribers in a single event.
    ''' </summary>
    Private Sub WindowListener_ColorChanged() Handles WindowListener.ColorChanged
        Dim ColorBack = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationColor", "00000000")
        Dim NewColor As Color = Color.FromArgb(CInt(ColorBack))
        Dim OpaqueBlend = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationOpaqueBlend", "00000001")
        Dim GlassEnabled As Boolean
        If OpaqueBlend = 0 Then GlassEnabled = True Else GlassEnabled = False
        RaiseEvent AeroColorOrGlassChanged(Me, NewColor, GlassEnabled)
    End Sub
    ''' <summary>
    ''' Called for both DWM composition and non-client rendering broadcasts, and once directly from
    ''' Load through BeginInvoke, so the current state is compared against IsGlassEnabled each time.
    ''' </summary>
    Private Sub WindowListener_MessageArrived(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowListener.MessageArrived
        Dim CurrentAeroEnabled As Boolean = AeroEnabled
        ' Events fire only on a change of state. AeroForm_Load runs this once after start, so
        ' composition on at start raises AeroEffectEnabled then. Later messages in the same state
        ' raise nothing.
        If CurrentAeroEnabled = True AndAlso IsGlassEnabled = False Then
            RaiseEvent AeroEffectEnabled(Me, New EventArgs)
        ElseIf CurrentAeroEnabled = False AndAlso IsGlassEnabled = True Then
            RaiseEvent AeroEffectDisabled(Me, New EventArgs)
        End If
        ' Updated only after the event is raised, so handlers running inside RaiseEvent still see
        ' the previous state in IsGlassEnabled.
        IsGlassEnabled = CurrentAeroEnabled
    End Sub

    ''' <summary>
    ''' Does nothing while composition is off, so calling it from Load on a system without glass
    ''' leaves BackgroundImage and BackColor untouched.
    ''' </summary>
    Public Sub ResetAeroGlass()
        If AeroEnabled = False Then Exit Sub
        ' A background image would paint over the glass, so it is dropped here;
        ' RealBackGroundImage keeps the copy.
        Me.BackgroundImage = Nothing
        Dim Mg As New AeroAPIs.MARGINS
        ' Negative margins on every side extend the frame over the whole client area, so the
        ' entire form becomes glass.
        Mg.Left = -1
        Mg.Right = -1
        Mg.Top = -1
        Mg.Bottom = -1
        AeroAPIs.DwmExtendFrameIntoClientArea(Me.Handle, Mg)
        ' In the extended frame, black client pixels render as glass, so the black back color is
        ' what makes the glass show through.
        Me.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Extends glass from each form edge up to the control, plus InValue pixels into it. Example:
    ''' form client at screen 100,100 to 500,400, control 150,130 to 450,380, InValue 3 gives Left
    ''' 53, Right 53, Top 33, Bottom 23; the control's rectangle minus 3 pixels per side stays
    ''' opaque.
    ''' </summary>
    Public Sub ExceptFromAero(ByVal Control As Control, Optional ByVal InValue As Integer = 3)
        If AeroEnabled = False Then Exit Sub
        Me.BackgroundImage = Nothing
        Dim FormRect As Rectangle = Me.RectangleToScreen(Me.ClientRectangle)
        Dim ControlRect = Control.RectangleToScreen(Control.ClientRectangle)
        Dim Mg As New AeroAPIs.MARGINS
        Mg.Left = ControlRect.Left - FormRect.Left + InValue
        Mg.Right = FormRect.Right - ControlRect.Right + InValue
        Mg.Top = ControlRect.Top - FormRect.Top + InValue
        Mg.Bottom = FormRect.Bottom - ControlRect.Bottom + InValue
        AeroAPIs.DwmExtendFrameIntoClientArea(Me.Handle, Mg)
        Me.BackColor = Color.Black
    End Sub
    ''' <summary>
    ''' Renders the text into an off-screen 32-bit bitmap with the theme's composited glow, then
    ''' copies that bitmap onto the target DC. The bitmap is 15 pixels larger on every side so the
    ''' glow is not clipped.
    ''' </summary>
    Public Sub DrawTextGlow(ByVal Graphics As System.Drawing.Graphics, ByVal text As String, ByVal fnt As System.Drawing.Font, ByVal bounds As System.Drawing.Rectangle, ByVal Clr As Color, ByVal flags As System.Windows.Forms.TextFormatFlags)
        Dim hFont As IntPtr = System.IntPtr.Zero
        Dim hOld As IntPtr = System.IntPtr.Zero
        Dim hbm As IntPtr = System.IntPtr.Zero
        ' GetHdc locks the Graphics, so no drawing through it may happen until ReleaseHdc in the Finally below.
        Dim dc As IntPtr = Graphics.GetHdc()
        ' Memory DC compatible with the target; the font and DIB are selected into it for drawing,
        ' and it is deleted in Finally.
        Dim memdc As IntPtr = AeroAPIs.CreateCompatibleDC(dc)
        Dim bmi As New AeroAPIs.BITMAPINFO()

        ' Example: bounds 10,20 to 110,40 (100 by 20) give rcText 0,0 to 130,50 inside the bitmap
        ' and rcDest -5,5 to 125,55 on the target, both 130 by 50, so the copy lines up exactly
        ' with the padded bitmap.
        Dim rcText As New AeroAPIs.RECT(0, 0, bounds.Right - bounds.Left + 30, bounds.Bottom - bounds.Top + 30)
        Dim rcDest As New AeroAPIs.RECT(bounds.Left - 15, bounds.Top - 15, bounds.Right + 15, bounds.Bottom + 15)
        ' ToHfont creates a new GDI font handle owned by this method; the Finally block deletes
        ' it.
        hFont = fnt.ToHfont()
        Try
            ' Theme text needs a theme handle; the active window caption part is used. If the
            ' renderer cannot be created, the empty Catch swallows the error and nothing is drawn.
            Dim renderer As New System.Windows.Forms.VisualStyles.VisualStyleRenderer(System.Windows.Forms.VisualStyles.VisualStyleElement.Window.Caption.Active)
            bmi.bmiHeader.biSize = System.Runtime.InteropServices.Marshal.SizeOf(bmi.bmiHeader)
            bmi.bmiHeader.biWidth = bounds.Width + 30
            ' A negative height makes the DIB top-down, so row 0 is the top, matching rcText's
            ' coordinates.
            bmi.bmiHeader.biHeight = -bounds.Height - 30
            bmi.bmiHeader.biPlanes = 1
            ' 32 bits per pixel gives the alpha channel that composited theme drawing writes.
            bmi.bmiHeader.biBitCount = 32
            hbm = AeroAPIs.CreateDIBSection(dc, bmi, 0, Nothing, System.IntPtr.Zero, 0)
            hOld = AeroAPIs.SelectObject(memdc, hbm)
            Dim hFontOld As IntPtr = AeroAPIs.SelectObject(memdc, hFont)
            Dim _options As New AeroAPIs.S_DTTOPTS
            _options.dwSize = System.Runtime.InteropServices.Marshal.SizeOf(_options)
            ' Composited drawing plus explicit glow size and text color; without DTT_TEXTCOLOR,
            ' crText would be ignored and the theme color used.
            _options.dwFlags = AeroAPIs.DTT_COMPOSITED Or AeroAPIs.DTT_GLOWSIZE Or AeroAPIs.DTT_TEXTCOLOR
            ' ToWin32 yields a COLORREF (red in the low byte), the form DrawThemeTextEx expects,
            ' and drops the alpha.
            _options.crText = ColorTranslator.ToWin32(Clr)
            _options.iGlowSize = GlowValue
            ' A count of -1 makes the API measure the null-terminated string itself; flags is the
            ' TextFormatFlags value passed through as an integer.
            AeroAPIs.DrawThemeTextEx(renderer.Handle, memdc, 0, 0, text, -1, flags, rcText, _options)
            ' SRCCOPY copies the padded bitmap unchanged onto the target at rcDest, glow included.
            AeroAPIs.BitBlt(dc, rcDest.Left, rcDest.Top, rcDest.Right - rcDest.Left, rcDest.Bottom - rcDest.Top, memdc, 0, 0, AeroAPIs.SRCCOPY)
            ' The original font and bitmap are selected back first so the ones created here are no
            ' longer held by the DC when they are deleted.
            AeroAPIs.SelectObject(memdc, hFontOld)
            AeroAPIs.SelectObject(memdc, hOld)
        Catch ex As Exception

        Finally
            ' Deleted even when a step above fails; the DC goes first, which lets go of whatever is
            ' still selected into it.
            AeroAPIs.DeleteDC(memdc)
            AeroAPIs.DeleteObject(hFont)
            AeroAPIs.DeleteObject(hbm)
            Graphics.ReleaseHdc(dc)
        End Try
    End Sub
    ''' <summary>
    ''' Starts as an empty array, not Nothing, so Length is 0 on the first ShowLabel call and For
    ''' Each in Paint has nothing to iterate.
    ''' </summary>
    Private Labels() As Label = {}
    ''' <summary>
    ''' Grows the array by one per call, copying it each time. The same label can be added twice, in
    ''' which case it is drawn twice per paint.
    ''' </summary>
    Public Sub ShowLabel(ByVal Label As Label)
        Array.Resize(Labels, Labels.Length + 1)
        Labels(Labels.Length - 1) = Label
    End Sub
    ''' <summary>
    ''' Default: ampersands drawn literally, text centered both ways on one line. It is applied to
    ''' every registered label at paint time.
    ''' </summary>
    Private _TextDrawAlign As System.Windows.Forms.TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine
    Public Property TextDrawAlign() As System.Windows.Forms.TextFormatFlags
        Get
            Return _TextDrawAlign
        End Get
        Set(ByVal value As System.Windows.Forms.TextFormatFlags)
            _TextDrawAlign = value
        End Set
    End Property
    ''' <summary>
    ''' Glow text is drawn only while composition is on; with it off, the labels are left as they
    ''' are.
    ''' </summary>
    Private Sub Parent_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If AeroEnabled = False Then Exit Sub
        For Each i As Label In Labels
            ' The real label is hidden so its own opaque painting does not cover the glow text,
            ' which is drawn at the label's Bounds in form coordinates.
            i.Visible = False
            DrawTextGlow(e.Graphics, i.Text, i.Font, i.Bounds, i.ForeColor, TextDrawAlign)
        Next
    End Sub

    ''' <summary>
    ''' Order matters: save the background, apply glass, register labels, ensure the settings key,
    ''' restore the saved ticks, then queue the first composition check.
    ''' </summary>
    Private Sub AeroForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before ResetAeroGlass, which sets BackgroundImage to Nothing.
        RealBackGroundImage = Me.BackgroundImage
        ResetAeroGlass()
        If AutoShowLabels Then
            ' Only direct children of the form are scanned; labels inside panels or group boxes
            ' are not registered, and their Bounds would not be in form coordinates anyway.
            For Each Ct In Me.Controls
                If TypeOf (Ct) Is Label Then
                    ShowLabel(Ct)
                End If
            Next
        End If
        ' CreateSubKey opens the key if it exists and creates it otherwise, so the OpenSubKey
        ' chains below find it on a first run.
        My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).CreateSubKey("Ultimate Taskbar Controller")

        'Remove taskBar
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Taskbar", "1") = "0") Then
            ' Each saved value uses "0" for ticked and "1" for unticked, and a missing value
            ' defaults to "1". Example: Taskbar = "0" ticks CheckBox1; if the box starts unticked,
            ' its CheckedChanged handler runs and hides the taskbar again.
            CheckBox1.Checked = True
        End If

        'Remove clock
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Clock", "1") = "0") Then
            CheckBox2.Checked = True
        End If
        'Remove taskbar button
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("TaskbarButtons", "1") = "0") Then
            CheckBox3.Checked = True
        End If
        'Remove nofication area
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Tray", "1") = "0") Then
            CheckBox4.Checked = True
        End If
        'Remove clock forever
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Clockfor", "1") = "0") Then
            CheckBox5.Checked = True
        End If
        'make space
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Space", "1") = "0") Then
            CheckBox9.Checked = True
        End If
        'use other clock
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("OtherClock", "1") = "0") Then
            CheckBox8.Checked = True
        End If
        'something new
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Some", "1") = "0") Then
            CheckBox7.Checked = True
        End If
        'collapes taskbar
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Collapse", "1") = "0") Then
            CheckBox6.Checked = True
        End If
        'Network Icon
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Network", "1") = "0") Then
            CheckBox13.Checked = True
        End If
        'Volume icon
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Vol", "1") = "0") Then
            CheckBox14.Checked = True
        End If

        'add to context menu
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("context", "1") = "0") Then
            CheckBox11.Checked = True
        End If

        'run on startup
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("Startup", "1") = "0") Then
            CheckBox12.Checked = True
        End If
        'run in tray on startup
        If (My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).GetValue("StartupOnTray", "1") = "0") Then
            ' Ticking this box only rewrites the saved value; the actual hide happens in
            ' AeroForm_AeroEffectEnabled.
            CheckBox15.Checked = True
        End If
        ' Once the window is shown, the composition state at start counts as the first change, so
        ' with composition on AeroEffectEnabled runs and Run in Tray on Startup hides the window.
        Me.BeginInvoke(New EventHandler(AddressOf WindowListener_MessageArrived))

    End Sub

    ''' <summary>
    ''' Pattern shared by most handlers: apply the window change first, then save the state. On
    ''' Error Resume Next stays in force for the rest of the handler, so a failed registry write is
    ''' skipped without undoing the window change.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If (CheckBox1.Checked = True) Then
            ' Hides the whole taskbar window found at construction; the else branch shows it again
            ' with the normal show state.
            ShowWindow(shelltraywnd, 0)
            'remove taskbar
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Taskbar", "0")
        Else
            ShowWindow(shelltraywnd, 1)
            'add taskbar
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Taskbar", "1")
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged

        If (CheckBox2.Checked = True) Then
            ' Hides the clock window under the notification area; this lasts only until the window
            ' is shown again and is not a policy.
            ShowWindow(trayclockwclass, 0)
            'remove clock
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Clock", "0")
        Else
            ShowWindow(trayclockwclass, 1)
            'add clock
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Clock", "1")
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged

        If (CheckBox3.Checked = True) Then
            ' Acts on the notification-area window under the taskbar, the same handle used by
            ' CheckBox6 and CheckBox7.
            ShowWindow(traynotifywnd, 0)
            'remove taskbar buttons
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("TaskbarButtons", "0")
        Else
            ShowWindow(traynotifywnd, 1)
            'add taskbar buttons
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("TaskbarButtons", "1")
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged

        If (CheckBox4.Checked = True) Then
            'remove tray
            'use policy create string value
            On Error Resume Next
            ' Writes NoTrayItemsDisplay as a per-user Explorer policy DWORD under
            ' CurrentVersion\Policies\Explorer, creating the Explorer key if needed; the string
            ' "1" is converted to DWORD 1. No window is changed directly.
            My.Computer.Registry.CurrentUser.OpenSubKey("Software").OpenSubKey("Microsoft").OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Policies", True).CreateSubKey("Explorer").SetValue("NoTrayItemsDisplay", "1", Microsoft.Win32.RegistryValueKind.DWord)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Tray", "0")

        Else
            'add tray
            'use policy create string value
            On Error Resume Next
            ' Unticking writes 0 instead of deleting the policy value.
            My.Computer.Registry.CurrentUser.OpenSubKey("Software").OpenSubKey("Microsoft").OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Policies", True).CreateSubKey("Explorer").SetValue("NoTrayItemsDisplay", "0", Microsoft.Win32.RegistryValueKind.DWord)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Tray", "1")


        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged

        If (CheckBox5.Checked = True) Then
            'remove clock forever
            'use policy create string value
            On Error Resume Next
            ' Same policy approach as CheckBox4, using the HideClock value, so the clock setting
            ' survives beyond the current clock window, unlike CheckBox2.
            My.Computer.Registry.CurrentUser.OpenSubKey("Software").OpenSubKey("Microsoft", True).OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Policies", True).CreateSubKey("Explorer").SetValue("HideClock", "1", Microsoft.Win32.RegistryValueKind.DWord)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Clockfor", "0")
        Else
            'add clock forever
            'use policy create string value
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software").OpenSubKey("Microsoft", True).OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Policies", True).CreateSubKey("Explorer").SetValue("HideClock", "0", Microsoft.Win32.RegistryValueKind.DWord)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Clockfor", "1")
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged

        If (CheckBox6.Checked = True) Then
            ' Shows the notification window maximized; unticking restores the normal state with
            ' show value 1.
            ShowWindow(traynotifywnd, 3)
            'collapse taskbar
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Collapse", "0")
        Else
            ShowWindow(traynotifywnd, 1)
            'add taskbar
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Collapse", "1")
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged

        If (CheckBox7.Checked = True) Then
            ' Shows the notification window minimized.
            ShowWindow(traynotifywnd, 2)
            'Something_new
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Some", "0")
        Else
            ShowWindow(traynotifywnd, 1)
            'add something_out
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Some", "1")
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged

        If (CheckBox8.Checked = True) Then
            ' Shows the clock window minimized.
            ShowWindow(trayclockwclass, 2)
            'OtherClock
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("OtherClock", "0")
        Else
            ShowWindow(trayclockwclass, 1)
            'add OtherClock
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("OtherClock", "1")
        End If
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged

        If (CheckBox9.Checked = True) Then
            ' Shows the clock window maximized.
            ShowWindow(trayclockwclass, 3)
            'space between
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Space", "0")
        Else
            ShowWindow(trayclockwclass, 1)
            'add nospace
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Space", "1")
        End If
    End Sub

    ''' <summary>
    ''' Works as a one-shot button: it minimizes the taskbar window and then unticks itself. The
    ''' re-entrant call sees Checked False and does nothing, and no registry value is saved.
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged

        If (CheckBox10.Checked = True) Then
            ShowWindow(shelltraywnd, 2)
            'refresh
            CheckBox10.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Opens the link with the shell's default handler.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.tweak-news.example")
    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking; errors from starting the process are ignored.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        On Error Resume Next
        Process.Start("http://www.tweak-news.example")
    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged

        If (CheckBox11.Checked = True) Then
            'add to context
            On Error GoTo NotAdded
            ' Adds a verb under HKEY_CLASSES_ROOT\DesktopBackground\Shell, which the desktop
            ' right-click menu lists. The icon and the command's default value both hold the
            ' running executable's path, so moving the executable leaves the entry pointing at the
            ' old location. Writing under ClassesRoot may need administrator rights (see Label4);
            ' a failure unticks the box, which removes what was written and saves "1".
            My.Computer.Registry.ClassesRoot.OpenSubKey("DesktopBackground", True).OpenSubKey("Shell", True).CreateSubKey("Ultimate Taskbar Controller").SetValue("Icon", Application.ExecutablePath, RegistryValueKind.String)
            ' The verb's command subkey's default value ("" name) is the executable path, so
            ' choosing the menu entry starts this program.
            My.Computer.Registry.ClassesRoot.OpenSubKey("DesktopBackground", True).OpenSubKey("Shell", True).CreateSubKey("Ultimate Taskbar Controller").CreateSubKey("command").SetValue("", Application.ExecutablePath, RegistryValueKind.String)
            ' Switching to Resume Next means a failure saving "0" no longer unticks the box.
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("context", "0")
        Else
            'remove from context
            On Error Resume Next
            My.Computer.Registry.ClassesRoot.OpenSubKey("DesktopBackground", True).OpenSubKey("Shell", True).DeleteSubKeyTree("Ultimate Taskbar Controller")
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("context", "1")
        End If
        ' Keeps the success path from falling into NotAdded.
        Exit Sub
NotAdded:
        ' Unticking re-enters this handler through the else branch, which deletes any partial
        ' entry and saves "1".
        CheckBox11.Checked = False
    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged

        If (CheckBox12.Checked = True) Then
            'run on startup
            On Error Resume Next
            ' A value in the per-user Run key named after the program, holding the current
            ' executable path, so the program starts at sign-in.
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Microsoft", True).OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Run", True).SetValue("Ultimate Taskbar Controller", Application.ExecutablePath, RegistryValueKind.String)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Startup", "0")
        Else
            'remove run on startup
            On Error Resume Next
            ' Passing False means a value that is already missing is not an error.
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Microsoft", True).OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Run", True).DeleteValue("Ultimate Taskbar Controller", False)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Startup", "1")
        End If
    End Sub

    Private Sub CheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged

        If (CheckBox13.Checked = True) Then
            'remove Network icon
            On Error Resume Next
            ' Per-user Explorer policy HideSCANetwork, set like NoTrayItemsDisplay in CheckBox4.
            My.Computer.Registry.CurrentUser.OpenSubKey("Software").OpenSubKey("Microsoft").OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Policies", True).CreateSubKey("Explorer").SetValue("HideSCANetwork", "1", Microsoft.Win32.RegistryValueKind.DWord)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Network", "0")

        Else
            'add Network icon
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software").OpenSubKey("Microsoft").OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Policies", True).CreateSubKey("Explorer").SetValue("HideSCANetwork", "0", Microsoft.Win32.RegistryValueKind.DWord)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Network", "1")


        End If
    End Sub

    Private Sub CheckBox14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged

        If (CheckBox14.Checked = True) Then
            'remove Volume icon
            On Error Resume Next
            ' Per-user Explorer policy HideSCAVolume, set like HideSCANetwork above.
            My.Computer.Registry.CurrentUser.OpenSubKey("Software").OpenSubKey("Microsoft").OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Policies", True).CreateSubKey("Explorer").SetValue("HideSCAVolume", "1", Microsoft.Win32.RegistryValueKind.DWord)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Vol", "0")
        Else
            'add Volume icon
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software").OpenSubKey("Microsoft").OpenSubKey("Windows", True).OpenSubKey("CurrentVersion", True).OpenSubKey("Policies", True).CreateSubKey("Explorer").SetValue("HideSCAVolume", "0", Microsoft.Win32.RegistryValueKind.DWord)
            On Error Resume Next
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("Vol", "1")
        End If
    End Sub

    ''' <summary>
    ''' Moves the app to the tray: the form is hidden, not closed, so its state and handlers stay
    ''' live while the icon shows a one-second balloon.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        Me.Visible = False
        NotifyIcon1.Visible = True
        NotifyIcon1.ShowBalloonTip(1000, "Ultimate Taskbar Controller is here!", "You can now tweak from your tray!", ToolTipIcon.Info)


    End Sub

    ''' <summary>
    ''' Reverses Button1 and the tray-on-start hide.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick


        Me.Visible = True
        NotifyIcon1.Visible = False

    End Sub

    Private Sub RemoveTaskbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveTaskbarToolStripMenuItem.Click

    End Sub

    Private Sub TaskbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskbarToolStripMenuItem.Click
        ' Menu items only change the checkbox; the CheckedChanged handler does the work and saves
        ' the state. If the box is already ticked, no CheckedChanged event is raised and nothing
        ' happens.
        CheckBox1.Checked = True

    End Sub

    Private Sub ClockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClockToolStripMenuItem.Click
        CheckBox2.Checked = True

    End Sub

    Private Sub TaskbarButtonsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskbarButtonsToolStripMenuItem.Click
        CheckBox3.Checked = True
    End Sub

    Private Sub ClockForeverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClockForeverToolStripMenuItem.Click
        CheckBox5.Checked = True

    End Sub

    Private Sub NetworkIconToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetworkIconToolStripMenuItem.Click
        CheckBox13.Checked = True
    End Sub

    Private Sub VolumeIconToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VolumeIconToolStripMenuItem.Click
        CheckBox14.Checked = True
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' Unticking runs the box's else branch, which shows the taskbar again and saves "1".
        CheckBox1.Checked = False
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        CheckBox2.Checked = False

    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        CheckBox3.Checked = False
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        CheckBox5.Checked = False

    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        CheckBox13.Checked = False

    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        CheckBox14.Checked = False

    End Sub

    Private Sub CollapseTaskbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollapseTaskbarToolStripMenuItem.Click
        ' Ticks CheckBox6, which shows the notification window maximized.
        CheckBox6.Checked = True

    End Sub

    Private Sub RefreshTaskbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshTaskbarToolStripMenuItem.Click
        ' Triggers CheckBox10's one-shot minimize, which unticks itself at once.
        CheckBox10.Checked = True

    End Sub

    Private Sub UseOtherClockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseOtherClockToolStripMenuItem.Click
        CheckBox8.Checked = True

    End Sub

    Private Sub SomethingNewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SomethingNewToolStripMenuItem.Click
        CheckBox7.Checked = True

    End Sub

    Private Sub MakeSpaceBetweenVolAndClockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeSpaceBetweenVolAndClockToolStripMenuItem.Click
        CheckBox9.Checked = True

    End Sub

    Private Sub NotificationAreaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotificationAreaToolStripMenuItem.Click
        ' Ticking CheckBox4 applies the NoTrayItemsDisplay policy.
        CheckBox4.Checked = True
    End Sub

    Private Sub NotificationAreaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotificationAreaToolStripMenuItem1.Click
        ' Unticking CheckBox4 writes the NoTrayItemsDisplay policy value as 0.
        CheckBox4.Checked = False
    End Sub

    ''' <summary>
    ''' Only the saved value changes here; it is read back at Load and acted on when composition is
    ''' next found on.
    ''' </summary>
    Private Sub CheckBox15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckedChanged
        If (CheckBox15.Checked = True) Then
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("StartupOnTray", "0", RegistryValueKind.String)
        Else
            My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Ultimate Taskbar Controller", True).SetValue("StartupOnTray", "1", RegistryValueKind.String)
        End If

    End Sub

    Private Sub AeroForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Removes the tray icon when the form closes.
        NotifyIcon1.Visible = False
    End Sub

    ''' <summary>
    ''' Unticks every window and policy tweak (boxes 1 to 10, 13 and 14), whose else branches
    ''' restore the windows and save "1". The context-menu, run-at-startup and tray-on-start boxes
    ''' are left as they are.
    ''' </summary>
    Private Sub RevertBackAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevertBackAllToolStripMenuItem.Click

        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        CheckBox7.Checked = False
        CheckBox8.Checked = False
        CheckBox9.Checked = False
        CheckBox10.Checked = False
        CheckBox13.Checked = False
        CheckBox14.Checked = False
    End Sub

    ''' <summary>
    ''' End stops the program at once, so form closing events and FormClosing above do not run.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        End
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Hidden native window that turns DWM broadcast messages into events: composition and
    ''' non-client rendering changes raise MessageArrived, and colorization changes raise
    ''' ColorChanged.
    ''' </summary>
    Public Class HookWindow
        Inherits System.Windows.Forms.NativeWindow
        Public Sub New()
            ' Default CreateParams carry no visible style, so the window exists only to receive
            ' messages and is never shown.
            Dim CP As New System.Windows.Forms.CreateParams()
            CP.Caption = ""
            Me.CreateHandle(CP)
        End Sub
        Public Event MessageArrived(ByVal sender As Object, ByVal e As System.EventArgs)
        Public Event ColorChanged()
        Private Const WM_DWMCOMPOSITIONCHANGED = &H31E '798.
        Private Const WM_DWMNCRENDERINGCHANGED = &H31F '799.
        Private Const WM_DWMCOLORIZATIONCOLORCHANGED = &H320 '800.
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' Either DWM change goes to the same event, so the form re-checks composition state
            ' instead of telling the two messages apart.
            If m.Msg = WM_DWMCOMPOSITIONCHANGED Or m.Msg = WM_DWMNCRENDERINGCHANGED Then
                RaiseEvent MessageArrived(Me, New EventArgs)
            End If
            If m.Msg = WM_DWMCOLORIZATIONCOLORCHANGED Then
                RaiseEvent ColorChanged()
            End If
            ' Every message, handled or not, still goes to default processing.
            MyBase.WndProc(m)
        End Sub
    End Class

    ''' <summary>
    ''' P/Invoke declarations and native structures for DWM, GDI and UxTheme; the structure layouts
    ''' must match the native ones field for field.
    ''' </summary>
    Public Class AeroAPIs
        ''' <summary>
        ''' PreserveSig False makes a failing HRESULT throw instead of being returned.
        ''' </summary>
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmEnableComposition(ByVal bEnable As Boolean) As Object
        End Function
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmEnableBlurBehindWindow(ByVal hWnd As IntPtr, ByVal pBlurBehind As Dwm_BlurBehind) As Integer
        End Function
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmGetColorizationColor(ByVal pcrColorization As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> ByVal pfOpaqueBlend As Boolean) As Object
        End Function
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmRegisterThumbnail(ByVal dest As IntPtr, ByVal source As IntPtr) As IntPtr
        End Function
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmUnregisterThumbnail(ByVal hThumbnail As IntPtr) As Object
        End Function
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmUpdateThumbnailProperties(ByVal hThumbnail As IntPtr, ByVal props As Dwm_ThumbnailProperties) As Object
        End Function
        <Runtime.InteropServices.DllImport("dwmapi.dll", PreserveSig:=False)> _
        Public Shared Function DwmQueryThumbnailSourceSize(ByVal hThumbnail As IntPtr, ByVal size As Size) As Object
        End Function
        ''' <summary>
        ''' Used by DrawTextGlow with iUsage 0, the RGB-colors mode, to make the 32-bit drawing
        ''' surface.
        ''' </summary>
        <Runtime.InteropServices.DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function CreateDIBSection(ByVal hdc As IntPtr, ByRef pbmi As BITMAPINFO, ByVal iUsage As UInteger, ByVal ppvBits As Integer, ByVal hSection As IntPtr, ByVal dwOffset As UInteger) As IntPtr
        End Function
        <Runtime.InteropServices.DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function CreateCompatibleDC(ByVal hDC As IntPtr) As IntPtr
        End Function
        <Runtime.InteropServices.DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
        End Function
        <Runtime.InteropServices.DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function DeleteObject(ByVal hObject As System.IntPtr) As Boolean
        End Function
        <Runtime.InteropServices.DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function DeleteDC(ByVal hdc As IntPtr) As Boolean
        End Function

        <Runtime.InteropServices.DllImport("gdi32.dll", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function BitBlt(ByVal hdc As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
        End Function
        ''' <summary>
        ''' Returns an HRESULT; the callers here ignore it.
        ''' </summary>
        <Runtime.InteropServices.DllImport("dwmapi.dll", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
        Public Shared Function DwmExtendFrameIntoClientArea(ByVal hWnd As System.IntPtr, ByRef margins As MARGINS) As Integer

        End Function

        ''' <summary>
        ''' Declared as a Sub, so only the ByRef flag is read and the HRESULT is discarded.
        ''' </summary>
        <Runtime.InteropServices.DllImport("dwmapi.dll", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
        Public Shared Sub DwmIsCompositionEnabled(ByRef IsIt As Boolean)
        End Sub
        ''' <summary>
        ''' Unicode character set, so the text is marshaled as a wide string, as the API expects.
        ''' </summary>
        <Runtime.InteropServices.DllImport("UxTheme.dll", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Unicode, SetLastError:=True)> _
        Public Shared Function DrawThemeTextEx(ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal iPartId As Integer, ByVal iStateId As Integer, ByVal text As String, ByVal iCharCount As Integer, ByVal dwFlags As Integer, ByRef pRect As RECT, ByRef pOptions As S_DTTOPTS) As Integer
        End Function


#Region "API Structs"
        ''' <summary>
        ''' Blur-behind options; the DWM_BB constants are the bits to set in dwFlags to select which
        ''' fields count.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Public Structure Dwm_BlurBehind
            Public dwFlags As UInt64
            <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> _
            Public fEnable As Boolean
            Public hRegionBlur As IntPtr
            <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> _
            Public fTransitionOnMaximized As Boolean
            Public Const DWM_BB_ENABLE As UInteger = &H1
            Public Const DWM_BB_BLURREGION As UInteger = &H2
            Public Const DWM_BB_TRANSITIONONMAXIMIZED As UInteger = &H4
        End Structure
        ''' <summary>
        ''' Thumbnail properties; the DWM_TNP constants mark in dwFlags which fields count.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Public Structure Dwm_ThumbnailProperties
            Public dwFlags As UInt64
            Public rcDestination As RECT
            Public rcSource As RECT
            Public opacity As Byte
            <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> _
            Public fVisible As Boolean
            <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Bool)> _
            Public fSourceClientAreaOnly As Boolean
            Public Const DWM_TNP_RECTDESTINATION As UInteger = &H1
            Public Const DWM_TNP_RECTSOURCE As UInteger = &H2
            Public Const DWM_TNP_OPACITY As UInteger = &H4
            Public Const DWM_TNP_VISIBLE As UInteger = &H8
            Public Const DWM_TNP_SOURCECLIENTAREAONLY As UInteger = &H10
        End Structure
#End Region
        ''' <summary>
        ''' Second hidden listener that raises MessageArrived on WM_SYSCOLORCHANGE, a message sent
        ''' when system colors change.
        ''' </summary>
        Public Class HookWindow
            Inherits System.Windows.Forms.NativeWindow
            Public Sub New()
                Dim CP As New System.Windows.Forms.CreateParams()
                Me.CreateHandle(CP)
            End Sub
            Public Event MessageArrived(ByVal sender As Object, ByVal e As System.EventArgs)
            Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
                If m.Msg = WM_SYSCOLORCHANGE Then
                    RaiseEvent MessageArrived(Me, New EventArgs)
                End If
                MyBase.WndProc(m)
            End Sub
        End Class
#Region "API Consts"
        ''' <summary>
        ''' WM_SYSCOLORCHANGE is 21 decimal (0x15).
        ''' </summary>
        Public Const WM_SYSCOLORCHANGE = 21
        ''' <summary>
        ''' Raster operation that copies source pixels straight to the destination.
        ''' </summary>
        Public Const SRCCOPY As Integer = &HCC0020

        ''' <summary>
        ''' DrawThemeTextEx option bits combined in DrawTextGlow; 8192 is 0x2000.
        ''' </summary>
        Public Const DTT_COMPOSITED = 8192
        Public Const DTT_GLOWSIZE = &H800
        Public Const DTT_TEXTCOLOR = 1

        ''' <summary>
        ''' Defines the margins of window's client area that are to be extended into the desktop composition frame.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Public Structure MARGINS
            ''' <summary>
            ''' Width of the left border that retains its size.
            ''' </summary>

            Dim Left As Integer
            ''' <summary>
            ''' Width of the right border that retains its size.
            ''' </summary>

            Dim Right As Integer
            ''' <summary>
            ''' Height of the top border that retains its size.
            ''' </summary>

            Dim Top As Integer
            ''' <summary>
            ''' Height of the bottom border  that retains its size.
            ''' </summary>

            Dim Bottom As Integer
        End Structure

        ''' <summary>
        ''' dwSize-style header: biSize must hold the marshaled size of this structure, which
        ''' DrawTextGlow sets. biCompression left at 0 means uncompressed RGB.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Public Structure BITMAPINFOHEADER
            Public biSize As Integer
            Public biWidth As Integer
            Public biHeight As Integer
            Public biPlanes As Short
            Public biBitCount As Short
            Public biCompression As Integer
            Public biSizeImage As Integer
            Public biXPelsPerMeter As Integer
            Public biYPelsPerMeter As Integer
            Public biClrUsed As Integer
            Public biClrImportant As Integer
        End Structure
        <StructLayout(LayoutKind.Sequential)> _
        Public Structure RGBQUAD
            Public rgbBlue As Byte
            Public rgbGreen As Byte
            Public rgbRed As Byte
            Public rgbReserved As Byte
        End Structure
        ''' <summary>
        ''' One RGBQUAD follows the header; a 32-bit RGB bitmap uses no color table, so it is left
        ''' empty.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Public Structure BITMAPINFO
            Public bmiHeader As BITMAPINFOHEADER
            Public bmiColors As RGBQUAD
        End Structure
        ''' <summary>
        ''' Native RECT layout: left, top, right, bottom as exclusive edges, not a width and height.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Public Structure RECT
            Public Left As Integer
            Public Top As Integer
            Public Right As Integer
            Public Bottom As Integer

            Public Sub New(ByVal iLeft As Integer, ByVal iTop As Integer, ByVal iRight As Integer, ByVal iBottom As Integer)
                Left = iLeft
                Top = iTop
                Right = iRight
                Bottom = iBottom
            End Sub
        End Structure
        ''' <summary>
        ''' Native DTTOPTS options block; dwSize has to be set to its marshaled size before each
        ''' call, and only fields whose bits are in dwFlags are used.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Public Structure S_DTTOPTS
            Public dwSize As Integer
            Public dwFlags As Integer
            Public crText As Integer
            Public crBorder As Integer
            Public crShadow As Integer
            Public iTextShadowType As Integer
            Public ptShadowOffset As Point
            Public iBorderSize As Integer
            Public iFontPropId As Integer
            Public iColorPropId As Integer
            Public iStateId As Integer
            ''' <summary>
            ''' A Boolean structure field marshals as a 4-byte Win32 BOOL by default, which keeps
            ''' the following fields at their native offsets.
            ''' </summary>
            Public fApplyOverlay As Boolean
            Public iGlowSize As Integer
            Public pfnDrawTextCallback As IntPtr
            Public lParam As IntPtr
        End Structure
#End Region
    End Class
End Class
