Imports System.Collections.ObjectModel

Namespace vbAccelerator.Components.HotKey

    '*******************************************************************************************
    ' Purpose:  A system-wide key combination, registered for a form's window through HotKeys.Add
    '*******************************************************************************************
    Public Class HotKey
        ' Win32's modifier flags for RegisterHotKey.
        Public Enum HotKeyModifiers
            ''' <summary>
            ''' Bit flags combined with Or and passed as fsModifiers; MOD_CONTROL Or MOD_ALT gives
            ''' 3.
            ''' </summary>
            MOD_ALT = 1
            MOD_CONTROL = 2
            MOD_SHIFT = 4
            MOD_WIN = 8
        End Enum

        Public ReadOnly Name As String
        Public ReadOnly KeyCode As Keys
        Public ReadOnly Modifiers As HotKeyModifiers

        Public Sub New(ByVal name As String, ByVal keyCode As Keys, ByVal modifiers As HotKeyModifiers)
            Me.Name = name
            Me.KeyCode = keyCode
            Me.Modifiers = modifiers
        End Sub
    End Class

    Public Class HotKeyPressedEventArgs
        Inherits EventArgs

        Public ReadOnly HotKey As HotKey

        Public Sub New(ByVal hotKey As HotKey)
            Me.HotKey = hotKey
        End Sub
    End Class

    Public Delegate Sub HotKeyPressedEventHandler(ByVal sender As Object, ByVal e As HotKeyPressedEventArgs)

    '*******************************************************************************************
    ' Purpose:  A form that raises HotKeyPressed when one of its registered keys is pressed,
    '           whichever window has the focus
    '*******************************************************************************************
    Public Class HotKeyForm
        Inherits Form

        Private Const WM_HOTKEY As Integer = &H312

        Private Declare Function RegisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
        Private Declare Function UnregisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer) As Integer

        Public Event HotKeyPressed As HotKeyPressedEventHandler

        Public ReadOnly HotKeys As New HotKeyCollection(Me)

        ''' <summary>
        ''' Each key's id is its index, which WM_HOTKEY brings back in WParam.
        ''' </summary>
        Public Class HotKeyCollection
            Inherits Collection(Of HotKey)

            Private ReadOnly owner As HotKeyForm

            Friend Sub New(ByVal owner As HotKeyForm)
                Me.owner = owner
            End Sub

            ''' <summary>
            ''' Collection(Of T) sends both Add and Insert through here, so a key is registered as
            ''' it joins the list, with its index as the id.
            ''' </summary>
            Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As HotKey)
                MyBase.InsertItem(index, item)
                ' Reading owner.Handle creates the window if it does not exist yet, so keys added
                ' before the form is shown still have a window to bind to.
                RegisterHotKey(owner.Handle, index, item.Modifiers, item.KeyCode)
            End Sub
        End Class

        Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
            ' Ids run from 0 to Count - 1, the indexes keys get when added in order.
            For id As Integer = 0 To HotKeys.Count - 1
                UnregisterHotKey(Handle, id)
            Next
            ' Unregistering comes before the base call, while Handle still names the window the
            ' keys were bound to.
            MyBase.OnHandleDestroyed(e)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = WM_HOTKEY Then
                ' WParam carries the id, the key's index in HotKeys, e.g. 0 for the first key
                ' added.
                RaiseEvent HotKeyPressed(Me, New HotKeyPressedEventArgs(HotKeys(m.WParam.ToInt32)))
            End If
            ' The base call runs for every message, WM_HOTKEY included, so normal handling is
            ' kept.
            MyBase.WndProc(m)
        End Sub

        Public Sub RestoreAndActivate()
            Show()
            ' Show leaves a minimized window minimized, so it is restored before Activate brings
            ' it forward.
            If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
            Activate()
        End Sub
    End Class

End Namespace
