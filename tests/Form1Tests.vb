Imports System.IO
Imports System.Reflection
Imports ZalbeNor

' The forms share the mixer stand-in's state file, the Settings file and Form1's Shared flag.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests

    ' Where Form1 keeps its Settings, beside the running executable.
    Private Shared ReadOnly SettingsFile As String = Application.StartupPath & "\Settings"

    ' The mixer stand-in keeps "level mute" in mixer.state in the working directory.
    Private Shared Sub SetMixer(ByVal level As Integer, ByVal muted As Integer)
        File.WriteAllText("mixer.state", level & " " & muted)
    End Sub

    Private Shared Function Mixer() As Integer()
        ' Splits "level mute" on the space, so "42000 0" gives {42000, 0}.
        Return Array.ConvertAll(File.ReadAllText("mixer.state").Split(" "c), AddressOf Integer.Parse)
    End Function

    ' Shows a Form1 the way the program starts it: Load runs, then Shown hides it to the tray.
    Private Shared Function StartForm() As Form1
        Dim form As New Form1()
        form.Show()
        ' Form raises Shown through a posted call rather than inside Show, so the queue is pumped
        ' for the hide to the tray to happen before the test looks.
        Application.DoEvents()
        Return form
    End Function

    Private Shared Function BottomRight() As Point
        Dim area As Rectangle = SystemInformation.WorkingArea
        ' A 1920 by 1040 working area gives (1832, 866).
        Return New Point(area.Right - 88, area.Bottom - 174)
    End Function

    ' Hands a message to the form's WndProc, as the message loop does.
    Private Shared Sub Send(ByVal form As Form, ByVal msg As Integer, ByVal wParam As Integer)
        ' Invoke on the Form method still dispatches virtually, so the override in the form's own
        ' class receives the message.
        Dim m As Message = Message.Create(form.Handle, msg, New IntPtr(wParam), IntPtr.Zero)
        GetType(Form).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {m})
    End Sub

    ' Moves the slider to a notch and raises its Scroll event, as a drag or an arrow key does.
    Private Shared Sub Scroll(ByVal form As Form1, ByVal notch As Integer)
        form.TrackBar1.Value = notch
        ' Setting Value raises ValueChanged but not Scroll, so OnScroll is invoked to reach the
        ' Scroll handlers.
        GetType(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.TrackBar1, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub StartPutsTheSliderInTheTrayAtTheMixerLevel()
        SetMixer(42000, 0)
        ' With no Settings file this start writes them fresh, so the position read back is the
        ' default one.
        File.Delete(SettingsFile)
        Using form As Form1 = StartForm()
            Assert.False(form.Visible)
            Dim saved As String() = File.ReadAllLines(SettingsFile)
            ' The first two lines hold X and Y.
            Assert.Equal(BottomRight(), New Point(CInt(saved(0)), CInt(saved(1))))
            Assert.True(form.niMain.Visible)
            ' The tray menu's texts in order, separator included, which is why Exit is item 2
            ' further down.
            Assert.Equal(New String() {"&About", "-", "&Exit"}, Array.ConvertAll(form.niMain.ContextMenu.MenuItems.Cast(Of MenuItem).ToArray(), Function(item) item.Text))
            ' A click of the tray icon shows it.
            form.Show()
            ' Notch 4 for a level of 42000; these tests put each notch at 10500, e.g. notch 5 at
            ' 52500 and notch 3 at 31500.
            Assert.Equal(4, form.TrackBar1.Value)
            Assert.True(form.PictureBox4.Visible)
            Assert.False(form.PictureBox3.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub HotKeyBringsTheHiddenWindowBack()
        SetMixer(42000, 0)
        Using form As Form1 = StartForm()
            Assert.False(form.Visible)
            ' &H312 is WM_HOTKEY; wParam 0 is the id of the first key in HotKeys.
            Send(form, &H312, 0)
            Assert.True(form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SliderSetsTheMixerLevelOnlyWhileUnmuted()
        SetMixer(42000, 0)
        Using form As Form1 = StartForm()
            form.Show()
            form.chkMute.Checked = False
            ' Notch 5 while unmuted writes 5 × 10500 = 52500 and shows the matching picture.
            Scroll(form, 5)
            Assert.Equal(New Integer() {52500, 0}, Mixer())
            Assert.True(form.PictureBox5.Visible)
            Assert.False(form.PictureBox4.Visible)
            form.chkMute.Checked = True
            ' While muted the mixer keeps 52500; only the picture follows the slider to notch 2.
            Scroll(form, 2)
            Assert.Equal(New Integer() {52500, 1}, Mixer())
            Assert.True(form.PictureBox2.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub MuteKeepsTheLevelAndUnmuteWritesBackTheOnePickedWhileMuted()
        SetMixer(42000, 0)
        Using form As Form1 = StartForm()
            ' The box starts ticked, so the program starts muted.
            Assert.Equal(New Integer() {42000, 1}, Mixer())
            form.chkMute.Checked = False
            Assert.Equal(New Integer() {42000, 0}, Mixer())
            form.chkMute.Checked = True
            Assert.Equal(New Integer() {42000, 1}, Mixer())
            ' Moved while muted, the level is held back until the unmute writes 3 × 10500 = 31500.
            Scroll(form, 3)
            form.chkMute.Checked = False
            Assert.Equal(New Integer() {31500, 0}, Mixer())
        End Using
    End Sub

    <Fact>
    Public Sub TrayAboutOpensANewWindowOnceTheLastIsClosed()
        SetMixer(42000, 0)
        Using form As Form1 = StartForm()
            Dim about As MenuItem = form.niMain.ContextMenu.MenuItems(0)
            about.PerformClick()
            Dim first As frmAbout = Module1.F2
            Assert.True(first.Visible)
            Assert.Equal("About ZalbeNor Control", first.Text)
            first.cmdOK.PerformClick()
            Assert.Null(Module1.F2)
            about.PerformClick()
            Assert.NotSame(first, Module1.F2)
            Assert.True(Module1.F2.Visible)
            Module1.F2.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PositionOpacityAndColoursComeBackOnTheNextStart()
        SetMixer(42000, 0)
        File.Delete(SettingsFile)
        ' A first start on no file leaves a Settings file for the next start to change and read.
        StartForm().Dispose()
        Using form As Form1 = StartForm()
            form.Location = New Point(300, 200)
            form.Opacity = 0.75
            form.BackColor = Color.Navy
            form.chkMute.ForeColor = Color.Yellow
            ' Called before the Using disposes the form, so the values set above are what the next
            ' start reads.
            form.RetainLastLocation()
        End Using
        Using form As Form1 = StartForm()
            Assert.Equal(New Point(300, 200), form.Location)
            Assert.Equal(0.75, form.Opacity)
            Assert.Equal(Color.Navy.ToArgb(), form.BackColor.ToArgb())
            ' The slider's background follows the restored form colour.
            Assert.Equal(Color.Navy.ToArgb(), form.TrackBar1.BackColor.ToArgb())
            Assert.Equal(Color.Yellow.ToArgb(), form.chkMute.ForeColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ContextMenuTogglesStayOnTopSetsTranslucencyAndRestoresTheDefaults()
        SetMixer(42000, 0)
        Using form As Form1 = StartForm()
            Assert.True(form.ctxStayonTop.Checked)
            form.ctxStayonTop.PerformClick()
            Assert.False(form.ctxStayonTop.Checked)
            form.mnu50.PerformClick()
            Assert.Equal(0.5, form.Opacity)
            form.Location = New Point(10, 10)
            form.BackColor = Color.Navy
            form.chkMute.ForeColor = Color.Yellow
            ' Default colours also put the form back at BottomRight and fully opaque, undoing the
            ' changes above.
            form.mnuDColor.PerformClick()
            Assert.Equal(SystemColors.Control, form.BackColor)
            Assert.Equal(SystemColors.ControlText, form.chkMute.ForeColor)
            Assert.Equal(BottomRight(), form.Location)
            Assert.Equal(1.0, form.Opacity)
        End Using
    End Sub

    <Fact>
    Public Sub ContextExitHidesAndTrayExitClosesWritingBackTheLevelAndSettings()
        SetMixer(42000, 0)
        File.Delete(SettingsFile)
        Using form As Form1 = StartForm()
            form.Show()
            form.ctxExit.PerformClick()
            Assert.False(form.Visible)
            Assert.False(form.IsDisposed)
            ' The mixer is changed here to show that exit restores 42000, the level from the
            ' start, rather than keeping 0.
            SetMixer(0, 1)
            form.Left = 123
            ' A colour picked after the first start wrote the Settings is kept too.
            form.BackColor = Color.Navy
            ' Item 2 is the tray's &Exit; unlike ctxExit it closes and disposes the form.
            form.niMain.ContextMenu.MenuItems(2).PerformClick()
            Assert.True(form.IsDisposed)
            Assert.Equal(42000, Mixer()(0))
            ' Index 0 of the Settings is the left edge and index 3 the back colour as ARGB.
            Assert.Equal("123", File.ReadAllLines(SettingsFile)(0))
            Assert.Equal(Color.Navy.ToArgb().ToString(), File.ReadAllLines(SettingsFile)(3))
        End Using
    End Sub

    <Fact>
    Public Sub SessionEndLetsCloseThrough()
        SetMixer(42000, 0)
        Try
            Using form As Form1 = StartForm()
                ' After this message, Close is expected to go through rather than hide the form.
                Send(form, &H11, 0)
                form.Close()
                Assert.True(form.IsDisposed)
            End Using
        Finally
            ' systemShutdown is Shared and the tests share one process, so the Finally clears it
            ' whatever the asserts do; left set, it would change how later forms close.
            GetType(Form1).GetField("systemShutdown", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, False)
        End Try
    End Sub

End Class
