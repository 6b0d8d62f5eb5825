' Runs a small volume-control window that lives in the system tray, keeps a slider and a
' seven-step picture gauge in sync with the system volume, and handles mute, mute-on-exit,
' stay-on-top, colors and opacity. Form1_Load registers a Ctrl+Up hotkey, places the window at the
' bottom-right of the working area, refuses to run a second copy, builds the tray menu and then
' loads saved settings, after which Form1_Shown hides the window. The slider scales by 10500
' between its steps and the mixer volume, and myCurrentVol carries the volume to restore across
' mute, unmute, exit and shutdown. Closing the window normally only hides it; it really closes
' only when myHideForm1 has been cleared by the tray Exit item or when WndProc has seen a
' session-end query. Position, opacity and colors go to a five-line Settings text file beside the
' executable, written on close and read at load.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Drawing.Color
Imports System.IO
Imports System.ComponentModel
Imports ZalbeNor.vbAccelerator.Components.HotKey
Imports System.Media


Public Class Form1


#Region "Vb.Net Windows form properties"
    ''' <summary>
    ''' Last volume applied from the slider, stored as TrackBar1.Value * 10500.
    ''' </summary>
    Public myVolume As Integer
    Public myMutedVol As Integer
    ''' <summary>
    ''' Volume to restore on unmute and on close, in mixer units (slider step * 10500 when set from
    ''' the slider, or a raw GetVolume reading when set on mute).
    ''' </summary>
    Public myCurrentVol As Integer
    ''' <summary>
    ''' When True, a user close is cancelled and the window is only hidden; mnuExit_click sets it
    ''' False so the next Close really ends the form.
    ''' </summary>
    Public myHideForm1 As Boolean
    ''' <summary>
    ''' Stay-on-top state in VB Boolean-to-Integer form: -1 for topmost (True), 0 for not topmost
    ''' (False).
    ''' </summary>
    Public mTop As Integer


    ' private context menu object.
    Private TrayContextMenu As New ContextMenu()

    ''' <summary>
    ''' SetWindowPos flags; combined as SWP_NOMOVE Or SWP_NOSIZE = 3, so the x, y, cx and cy
    ''' arguments are ignored and only the Z-order changes.
    ''' </summary>
    Private Const SWP_NOMOVE As Short = 2
    Private Const SWP_NOSIZE As Short = 1
    ''' <summary>
    ''' Special hWndInsertAfter values for SetWindowPos: -1 puts the window above all non-topmost
    ''' windows, -2 moves it back behind them.
    ''' </summary>
    Private Const HWND_TOPMOST As Short = -1
    Private Const HWND_NOTOPMOST As Short = -2
    ''' <summary>
    ''' GetSystemMetrics indexes for the primary screen width (0) and height (1).
    ''' </summary>
    Private Const SM_CXSCREEN As Short = 0
    Private Const SM_CYSCREEN As Short = 1

    ''' <summary>
    ''' Win32 user32 entry points, declared with Integer handles, so callers pass Me.Handle.ToInt32.
    ''' </summary>
    Private Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Private Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Integer) As Integer

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '*******************************************************************************************
    ' Purpose:  This function is to determine if the user wanted to click the "X" button
    '           from the running form system tray, or shutdown of the tray normally by 3 different ways:
    '           Open TaskManager and end ZalbeNor process
    '           Open TaskManager and End ProcessTree of the ZalbeNor
    '           Right-click the ZalbeNor icon and click "Exit"
    '*******************************************************************************************
    Private Shared WM_QUERYENDSESSION As Integer = &H11
    ''' <summary>
    ''' Set by WndProc when Windows asks whether the session may end; Form1_Closing reads it to let
    ''' the form close instead of hiding it.
    ''' </summary>
    Private Shared systemShutdown As Boolean = False


    '*******************************************************************************************
    ' Purpose:  Intercepting message
    ' Notes:    Handling of the system shutdown
    '           MS Reference article http://msdn.microsoft.com/library/default.asp?url=/library/en-us/shellcc/platform/shell/reference/messages/wm_queryendsession.asp
    '*******************************************************************************************
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_QUERYENDSESSION arrives before the close that Windows sends at logoff or shutdown, so
        ' flagging it here lets Form1_Closing tell that close apart from a user clicking X.
        If m.Msg = WM_QUERYENDSESSION Then
            systemShutdown = True
        End If
        ' The message is always passed on, so Windows still gets the default reply and normal
        ' message handling continues.
        MyBase.WndProc(m)
    End Sub


    '*******************************************************************************************
    ' Purpose:  Reset all control's backcolor to Control color if parent's back color has changed
    '*******************************************************************************************
    Public Sub ResetAllControlsBackColor(ByVal control As Control)
        ' Resets this control and then, depth first, every descendant, so a whole form can be
        ' returned to system colors in one call.
        control.BackColor = SystemColors.Control
        control.ForeColor = SystemColors.ControlText
        If control.HasChildren Then
            For Each c As Control In control.Controls
                ResetAllControlsBackColor(c)
            Next
        End If
    End Sub


#Region "Retain Our Settings"
    '*******************************************************************************************
    ' Purpose:  Retain last active form1 croodinates and opacity level onto a readable txt file
    ' Inputs:   Save previous form1 left, top, opacity
    ' Results:  Save information retained onto a readable txt file
    '*******************************************************************************************
    Public Sub RetainLastLocation()
        ' Any failure jumps to ErrHandler; error 53 (file not found) is closed quietly, and every
        ' other error is reported in a message box.
        On Error GoTo ErrHandler

        Dim strCurrentPath As String = System.Windows.Forms.Application.StartupPath
        Dim myFile As System.IO.FileInfo
        Dim objStream As StreamWriter
        ' The file is named Settings with no extension and sits in the application's startup
        ' folder; CreateText replaces any earlier contents.
        myFile = New System.IO.FileInfo(strCurrentPath & "\Settings")
        objStream = myFile.CreateText

        ' Line order is the file format that ReadLastRetainedLocation relies on: 1 Left, 2 Top, 3
        ' Opacity, 4 back color ARGB, 5 fore color ARGB.
        objStream.WriteLine(Left)
        objStream.WriteLine(Top)
        objStream.WriteLine(Opacity)

        'Adding Background color and Fore color
        ZalbeNor.Module1.myBColor = Me.BackColor
        ' The fore color is taken from chkMute, not from the form, because that is the control
        ' whose fore color the color menu changes.
        ZalbeNor.Module1.myFColor = chkMute.ForeColor

        ' Colors are stored as signed ARGB integers so Color.FromArgb can rebuild them exactly;
        ' opaque white, for example, is written as -1.
        objStream.WriteLine(ZalbeNor.Module1.myBColor.ToArgb)
        objStream.WriteLine(ZalbeNor.Module1.myFColor.ToArgb)

        objStream.Close()
        Exit Sub
ErrHandler:
        Dim ErrorCode As Integer = Err.Number
        ' If CreateText itself failed, objStream is still Nothing, so each branch checks before
        ' closing.
        If ErrorCode <> 53 Then
            MsgBox("Retain Settings Error: " & Err.Number & " " & Err.Description, MsgBoxStyle.Exclamation, "Read Data failed")
            If objStream IsNot Nothing Then objStream.Close()
        Else
            If objStream IsNot Nothing Then objStream.Close()
        End If

    End Sub


    '*******************************************************************************************
    ' Purpose:  Get last active form's croodinates and re-position the form again
    ' Inputs:   Read previous form left, top, opacity
    ' Results:  Form re-positioned with its retained opacity and colors
    '*******************************************************************************************
    Public Sub ReadLastRetainedLocation()

        ' Error 53 (file not found) is closed quietly; any other error, including a line that
        ' cannot be converted to a number, is reported and stops the reading.
        On Error GoTo ErrHandler
        Dim strCurrentPath As String = System.Windows.Forms.Application.StartupPath
        Dim myFile As String = strCurrentPath & "\Settings"
        Dim strRead As String
        Dim objStream As StreamReader
        Dim iCounter As Integer

        Dim myBColor As Color
        Dim myFColor As Color

        ' A missing file falls to the Else branch, which writes the current values so the file
        ' exists from then on.
        If (File.Exists(myFile)) Then
            iCounter = 1
            objStream = File.OpenText(myFile)
            ' Lines are matched to fields by position through iCounter; lines after the fifth are
            ' read and ignored, and a shorter file leaves the later fields unchanged.
            Do While objStream.Peek() <> -1
                strRead = objStream.ReadLine
                Select Case iCounter
                    ' The string is converted implicitly to Left, Top and Opacity; non-numeric
                    ' text raises an error that jumps to ErrHandler, leaving any fields already
                    ' read applied.
                    Case 1 : Left = strRead
                    Case 2 : Top = strRead
                    Case 3 : Opacity = strRead
                    Case 4
                        ' Rebuilds the color from its saved ARGB integer, for example -1 gives
                        ' opaque white, and applies it to the form and the slider, which has its
                        ' own BackColor.
                        myBColor = System.Drawing.Color.FromArgb(strRead)
                        ZalbeNor.Module1.myBColor = myBColor
                        BackColor = myBColor
                        TrackBar1.BackColor = myBColor
                    Case 5
                        ' The saved fore color goes to the form and to chkMute, matching where
                        ' RetainLastLocation read it from.
                        myFColor = System.Drawing.Color.FromArgb(strRead)
                        ZalbeNor.Module1.myFColor = myFColor
                        ForeColor = myFColor
                        chkMute.ForeColor = myFColor
                End Select
                iCounter = iCounter + 1
            Loop

            objStream.Close()


        Else
            ' Creates the Settings file on first run from the current position, opacity and
            ' colors.
            RetainLastLocation()
        End If
        Exit Sub

ErrHandler:
        Dim ErrorCode As Integer = Err.Number
        If ErrorCode <> 53 Then
            If objStream IsNot Nothing Then objStream.Close()
            MsgBox("Read Settings Error: " & Err.Number & " " & Err.Description, MsgBoxStyle.Exclamation, "Read Data failed")
        Else
            If objStream IsNot Nothing Then objStream.Close()
        End If
    End Sub
#End Region


#Region "Volume Control"
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saves position, opacity and colors each time the form starts to close.
        RetainLastLocation()
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Hotkey presses raise HotKeyPressed, and hotKey_Pressed brings the hidden window back.
        AddHandler HotKeyPressed, New HotKeyPressedEventHandler(AddressOf hotKey_Pressed)
        ' Ctrl+Up is the combination named in the tray icon's tooltip.
        Dim key As New HotKey("My HotKey", System.Windows.Forms.Keys.Up, HotKey.HotKeyModifiers.MOD_CONTROL)
        HotKeys.Add(key)


        ' Fixed window size of 88 x 174; the same size and placement are reused by
        ' mnuDColor_Click.
        Height = 170 + 4
        Width = 88
        Dim RWidth As Integer
        Dim RHeight As Integer
        RWidth = GetSystemMetrics(SM_CXSCREEN)
        RHeight = GetSystemMetrics(SM_CYSCREEN)
        Dim workingArea As Rectangle = System.Windows.Forms.SystemInformation.WorkingArea
        ' Puts the window's bottom-right corner on the working area's bottom-right corner; for a
        ' 1280 x 984 working area at 0,0 the location is (1280 - 88, 984 - 174) = (1192, 810).
        Dim intX As Integer = workingArea.Left + workingArea.Width - Width
        Dim intY As Integer = workingArea.Top + workingArea.Height - Height
        Location = New System.Drawing.Point(intX, intY)
        myHideForm1 = True

        ' GetProcessesByName includes this process, so UBound > 0 means at least two copies are
        ' running; for two copies the array has length 2, UBound is 1, and End stops this one
        ' before any tray icon is shown.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then End

        ' Converts the mixer volume to a slider step by dividing by 10500; a reading of 42000
        ' gives 4, and 65535 gives 6.24, which the implicit conversion to Integer turns into 6.
        TrackBar1.Value = AudioMixerHelper.GetVolume / 10500

        ' The tray menu's Exit goes through mnuExit_click, which clears myHideForm1 so the close
        ' is not turned into a hide.
        TrayContextMenu.MenuItems.Add("&About", AddressOf mnuAbout_click)
        TrayContextMenu.MenuItems.Add("-")
        TrayContextMenu.MenuItems.Add("&Exit", AddressOf mnuExit_click)

        ' attach the context menu.
        niMain.Text = "ZalbeNor:  press Ctrl + Up(arrow), then up or down arrow keys."
        niMain.Icon = Me.Icon
        niMain.ContextMenu = TrayContextMenu
        niMain.Visible = True
        mTop = ctxStayonTop.Checked()

        ' mTop is forced to -1 after the menu check is read, so the Else branch below always runs
        ' and the window starts topmost with ctxStayonTop checked.
        mTop = -1

        If mTop = 0 Then
            ctxStayonTop.Checked = False
            ' Passing SWP_NOMOVE Or SWP_NOSIZE means the zero coordinates and size are ignored, so
            ' only the Z-order changes.
            SetWindowPos(Me.Handle.ToInt32, HWND_NOTOPMOST, 0, 0, 0, 0, (SWP_NOMOVE Or SWP_NOSIZE))
        Else
            ctxStayonTop.Checked = True
            SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, 0, 0, 0, 0, (SWP_NOMOVE Or SWP_NOSIZE))
        End If
        ' Seeds the shared color values from the current controls so they hold valid colors even
        ' if no Settings file is read.
        ZalbeNor.Module1.myBColor = Me.BackColor
        ZalbeNor.Module1.myFColor = chkMute.ForeColor

        ' The slider is stretched 18 pixels taller than Panel1 and moved 10 pixels above it, so it
        ' reaches 10 pixels above and 8 pixels below the panel.
        TrackBar1.Height = Panel1.Height + 18
        TrackBar1.Top = Panel1.Top - 10
        myProgressbar()
        lblValue.Text = TrackBar1.Value
        ' Runs last so the saved position, opacity and colors override the defaults set above.
        ReadLastRetainedLocation()

    End Sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Hides the window as soon as it is first shown, so the program starts with only the tray
        ' icon visible.
        Hide()
    End Sub
    Private Sub hotKey_Pressed(ByVal sender As Object, ByVal e As HotKeyPressedEventArgs)

        RestoreAndActivate()
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' During a session end, the saved volume is restored and the close is allowed, so the
        ' hide-on-close rule cannot hold up logoff or shutdown.
        If systemShutdown Then
            AudioMixerHelper.SetVolume(myCurrentVol)
            RemoveHandler HotKeyPressed, New HotKeyPressedEventHandler(AddressOf hotKey_Pressed)
            e.Cancel = False
        Else
            ' A normal user close (X button or Close) is cancelled and the window is hidden,
            ' leaving the program running in the tray.
            If myHideForm1 = True Then
                e.Cancel = True
                Me.Hide()
            Else
                ' Reached only after myHideForm1 has been cleared (the tray Exit item): the volume
                ' is restored, the hotkey handler is detached, and the form closes.
                AudioMixerHelper.SetVolume(myCurrentVol)
                RemoveHandler HotKeyPressed, New HotKeyPressedEventHandler(AddressOf hotKey_Pressed)
                e.Cancel = False
            End If
        End If

    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the slider's overlap with Panel1 (10 above, 8 below) whenever the form's size
        ' changes.
        TrackBar1.Height = Panel1.Height + 18
        TrackBar1.Top = Panel1.Top - 10
    End Sub
    Private Sub mnuExit_click(ByVal sender As Object, ByVal e As EventArgs)
        myHideForm1 = False
        ' Close is reached through ctxExit_Click; because myHideForm1 is now False, Form1_Closing
        ' lets the form close.
        ctxExit_Click(sender, Nothing)
    End Sub
    Private Sub mnuAbout_click(ByVal sender As Object, ByVal e As EventArgs)
        ' Opens frmAbout modelessly only when F2 is Nothing; otherwise this menu item does
        ' nothing.
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.Show()
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Shows the current mixer volume in TextBox2, then sets the volume to the fixed value
        ' 20000.
        Dim myVol As Integer = 20000
        TextBox2.Text = AudioMixerHelper.GetVolume()
        AudioMixerHelper.SetVolume(myVol)


    End Sub
    ''' <summary>
    ''' Shows exactly one of seven gauge pictures, moved onto Panel1's top-left corner, for slider
    ''' values 1 to 7; any other value, such as 0, hides all seven.
    ''' </summary>
    Private Sub myProgressbar()
        If TrackBar1.Value = 1 Then
            PictureBox1.Top = Panel1.Top
            PictureBox1.Left = Panel1.Left
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
            PictureBox4.Visible = False
            PictureBox5.Visible = False
            PictureBox6.Visible = False
            PictureBox7.Visible = False
        ElseIf (TrackBar1.Value = 2) Then
            PictureBox2.Top = Panel1.Top
            PictureBox2.Left = Panel1.Left
            PictureBox2.Visible = True
            PictureBox1.Visible = False
            PictureBox3.Visible = False
            PictureBox4.Visible = False
            PictureBox5.Visible = False
            PictureBox6.Visible = False
            PictureBox7.Visible = False
        ElseIf (TrackBar1.Value = 3) Then
            PictureBox3.Top = Panel1.Top
            PictureBox3.Left = Panel1.Left
            PictureBox3.Visible = True
            PictureBox2.Visible = False
            PictureBox1.Visible = False
            PictureBox4.Visible = False
            PictureBox5.Visible = False
            PictureBox6.Visible = False
            PictureBox7.Visible = False
        ElseIf (TrackBar1.Value = 4) Then
            PictureBox4.Top = Panel1.Top
            PictureBox4.Left = Panel1.Left
            PictureBox4.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
            PictureBox1.Visible = False
            PictureBox5.Visible = False
            PictureBox6.Visible = False
            PictureBox7.Visible = False
        ElseIf (TrackBar1.Value = 5) Then
            PictureBox5.Top = Panel1.Top
            PictureBox5.Left = Panel1.Left
            PictureBox5.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
            PictureBox4.Visible = False
            PictureBox1.Visible = False
            PictureBox6.Visible = False
            PictureBox7.Visible = False
        ElseIf (TrackBar1.Value = 6) Then
            PictureBox6.Top = Panel1.Top
            PictureBox6.Left = Panel1.Left
            PictureBox6.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
            PictureBox4.Visible = False
            PictureBox5.Visible = False
            PictureBox1.Visible = False
            PictureBox7.Visible = False
        ElseIf (TrackBar1.Value = 7) Then
            PictureBox7.Top = Panel1.Top
            PictureBox7.Left = Panel1.Left
            PictureBox7.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
            PictureBox4.Visible = False
            PictureBox5.Visible = False
            PictureBox6.Visible = False
            PictureBox1.Visible = False
        Else
            PictureBox1.Visible = False
            PictureBox2.Visible = False
            PictureBox3.Visible = False
            PictureBox4.Visible = False
            PictureBox5.Visible = False
            PictureBox6.Visible = False
            PictureBox7.Visible = False

        End If

    End Sub

    'If you want to use the slider in your code you should
    ' handle the scroll event, which is raised each time the slider 
    'moves, and not the ValueChanged event, which is raised when 
    'the slider moves as well as in response to random events.
    '//=============================
    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll

        ' While muted, the new slider level is only remembered in myCurrentVol and applied later
        ' on unmute; for example, step 3 stores 31500.
        If chkMute.Checked Then
            myCurrentVol = TrackBar1.Value * 10500
        Else
            ' When not muted, the level is applied immediately and also stored in myCurrentVol, so
            ' a later mute and unmute returns to it.
            myVolume = TrackBar1.Value * 10500
            AudioMixerHelper.SetVolume(myVolume)
            myCurrentVol = TrackBar1.Value * 10500
        End If

        'This line sets the progress of a progress bar. 
        myProgressbar()
        lblValue.Text = TrackBar1.Value

    End Sub
    Private Sub chkMute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMute.CheckedChanged
        ' On mute, the current mixer volume is captured first so that unmuting can put it back.
        If chkMute.Checked Then
            Sound.SetSound(True)
            myCurrentVol = AudioMixerHelper.GetVolume
        Else
            Sound.SetSound(False)
            ' On unmute, the level saved on mute, or set while muted through the slider, is
            ' written back to the mixer.
            AudioMixerHelper.SetVolume(myCurrentVol)
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ' With mute-on-exit, the current volume is saved, the mixer is set to 0, and the slider is
        ' set from the saved value by dividing by 10500 (42000 gives 4).
        If chkMuteonExit.Checked Then
            myCurrentVol = AudioMixerHelper.GetVolume
            AudioMixerHelper.SetVolume(0)
            TrackBar1.Value = myCurrentVol / 10500
        Else
            ' Without mute-on-exit, the volume from myCurrentVol is applied before leaving.
            AudioMixerHelper.SetVolume(myCurrentVol)
        End If
        ' Settings are saved here explicitly because the End statement below ends the process at
        ' once, without raising the form's closing events that would otherwise save them.
        RetainLastLocation()
        End

    End Sub

    Private Sub chkMuteonExit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMuteonExit.CheckedChanged
    End Sub
#End Region

#Region "Right-click Option"
    '===== By right clicking on the track, it will popup a menu for additional options.
    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        ' Right-click shows the options menu at the click point; the error trap ignores error 5
        ' and reports any other error.
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub
    Private Sub TrackBar1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBar1.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub
    Private Sub ctxMuteonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxMuteonExit.Click
        ' Toggles the menu check by hand and copies it to chkMuteonExit, which is the value
        ' cmdClose_Click actually reads.
        If ctxMuteonExit.Checked Then
            ctxMuteonExit.Checked = False

        Else
            ctxMuteonExit.Checked = True
        End If
        chkMuteonExit.Checked = ctxMuteonExit.Checked
    End Sub
    Private Sub ctxStayonTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxStayonTop.Click
        ' Toggles stay-on-top and applies it by changing only the Z-order.
        If ctxStayonTop.Checked Then
            ctxStayonTop.Checked = False
            SetWindowPos(Me.Handle.ToInt32, HWND_NOTOPMOST, 0, 0, 0, 0, (SWP_NOMOVE Or SWP_NOSIZE))
        Else
            ctxStayonTop.Checked = True
            SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, 0, 0, 0, 0, (SWP_NOMOVE Or SWP_NOSIZE))
        End If
        ' Stores the Boolean as an Integer: True becomes -1 and False becomes 0, the values
        ' Form1_Load tests mTop against.
        mTop = ctxStayonTop.Checked()
    End Sub
    Private Sub ctxAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxAbout.Click
        ' Errors from showing the about form are skipped so the message box below still appears.
        On Error Resume Next
        ' When F2 is Nothing, a new frmAbout is created into it and shown modally; otherwise the
        ' existing instance is shown modelessly.
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.ShowDialog()
        Else
            F2.Show()
        End If
        MsgBox("ZalbeNor Control gives you access to your sound's volume level any time." & ControlChars.CrLf & _
            "By: TelreRel (2006)", MsgBoxStyle.Information, "About ZalbeNor Control")
    End Sub
    Private Sub ctxExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxExit.Click
        ' Goes through Form1_Closing, so unless myHideForm1 is False or a session end is in
        ' progress, this only hides the window.
        Close()
    End Sub

#End Region

#Region "Misc Options"
    Private Sub PictureBoxX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxX.Click

    End Sub

    Private Sub PictureBoxX_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxX.MouseMove

    End Sub
    Private Sub CreateMyToolTip()
        ' Creating the ToolTip with the components container ties its disposal to the form's.
        Dim MyToolTip As New ToolTip(components)

        ' Delays are in milliseconds: appears after 1 s, stays for 5 s, and reappears 0.5 s after
        ' moving between controls.
        MyToolTip.AutoPopDelay = 5000
        MyToolTip.InitialDelay = 1000
        MyToolTip.ReshowDelay = 500
        MyToolTip.ShowAlways = True

        MyToolTip.SetToolTip(TrackBar1, "Adjust volume. Right click for options.")
        MyToolTip.SetToolTip(PictureBox1, "About ZalbeNor Control. Right click for options.")
        MyToolTip.SetToolTip(chkMute, "Mute volume")
    End Sub

    Private Sub PictureBoxX_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxX.MouseDown
        On Error GoTo PopupError
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub

    Private Sub mnuColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuColor.Click
        ' The back color is applied to the form and the slider separately, because the slider
        ' keeps its own BackColor.
        ColorDialog1.AllowFullOpen = False
        ColorDialog1.ShowHelp = True
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.BackColor = ColorDialog1.Color  '' Sets this.backcolor to color
            TrackBar1.BackColor = ColorDialog1.Color
            ' Stores the chosen back color in Module1.myUBColor; RetainLastLocation saves the
            ' form's BackColor through myBColor instead.
            Module1.myUBColor = BackColor
        End If

    End Sub

    Private Sub mnuFColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFColor.Click
        ColorDialog1.AllowFullOpen = False
        ColorDialog1.ShowHelp = True
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The chosen fore color goes to the slider and the mute box; chkMute's color is the
            ' one RetainLastLocation saves.
            TrackBar1.ForeColor = ColorDialog1.Color
            chkMute.ForeColor = ColorDialog1.Color
            Module1.myUFColor = chkMute.ForeColor
        End If

    End Sub

    Private Sub mnuDColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDColor.Click
        ' Restores system colors, the 88 x 174 size, the bottom-right placement used by
        ' Form1_Load, and full opacity.
        Me.BackColor = SystemColors.Control
        TrackBar1.BackColor = SystemColors.Control
        chkMute.ForeColor = SystemColors.ControlText
        Height = 170 + 4
        Width = 88
        Dim workingArea As Rectangle = System.Windows.Forms.SystemInformation.WorkingArea
        Dim intX As Integer = workingArea.Left + workingArea.Width - Width
        Dim intY As Integer = workingArea.Top + workingArea.Height - Height
        Location = New System.Drawing.Point(intX, intY)

        Me.Opacity = 1.0

    End Sub

    Private Sub mnu0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0.Click
        ' Lowest opacity step; at 0.1 the window is still faintly visible.
        Me.Opacity = 0.1
    End Sub

    Private Sub mnu25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu25.Click
        Me.Opacity = 0.25
    End Sub

    Private Sub mnu50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu50.Click
        Me.Opacity = 0.5
    End Sub

    Private Sub mnu75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu75.Click
        Me.Opacity = 0.75
    End Sub

    Private Sub mnu100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu100.Click
        Me.Opacity = 1.0
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub Panel1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.DoubleClick
        On Error Resume Next
        ' Double-clicking the gauge area opens frmAbout, modally the first time while F2 is
        ' Nothing, and afterwards the existing F2 modelessly.
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.ShowDialog()
        Else
            F2.Show()
        End If

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

    End Sub

    ''' <summary>
    ''' Each gauge picture handles a double-click the same way as Panel1, since whichever picture is
    ''' visible covers the panel.
    ''' </summary>
    Private Sub PictureBox2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.DoubleClick
        On Error Resume Next
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.ShowDialog()
        Else
            F2.Show()
        End If
    End Sub

    Private Sub PictureBox3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.DoubleClick
        On Error Resume Next
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.ShowDialog()
        Else
            F2.Show()
        End If

    End Sub

    Private Sub PictureBox4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox4.DoubleClick
        On Error Resume Next
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.ShowDialog()
        Else
            F2.Show()
        End If
    End Sub

    Private Sub PictureBox5_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.DoubleClick
        On Error Resume Next
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.ShowDialog()
        Else
            F2.Show()
        End If
    End Sub

    Private Sub PictureBox6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox6.DoubleClick
        On Error Resume Next
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.ShowDialog()
        Else
            F2.Show()
        End If
    End Sub

    Private Sub PictureBox7_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox7.DoubleClick
        On Error Resume Next
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.ShowDialog()
        Else
            F2.Show()
        End If
    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        On Error Resume Next
        If IsNothing(F2) Then
            F2 = New frmAbout()
            F2.ShowDialog()
        Else
            F2.Show()
        End If
    End Sub

    Private Sub Panel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        ' The options menu is opened from every control in the window, so a right-click anywhere
        ' gives the same choices.
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub

    ''' <summary>
    ''' The gauge pictures need their own right-click handlers, because a picture placed over Panel1
    ''' gets the mouse events instead of the panel.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub
    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub

    Private Sub PictureBox3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub

    Private Sub PictureBox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub

    Private Sub PictureBox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub

    Private Sub PictureBox6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub

    Private Sub PictureBox7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox7.MouseDown
        ' Ignore errors.
        On Error GoTo PopupError
        If e.Button = MouseButtons.Right Then
            ContextMenu1.Show(Me, New System.Drawing.Point(e.X, e.Y))
        End If
        Exit Sub

PopupError:
        ' Do not popup if control is disabled.
        Select Case Err.Number
            Case 5
            Case Else
                MsgBox("Mouse down  - Error: " & Err.Number & " " & Err.Description)
        End Select
    End Sub

    Private Sub niMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles niMain.Click
        ' A single click on the tray icon shows the hidden window again.
        Show()
    End Sub
    Private Sub niMain_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles niMain.MouseDoubleClick

    End Sub

#End Region

    Private Sub Form1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    Private Sub Form1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub
End Class
