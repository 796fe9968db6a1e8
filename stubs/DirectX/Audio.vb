' Stand-in for Managed DirectX's Microsoft.DirectX.AudioVideoPlayback.Audio, which is Windows only.
' It plays nothing: it reads the clip's length from the WAV or MP3 file's own header, and raises
' Ending on the UI thread once that length has passed since Play, as the program waits for it.
Imports System.IO

Namespace Microsoft.DirectX.AudioVideoPlayback

    Public Class Audio
        Implements IDisposable

        Public Event Ending As EventHandler

        Private ReadOnly duration As Double
        Private position As Double
        Private startedAt As DateTime
        Private WithEvents clock As New System.Windows.Forms.Timer

        ''' <summary>
        ''' Only RIFF wave files and MPEG audio frame streams are read here, and anything else
        ''' throws InvalidDataException, whereas the real class hands the file to DirectShow's
        ''' decoders.
        ''' </summary>
        Public Sub New(ByVal fileName As String)
            If Not File.Exists(fileName) Then Throw New FileNotFoundException("Audio file not found", fileName)
            Dim data As Byte() = File.ReadAllBytes(fileName)
            If data.Length >= 12 AndAlso System.Text.Encoding.ASCII.GetString(data, 0, 4) = "RIFF" Then
                duration = WaveSeconds(data)
            Else
                duration = Mp3Seconds(data)
            End If
        End Sub

        Public Shared Function FromFile(ByVal fileName As String) As Audio
            Return New Audio(fileName)
        End Function

        Public Property CurrentPosition As Double
            Get
                If clock.Enabled Then Return position + (DateTime.Now - startedAt).TotalSeconds
                Return position
            End Get
            Set(ByVal value As Double)
                Dim playing As Boolean = clock.Enabled
                clock.Enabled = False
                position = value
                If playing Then Play()
            End Set
        End Property

        Public Sub Play()
            If clock.Enabled Then Exit Sub
            If position >= duration Then position = 0
            startedAt = DateTime.Now
            clock.Interval = Math.Max(1, CInt((duration - position) * 1000))
            clock.Enabled = True
        End Sub

        Public Sub Pause()
            position = CurrentPosition
            clock.Enabled = False
        End Sub

        Public Sub [Stop]()
            clock.Enabled = False
            position = 0
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            clock.Enabled = False
            clock.Dispose()
        End Sub

        Private Sub clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles clock.Tick
            clock.Enabled = False
            position = duration
            RaiseEvent Ending(Me, EventArgs.Empty)
        End Sub

        ' RIFF chunks: "fmt " holds the bytes per second at offset 8, "data" holds the samples.
        Private Shared Function WaveSeconds(ByVal data As Byte()) As Double
            Dim offset As Integer = 12
            Dim byteRate As Integer = 0
            Do While offset + 8 <= data.Length
                Dim id As String = System.Text.Encoding.ASCII.GetString(data, offset, 4)
                Dim size As Integer = BitConverter.ToInt32(data, offset + 4)
                If id = "fmt " Then byteRate = BitConverter.ToInt32(data, offset + 16)
                If id = "data" AndAlso byteRate > 0 Then Return Math.Min(size, data.Length - offset - 8) / byteRate
                offset += 8 + size + (size And 1)
            Loop
            Throw New InvalidDataException("Not a playable wave file")
        End Function

        ' MPEG audio frames, after any ID3v2 tag: each header gives the frame's length and samples.
        Private Shared Function Mp3Seconds(ByVal data As Byte()) As Double
            Dim bitrates1 As Integer() = {0, 32, 40, 48, 56, 64, 80, 96, 112, 128, 160, 192, 224, 256, 320}
            Dim bitrates2 As Integer() = {0, 8, 16, 24, 32, 40, 48, 56, 64, 80, 96, 112, 128, 144, 160}
            Dim rates As Integer() = {44100, 48000, 32000}
            Dim offset As Integer = 0
            Dim seconds As Double = 0
            Dim frames As Integer = 0
            If data.Length >= 10 AndAlso System.Text.Encoding.ASCII.GetString(data, 0, 3) = "ID3" Then
                offset = 10 + ((data(6) And &H7F) << 21 Or (data(7) And &H7F) << 14 Or (data(8) And &H7F) << 7 Or (data(9) And &H7F))
            End If
            Do While offset + 4 <= data.Length
                If data(offset) <> &HFF OrElse (data(offset + 1) And &HE6) <> &HE2 Then Exit Do
                Dim mpeg1 As Boolean = (data(offset + 1) And &H8) <> 0
                Dim bitIndex As Integer = data(offset + 2) >> 4
                Dim rateIndex As Integer = (data(offset + 2) >> 2) And 3
                If bitIndex = 0 OrElse bitIndex = 15 OrElse rateIndex = 3 Then Exit Do
                Dim rate As Integer = rates(rateIndex) \ If(mpeg1, 1, 2)
                Dim samples As Integer = If(mpeg1, 1152, 576)
                Dim bitrate As Integer = If(mpeg1, bitrates1(bitIndex), bitrates2(bitIndex)) * 1000
                offset += CInt(Math.Floor(samples / 8 * bitrate / rate)) + ((data(offset + 2) >> 1) And 1)
                seconds += samples / rate
                frames += 1
            Loop
            If frames = 0 Then Throw New InvalidDataException("Not a playable MP3 file")
            Return seconds
        End Function

    End Class

End Namespace
