'*******************************************************************************************
' Purpose:  Mute and unmute the speakers through the mixer's mute control; the level stays
'*******************************************************************************************
Public Class Sound

    Public Shared Sub SetSound(ByVal mute As Boolean)
        Dim details As AudioMixerHelper.MIXERCONTROLDETAILS_BOOLEAN
        details.fValue = If(mute, 1, 0)
        AudioMixerHelper.ControlDetails(AudioMixerHelper.MIXERCONTROL_CONTROLTYPE_MUTE, details, True)
    End Sub

End Class
