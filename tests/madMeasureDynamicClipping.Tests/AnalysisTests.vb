Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' The "ui" collection keeps xUnit from running these window tests at the same time as the other
''' classes in that collection.
''' </summary>
<Collection("ui")>
Public Class AnalysisTests

    ''' <summary>Choose file: the dialog hands its file name to the program's FileOk handler; True when the handler keeps the dialog open.</summary>
    Friend Shared Function ChooseFile(form As madMeasureDynamicClipping.FrmMain, path As String) As Boolean
        form.OpenFileDialog1.FileName = path
        Dim args As New CancelEventArgs()
        ' FileName is set first, then FileDialog's protected OnFileOk is invoked by reflection,
        ' which raises FileOk with these CancelEventArgs without showing the dialog; whatever the
        ' program's handler decides comes back in args.Cancel.
        GetType(FileDialog).GetMethod("OnFileOk", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.OpenFileDialog1, {args})
        Return args.Cancel
    End Function

    Private Shared Function FramePeaks(bytes As Byte(), scenes As Integer, frames As Integer) As Double()
        Return Enumerable.Range(0, frames).Select(Function(f) Main.Pq2linear(BitConverter.ToUInt16(bytes, (10 + 3 * scenes) * 4 + 580 * f) / 64000.0) * 10000).ToArray()
    End Function

    Private Shared Function FrameTargets(bytes As Byte(), originalLength As Integer) As Integer()
        Assert.Equal(2, BitConverter.ToInt32(bytes, 20))
        Assert.Equal(originalLength + 2 * 90, bytes.Length)
        Return Enumerable.Range(0, 90).Select(Function(f) CInt(BitConverter.ToUInt16(bytes, originalLength + 2 * f))).ToArray()
    End Function

    ''' <summary>Opens the main window on the default settings and analyses a generated film.</summary>
    Private Shared Sub Analyse(choose As Action(Of madMeasureDynamicClipping.FrmMain), check As Action(Of madMeasureDynamicClipping.FrmMain, String, Byte()))
        WithMain(Sub(form)
                     choose(form)
                     ' The header asserts below show that this generated film has 3 scenes, 90
                     ' frames and a MaxCLL of 3780.
                     Dim film = WriteFilm(NewFolder(), "Film.mkv.measurements")
                     Dim original = File.ReadAllBytes(film)
                     ChooseFile(form, film)
                     form.bStart.PerformClick()
                     check(form, film, original)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ChooseFileRefusesOtherTypesAndKeepsTheDialogOpen()
        WithMain(Sub(form)
                     Dim film = WriteFilm(NewFolder(), "Film.mkv.measurements")
                     Dim before = form.tbFile.Text
                     Dim kept As Boolean
                     ' A .txt name is refused: the handler keeps the dialog open and tbFile keeps
                     ' its earlier text.
                     Confirm(Sub() kept = ChooseFile(form, film & ".txt"))
                     Assert.True(kept)
                     Assert.Equal(before, form.tbFile.Text)
                     ' A .webm name in the same folder is accepted, so the dialog is not kept
                     ' open.
                     Confirm(Sub() Assert.False(ChooseFile(form, Path.Combine(Path.GetDirectoryName(film), "Clip.webm"))))
                     Assert.False(ChooseFile(form, film))
                     ' tbFile shows the path with backslashes in place of slashes, so the expected
                     ' value is converted the same way.
                     Assert.Equal(Replace(film, "/", "\"), form.tbFile.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub StartClipsThePeaksAndAppliesTaviDynamicTargets()
        Analyse(Sub(form)
                End Sub,
                Sub(form, film, original)
                    Dim folder = Path.GetDirectoryName(film)
                    Assert.Equal(Replace(film, "/", "\"), form.tbFile.Text)
                    ' The header boxes show the film as generated: version 6, a 10-word header, 3
                    ' scenes, 90 frames, flag 1 and MaxCLL 3780.
                    Assert.Equal({"6", "10", "3", "90", "1", "3780"}, {form.tbHeaderVersion.Text, form.tbHeaderSize.Text, form.tbHeaderScenes.Text, form.tbHeaderFrames.Text, form.tbHeaderFlag.Text, form.tbHeaderMaxCLL.Text})
                    ' Start keeps the untouched measurement in an Original folder next to the
                    ' film.
                    Assert.Equal(original, File.ReadAllBytes(Path.Combine(folder, "Original", "Film.mkv.measurements")))
                    Dim rewritten = File.ReadAllBytes(film)
                    Dim before = FramePeaks(original, 3, 90)
                    Dim after = FramePeaks(rewritten, 3, 90)
                    ' No frame's peak may rise; one nit of slack allows for rounding to the 64000
                    ' scale.
                    Assert.All(Enumerable.Range(0, 90), Sub(f) Assert.True(after(f) <= before(f) + 1))
                    ' The highest peak must fall by more than 100 nits, and TBmaxCLL2 shows the
                    ' new maximum to zero decimal places.
                    Assert.True(after.Max() < before.Max() - 100)
                    Assert.Equal(CDbl(form.TBmaxCLL2.Text), after.Max(), 0)
                    Assert.NotEqual("no clipping", form.tbClipFrames.Text)
                    ' Every per-frame target read from the appended block lies between 100 and
                    ' 1000.
                    Assert.All(FrameTargets(rewritten, original.Length), Sub(t) Assert.InRange(t, 100, 1000))
                    Assert.True(File.Exists(Path.Combine(folder, "Film.mkv_Details.txt")))
                End Sub)
    End Sub

    <Fact>
    Public Sub ManualWritesTheStaticTargetIntoTheHeader()
        Analyse(Sub(form)
                    form.RBManual.PerformClick()
                    form.TBTargetNits.Text = "350"
                End Sub,
                Sub(form, film, original)
                    Dim rewritten = File.ReadAllBytes(film)
                    Assert.Equal(350, BitConverter.ToInt32(rewritten, 36))
                    Assert.Equal(original.Length, rewritten.Length)
                    Assert.Equal(1, BitConverter.ToInt32(rewritten, 20))
                End Sub)
    End Sub

    <Fact>
    Public Sub TaviChapterSplitsTheFilmIntoChaptersAndAppliesTheirTargets()
        Analyse(Sub(form)
                    form.RBFloChapter.PerformClick()
                    form.TBMinChapterDuration.Text = "10"
                End Sub,
                Sub(form, film, original)
                    Assert.All(FrameTargets(File.ReadAllBytes(film), original.Length), Sub(t) Assert.InRange(t, 100, 1000))
                    ' With a minimum chapter duration of 10, this film falls into 3 chapters.
                    Assert.Equal(3, form.numberChapters)
                End Sub)
    End Sub

    <Fact>
    Public Sub ASecondStartBeginsAgainFromTheOriginalAndReadsBackTheSettings()
        Analyse(Sub(form)
                End Sub,
                Sub(form, film, original)
                    Dim first = File.ReadAllBytes(film)
                    Dim details = Path.Combine(Path.GetDirectoryName(film), "Film.mkv_Details.txt")
                    ' CheckDetailsFile compares the settings recorded in the details file with the
                    ' form's current ones and sets blnSameSettings: True while they match, False
                    ' once the rolling average becomes 120.
                    form.CheckDetailsFile(details)
                    Assert.True(form.blnSameSettings)
                    form.TBRollAvg.Text = "120"
                    form.CheckDetailsFile(details)
                    Assert.False(form.blnSameSettings)
                    ' Back at 240, the value the details file records, a second Start leaves the
                    ' measurement byte for byte as the first run left it.
                    form.TBRollAvg.Text = "240"
                    form.bStart.PerformClick()
                    Assert.Equal(first, File.ReadAllBytes(film))
                    Assert.Contains("Time for rolling avg in frames: 240" & vbCrLf, File.ReadAllText(details))
                End Sub)
    End Sub

    <Fact>
    Public Sub TheDetailsTableListsEachFrameClippedMoreThanTheThreshold()
        Analyse(Sub(form)
                End Sub,
                Sub(form, film, original)
                    form.Button1.PerformClick()
                    Dim table = madMeasureDynamicClipping.My.MyProject.Forms.FrmTableDynClip
                    Try
                        Dim rows = CType(table.dgvDecompress.DataSource, DataTable).Rows
                        ' tbClipFrames is a percentage of the 90 frames, and the row count must
                        ' equal it to zero decimals; for example, 10 means 9 rows.
                        Assert.Equal(CDbl(form.tbClipFrames.Text) * 90 / 100, rows.Count, 0)
                        Assert.All(rows.Cast(Of DataRow)(), Sub(row) Assert.True(CDbl(row("Total clipped nits")) > 100))
                    Finally
                        ' Closing in Finally keeps the table window from staying open when an
                        ' assert fails.
                        table.Close()
                    End Try
                End Sub)
    End Sub
End Class
