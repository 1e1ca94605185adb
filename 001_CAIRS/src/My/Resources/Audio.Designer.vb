Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The sounds the main window plays (a new notification, an order arrived). The first commit
    ''' lacks the sound files: each is a silent placeholder, a short WAV made in memory.
    ''' </summary>
    Friend Class Audio

        Friend Shared ReadOnly Property Tinkle() As System.IO.Stream
            Get
                Return SilentWave(200)
            End Get
        End Property

        Friend Shared ReadOnly Property Arrived() As System.IO.Stream
            Get
                Return SilentWave(400)
            End Get
        End Property

        ''' <summary>A PCM WAV (8 kHz, 8 bit, mono) of silence lasting this many milliseconds.</summary>
        Private Shared Function SilentWave(ByVal milliseconds As Integer) As System.IO.Stream
            Const sampleRate As Integer = 8000
            Dim dataLength As Integer = sampleRate * milliseconds \ 1000
            Dim stream As New System.IO.MemoryStream(44 + dataLength)
            Using writer As New System.IO.BinaryWriter(stream, System.Text.Encoding.ASCII, True)
                writer.Write("RIFF".ToCharArray())
                writer.Write(36 + dataLength)
                writer.Write("WAVE".ToCharArray())
                writer.Write("fmt ".ToCharArray())
                writer.Write(16)
                writer.Write(CShort(1))
                writer.Write(CShort(1))
                writer.Write(sampleRate)
                writer.Write(sampleRate)
                writer.Write(CShort(1))
                writer.Write(CShort(8))
                writer.Write("data".ToCharArray())
                writer.Write(dataLength)
                ' 8-bit PCM is unsigned: 128 is silence.
                For i As Integer = 1 To dataLength
                    writer.Write(CByte(128))
                Next
            End Using
            stream.Position = 0
            Return stream
        End Function

    End Class

End Namespace
