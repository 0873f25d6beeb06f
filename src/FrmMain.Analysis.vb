' Analyses one chosen video or measurement file, or every file under the selected paths, and
' writes a details text report next to each measurement file. StartAnalysis works out where the
' .measurements file for the input lives and restores it from an "Original" subfolder if one is
' there. When no measurement exists yet it runs the external measuring tool through MadMeasureHDR,
' then calls ImportData and WriteTXT. CheckDetailsFile reads an earlier report first, keeps its
' tool output in strMadMeasure and sets blnSameSettings to say whether the recorded settings match
' the current controls. The form-level flags, strOutput and the count fields are shared by these
' methods, so StartAnalysis resets them at the start of each run, and FillTextBox and
' FillRichTextBox let StartThread drive the same work from a worker thread.
Imports System.IO
Imports System.Threading
Imports System.Deployment.Application


Partial Public Class FrmMain
    Inherits Form

#Region "CreateLogs"
    ''' <summary>
    ''' Writes the report for the measurement path that StartAnalysis has just put in tbFile,
    ''' replacing any earlier report. clbOptions item 1 controls the target nits section and item 0
    ''' the dynamic clipping section. CheckDetailsFile later finds values by these exact label
    ''' texts, so a changed label here breaks its comparison.
    ''' </summary>
    Public Sub WriteTXT()
        Dim arrText(5) As String

        Dim objWriter As StreamWriter
        Dim strDetailsName As String

        Dim strFile As String = tbFile.Text
        ' Cuts the path at its last dot and adds the suffix, e.g. "D:\M\a.mkv.measurements"
        ' becomes "D:\M\a.mkv_Details.txt". This is the same name StartAnalysis passes to
        ' CheckDetailsFile.
        strDetailsName = Mid(strFile, 1, InStrRev(strFile, ".") - 1) & "_Details.txt"

        ' The old report is deleted first because the writer below opens in append mode and would
        ' otherwise add to the old text.
        If File.Exists(strDetailsName) Then
            File.Delete(strDetailsName)
        End If

        objWriter = My.Computer.FileSystem.OpenTextFileWriter(strDetailsName, True)
        ' CRLF endings matter: CheckDetailsFile ends each value at the first vbCr.
        objWriter.NewLine = vbCrLf

        objWriter.WriteLine("madMasureDynamicClipping " & version & " results")
        objWriter.WriteLine("----------------------------------------------")

        ' blnMeasure is set only when MadMeasureHDR ran during this analysis, so strOutput holds
        ' fresh console output. Otherwise the block kept from the previous report in strMadMeasure
        ' is copied over unchanged, so it survives rewriting.
        If blnMeasure Then
            ' The tool output is split on LF. Index 2 holds the comma-separated metadata entries
            ' and index 4 the measurement entries.
            arrText = strOutput.Split(ControlChars.Lf)
            objWriter.WriteLine("madMeasureHDR output (" & Now & ")")
            objWriter.WriteLine("Metadata")
            Dim arrMadMeasure() As String = arrText(2).Split(",")
            For Each kvp In arrMadMeasure
                ' Strips up to two leading spaces from each entry, e.g. "  MaxCLL: 1000" becomes
                ' "MaxCLL: 1000". Mid from position 3 with length Len-2 keeps everything after the
                ' first two characters.
                If Mid(kvp, 1, 2) = "  " Then
                    kvp = Mid(kvp, 3, Len(kvp) - 2)
                ElseIf Mid(kvp, 1, 1) = " " Then
                    kvp = Mid(kvp, 2, Len(kvp) - 1)
                End If
                objWriter.WriteLine(kvp)
            Next
            objWriter.WriteLine("")
            objWriter.WriteLine("Measurements")
            Dim arrMadMeasureMeasurements() As String = arrText(4).Split(",")
            For Each kvp In arrMadMeasureMeasurements
                If Mid(kvp, 1, 2) = "  " Then
                    kvp = Mid(kvp, 3, Len(kvp) - 2)
                ElseIf Mid(kvp, 1, 1) = " " Then
                    kvp = Mid(kvp, 2, Len(kvp) - 1)
                End If
                objWriter.WriteLine(kvp)
            Next
            ' CheckDetailsFile cuts strMadMeasure at the first separator after the output heading,
            ' so this separator marks where the copied block ends on the next run.
            objWriter.WriteLine("----------------------------------------------")
        Else
            ' strMadMeasure already ends with its own separator, so none is added here.
            If strMadMeasure <> "" Then
                objWriter.WriteLine(strMadMeasure)
            End If
        End If

        objWriter.WriteLine("Header")
        objWriter.WriteLine("Version: " & tbHeaderVersion.Text)
        objWriter.WriteLine("Header size: " & tbHeaderSize.Text)
        objWriter.WriteLine("Number of scenes: " & tbHeaderScenes.Text)
        objWriter.WriteLine("Number of frames: " & tbHeaderFrames.Text)
        objWriter.WriteLine("Complete flag: " & tbHeaderFlag.Text)
        objWriter.WriteLine("MaxCLL: " & tbHeaderMaxCLL.Text)
        objWriter.WriteLine("MaxFALL: " & tbHeaderMaxFALL.Text)
        objWriter.WriteLine("AvgFALL: " & tbHeaderAvgFALL.Text)
        objWriter.WriteLine("----------------------------------------------")

        objWriter.WriteLine("Calculated values before clipping")
        objWriter.WriteLine("Average FMLL: " & tbAvgFMLL.Text)
        objWriter.WriteLine("Avg % of pixels below 100 nits: " & tbPixel100.Text)
        objWriter.WriteLine("Avg % of pixels below 200 nits: " & tbPixel200.Text)
        objWriter.WriteLine("% of frames with highlights (>100 nits): " & tbFramesHL.Text)
        objWriter.WriteLine("Avg median of highlights: " & tbMedianHL.Text)
        objWriter.WriteLine("Avg avg of highlights: " & TbAvgHL.Text)
        objWriter.WriteLine("----------------------------------------------")

        objWriter.WriteLine("Target nits selection")
        objWriter.WriteLine("Recommended static target nits by Flo: " & TBTargetFlo.Text)

        objWriter.WriteLine("")

        ' The method line is written only when item 1 is checked. CheckDetailsFile treats the
        ' presence of that line as proof that the option was on.
        If clbOptions.GetItemChecked(1) Then
            If RBManual.Checked Then
                objWriter.WriteLine("Selected target nits calculation method: Manual")
            ElseIf RBFloChapter.Checked Then
                objWriter.WriteLine("Selected target nits calculation method: Flo-Chapter")
            ElseIf RBFlo.Checked Then
                objWriter.WriteLine("Selected target nits calculation method: Flo")
            End If

            objWriter.WriteLine("Selected static target nits: " & TBTargetNits.Text)
            ' Both this line and "Minimal target nits" below take their value from TBMinTarget, so
            ' CheckDetailsFile compares each of them with that same box.
            objWriter.WriteLine("Real display peak nits: " & TBMinTarget.Text)

            If CheckDynTarget.Checked Then
                objWriter.WriteLine("")
                objWriter.WriteLine("Dynamic target nits: Yes")

                objWriter.WriteLine("Minimal target nits: " & TBMinTarget.Text)
                objWriter.WriteLine("Maximum Target Nits: " & TBMaxTarget.Text)
                objWriter.WriteLine("Time for rolling avg in frames: " & TBRollAvg.Text)
                objWriter.WriteLine("Dynamic Target Nits Tuning [50-100]: " & TBDisplayNits.Text)
                objWriter.WriteLine("Merge scenes [FALL change in %]: " & TBMergeScenes.Text)
                objWriter.WriteLine("Minimal chapter duration in frames: " & TBMinChapterDuration.Text)
                objWriter.WriteLine("Merge chapters [avgFALL change in %]: " & TBMergeChapters.Text)
                objWriter.WriteLine("Number of identified chapters: " & numberChapters)
            Else
                objWriter.WriteLine("Dynamic target nits: No")
            End If
        End If

        objWriter.WriteLine("----------------------------------------------")

        ' CheckDetailsFile also uses the presence of the recovery strength line as proof that item
        ' 0 was checked.
        If clbOptions.GetItemChecked(0) Then
            objWriter.WriteLine("Dynamic clipping")
            objWriter.WriteLine("Dynamic range recovery strength in %: " & tbMaxClipHL.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine("Dynamic clipping statistics for all frames clipped more than " & tbHighClipping.Text & " Nits")
            objWriter.WriteLine("% of frames clipped more than " & tbHighClipping.Text & " Nits: " & tbClipFrames.Text)
            objWriter.WriteLine("Avg of clipped nits: " & tbAvgClipNits.Text)
            objWriter.WriteLine("Avg of clipped area in %: " & tbAvgClipPixel.Text)
            objWriter.WriteLine("Avg of decompressed area in %: " & tbDecomressed.Text)
            objWriter.WriteLine("Avg highlights knee in nits: " & TbAvgKnee.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine("Calculated values after clipping")
            objWriter.WriteLine("MaxCLL: " & TBmaxCLL2.Text)
            objWriter.WriteLine("AvgFMLL: " & TBavgFMLL2.Text)
        End If

        ' Closing flushes the writer, so the report is complete before any later read.
        objWriter.Close()

    End Sub

#End Region

#Region "mMH"
    ''' <summary>
    ''' Runs the measuring executable from the folder in TbMadVRPath on one video and blocks until
    ''' it exits. It then classifies the result by which output file appears beside the video.
    ''' Console output goes to strOutput for WriteTXT, and countMeasure, countIncomplete or countSDR
    ''' goes up. The output file is moved to the TbMadMeasure folder unless that box reads "Same as
    ''' movie file".
    ''' </summary>
    Public Sub MadMeasureHDR(file As String)
        Dim strMeasureFolder As String = TbMadMeasure.Text

        Dim strFileNameMadMeas As String = TbMadVRPath.Text & "\madMeasureHDR.exe"

        Dim startInfoMadVR As New ProcessStartInfo
        Dim processRun As Process

        With startInfoMadVR
            .FileName = strFileNameMadMeas
            ' The path is wrapped in quote characters so that a path with spaces reaches the tool
            ' as one argument.
            .Arguments = Chr(34) & file & Chr(34)
            ' UseShellExecute must be False for standard output to be redirected.
            .UseShellExecute = False
            .WindowStyle = ProcessWindowStyle.Normal
            .CreateNoWindow = True
            .RedirectStandardOutput = True
        End With
        FrmConsole.Show()
        ' Only the part after the last backslash is shown, e.g. "C:\v\a.mkv" shows "a.mkv".
        FillRichTextBox(FrmConsole.TbConsole, "Measuring " & Mid(file, InStrRev(file, "\") + 1) & "..." & System.Environment.NewLine & "This can take up to 20 minutes." & System.Environment.NewLine & "If you press Stop, the program will stop after this file.")
        FrmConsole.Update()
        ' DoEvents lets the console form paint before the calls below block this thread until the
        ' tool finishes.
        Application.DoEvents()

        'start mMH and save console output into strOutput
        processRun = Process.Start(startInfoMadVR)
        ' Reading all output before WaitForExit keeps the child from stalling on a full output
        ' pipe while this side waits for it to exit.
        strOutput = processRun.StandardOutput.ReadToEnd()
        processRun.WaitForExit()
        processRun.Dispose()

        ' The tool writes "<video>.measurements" next to the video when it finishes, or
        ' ".measurements.incomplete" otherwise.
        If IO.File.Exists(file & ".measurements") Then
            countMeasure = countMeasure + 1
            blnMeasure = True

            If strMeasureFolder <> "Same as movie file" Then
                ' The target keeps the full video file name, e.g. "C:\v\a.mkv" with folder "E:\m"
                ' gives "E:\m\a.mkv.measurements". This matches the strMeasureFile name that
                ' StartAnalysis builds.
                IO.File.Move(file & ".measurements", strMeasureFolder & "\" & Mid(file, InStrRev(file, "\") + 1, (Len(file) - InStrRev(file, "\"))) & ".measurements")
            End If

        ElseIf IO.File.Exists(file & ".measurements.incomplete") Then
            countIncomplete = countIncomplete + 1
            ' The names build up with a semicolon after each, e.g. "a.mkv;b.mkv;".
            strIncomplete = strIncomplete & Mid(file, InStrRev(file, "\") + 1, (Len(file) - InStrRev(file, "\"))) & ";"
            ' blnMeasure is set here too, but StartAnalysis imports only when the complete file
            ' exists at its measurement path.
            blnMeasure = True

            If strMeasureFolder <> "Same as movie file" Then
                IO.File.Move(file & ".measurements.incomplete", strMeasureFolder & "\" & Mid(file, InStrRev(file, "\") + 1, (Len(file) - InStrRev(file, "\"))) & ".measurements.incomplete")
            End If
        Else
            'no measurement file exists --> video probably SDR
            countSDR = countSDR + 1
        End If

        FrmConsole.Close()


    End Sub
#End Region

    ''' <summary>
    ''' Only raises blnStop, which StartAnalysis clears again at its start. It does not end a
    ''' measuring process that is already running.
    ''' </summary>
    Private Sub ButtonStop_Click(sender As Object, e As EventArgs) Handles ButtonStop.Click
        blnStop = True
    End Sub

#Region "Thread"

    '
    'This Sub sets the Event Object's state to
    'signaled, which will cancel the thread.
    '
    Public Sub CancelTask()

        ' Request the Task thread to gracefully shutdown.
        CancelThread.Set()

    End Sub


    ''' <summary>
    ''' Runs the analysis directly on the UI thread, so the form does not respond until it returns.
    ''' </summary>
    Private Sub bStart_Click(sender As Object, e As EventArgs) Handles bStart.Click

        StartAnalysis()

    End Sub


    '
    'This is our Task Procedure, which will be run
    'on it's own Thread.
    'It runs the analysis every second until it is cancelled.
    '
    Public Sub StartThread()

        ' cnt starts at 0. With max 1200 and a one second sleep per pass, the loop runs at most
        ' 1200 analyses, plus the time each analysis takes.
        Dim cnt As Integer
        Dim max As Integer = 1200

        'while we aren't cancelled, and we aren't done counting
        While Not CancelThread.WaitOne(0, False) And cnt < max

            ' WaitOne(0, False) only tests the cancel event without blocking, so cancellation
            ' takes effect before the next pass, not during one.
            StartAnalysis()

            'sleep for 1 second
            System.Threading.Thread.Sleep(1000)
            cnt += 1
        End While

        'one of the Wait conditions has been satisfied--test to see which one

        If CancelThread.WaitOne(0, False) Then 'canceled
            ' ThreadisCanceled is signalled only on the cancel path, not when the counter runs
            ' out.
            ThreadisCanceled.Set()
            MsgBox("Thread abbrechen")
        Else 'counter finished
            MsgBox("Thread ist beendet")
        End If


    End Sub

    ' Our callback delegate.
    Private Delegate Sub FillRichTextBoxDelegate(ByVal TB As RichTextBox, ByVal txt As String)

    ' Sets the text of a RichTextBox, thread-safe.
    Private Sub FillRichTextBox(ByVal TB As RichTextBox, ByVal txt As String)
        ' InvokeRequired is True when the caller is not on the thread that created TB. Invoke then
        ' runs this same method on that thread, where the check is False and the text is set.
        ' Invoke waits until that is done.
        If TB.InvokeRequired Then
            TB.Invoke(New FillRichTextBoxDelegate(AddressOf FillRichTextBox), New Object() {TB, txt})
        Else
            TB.Text = txt
        End If
    End Sub

    ' Our callback delegate.
    Private Delegate Sub FillTextBoxDelegate(ByVal TB As TextBox, ByVal txt As String)

    ' Sets the text of a TextBox, thread-safe.
    Private Sub FillTextBox(ByVal TB As TextBox, ByVal txt As String)
        ' Works the same way as FillRichTextBox, for a plain TextBox.
        If TB.InvokeRequired Then
            TB.Invoke(New FillTextBoxDelegate(AddressOf FillTextBox), New Object() {TB, txt})
        Else
            TB.Text = txt
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Compares the settings recorded in an existing report with the current controls. At the first
    ''' mismatch it sets blnSameSettings to False and returns; the flag stays True only if every
    ''' check passes, and a missing report also gives False. Each value is read the same way: find
    ''' its label, cut at the first vbCr, keep the text after the last space. A section's label
    ''' being present or absent must match whether the matching clbOptions item is checked.
    ''' </summary>
    Public Sub CheckDetailsFile(strDetails As String)
        If File.Exists(strDetails) Then
            ' The flag starts True; each mismatch path below sets it False and leaves at once.
            blnSameSettings = True
            Dim strText = My.Computer.FileSystem.ReadAllText(strDetails)

            Const strMadMeasureHDR As String = "madMeasureHDR output"
            Dim num As Integer = strText.IndexOf(strMadMeasureHDR)

            If num >= 0 Then
                blnMadOutputExists = True
                ' IndexOf is 0-based and Mid is 1-based, hence the +1; the kept text starts at the
                ' output heading.
                strMadMeasure = Mid(strText, num + 1)
                ' Cuts the block so that it ends just after the first separator line that follows
                ' the heading. WriteTXT writes this block back as it stands.
                num = strMadMeasure.IndexOf("----------------------------------------------") + 46
                strMadMeasure = Mid(strMadMeasure, 1, num)
            Else
                blnMadOutputExists = False
                strMadMeasure = ""
            End If

            Const strTargetNitsMethod As String = "Selected target nits calculation method: "
            num = strText.IndexOf(strTargetNitsMethod)

            If num >= 0 Then
                ' The report has a target nits section but the option is now unchecked, so the
                ' settings differ.
                If clbOptions.GetItemChecked(1) = False Then
                    blnSameSettings = False
                    Exit Sub
                Else
                    Dim detailsOutput As String = Mid(strText, num + 1)
                    ' Worked example: "Selected static target nits: 400" followed by CRLF is cut
                    ' at the CR, and the text after the last space, "400", is kept. This depends
                    ' on the CRLF endings WriteTXT sets.
                    detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                    detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                    ' Only the recorded method has to be selected now; an unrecognised value
                    ' passes this step.
                    If detailsOutput = "Manual" And RBManual.Checked = False Then
                        blnSameSettings = False
                        Exit Sub
                    ElseIf detailsOutput = "Flo-Chapter" And RBFloChapter.Checked = False Then
                        blnSameSettings = False
                        Exit Sub
                    ElseIf detailsOutput = "Flo" And RBFlo.Checked = False Then
                        blnSameSettings = False
                        Exit Sub
                    End If

                    Const strRealTargetNits As String = "Real display peak nits: "
                    num = strText.IndexOf(strRealTargetNits)
                    detailsOutput = Mid(strText, num + 1)
                    detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                    detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                    ' The recorded peak value is compared only for RBFlo and RBFloChapter; under
                    ' RBManual the static target nits are compared instead.
                    If RBFlo.Checked And TBMinTarget.Text <> detailsOutput Then
                        blnSameSettings = False
                        Exit Sub
                    ElseIf RBFloChapter.Checked And TBMinTarget.Text <> detailsOutput Then
                        blnSameSettings = False
                        Exit Sub
                    End If

                    Const strTargetNits As String = "Selected static target nits: "
                    num = strText.IndexOf(strTargetNits)
                    detailsOutput = Mid(strText, num + 1)
                    detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                    detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                    If RBManual.Checked And TBTargetNits.Text <> detailsOutput Then
                        blnSameSettings = False
                        Exit Sub
                    End If

                    Const dynamicTarget As String = "Dynamic target nits: "
                    num = strText.IndexOf(dynamicTarget)
                    detailsOutput = Mid(strText, num + 1)
                    detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                    detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                    ' The dynamic parameters are compared only when the report and the current
                    ' checkbox both say Yes.
                    If detailsOutput = "Yes" And CheckDynTarget.Checked = False Then
                        blnSameSettings = False
                        Exit Sub
                    ElseIf detailsOutput = "No" And CheckDynTarget.Checked = True Then
                        blnSameSettings = False
                        Exit Sub
                    ElseIf detailsOutput = "Yes" And CheckDynTarget.Checked = True Then

                        Const timeForAvg As String = "Time for rolling avg in frames: "
                        num = strText.IndexOf(timeForAvg)
                        detailsOutput = Mid(strText, num + 1)
                        detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                        detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                        If TBRollAvg.Text <> detailsOutput Then
                            blnSameSettings = False
                            Exit Sub
                        End If

                        Const minTargetNits As String = "Minimal target nits: "
                        num = strText.IndexOf(minTargetNits)
                        detailsOutput = Mid(strText, num + 1)
                        detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                        detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                        If TBMinTarget.Text <> detailsOutput Then
                            blnSameSettings = False
                            Exit Sub
                        End If

                        Const maxTargetNits As String = "Maximum Target Nits: "
                        num = strText.IndexOf(maxTargetNits)
                        detailsOutput = Mid(strText, num + 1)
                        detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                        detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                        If TBMaxTarget.Text <> detailsOutput Then
                            blnSameSettings = False
                            Exit Sub
                        End If

                        ' Labels must match WriteTXT character for character, including case, e.g.
                        ' "Maximum Target Nits: ".
                        Const DispNitsTuning As String = "Dynamic Target Nits Tuning [50-100]: "
                        num = strText.IndexOf(DispNitsTuning)
                        detailsOutput = Mid(strText, num + 1)
                        detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                        detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                        If TBDisplayNits.Text <> detailsOutput Then
                            blnSameSettings = False
                            Exit Sub
                        End If

                        Const scene As String = "Merge scenes [FALL change in %]: "
                        num = strText.IndexOf(scene)
                        detailsOutput = Mid(strText, num + 1)
                        detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                        detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                        If TBMergeScenes.Text <> detailsOutput Then
                            blnSameSettings = False
                            Exit Sub
                        End If


                        Const chapter As String = "Minimal chapter duration in frames: "
                        num = strText.IndexOf(chapter)
                        detailsOutput = Mid(strText, num + 1)
                        detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                        detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                        If TBMinChapterDuration.Text <> detailsOutput Then
                            blnSameSettings = False
                            Exit Sub
                        End If

                        Const mergeChapters As String = "Merge chapters [avgFALL change in %]: "
                        num = strText.IndexOf(mergeChapters)
                        detailsOutput = Mid(strText, num + 1)
                        detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                        detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                        If TBMergeChapters.Text <> detailsOutput Then
                            blnSameSettings = False
                            Exit Sub
                        End If
                    End If
                End If
            ElseIf clbOptions.GetItemChecked(1) = True Then
                blnSameSettings = False
                Exit Sub
            End If

            ' Applies the same presence test to dynamic clipping, using the recovery strength line
            ' and clbOptions item 0.
            Const strMaxClipHL As String = "Dynamic range recovery strength in %: "
            num = strText.IndexOf(strMaxClipHL)
            If num >= 0 Then
                If clbOptions.GetItemChecked(0) = False Then
                    blnSameSettings = False
                    Exit Sub
                Else
                    Dim detailsOutput As String = Mid(strText, num + 1)
                    detailsOutput = Mid(detailsOutput, 1, InStr(detailsOutput, vbCr) - 1)
                    detailsOutput = Mid(detailsOutput, InStrRev(detailsOutput, " ") + 1)
                    If tbMaxClipHL.Text <> detailsOutput Then
                        blnSameSettings = False
                        Exit Sub
                    End If
                End If
            ElseIf clbOptions.GetItemChecked(0) Then
                blnSameSettings = False
                Exit Sub
            End If
        Else
            ' With no report there is nothing to compare, so the settings count as different.
            blnSameSettings = False
        End If
    End Sub

#Region "Analysing of files"

    ''' <summary>
    ''' If the extension of tbFile is in arrFormats (as filled by ArrayFormatsInc), one file is
    ''' handled. Otherwise, when tbFile shows the path placeholder, each selected path is processed
    ''' with ArrayFormatsExc. For one file it locates the measurement, then either restores it from
    ''' Original, reuses it, skips a leftover incomplete file or runs the tool. Next it imports the
    ''' data and writes the report.
    ''' </summary>
    Public Sub StartAnalysis()
        Dim strPath As String

        GC.Collect()

        ' FillTextBox is used so these updates also work when StartThread calls this method from a
        ' worker thread.
        FillTextBox(tbStarted, Now)
        FillTextBox(tbFinished, "")

        blnStop = False
        countAnalysed = 0
        countNotAnalysed = 0
        countIncBefore = 0
        countIncomplete = 0
        countMeasure = 0
        countSDR = 0

        ArrayFormatsInc()

        Dim fullPath As String = tbFile.Text

        Dim strMeasureIncomplete As String
        Dim strDetailsName As String
        Dim strMeasureFile As String
        Dim strMeasurePath As String
        Dim strMeasureOriginal As String
        Dim strFolderOriginal As String
        Dim madMeasureFolder As String = TbMadMeasure.Text
        blnMeasure = False
        blnSameSettings = False
        blnPath = True
        ' Takes the text after the last dot, e.g. "C:\v\a.mkv" gives "mkv". It is compared with
        ' each arrFormats entry by exact, case-sensitive match.
        Dim strExt As String = Mid(fullPath, InStrRev(fullPath, ".") + 1, Len(fullPath) - InStrRev(fullPath, "."))
        Dim strFormat As String

        For Each strFormat In arrFormats
            If strExt = strFormat Then

                ' Clearing blnPath marks the input as a single recognised file, so the path mode
                ' below is skipped.
                blnPath = False

                If strExt <> "measurements" Then
                    ' A video "a.mkv" gives "a.mkv.measurements", the name MadMeasureHDR produces.
                    ' A measurements file given directly keeps its own name.
                    strMeasureFile = Mid(fullPath, InStrRev(fullPath, "\") + 1, Len(fullPath) - InStrRev(fullPath, "\")) & ".measurements"
                Else
                    strMeasureFile = Mid(fullPath, InStrRev(fullPath, "\") + 1, Len(fullPath) - InStrRev(fullPath, "\"))
                End If

                If madMeasureFolder = "Same as movie file" Then
                    ' The folder keeps its trailing backslash so a file name can be appended
                    ' directly.
                    strFolderOriginal = Mid(fullPath, 1, InStrRev(fullPath, "\"))
                Else
                    strFolderOriginal = madMeasureFolder & "\"
                End If

                ' The trailing backslash is dropped so that the last folder name can be compared.
                Dim strSeparateFolder As String = Mid(strFolderOriginal, 1, Len(strFolderOriginal) - 1)
                'If additional Original folder is present --> strFolder = strFolderOriginal

                If Mid(strSeparateFolder, InStrRev(strSeparateFolder, "\") + 1, Len(strSeparateFolder) - InStrRev(strSeparateFolder, "\")) = "Original" Then
                    ' A folder named Original is replaced by its parent, e.g. "D:\M\Original\"
                    ' becomes "D:\M\", so that both paths below are built from the parent.
                    strFolderOriginal = Mid(strSeparateFolder, 1, InStrRev(strSeparateFolder, "\"))
                End If

                strMeasurePath = strFolderOriginal & strMeasureFile
                strMeasureIncomplete = strMeasurePath & ".incomplete"

                ' "D:\M\a.mkv.measurements" gives "D:\M\a.mkv_Details.txt", the same name WriteTXT
                ' builds from tbFile.
                strDetailsName = Mid(strMeasurePath, 1, InStrRev(strMeasurePath, ".") - 1) & "_Details.txt"

                strMeasureOriginal = strFolderOriginal & "Original\" & strMeasureFile

                ' tbFile is set to the measurement path because WriteTXT derives the report name
                ' from it.
                tbFile.Text = strMeasurePath

                ' Cleared so that an earlier file's output block is not carried over.
                ' CheckDetailsFile refills it only when a measurement already exists.
                strMadMeasure = ""
                If File.Exists(strMeasurePath) Then
                    CheckDetailsFile(strDetailsName)
                End If


                ' A copy in Original is checked first, so it replaces any current measurement file
                ' before the import.
                If File.Exists(strMeasureOriginal) Then
                    'If original measurement file is present --> move file
                    If File.Exists(strMeasurePath) Then
                        File.Delete(strMeasurePath)
                    End If
                    File.Move(strMeasureOriginal, strMeasurePath)

                    'If Original folder is present --> delete
                    If Directory.GetFiles(strFolderOriginal & "Original").Length = 0 And Directory.GetDirectories(strFolderOriginal & "Original").Length = 0 Then
                        Directory.Delete(strFolderOriginal & "Original")
                    End If

                    FrmConsole.TbConsole.Text = ""
                    ImportData()
                    WriteTXT()
                ElseIf Not File.Exists(strMeasurePath) Then
                    ' An incomplete file from an earlier run is counted and listed but not
                    ' measured again.
                    If File.Exists(strMeasureIncomplete) Then
                        countIncBefore = countIncBefore + 1
                        strIncBefore = (strIncBefore & Mid(strMeasurePath, InStrRev(strMeasurePath, "\") + 1, Len(strMeasurePath) - InStrRev(strMeasurePath, "\"))) & ";"
                    Else
                        'measurement file and incomplete file & original file does not exist --> madMeasure
                        FrmConsole.TbConsole.Text = ""
                        ' The tool is given the video path. The import happens only if the
                        ' complete file then exists at strMeasurePath, which is where
                        ' MadMeasureHDR moves it unless that folder is named Original.
                        MadMeasureHDR(fullPath)
                        If File.Exists(strMeasurePath) Then
                            ImportData()
                            WriteTXT()
                        End If
                    End If
                ElseIf File.Exists(strMeasurePath) Then
                    'measurement file does exist --> import data
                    ImportData()
                    WriteTXT()
                End If
            End If
        Next

        If blnPath = True Then

            ' Path mode switches arrFormats to the list built by ArrayFormatsExc before counting.
            ArrayFormatsExc()

            ' The placeholder texts in tbFile choose between the message and the path loop; any
            ' other unmatched text does neither.
            If tbFile.Text = "Please select a file or folder" Then
                MsgBox("Please choose a .mkv, .mp4, .ts, .webm or .measurements file or select path(s)!")
            ElseIf tbFile.Text = "Path(s) have been selected." Then
                My.Settings.selPath = "Path(s) have been selected."
                My.Settings.Save()
                ChoosePaths.CreateArrayPaths()
                For Each strPath In ChoosePaths.arrPaths
                    'selected path
                    'reset all variables
                    countAnalysed = 0
                    countNotAnalysed = 0
                    countIncBefore = 0
                    countIncomplete = 0
                    countMeasure = 0
                    countSDR = 0
                    countVideoFiles = 0
                    strIncomplete = ""
                    strIncBefore = ""
                    'count all video files in folder and subfolders
                    For Each strFormat In arrFormats
                        ' Sums CountFiles over every extension, e.g. 3 "mkv" plus 2 "mp4" files
                        ' gives 5.
                        countVideoFiles = countVideoFiles + CountFiles(strPath, "*." & strFormat)
                    Next
                    'count all measurements files in folder and subfolders
                    countMeasureFiles = CountFiles(strPath, "*.measurements")
                    'For each file: do all details work
                    ForEachFile(strPath)
                    ' The counters were reset at the top of this loop pass, so WriteLogAll reports
                    ' this one path, whose name is now in tbFile. After the loop tbFile shows the
                    ' placeholder again.
                    FillTextBox(tbFile, strPath)
                    WriteLogAll()
                Next
                FillTextBox(tbFile, My.Settings.selPath)
            End If
        End If

        FillTextBox(tbFinished, Now)

        ' The sound plays after every run, including one that ended with only a message.
        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)

        GC.Collect()

    End Sub

    ''' <summary>
    ''' Counts the files matching the pattern in the folder and its subfolders, as
    ''' SearchOption.AllDirectories does, but leaves out a folder that cannot be read.
    ''' </summary>
    Private Function CountFiles(folder As String, pattern As String) As Integer
        Dim count As Integer = 0
        Try
            count = Directory.GetFiles(folder, pattern).Length
            For Each subfolder As String In Directory.GetDirectories(folder)
                count += CountFiles(subfolder, pattern)
            Next
        Catch ex As UnauthorizedAccessException
            Trace.TraceWarning(ex.Message)
        End Try
        Return count
    End Function

#End Region

End Class
