' Stand-in for the HDR measuring tool madMeasureHDR.exe, an outside program that renders and
' measures HDR video and can't be had here. It takes the movie's bytes as frames of FrameSize
' 8-bit samples, each sample a PQ code (sample / 255), measures them and writes
' "<movie>.measurements" (".measurements.incomplete" when the last frame is cut off) in the
' version-6 layout that the program reads, then prints its output lines.
Module Program
    Const FrameSize As Integer = 1000           'samples a frame
    Const SceneChange As Double = 0.2           'a new scene where the frame's mean light changes by more than this share
    Const PqSplit As Double = 0.508078421517399 'the first 64 luma bins split PQ 0 to PqSplit, the other 192 the rest up to 1

    Function Main(args As String()) As Integer
        Dim movie As String = args(0)
        Dim bytes As Byte() = File.ReadAllBytes(movie)
        Dim frameCount As Integer = bytes.Length \ FrameSize
        Console.WriteLine("madMeasureHDR stand-in")
        Console.WriteLine("Measuring " & movie)
        If frameCount = 0 Then
            Console.WriteLine("Frames: 0, Complete: No")
            Console.WriteLine("")
            Console.WriteLine("No measurement written: the file is shorter than one frame.")
            Return 1
        End If

        Dim complete As Boolean = bytes.Length Mod FrameSize = 0
        Dim peaks(frameCount - 1) As Integer, falls(frameCount - 1) As Double
        Dim frames As New List(Of UShort())
        For f As Integer = 0 To frameCount - 1
            Dim columns(289) As UShort
            Dim peakCode As Byte = 0
            For i As Integer = f * FrameSize To (f + 1) * FrameSize - 1
                Dim pq As Double = bytes(i) / 255
                peakCode = Math.Max(peakCode, bytes(i))
                falls(f) += Nits(pq) / FrameSize
                columns(3 + LumaBin(pq)) += CUShort(64000 / FrameSize)
            Next
            peaks(f) = CInt(Nits(peakCode / 255))
            For c As Integer = 0 To 2
                columns(c) = CUShort(Math.Round(peakCode / 255 * 64000))
            Next
            frames.Add(columns)    'the 31 hue bins stay 0: gray samples have no hue
        Next

        Dim sceneStarts As New List(Of Integer) From {0}
        For f As Integer = 1 To frameCount - 1
            If Math.Abs(falls(f) - falls(f - 1)) > SceneChange * Math.Max(falls(f - 1), 1) Then sceneStarts.Add(f)
        Next
        Dim sceneEnds As List(Of Integer) = sceneStarts.Skip(1).Concat({frameCount}).ToList()

        Dim maxCll As Integer = peaks.Max(), maxFall As Integer = CInt(falls.Max()), avgFall As Integer = CInt(falls.Average())
        Dim words As New List(Of Integer) From {0, 6, 10, sceneStarts.Count, frameCount, If(complete, 1, 0), maxCll, maxFall, avgFall, 0}
        words.AddRange(sceneStarts)
        words.AddRange(sceneEnds)
        For s As Integer = 0 To sceneStarts.Count - 1
            words.Add(Enumerable.Range(sceneStarts(s), sceneEnds(s) - sceneStarts(s)).Max(Function(f) peaks(f)))
        Next
        Dim data As New List(Of Byte)
        For Each word In words
            data.AddRange(BitConverter.GetBytes(word))
        Next
        For Each columns In frames
            For Each column In columns
                data.AddRange(BitConverter.GetBytes(column))
            Next
        Next
        File.WriteAllBytes(movie & If(complete, ".measurements", ".measurements.incomplete"), data.ToArray())

        Console.WriteLine("Frames: " & frameCount & ", Scenes: " & sceneStarts.Count & ", Complete: " & If(complete, "Yes", "No"))
        Console.WriteLine("")
        Console.WriteLine("MaxCLL: " & maxCll & ", MaxFALL: " & maxFall & ", AvgFALL: " & avgFall)
        Return 0
    End Function

    ''' <summary>SMPTE ST 2084: a PQ code from 0 to 1 in nits.</summary>
    Function Nits(pq As Double) As Double
        Dim p As Double = pq ^ (1 / 78.84375)
        Return (Math.Max(p - 0.8359375, 0) / (18.8515625 - 18.6875 * p)) ^ (1 / 0.1593017578125) * 10000
    End Function

    ''' <summary>The luma bin whose upper edge is the first at or above the PQ code.</summary>
    Function LumaBin(pq As Double) As Integer
        If pq <= PqSplit Then Return Math.Max(0, CInt(Math.Ceiling(pq / PqSplit * 64)) - 1)
        Return 64 + CInt(Math.Ceiling((pq - PqSplit) / (1 - PqSplit) * 192)) - 1
    End Function
End Module
