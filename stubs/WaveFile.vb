' Helpers shared by the stand-ins that play and record sound: reading a WAV file's length from its
' header and writing a silent PCM WAV file, and the names of the one stand-in sound device each.
Friend Module WaveFile

    ''' <summary>
    ''' The length the WAV header gives (data size over bytes per second); 0 for a file that can't
    ''' be read as a WAV file.
    ''' </summary>
    Public Function LengthInMilliseconds(ByVal file As String) As Double
        Try
            Using reader As New BinaryReader(IO.File.OpenRead(file))
                If New String(reader.ReadChars(4)) <> "RIFF" Then Return 0
                reader.ReadInt32()
                If New String(reader.ReadChars(4)) <> "WAVE" Then Return 0
                Dim bytesPerSecond As Integer = 0
                Do While reader.BaseStream.Position + 8 <= reader.BaseStream.Length
                    Dim chunk As New String(reader.ReadChars(4))
                    Dim size As Integer = reader.ReadInt32()
                    If chunk = "fmt " Then
                        reader.ReadBytes(8)
                        bytesPerSecond = reader.ReadInt32()
                        reader.ReadBytes(size - 12)
                    ElseIf chunk = "data" Then
                        If bytesPerSecond = 0 Then Return 0
                        Return size * 1000.0 / bytesPerSecond
                    Else
                        reader.ReadBytes(size)
                    End If
                Loop
            End Using
        Catch ex As Exception When TypeOf ex Is IOException Or TypeOf ex Is UnauthorizedAccessException Or TypeOf ex Is ArgumentException
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Writes a PCM WAV file (8 kHz, 16 bit, mono) of silence, as long as given.
    ''' </summary>
    Public Sub WriteSilence(ByVal file As String, ByVal milliseconds As Double)
        Dim dataSize As Integer = CInt(Math.Max(0, milliseconds) * 16) And Not 1
        Using writer As New BinaryWriter(IO.File.Create(file))
            writer.Write("RIFF".ToCharArray())
            writer.Write(36 + dataSize)
            writer.Write("WAVEfmt ".ToCharArray())
            writer.Write(16)
            writer.Write(CShort(1))
            writer.Write(CShort(1))
            writer.Write(8000)
            writer.Write(16000)
            writer.Write(CShort(2))
            writer.Write(CShort(16))
            writer.Write("data".ToCharArray())
            writer.Write(dataSize)
            writer.Write(New Byte(dataSize - 1) {})
        End Using
    End Sub

End Module

Friend Module StandInDevices
    Public Const Microphone As String = "Stand-in Microphone"
    Public Const Speaker As String = "Stand-in Speaker"
End Module
