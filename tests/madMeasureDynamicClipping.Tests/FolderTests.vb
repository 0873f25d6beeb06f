<Collection("ui")>
Public Class FolderTests

    Private Shared Function Log(folder As String) As String
        ' The log name carries today's date as yyyy-MM-dd, so Start and this read must fall on the
        ' same day.
        Return File.ReadAllText(Path.Combine(folder, "madMeasureDynamicClipping_Log_" & Format(Now, "yyyy-MM-dd") & ".txt"))
    End Function

    ''' <summary>Start! on the folders as ChoosePaths' OK leaves them: saved, and the marker in tbFile.</summary>
    Friend Shared Sub StartOnFolders(form As madMeasureDynamicClipping.FrmMain, ParamArray folders As String())
        ' All ten SetPath settings are written, with unused ones set to "", so paths from an
        ' earlier test cannot linger.
        For i As Integer = 1 To 10
            Settings("SetPath" & i) = If(i <= folders.Length, folders(i - 1), "")
        Next
        form.tbFile.Text = "Path(s) have been selected."
        form.bStart.PerformClick()
    End Sub

    <Fact>
    Public Sub StartWalksTheFoldersAndSkipsWhatHasTheSameSettings()
        WithTool(Sub(form)
                     Dim a = NewFolder(), b = NewFolder()
                     WriteMovie(a, "Film1.mkv", 60)
                     WriteMovie(Directory.CreateDirectory(Path.Combine(a, "Sub")).FullName, "Film2.mkv", 60)
                     WriteMovie(Directory.CreateDirectory(Path.Combine(a, "Original")).FullName, "Old.mkv", 60)
                     WriteMovie(b, "Film3.mkv", 60)
                     File.WriteAllBytes(Path.Combine(b, "Short.mkv"), New Byte(998) {})
                     File.WriteAllBytes(Path.Combine(b, "Cut.mkv"), File.ReadAllBytes(WriteMovie(b, "Cut.mkv", 61)).Take(60500).ToArray())

                     StartOnFolders(form, a, b)
                     ' a holds three movies, but only Film1 and Film2 get complete measurements;
                     ' Old.mkv inside Original is not measured, as asserted below.
                     Assert.Contains("files in folder: 3" & vbLf & "- Potential HDR files: 3" & vbLf & "- SDR files or skipped files: 0", Log(a))
                     Assert.Contains("complete measurement files: 2" & vbLf & "Number of generated incomplete measurement files: 0", Log(a))
                     Assert.Contains("analysed/optimized measurement files: 2" & vbLf & "Number of skipped measurement files (already optimized with identical settings): 0", Log(a))
                     Assert.Contains("- SDR files or skipped files: 1", Log(b))
                     ' In b, Film3 is complete, Cut is incomplete and Short is skipped.
                     Assert.Contains("complete measurement files: 1" & vbLf & "Number of generated incomplete measurement files: 1", Log(b))
                     Assert.Contains("List of generated incomplete files: " & vbLf & "Cut.mkv", Log(b))
                     Assert.False(File.Exists(Path.Combine(a, "Original", "Old.mkv.measurements")))
                     Assert.Equal("Path(s) have been selected.", form.tbFile.Text)
                     Dim measured = Path.Combine(a, "Sub", "Original", "Film2.mkv.measurements")
                     ' The Original copy is kept here to show that a later run with new settings
                     ' leaves it untouched.
                     Dim firstOriginal = File.ReadAllBytes(measured)

                     ' With the same settings, both of a's files are skipped; in b, Cut's
                     ' incomplete file is found as already existing and Film3 is skipped.
                     StartOnFolders(form, a, b)
                     Assert.Contains("analysed/optimized measurement files: 0" & vbLf & "Number of skipped measurement files (already optimized with identical settings): 2", Log(a))
                     Assert.Contains("already existing incomplete measurement files: 1", Log(b))
                     Assert.Contains("identical settings): 1", Log(b))

                     ' A rolling average of 120 makes the settings differ, so a's files are
                     ' analysed again. The Original copy stays the same, and the rewritten file is
                     ' that copy plus one 2-byte target per frame: 60 * 2 = 120 bytes.
                     form.TBRollAvg.Text = "120"
                     StartOnFolders(form, a, b)
                     Assert.Contains("analysed/optimized measurement files: 2" & vbLf, Log(a))
                     Assert.Contains("List of already existing incomplete files: " & vbLf & "Cut.mkv.measurements" & vbLf & vbLf, Log(b))
                     Assert.Equal(firstOriginal, File.ReadAllBytes(measured))
                     Assert.Equal(firstOriginal.Length + 2 * 60, New FileInfo(Path.Combine(a, "Sub", "Film2.mkv.measurements")).Length)
                 End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsTheWalkAfterTheFileInHand()
        WithTool(Sub(form)
                     Dim a = NewFolder(), b = NewFolder()
                     WriteMovie(a, "Film1.mkv", 60)
                     WriteMovie(a, "Film2.mkv", 60)
                     WriteMovie(b, "Film3.mkv", 60)
                     ' Stop is clicked once tbFile shows a measurement file name, so the file in
                     ' hand finishes and nothing else in a or b gets measured.
                     Dim stopOnFirstFile As EventHandler = Sub() If form.tbFile.Text.EndsWith(".measurements") Then form.ButtonStop.PerformClick()
                     AddHandler form.tbFile.TextChanged, stopOnFirstFile
                     StartOnFolders(form, a, b)
                     RemoveHandler form.tbFile.TextChanged, stopOnFirstFile
                     Assert.Single(Directory.GetFiles(a, "*.measurements"))
                     Assert.Empty(Directory.GetFiles(b, "*.measurements"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ChoosePathsOkSavesThePathsAndCancelDoesNot()
        WithMain(Sub(form)
                     Dim choose = madMeasureDynamicClipping.My.MyProject.Forms.ChoosePaths
                     choose.Show()
                     choose.TBPath2.Text = "/films"
                     choose.BCancel.PerformClick()
                     ' Settings.Reload rereads the saved settings, so SetPath2 still being ""
                     ' shows that Cancel saved nothing.
                     Settings.Reload()
                     Assert.Equal("", Settings.SetPath2)
                     choose = madMeasureDynamicClipping.My.MyProject.Forms.ChoosePaths
                     choose.Show()
                     choose.TBPath2.Text = "/films"
                     ' Running BPath2 through Confirm leaves the typed path unchanged.
                     Confirm(AddressOf choose.BPath2.PerformClick)
                     Assert.Equal("/films", choose.TBPath2.Text)
                     ' OK saves the path, puts the marker in tbFile and fills arrPaths with only
                     ' the filled paths, here one.
                     choose.BOK.PerformClick()
                     Assert.Equal("Path(s) have been selected.", form.tbFile.Text)
                     Settings.Reload()
                     Assert.Equal("/films", Settings.SetPath2)
                     Assert.Equal({"/films"}, madMeasureDynamicClipping.ChoosePaths.arrPaths)
                     choose = madMeasureDynamicClipping.My.MyProject.Forms.ChoosePaths
                     choose.Show()
                     choose.TBPath2.Text = ""
                     ' With every path emptied, OK puts the prompt "Please select a file or
                     ' folder" in tbFile instead of the marker.
                     choose.BOK.PerformClick()
                     Assert.Equal("Please select a file or folder", form.tbFile.Text)
                 End Sub)
    End Sub
End Class
