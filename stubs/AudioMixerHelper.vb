' Stand-in for AudioMixerHelper, the sound card mixer the program drives. There is no sound card
' here: each level is kept per device name and kind, and read back as it was set.
Public Class AudioMixerHelper

    Private Shared ReadOnly Levels As New Dictionary(Of String, Integer)

    Private Shared Sub SetLevel(ByVal kind As String, ByVal device As String, ByVal level As Integer)
        SyncLock Levels
            Levels(kind & ":" & device) = level
        End SyncLock
    End Sub

    Private Shared Function GetLevel(ByVal kind As String, ByVal device As String) As Integer
        SyncLock Levels
            Dim level As Integer = 0
            Levels.TryGetValue(kind & ":" & device, level)
            Return level
        End SyncLock
    End Function

    Public Shared Sub SetMicVolume(ByVal level As Integer, ByVal device As String, ByVal owner As Object)
        SetLevel("mic", device, level)
    End Sub

    Public Shared Sub SetWaveVolume(ByVal level As Integer, ByVal device As String, ByVal owner As Object)
        SetLevel("wave", device, level)
    End Sub

    Public Shared Sub SetSpeakerVolume(ByVal level As Integer, ByVal device As String)
        SetLevel("speaker", device, level)
    End Sub

    Public Shared Function GetWaveVolume(ByVal device As String) As Integer
        Return GetLevel("wave", device)
    End Function

    Public Shared Function GetSpeakerVolume(ByVal device As String) As Integer
        Return GetLevel("speaker", device)
    End Function

End Class
