''' <summary>
''' Writes measurement files in the version-6 layout that ImportData reads: a header of 10
''' little-endian 32-bit words, scene starts, ends and peaks, then 290 16-bit columns a frame.
''' </summary>
Friend Module MeasurementFiles

    ''' <summary>
    ''' One frame: the share in percent of its pixels at each light level in nits. The frame's
    ''' peak is its brightest level.
    ''' </summary>
    Friend Function Frame(ParamArray levels As Double()) As Double()
        Return levels
    End Function

    ''' <summary>
    ''' A film whose scenes start at sceneStarts; each frame is given as pairs of nits and percent.
    ''' </summary>
    Friend Function Write(folder As String, name As String, frames As Double()(), sceneStarts As Integer()) As String
        Dim edges As Double() = Main.Histogramindex()
        Dim data As New List(Of Byte)
        Dim peaks = frames.Select(Function(f) Enumerable.Range(0, f.Length \ 2).Max(Function(i) f(2 * i))).ToArray()
        Dim falls = frames.Select(Function(f) Enumerable.Range(0, f.Length \ 2).Sum(Function(i) f(2 * i) * f(2 * i + 1) / 100)).ToArray()
        Dim ends = sceneStarts.Skip(1).Concat({frames.Length}).ToArray()
        Dim header As Integer() = {0, 6, 10, sceneStarts.Length, frames.Length, 1, CInt(peaks.Max()), CInt(falls.Max()), CInt(falls.Average()), 0}
        For Each word In header.Concat(sceneStarts).Concat(ends)
            data.AddRange(BitConverter.GetBytes(word))
        Next
        For s As Integer = 0 To sceneStarts.Length - 1
            data.AddRange(BitConverter.GetBytes(CInt(Enumerable.Range(sceneStarts(s), ends(s) - sceneStarts(s)).Max(Function(i) peaks(i)))))
        Next
        For f As Integer = 0 To frames.Length - 1
            Dim peak = CUShort(Math.Round(Main.Linear2pq(peaks(f) / 10000) * 64000))
            Dim columns(289) As UShort
            columns(0) = peak : columns(1) = peak : columns(2) = peak
            For i As Integer = 0 To frames(f).Length \ 2 - 1
                Dim nits = frames(f)(2 * i)
                Dim bin = Array.FindIndex(edges, Function(edge) edge >= nits)
                columns(3 + bin) += CUShort(frames(f)(2 * i + 1) * 640)
            Next
            columns(259) = 64000
            For Each column In columns
                data.AddRange(BitConverter.GetBytes(column))
            Next
        Next
        Dim path = System.IO.Path.Combine(folder, name)
        File.WriteAllBytes(path, data.ToArray())
        Return path
    End Function

    ''' <summary>
    ''' A film of three scenes, each brighter than the one before, whose highlights above a knee at
    ''' 500 nits thin out up to the peak, so that the clipping acts.
    ''' </summary>
    Friend Function WriteFilm(folder As String, name As String) As String
        Dim frames As New List(Of Double())
        For f As Integer = 0 To 89
            Dim base = {5, 20, 60}(f \ 30)
            frames.Add(Frame(base, 80, 60, 17.79, 200, 0.5, 300, 0.5, 400, 0.5, 500, 0.5, 800, 0.1, 1200, 0.1, 2000 + 20 * f, 0.01))
        Next
        Return Write(folder, name, frames.ToArray(), {0, 30, 60})
    End Function

    ''' <summary>
    ''' A movie for the measuring tool's stand-in: frames of 1000 8-bit PQ codes, dark with a few
    ''' bright pixels, brighter from frame 30 on.
    ''' </summary>
    Friend Function WriteMovie(folder As String, name As String, frames As Integer) As String
        Dim bytes(frames * 1000 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            bytes(i) = CByte(If(i Mod 100 = 0, 200, If(i \ 1000 < 30, 60, 90)))
        Next
        Dim path = System.IO.Path.Combine(folder, name)
        File.WriteAllBytes(path, bytes)
        Return path
    End Function

    Friend Function NewFolder() As String
        Dim folder = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "mmdc-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module
