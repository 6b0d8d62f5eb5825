Imports System.Runtime.InteropServices

'*******************************************************************************************
' Purpose:  Read and set the speakers' volume through winmm's mixer API (mixer device 0)
'*******************************************************************************************
Public Class AudioMixerHelper

    ''' <summary>
    ''' Component type of the speakers destination line; with MIXER_GETLINEINFOF_COMPONENTTYPE,
    ''' mixerGetLineInfo finds the line by this value rather than by index.
    ''' </summary>
    Friend Const MIXERLINE_COMPONENTTYPE_DST_SPEAKERS As Integer = 4
    ''' <summary>
    ''' Matched by mixerGetLineControls against dwControlType; the volume is read and written as
    ''' MIXERCONTROLDETAILS_UNSIGNED and the mute switch as MIXERCONTROLDETAILS_BOOLEAN.
    ''' </summary>
    Friend Const MIXERCONTROL_CONTROLTYPE_VOLUME As Integer = &H50030001
    Friend Const MIXERCONTROL_CONTROLTYPE_MUTE As Integer = &H20010002
    Private Const MIXER_GETLINEINFOF_COMPONENTTYPE As Integer = 3
    ''' <summary>
    ''' Makes mixerGetLineControls return the first control of dwControlType on dwLineID, into a
    ''' buffer sized for exactly one MIXERCONTROL.
    ''' </summary>
    Private Const MIXER_GETLINECONTROLSF_ONEBYTYPE As Integer = 2

    ''' <summary>
    ''' Ansi layout pairs with the mixerGetLineInfoA alias; ByValTStr sizes count characters, which
    ''' are single bytes under Ansi, so the inline strings take 16, 64 and 32 bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Friend Structure MIXERLINE
        Public cbStruct As Integer
        Public dwDestination As Integer
        Public dwSource As Integer
        Public dwLineID As Integer
        Public fdwLine As Integer
        Public dwUser As IntPtr
        Public dwComponentType As Integer
        Public cChannels As Integer
        Public cConnections As Integer
        Public cControls As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=16)> Public szShortName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> Public szName As String
        Public dwType As Integer
        Public dwDeviceID As Integer
        Public wMid As Short
        Public wPid As Short
        Public vDriverVersion As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public szPname As String
    End Structure

    ''' <summary>
    ''' Copied out of unmanaged memory by PtrToStructure, so its marshalled size must equal
    ''' cbmxctrl; only dwControlID is used afterwards.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Friend Structure MIXERCONTROL
        Public cbStruct As Integer
        Public dwControlID As Integer
        Public dwControlType As Integer
        Public fdwControl As Integer
        Public cMultipleItems As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=16)> Public szShortName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> Public szName As String
        Public lMinimum As Integer
        Public lMaximum As Integer
        ' The rest of Bounds (4) and Metrics (6).
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=10)> Public dwReserved() As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Friend Structure MIXERLINECONTROLS
        Public cbStruct As Integer
        Public dwLineID As Integer
        Public dwControlType As Integer
        Public cControls As Integer
        ''' <summary>
        ''' Size of one MIXERCONTROL; with cControls = 1 the pamxctrl buffer needs exactly this many
        ''' bytes.
        ''' </summary>
        Public cbmxctrl As Integer
        Public pamxctrl As IntPtr
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Friend Structure MIXERCONTROLDETAILS
        Public cbStruct As Integer
        Public dwControlID As Integer
        Public cChannels As Integer
        Public hwndOwner As IntPtr
        Public cbDetails As Integer
        Public paDetails As IntPtr
    End Structure

    ''' <summary>
    ''' VB structures default to sequential layout, so each of these maps to one 4-byte value, which
    ''' is what cbDetails becomes.
    ''' </summary>
    Friend Structure MIXERCONTROLDETAILS_UNSIGNED
        Public dwValue As Integer
    End Structure

    Friend Structure MIXERCONTROLDETAILS_BOOLEAN
        Public fValue As Integer
    End Structure

    Private Declare Function mixerOpen Lib "winmm.dll" (ByRef phmx As IntPtr, ByVal uMxId As Integer, ByVal dwCallback As IntPtr, ByVal dwInstance As IntPtr, ByVal fdwOpen As Integer) As Integer
    Private Declare Function mixerClose Lib "winmm.dll" (ByVal hmx As IntPtr) As Integer
    Private Declare Function mixerGetLineInfo Lib "winmm.dll" Alias "mixerGetLineInfoA" (ByVal hmxobj As IntPtr, ByRef pmxl As MIXERLINE, ByVal fdwInfo As Integer) As Integer
    Private Declare Function mixerGetLineControls Lib "winmm.dll" Alias "mixerGetLineControlsA" (ByVal hmxobj As IntPtr, ByRef pmxlc As MIXERLINECONTROLS, ByVal fdwControls As Integer) As Integer
    Private Declare Function mixerGetControlDetails Lib "winmm.dll" Alias "mixerGetControlDetailsA" (ByVal hmxobj As IntPtr, ByRef pmxcd As MIXERCONTROLDETAILS, ByVal fdwDetails As Integer) As Integer
    Private Declare Function mixerSetControlDetails Lib "winmm.dll" (ByVal hmxobj As IntPtr, ByRef pmxcd As MIXERCONTROLDETAILS, ByVal fdwDetails As Integer) As Integer

    ''' <summary>
    ''' Gets (write False) or sets (write True) one channel of the speakers line's control of the
    ''' given type; details is a MIXERCONTROLDETAILS_ structure, returned as the mixer left it.
    ''' </summary>
    Friend Shared Function ControlDetails(ByVal controlType As Integer, ByVal details As Object, ByVal write As Boolean) As Object
        Dim hmixer As IntPtr
        ' Mixer device 0 is opened on every call and closed before returning, so no handle lives
        ' past one get or set.
        mixerOpen(hmixer, 0, IntPtr.Zero, IntPtr.Zero, 0)

        Dim line As New MIXERLINE
        line.cbStruct = Marshal.SizeOf(line)
        line.dwComponentType = MIXERLINE_COMPONENTTYPE_DST_SPEAKERS
        ' Looks up the line by the component type set above, filling in the dwLineID the control
        ' lookup needs.
        mixerGetLineInfo(hmixer, line, MIXER_GETLINEINFOF_COMPONENTTYPE)

        Dim control As New MIXERCONTROL
        Dim controls As New MIXERLINECONTROLS
        controls.cbStruct = Marshal.SizeOf(controls)
        controls.dwLineID = line.dwLineID
        controls.dwControlType = controlType
        controls.cControls = 1
        controls.cbmxctrl = Marshal.SizeOf(control)
        ' The control comes back through a pointer, so it needs unmanaged memory; it is copied out
        ' and freed straight after the call.
        controls.pamxctrl = Marshal.AllocHGlobal(controls.cbmxctrl)
        mixerGetLineControls(hmixer, controls, MIXER_GETLINECONTROLSF_ONEBYTYPE)
        control = Marshal.PtrToStructure(controls.pamxctrl, GetType(MIXERCONTROL))
        Marshal.FreeHGlobal(controls.pamxctrl)

        Dim value As New MIXERCONTROLDETAILS
        value.cbStruct = Marshal.SizeOf(value)
        value.dwControlID = control.dwControlID
        ' With one channel the mixer treats the control as uniform: a read gives one value and a
        ' write sets every channel to it.
        value.cChannels = 1
        ' details arrives boxed as Object; SizeOf of the boxed value gives 4 for either details
        ' structure.
        value.cbDetails = Marshal.SizeOf(details)
        value.paDetails = Marshal.AllocHGlobal(value.cbDetails)
        ' Copied in on reads too, so the buffer holds defined bytes; fDeleteOld is False because
        ' fresh memory has no old structure to release.
        Marshal.StructureToPtr(details, value.paDetails, False)
        If write Then
            mixerSetControlDetails(hmixer, value, 0)
        Else
            mixerGetControlDetails(hmixer, value, 0)
            ' GetType gives the boxed runtime type, so the same code reads back an UNSIGNED volume
            ' or a BOOLEAN mute.
            details = Marshal.PtrToStructure(value.paDetails, details.GetType())
        End If
        Marshal.FreeHGlobal(value.paDetails)

        mixerClose(hmixer)
        Return details
    End Function

    Public Shared Function GetVolume() As Integer
        ' The zeroed structure only fixes the type and size of the read; the mixer's value
        ' replaces its dwValue.
        Dim level As MIXERCONTROLDETAILS_UNSIGNED = ControlDetails(MIXERCONTROL_CONTROLTYPE_VOLUME, New MIXERCONTROLDETAILS_UNSIGNED, False)
        Return level.dwValue
    End Function

    ''' <summary>
    ''' level reaches the control unscaled, in the units GetVolume returns, so a value read earlier
    ''' can be written back as is.
    ''' </summary>
    Public Shared Sub SetVolume(ByVal level As Integer)
        Dim details As MIXERCONTROLDETAILS_UNSIGNED
        details.dwValue = level
        ControlDetails(MIXERCONTROL_CONTROLTYPE_VOLUME, details, True)
    End Sub

End Class
