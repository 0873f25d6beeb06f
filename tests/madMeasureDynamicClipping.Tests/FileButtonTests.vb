''' <summary>
''' Tests the main window's Restore, Delete and rename-details buttons on measurement files made
''' either by WriteFilm or by a full Start over folders. WithMoviesMeasured builds two chosen
''' folders, the first holding one movie at its top and one in Sub and the second holding one movie,
''' runs Start on them through FolderTests.StartOnFolders and hands the form and both folders to the
''' test body. Each test then clicks a button and checks which files remain in the folders, and the
''' counters the form or the delete dialog keep.
''' </summary>
<Collection("ui")>
Public Class FileButtonTests

    ''' <summary>
    ''' This line frames each block of a details file; the restore test expects the kept
    ''' madMeasureHDR block to begin and end with it.
    ''' </summary>
    Private Const Separator As String = "----------------------------------------------"

    Private Shared Sub WithMoviesMeasured(body As Action(Of madMeasureDynamicClipping.FrmMain, String, String))
        WithTool(Sub(form)
                     Dim a = NewFolder(), b = NewFolder()
                     WriteMovie(a, "Film1.mkv", 60)
                     WriteMovie(Directory.CreateDirectory(Path.Combine(a, "Sub")).FullName, "Film2.mkv", 60)
                     WriteMovie(b, "Film3.mkv", 60)
                     FolderTests.StartOnFolders(form, a, b)
                     body(form, a, b)
                 End Sub)
    End Sub

    <Fact>
    Public Sub RestoreGivesBackTheOriginalOfTheChosenFile()
        WithMain(Sub(form)
                     Dim folder = NewFolder()
                     Dim film = WriteFilm(folder, "Film.mkv.measurements")
                     Dim original = File.ReadAllBytes(film)
                     AnalysisTests.ChooseFile(form, film)
                     form.bStart.PerformClick()
                     ' Restore puts the original back and, as the last assert shows, leaves
                     ' nothing else in the folder: the Original copy and the details file from
                     ' Start are gone.
                     ClickAndConfirm(form.bRestoreOriginal)
                     Assert.Equal(1, form.intRestored)
                     Assert.Equal(original, File.ReadAllBytes(film))
                     Assert.Equal({film}, Directory.GetFileSystemEntries(folder))
                 End Sub)
    End Sub

    <Fact>
    Public Sub RestoreThroughTheChosenFoldersKeepsOnlyTheMeasuringToolsBlock()
        WithMoviesMeasured(Sub(form, a, b)
                               Dim measurement = Path.Combine(a, "Sub", "Film2.mkv.measurements")
                               ' This is read before the restore, because the restore removes the
                               ' Original folders.
                               Dim measured = File.ReadAllBytes(Path.Combine(a, "Sub", "Original", "Film2.mkv.measurements"))
                               ClickAndConfirm(form.bRestoreOriginal)
                               ' Three files are restored, one for each movie in the chosen
                               ' folders and in a's Sub folder.
                               Assert.Equal(3, form.intRestored)
                               Assert.Equal(measured, File.ReadAllBytes(measurement))
                               Assert.False(Directory.Exists(Path.Combine(a, "Sub", "Original")))
                               Assert.False(Directory.Exists(Path.Combine(b, "Original")))
                               ' The details file stays but is cut down to its madMeasureHDR
                               ' block: byte-order mark, title, separator and the tool's output,
                               ' closed by a separator. The settings part containing "Header" is
                               ' gone, and the final line break is Environment.NewLine rather than
                               ' vbCrLf.
                               Dim details = File.ReadAllText(Path.Combine(a, "Sub", "Film2.mkv_Details.txt"))
                               Assert.StartsWith(ChrW(&HFEFF) & "madMasureDynamicClipping V3.2.1 results" & vbCrLf & Separator & vbCrLf & "madMeasureHDR output (", details)
                               Assert.EndsWith(vbCrLf & Separator & Environment.NewLine, details)
                               Assert.DoesNotContain("Header", details)
                           End Sub)
    End Sub

    <Fact>
    Public Sub RestoreThroughTheChosenFoldersFindsAMoviesOriginalInTheMeasurementsFolder()
        WithMain(Sub(form)
                     Dim movies = NewFolder(), measurements = NewFolder()
                     ' The movie sits apart from its measurement, which lives in the folder named
                     ' in TbMadMeasure together with its Original copy.
                     File.WriteAllText(Path.Combine(movies, "Clip.webm"), "x")
                     Dim measurement = WriteFilm(measurements, "Clip.webm.measurements")
                     Dim original = File.ReadAllBytes(measurement)
                     File.Move(measurement, Path.Combine(Directory.CreateDirectory(Path.Combine(measurements, "Original")).FullName, "Clip.webm.measurements"))
                     ' The current file is overwritten with text, so a successful restore shows in
                     ' its bytes.
                     File.WriteAllText(measurement, "rewritten")
                     form.TbMadMeasure.Text = Replace(measurements, "/", "\")
                     ' This sets the state StartOnFolders leaves: the movie folder saved as
                     ' SetPath1 and the marker text in tbFile.
                     Settings.SetPath1 = movies
                     form.tbFile.Text = "Path(s) have been selected."
                     ClickAndConfirm(form.bRestoreOriginal)
                     Assert.Equal(1, form.intRestored)
                     Assert.Equal(original, File.ReadAllBytes(measurement))
                 End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheMeasurementFilesDetailsAndLogsOfTheChosenFolders()
        WithMoviesMeasured(Sub(form, a, b)
                               ' An incomplete measurement is added in b so that Delete has one to
                               ' count.
                               File.WriteAllBytes(Path.Combine(b, "Cut.mkv.measurements.incomplete"), {0})
                               Dim before = Directory.GetFiles(a, "*", SearchOption.AllDirectories)
                               ' Delete opens Dialog1; Cancel must leave every file under a as it
                               ' was.
                               form.ButtonDelete.PerformClick()
                               madMeasureDynamicClipping.My.MyProject.Forms.Dialog1.Cancel_Button.PerformClick()
                               Assert.Equal(before, Directory.GetFiles(a, "*", SearchOption.AllDirectories))

                               form.ButtonDelete.PerformClick()
                               Dim dialog = madMeasureDynamicClipping.My.MyProject.Forms.Dialog1
                               ClickAndConfirm(dialog.OK_Button)
                               ' OK counts 6 measurement files, 1 incomplete and 5 logs.
                               ' Afterwards a holds only the two movies plus Sub, which still
                               ' holds Film2.mkv, and its Original folder is gone; b holds only
                               ' Film3.mkv.
                               Assert.Equal(6, dialog.countMeasure)
                               Assert.Equal(1, dialog.countIncomplete)
                               Assert.Equal(5, dialog.countLog)
                               Assert.Equal({"Film1.mkv", "Film2.mkv"}, Directory.GetFiles(a, "*", SearchOption.AllDirectories).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
                               Assert.Equal({"Sub"}, Directory.GetDirectories(a).Select(Function(d) Path.GetFileName(d)))
                               Assert.Equal({"Film3.mkv"}, Directory.GetFileSystemEntries(b).Select(Function(f) Path.GetFileName(f)))

                               ' With a single file chosen through the dialog, Delete removes that
                               ' file.
                               Dim chosen = WriteFilm(a, "Other.mkv.measurements")
                               AnalysisTests.ChooseFile(form, chosen)
                               form.ButtonDelete.PerformClick()
                               madMeasureDynamicClipping.My.MyProject.Forms.Dialog1.OK_Button.PerformClick()
                               Assert.False(File.Exists(chosen))
                           End Sub)
    End Sub

    <Fact>
    Public Sub RenameLogGivesOldDetailsFilesTheirNewNameOutsideOriginalFolders()
        WithMain(Sub(form)
                     Dim folder = NewFolder()
                     Dim original = Directory.CreateDirectory(Path.Combine(folder, "Original")).FullName
                     ' Old details files carry the movie name without its extension; the pair
                     ' inside Original must stay as it is.
                     For Each f In {Path.Combine(folder, "Film.mkv"), Path.Combine(folder, "Film_Details.txt"), Path.Combine(folder, "The.Film.mkv"), Path.Combine(folder, "The.Film_Details.txt"), Path.Combine(folder, "Clip.webm"), Path.Combine(folder, "Clip_Details.txt"), Path.Combine(original, "Old.mkv"), Path.Combine(original, "Old_Details.txt")}
                         File.WriteAllText(f, "x")
                     Next
                     form.tbFile.Text = folder
                     form.Button2.PerformClick()
                     ' Each details file takes the movie's full file name, extension included,
                     ' before "_Details.txt", even for a name with a dot in it; the ordinal sort
                     ' fixes the expected order.
                     Assert.Equal({"Clip.webm", "Clip.webm_Details.txt", "Film.mkv", "Film.mkv_Details.txt", "The.Film.mkv", "The.Film.mkv_Details.txt"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
                     Assert.Equal({"Old.mkv", "Old_Details.txt"}, Directory.GetFiles(original).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
                 End Sub)
    End Sub

    <Fact>
    Public Sub RenameLogRenamesOldDetailsFilesInTheMeasurementsFolder()
        WithMain(Sub(form)
                     Dim folder = NewFolder()
                     ' There are no movies here, only measurement files in the folder that
                     ' TbMadMeasure names.
                     For Each f In {Path.Combine(folder, "Film.mkv.measurements"), Path.Combine(folder, "Film_Details.txt"), Path.Combine(folder, "The.Film.mkv.measurements"), Path.Combine(folder, "The.Film_Details.txt")}
                         File.WriteAllText(f, "x")
                     Next
                     form.TbMadMeasure.Text = Replace(folder, "/", "\")
                     form.tbFile.Text = folder
                     form.Button2.PerformClick()
                     ' The .measurements files supply the names, so Film_Details.txt becomes
                     ' Film.mkv_Details.txt.
                     Assert.Equal({"Film.mkv.measurements", "Film.mkv_Details.txt", "The.Film.mkv.measurements", "The.Film.mkv_Details.txt"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
                 End Sub)
    End Sub
End Class
