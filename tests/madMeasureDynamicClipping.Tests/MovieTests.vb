<Collection("ui")>
Public Class MovieTests

    ''' <summary>The folder of the measuring tool's stand-in, as its folder dialog gives it.</summary>
    Friend Shared ReadOnly ToolFolder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)

    Private Shared Sub StartOnMovie(movieBytes As Integer, measureFolder As String, check As Action(Of madMeasureDynamicClipping.FrmMain, String))
        WithTool(Sub(form)
                     ' With no folder given, the measurement folder box keeps its default; a given
                     ' folder is entered with backslashes, which is the form its later assertion
                     ' compares against.
                     If measureFolder IsNot Nothing Then form.TbMadMeasure.Text = Replace(measureFolder, "/", "\")
                     Dim folder = NewFolder()
                     Dim movie = Path.Combine(folder, "Film.mkv")
                     ' WriteMovie writes 60 frames of 1000 bytes, and the copy is cut to
                     ' movieBytes: 60000 keeps all 60 frames, while 999 stays short of one.
                     File.WriteAllBytes(movie, File.ReadAllBytes(WriteMovie(folder, "Film.mkv", 60)).Take(movieBytes).ToArray())
                     AnalysisTests.ChooseFile(form, movie)
                     form.bStart.PerformClick()
                     check(form, folder)
                 End Sub)
    End Sub

    <Fact>
    Public Sub StartMeasuresAMovieAndAnalysesItsMeasurement()
        StartOnMovie(60000, Nothing,
                     Sub(form, folder)
                         ' 60000 bytes give 60 frames, and the frames from 30 on are brighter,
                         ' which makes the second scene.
                         Assert.Equal("60", form.tbHeaderFrames.Text)
                         Assert.Equal("2", form.tbHeaderScenes.Text)
                         Assert.True(File.Exists(Path.Combine(folder, "Original", "Film.mkv.measurements")))
                         Dim details = File.ReadAllText(Path.Combine(folder, "Film.mkv_Details.txt"))
                         Assert.Contains("madMeasureHDR output (", details)
                         Assert.Contains(vbCrLf & "Metadata" & vbCrLf & "Frames: 60" & vbCrLf & "Scenes: 2" & vbCrLf & "Complete: Yes" & vbCrLf, details)
                         Assert.Contains(vbCrLf & "Measurements" & vbCrLf & "MaxCLL: " & form.tbHeaderMaxCLL.Text & vbCrLf, details)
                         Assert.Equal(1, form.countMeasure)
                     End Sub)
    End Sub

    <Fact>
    Public Sub AMeasurementFolderReceivesTheMeasurementAndItsDetails()
        Dim measureFolder = NewFolder()
        StartOnMovie(60000, measureFolder,
                     Sub(form, folder)
                         ' With a measurement folder set, the measurement goes there, and none is
                         ' left beside the movie.
                         Assert.False(File.Exists(Path.Combine(folder, "Film.mkv.measurements")))
                         Assert.True(File.Exists(Path.Combine(measureFolder, "Film.mkv.measurements")))
                         Assert.True(File.Exists(Path.Combine(measureFolder, "Original", "Film.mkv.measurements")))
                         Assert.Contains("Frames: 60", File.ReadAllText(Path.Combine(measureFolder, "Film.mkv_Details.txt")))
                         Confirm(AddressOf form.ButtonMadVR.PerformClick)
                         Assert.Equal(ToolFolder, form.TbMadVRPath.Text)
                         form.ButtonMadMeasure.PerformClick()
                         Confirm(AddressOf madMeasureDynamicClipping.My.MyProject.Forms.FrmMeasurePath.Button1.PerformClick)
                         Assert.Equal(Replace(measureFolder, "/", "\"), form.TbMadMeasure.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub AMovieShorterThanAFrameIsCountedAsSdr()
        StartOnMovie(999, Nothing,
                     Sub(form, folder)
                         ' A movie shorter than one frame leaves no measurement or details file
                         ' beside it.
                         Assert.Equal({"Film.mkv"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)))
                         Assert.Equal(1, form.countSDR)
                         Assert.Equal(0, form.countMeasure)
                     End Sub)
    End Sub
End Class
