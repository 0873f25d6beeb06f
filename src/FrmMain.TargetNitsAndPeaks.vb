' Computes per-frame target luminance values for a measurement file and writes them, plus peak and
' scene values, back into that file's bytes. DynamicTargetNits, DynamicTargetNitsScene and
' DynamicTargetNitsChapter each smooth arrFrameNits with a rolling average over the whole file, a
' single scene, or a group of merged scenes. Each clamps the result to the textbox minimum and
' maximum and passes it to ApplyDynamicTargetNits. They share form-level state: frameNumber,
' sceneNumber, arrSceneStart, arrSceneEnd (exclusive end frames), arrFALLcorrected, headerSize and
' the path in tbFile. Every writer reads the file into memory first, moves it once into an
' "Original" subfolder created by CreateDir, then writes the edited bytes under the old name. The
' PQ helpers convert between nits and signal level for peak encoding and histogram bin edges.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds windows in three passes. First, scenes are grouped into chapters at large
    ''' frame-average jumps. Next, adjacent chapters whose mean levels stay within a percentage are
    ''' merged. Finally, each frame is averaged over a window kept inside its merged group.
    ''' </summary>
    Public Sub DynamicTargetNitsChapter(arrFrameNits As Double())
        ' The textbox strings convert implicitly to Double, so non-numeric text raises a
        ' conversion error before any file is touched.
        Dim rollingAvg As Double = TBRollAvg.Text
        Dim minTargetNits As Double = TBMinTarget.Text
        Dim maxTargetNits As Double = TBMaxTarget.Text
        Dim thresholdScene As Double = TBMergeScenes.Text
        Dim minChapterDuration As Double = TBMinChapterDuration.Text
        Dim thresholdChapter As Double = TBMergeChapters.Text

        ' Both arrays are zero-filled, so chapter 0 starts at frame 0 without an explicit
        ' assignment.
        Dim sceneChapterStart(sceneNumber - 1) As Integer
        Dim sceneChapterEnd(sceneNumber - 1) As Integer
        Dim perCentBrighter As Double
        Dim arrTargetNits(frameNumber - 1) As Double

        Dim frame As Integer
        Dim scene As Integer
        Dim chapter As Integer
        Dim startPosRolling As Integer, endPosRolling As Integer

        ' The window must be even so it splits into equal halves. IEEERemainder returns 1 or -1
        ' for odd values, e.g. 25 gives 1, so 25 becomes 24 with 12 frames on each side.
        If Math.IEEERemainder(rollingAvg, 2) <> 0 Then rollingAvg = rollingAvg - 1

        chapter = 0
        scene = 0
        While scene < sceneNumber
            If arrSceneEnd(scene) < frameNumber - 1 Then
                ' Compares the first frame after the scene with the scene's last frame, relative
                ' to the smaller of the two. Example: values 10 and 13 give 3/10 = 0.3, which
                ' exceeds a 20 threshold (0.2), so a new chapter starts if the current one is
                ' longer than minChapterDuration frames.
                If Math.Abs((arrFALLcorrected(arrSceneEnd(scene)) - arrFALLcorrected(arrSceneEnd(scene) - 1)) / Math.Min(arrFALLcorrected(arrSceneEnd(scene) - 1), arrFALLcorrected(arrSceneEnd(scene)))) > thresholdScene / 100 And (arrSceneEnd(scene) - 1 - sceneChapterStart(chapter)) > minChapterDuration Then
                    sceneChapterEnd(chapter) = arrSceneEnd(scene)
                    sceneChapterStart(chapter + 1) = arrSceneStart(scene + 1)
                    chapter = chapter + 1
                End If
                'sceneNumber - 1 frames can be compared
            Else
                ' The scene reaching the last frame always closes the current chapter, so every
                ' chapter gets an end.
                sceneChapterEnd(chapter) = arrSceneEnd(scene)
            End If
            scene = scene + 1
        End While

        ' Trims the arrays to the chapters actually found, so UBound below counts chapters rather
        ' than scenes.
        ReDim Preserve sceneChapterStart(chapter)
        ReDim Preserve sceneChapterEnd(chapter)


        Dim sumChapter As Double
        Dim arrChapterMean(UBound(sceneChapterStart)) As Double
        For chapter = 0 To UBound(sceneChapterStart)
            sumChapter = 0
            For frame = sceneChapterStart(chapter) To sceneChapterEnd(chapter) - 1
                sumChapter = sumChapter + arrFALLcorrected(frame)
            Next

            ' The end index is exclusive, so the divisor equals the number of frames summed in the
            ' loop above.
            arrChapterMean(chapter) = sumChapter / (sceneChapterEnd(chapter) - sceneChapterStart(chapter))
        Next

        chapter = 0
        scene = 0
        Dim debugStartPosRolling(UBound(sceneChapterStart)) As Double
        Dim debugChapterPosRolling(UBound(sceneChapterStart)) As Double
        ' Second pass: a chapter boundary survives only if the two neighbouring chapter means
        ' differ by more than thresholdChapter percent; otherwise the next chapter extends the
        ' current group.
        While chapter <= UBound(sceneChapterStart)
            If sceneChapterEnd(chapter) < frameNumber - 1 Then
                ' Example: means 40 and 50 give 10/40 = 0.25; with a threshold of 30 (0.3) the
                ' chapters merge.
                perCentBrighter = Math.Abs((arrChapterMean(chapter + 1) - arrChapterMean(chapter)) / Math.Min(arrChapterMean(chapter + 1), arrChapterMean(chapter)))
                If perCentBrighter > thresholdChapter / 100 Then
                    ' Here "scene" counts merged groups; the debug arrays hold each group's start
                    ' and exclusive end frame, and index 0 starts at 0 from zero initialisation.
                    debugChapterPosRolling(scene) = sceneChapterEnd(chapter)
                    debugStartPosRolling(scene + 1) = sceneChapterStart(chapter + 1)
                    scene = scene + 1
                End If
                'sceneNumber - 1 frames can be compared
            Else
                debugChapterPosRolling(scene) = sceneChapterEnd(chapter)
            End If
            chapter = chapter + 1
        End While

        ReDim Preserve debugStartPosRolling(scene)
        ReDim Preserve debugChapterPosRolling(scene)

        ' numberChapters is the count of merged groups.
        numberChapters = UBound(debugStartPosRolling) + 1

        For chapter = 0 To UBound(debugStartPosRolling)
            Dim ChStartPos = debugStartPosRolling(chapter)
            Dim ChEndPos = debugChapterPosRolling(chapter) - 1
            For frame = ChStartPos To ChEndPos
                ' Near a group start, the window is pinned to the group start and spans
                ' rollingAvg+1 frames, or the whole group if it is shorter. Example: group
                ' 0..1000, rollingAvg 24, frame 5 averages frames 0..24.
                If frame < debugStartPosRolling(chapter) + rollingAvg / 2 Then
                    startPosRolling = debugStartPosRolling(chapter)
                    If debugChapterPosRolling(chapter) - debugStartPosRolling(chapter) <= rollingAvg Then
                        endPosRolling = debugChapterPosRolling(chapter) - 1
                    Else
                        endPosRolling = debugStartPosRolling(chapter) + rollingAvg
                    End If
                ElseIf frame > debugChapterPosRolling(chapter) - 1 - rollingAvg / 2 Then
                    endPosRolling = debugChapterPosRolling(chapter) - 1
                    If debugChapterPosRolling(chapter) - debugStartPosRolling(chapter) <= rollingAvg Then
                        startPosRolling = debugStartPosRolling(chapter)
                    Else
                        startPosRolling = debugChapterPosRolling(chapter) - 1 - rollingAvg
                    End If
                Else
                    ' In the middle, the window is centred: frame 500 with rollingAvg 24 averages
                    ' frames 488..512.
                    startPosRolling = frame - rollingAvg / 2
                    endPosRolling = frame + rollingAvg / 2
                End If

                Dim sumRollingAvg As Double = 0
                Dim rollingFrame As Integer
                For rollingFrame = startPosRolling To endPosRolling
                    sumRollingAvg = sumRollingAvg + arrFrameNits(rollingFrame)
                Next

                ' Dividing by the inclusive frame count keeps edge windows correct when they are
                ' shortened to a short group.
                arrTargetNits(frame) = sumRollingAvg / (endPosRolling - startPosRolling + 1)

                ' Clamping to the textbox limits happens after averaging, so the limits bound the
                ' written values, not the inputs.
                If arrTargetNits(frame) < minTargetNits Then
                    arrTargetNits(frame) = minTargetNits
                ElseIf arrTargetNits(frame) > maxTargetNits Then
                    arrTargetNits(frame) = maxTargetNits
                End If
            Next
        Next

        ' Every path ends by appending the per-frame values to the measurement file.
        ApplyDynamicTargetNits(arrTargetNits)

    End Sub

    ''' <summary>
    ''' Unlike the chapter variant, windows here are cut at both scene edges rather than shifted.
    ''' Example: scene frames 100..109 with rollingAvg 24 gives frame 105 the average of all ten
    ''' frames.
    ''' </summary>
    Public Sub DynamicTargetNitsScene(arrFrameNits As Double())
        Dim rollingAvg As Double = TBRollAvg.Text
        Dim minTargetNits As Double = TBMinTarget.Text
        Dim maxTargetNits As Double = TBMaxTarget.Text
        Dim arrTargetNits(frameNumber - 1) As Double

        Dim frame As Integer
        Dim scene As Integer
        Dim startPosRolling As Integer, endPosRolling As Integer

        If Math.IEEERemainder(rollingAvg, 2) <> 0 Then rollingAvg = rollingAvg - 1

        For scene = 0 To sceneNumber - 1
            For frame = arrSceneStart(scene) To arrSceneEnd(scene) - 1
                If frame < arrSceneStart(scene) + rollingAvg / 2 Then
                    startPosRolling = arrSceneStart(scene)
                Else
                    startPosRolling = frame - rollingAvg / 2
                End If
                If frame > arrSceneEnd(scene) - 1 - rollingAvg / 2 Then
                    endPosRolling = arrSceneEnd(scene) - 1
                Else
                    endPosRolling = frame + rollingAvg / 2
                End If

                Dim sumRollingAvg As Double = 0
                Dim rollingFrame As Integer
                For rollingFrame = startPosRolling To endPosRolling
                    sumRollingAvg = sumRollingAvg + arrFrameNits(rollingFrame)
                Next

                arrTargetNits(frame) = sumRollingAvg / (endPosRolling - startPosRolling + 1)

                If arrTargetNits(frame) < minTargetNits Then
                    arrTargetNits(frame) = minTargetNits
                ElseIf arrTargetNits(frame) > maxTargetNits Then
                    arrTargetNits(frame) = maxTargetNits
                End If
            Next
        Next

        ApplyDynamicTargetNits(arrTargetNits)
    End Sub

    ''' <summary>
    ''' Same smoothing over the whole frame range, ignoring scene boundaries; edge windows shrink,
    ''' so frame 3 with rollingAvg 24 averages frames 0..15.
    ''' </summary>
    Public Sub DynamicTargetNits(arrFrameNits As Double())
        Dim rollingAvg As Double = TBRollAvg.Text
        Dim minTargetNits As Double = TBMinTarget.Text
        Dim maxTargetNits As Double = TBMaxTarget.Text
        Dim arrTargetNits(frameNumber - 1) As Double

        Dim frame As Integer
        Dim startPosRolling As Integer, endPosRolling As Integer

        If Math.IEEERemainder(rollingAvg, 2) <> 0 Then rollingAvg = rollingAvg - 1

        For frame = 0 To frameNumber - 1
            If frame < rollingAvg / 2 Then
                startPosRolling = 0
            Else
                startPosRolling = frame - rollingAvg / 2
            End If
            If frame > frameNumber - 1 - rollingAvg / 2 Then
                endPosRolling = frameNumber - 1
            Else
                endPosRolling = frame + rollingAvg / 2
            End If

            Dim sumRollingAvg As Double = 0
            Dim rollingFrame As Integer
            For rollingFrame = startPosRolling To endPosRolling
                sumRollingAvg = sumRollingAvg + arrFrameNits(rollingFrame)
            Next

            arrTargetNits(frame) = sumRollingAvg / (endPosRolling - startPosRolling + 1)

            If arrTargetNits(frame) < minTargetNits Then
                arrTargetNits(frame) = minTargetNits
            ElseIf arrTargetNits(frame) > maxTargetNits Then
                arrTargetNits(frame) = maxTargetNits
            End If
        Next

        ApplyDynamicTargetNits(arrTargetNits)
    End Sub

    ''' <summary>
    ''' The first matching test wins, alternating between the average-FALL and average-FMLL limits,
    ''' so a low value of either yields a lower target. Example: FALL 12.5 and FMLL 200 pass every
    ''' earlier test and stop at FMLL ≤ 224, giving 275. Parameters are untyped, so comparisons are
    ''' late-bound.
    ''' </summary>
    Public Function TargetNitsGarvevan(avgFMLL, avgFALL) As Double

        If avgFALL <= 6 Then
            TargetNitsGarvevan = 200
        ElseIf avgFMLL <= 101 Then
            TargetNitsGarvevan = 200
        ElseIf avgFALL <= 10 Then
            TargetNitsGarvevan = 225
        ElseIf avgFMLL <= 160 Then
            TargetNitsGarvevan = 225
        ElseIf avgFALL <= 11 Then
            TargetNitsGarvevan = 250
        ElseIf avgFMLL <= 190 Then
            TargetNitsGarvevan = 250
        ElseIf avgFALL <= 12 Then
            TargetNitsGarvevan = 275
        ElseIf avgFMLL <= 224 Then
            TargetNitsGarvevan = 275
        ElseIf avgFALL <= 13 Then
            TargetNitsGarvevan = 300
        ElseIf avgFMLL <= 250 Then
            TargetNitsGarvevan = 300
        ElseIf avgFALL <= 14 Then
            TargetNitsGarvevan = 325
        ElseIf avgFMLL <= 270 Then
            TargetNitsGarvevan = 325
        ElseIf avgFALL <= 15 Then
            TargetNitsGarvevan = 350
        ElseIf avgFMLL <= 300 Then
            TargetNitsGarvevan = 350
        ElseIf avgFALL <= 17 Then
            TargetNitsGarvevan = 375
        ElseIf avgFMLL <= 340 Then
            TargetNitsGarvevan = 375
        ElseIf avgFALL <= 20 Then
            TargetNitsGarvevan = 400
        ElseIf avgFMLL <= 380 Then
            TargetNitsGarvevan = 400
        ElseIf avgFALL <= 24 Then
            TargetNitsGarvevan = 425
        ElseIf avgFMLL <= 430 Then
            TargetNitsGarvevan = 425
        ElseIf avgFALL <= 30 Then
            TargetNitsGarvevan = 450
        ElseIf avgFMLL <= 490 Then
            TargetNitsGarvevan = 450
        ElseIf avgFALL <= 37 Then
            TargetNitsGarvevan = 475
        ElseIf avgFMLL <= 560 Then
            TargetNitsGarvevan = 475
        ElseIf avgFALL <= 44 Then
            TargetNitsGarvevan = 500
        ElseIf avgFMLL <= 640 Then
            TargetNitsGarvevan = 500
        ElseIf avgFALL <= 54 Then
            TargetNitsGarvevan = 525
        ElseIf avgFMLL <= 750 Then
            TargetNitsGarvevan = 525
        ElseIf avgFALL <= 66 Then
            TargetNitsGarvevan = 550
        ElseIf avgFMLL <= 860 Then
            TargetNitsGarvevan = 550
        ElseIf avgFMLL <= 980 Then
            TargetNitsGarvevan = 575
        Else
            TargetNitsGarvevan = 600
        End If

        ' Scales the table value by the display-nits textbox; a display value of 214 doubles 275
        ' to 550.
        TargetNitsGarvevan = TargetNitsGarvevan * TBDisplayNits.Text / 107
        Return TargetNitsGarvevan
    End Function

    ''' <summary>
    ''' Stores one rounded target value as a 32-bit little-endian integer at bytes 36..39 of the
    ''' file.
    ''' </summary>
    Public Sub ApplyTargetNits(newTargetNits As Double)
        Dim _file As String = tbFile.Text
        ' The bytes are read before the move, so the backup keeps the unmodified content and the
        ' write below recreates the file under its old name.
        Dim arrBytes As Byte() = IO.File.ReadAllBytes(_file)
        Dim path As String = Mid(_file, 1, InStrRev(_file, "\"))
        Dim sFileNameOnly As String = Mid(_file, InStrRev(_file, "\") + 1, Len(_file) - InStrRev(_file, "\"))
        ' The backup is made only if none exists yet, so repeated runs never overwrite the first
        ' saved copy.
        If Not IO.File.Exists(path & "Original" & "\" & sFileNameOnly) Then
            CreateDir(path & "Original")
            IO.File.Move(_file, path & "Original" & "\" & sFileNameOnly)
        End If

        Dim i_targlum As Double = Math.Round(newTargetNits, 0)
        ' Base-256 digits from highest to lowest: 1000 gives digits 0, 0, 3, 232 and is stored as
        ' 232, 3, 0, 0. Each digit must fit a Byte.
        Dim int_targ_luma_4 As Integer = Int(i_targlum / (256 * 256 * 256))
        Dim int_targ_luma_3 As Integer = Int((i_targlum - int_targ_luma_4 * (256.0 * 256 * 256)) / (256 * 256))
        Dim int_targ_luma_2 As Integer = Int((i_targlum - int_targ_luma_4 * (256.0 * 256 * 256) - int_targ_luma_3 * (256.0 * 256)) / 256)
        Dim int_targ_luma_1 As Integer = i_targlum - int_targ_luma_4 * (256.0 * 256 * 256) - int_targ_luma_3 * (256.0 * 256) - int_targ_luma_2 * 256.0
        arrBytes(36) = int_targ_luma_1
        arrBytes(37) = int_targ_luma_2
        arrBytes(38) = int_targ_luma_3
        arrBytes(39) = int_targ_luma_4

        IO.File.WriteAllBytes(_file, arrBytes)
    End Sub

    ''' <summary>
    ''' Sets bytes 20..23 to the little-endian integer 2 and appends two bytes per frame after the
    ''' existing content, low byte first.
    ''' </summary>
    Public Sub ApplyDynamicTargetNits(newTargetNits As Double())
        Dim NewFile(frameNumber * 2 - 1) As Byte
        Dim _file As String = tbFile.Text
        Dim arrBytesRead As Byte() = IO.File.ReadAllBytes(_file)
        Dim intBytesRead As Integer = arrBytesRead.Length
        Dim path As String = Mid(_file, 1, InStrRev(_file, "\"))
        Dim sFileNameOnly As String = Mid(_file, InStrRev(_file, "\") + 1)
        If Not IO.File.Exists(path & "Original" & "\" & sFileNameOnly) Then
            CreateDir(path & "Original")
            IO.File.Move(_file, path & "Original" & "\" & sFileNameOnly)
        End If

        arrBytesRead(20) = 2
        arrBytesRead(21) = 0
        arrBytesRead(22) = 0
        arrBytesRead(23) = 0

        ' Example: 350 splits into 1 and 94 (256 + 94) and is written as 94, 1. Each rounded value
        ' must lie in 0..65535 so both parts fit a Byte.
        For frame As Integer = 0 To frameNumber - 1
            Dim i_targlum As Double = Math.Round(newTargetNits(frame), 0)
            Dim int_targ_luma_2 As Integer = Int(i_targlum / (256))
            Dim int_targ_luma_1 As Integer = i_targlum - int_targ_luma_2 * 256.0

            NewFile(2 * frame) = int_targ_luma_1
            NewFile(2 * frame + 1) = int_targ_luma_2
        Next

        ' Builds a new buffer as the old bytes followed by the per-frame block; the file length
        ' grows by 2 × frameNumber on every call.
        Dim arrBytesWrite(arrBytesRead.Length + NewFile.Length - 1) As Byte
        arrBytesRead.CopyTo(arrBytesWrite, 0)
        NewFile.CopyTo(arrBytesWrite, arrBytesRead.Length)
        IO.File.WriteAllBytes(_file, arrBytesWrite)

    End Sub

    ''' <summary>
    ''' Rewrites scene maxima and three per-frame peak values in place; the file length is
    ''' unchanged.
    ''' </summary>
    Public Sub OverwriteFramePeak(arrNewScenes As Double(), arrNewPeak2020 As Double(), arrNewPeakDCI As Double(), arrNewPeak709 As Double())
        Dim curPos As Integer
        Dim _file As String = tbFile.Text
        Dim arrBytes As Byte() = IO.File.ReadAllBytes(_file)
        Dim path As String = Mid(_file, 1, InStrRev(_file, "\"))
        Dim sFileNameOnly As String = Mid(_file, InStrRev(_file, "\") + 1, Len(_file) - InStrRev(_file, "\"))
        If Not IO.File.Exists(path & "Original" & "\" & sFileNameOnly) Then
            CreateDir(path & "Original")
            IO.File.Move(_file, path & "Original" & "\" & sFileNameOnly)
        End If

        'Change Scene Measurements
        For scene As Integer = 0 To sceneNumber - 1
            Dim i_scene As Double = Math.Round(arrNewScenes(scene), 0)
            Dim int_maxsceneluma_4 As Integer = Int(i_scene / (256 * 256 * 256))
            Dim int_maxsceneluma_3 As Integer = Int((i_scene - int_maxsceneluma_4 * (256.0 * 256 * 256)) / (256 * 256))
            Dim int_maxsceneluma_2 As Integer = Int((i_scene - int_maxsceneluma_4 * (256.0 * 256 * 256) - int_maxsceneluma_3 * (256.0 * 256)) / 256)
            Dim int_maxsceneluma_1 As Integer = i_scene - int_maxsceneluma_4 * (256.0 * 256 * 256) - int_maxsceneluma_3 * (256.0 * 256) - int_maxsceneluma_2 * 256.0

            ' Scene values are 32-bit little-endian words placed after headerSize + 2 ×
            ' sceneNumber words, one word per scene.
            arrBytes((headerSize + 2 * sceneNumber + scene) * 4) = int_maxsceneluma_1
            arrBytes((headerSize + 2 * sceneNumber + scene) * 4 + 1) = int_maxsceneluma_2
            arrBytes((headerSize + 2 * sceneNumber + scene) * 4 + 2) = int_maxsceneluma_3
            arrBytes((headerSize + 2 * sceneNumber + scene) * 4 + 3) = int_maxsceneluma_4
        Next

        'Overwrite Framemeasurements
        For frame = 0 To frameNumber - 1
            Dim maxluminance2020 As Double = arrNewPeak2020(frame)
            ' Nits are encoded as PQ signal × 64000, rounded, as 16 bits. Example: 10000 nits
            ' gives signal 1, so 64000, written as 0, 250.
            Dim i_maxluminance2020 As Double = Math.Round(64000 * Linear2pq(maxluminance2020 / 10000), 0)
            Dim int_maxluma2020_2 As Integer = Int(i_maxluminance2020 / 256)
            Dim int_maxluma2020_1 As Integer = i_maxluminance2020 - int_maxluma2020_2 * 256.0

            ' Frame records begin after headerSize + 3 × sceneNumber words and are 580 bytes
            ' apart; the three peaks fill the first six bytes of each record.
            curPos = (headerSize + 3 * sceneNumber) * 4 + 580 * frame

            arrBytes(curPos) = int_maxluma2020_1
            arrBytes(curPos + 1) = int_maxluma2020_2

            Dim maxluminanceDCIP3 As Double = arrNewPeakDCI(frame)
            Dim maxluminance709 As Double = arrNewPeak709(frame)

            Dim i_maxluminanceDCIP3 As Double = Math.Round(64000 * Linear2pq(maxluminanceDCIP3 / 10000), 0)
            Dim int_maxlumaDCIP3_2 As Integer = Int(i_maxluminanceDCIP3 / 256)
            Dim int_maxlumaDCIP3_1 As Integer = i_maxluminanceDCIP3 - int_maxlumaDCIP3_2 * 256.0

            arrBytes(curPos + 2) = int_maxlumaDCIP3_1
            arrBytes(curPos + 3) = int_maxlumaDCIP3_2

            Dim i_maxluminance709 As Double = Math.Round(64000 * Linear2pq(maxluminance709 / 10000), 0)
            Dim int_maxluma709_2 As Integer = Int(i_maxluminance709 / 256)
            Dim int_maxluma709_1 As Integer = i_maxluminance709 - int_maxluma709_2 * 256.0

            arrBytes(curPos + 4) = int_maxluma709_1
            arrBytes(curPos + 5) = int_maxluma709_2

        Next

        IO.File.WriteAllBytes(_file, arrBytes)
    End Sub

    ''' <summary>
    ''' Returns the upper edge in nits of each of conColLuma bins. The first 64 bins split signal
    ''' range 0..0.508078421517399 evenly, and the rest split the remainder up to 1, so the last
    ''' edge is 10000 nits. conColLuma must be at least 64.
    ''' </summary>
    Public Function Histogramindex() As Double()
        Dim pqlevel As Double
        Dim i As Integer

        Dim arrBinLuma(conColLuma - 1) As Double

        For i = 0 To 63
            ' Example: i = 63 gives exactly 0.508078421517399, the top of the lower band.
            pqlevel = (i + 1) / 64 * 0.508078421517399
            arrBinLuma(i) = Pq2linear(pqlevel) * 10000
        Next
        For i = 64 To UBound(arrBinLuma)
            pqlevel = 0.508078421517399 + (i - 64 + 1) / (conColLuma - 64) * (1 - 0.508078421517399)
            arrBinLuma(i) = Pq2linear(pqlevel) * 10000
        Next

        Return arrBinLuma
    End Function

    ''' <summary>
    ''' Same bin layout as Histogramindex, but it returns bin centres: the +0.5 offset places each
    ''' value halfway between two edges in signal terms.
    ''' </summary>
    Public Function HistogramindexMid() As Double()
        Dim pqlevel As Double
        Dim i As Integer

        Dim arrBinLuma(conColLuma - 1) As Double

        For i = 0 To 63
            pqlevel = (i + 0.5) / 64 * 0.508078421517399
            arrBinLuma(i) = Pq2linear(pqlevel) * 10000
        Next
        For i = 64 To UBound(arrBinLuma)
            pqlevel = 0.508078421517399 + (i - 64 + 0.5) / (conColLuma - 64) * (1 - 0.508078421517399)
            arrBinLuma(i) = Pq2linear(pqlevel) * 10000
        Next

        Return arrBinLuma
    End Function

    ''' <summary>
    ''' Converts a 0..1 PQ signal to 0..1 linear light (×10000 gives nits). Example: 1 gives (1 −
    ''' 0.8359375)/(18.8515625 − 18.6875) = 1.
    ''' </summary>
    Public Function Pq2linear(i As Double) As Double
        Dim p As Double = (i) ^ (1 / 78.84375)
        ' Math.Max clamps low signals to zero output instead of letting a negative base reach the
        ' fractional power.
        Return ((Math.Max(p - 0.8359375, 0)) / (18.8515625 - 18.6875 * p)) ^ (1 / 0.1593017578125)
    End Function

    ''' <summary>
    ''' Inverse of Pq2linear. Input 0 returns a small positive signal, not 0, because the constant
    ''' term stays in the numerator.
    ''' </summary>
    Public Function Linear2pq(i As Double) As Double
        Dim p As Double = (i) ^ 0.1593017578125
        Return ((18.8515625 * p + 0.8359375) / (1 + 18.6875 * p)) ^ 78.84375
    End Function

    ''' <summary>
    ''' Builds the path one segment at a time and creates each missing folder. "C:\a\Original"
    ''' checks "C:\", then "C:\a\", then "C:\a\Original\".
    ''' </summary>
    Public Sub CreateDir(strPath As String)
        Dim strFolder As String
        Dim strFinal As String = ""

        For Each strFolder In Split(strPath, "\")
            strFinal = strFinal & strFolder & "\"

            If Not System.IO.Directory.Exists(strFinal) Then
                System.IO.Directory.CreateDirectory(strFinal)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies a 2-D array into a DataTable with one Double column per header and saves the schema
    ''' and data as XML files in the application folder. headers needs at least UBound(arrInput,
    ''' 2)+1 entries.
    ''' </summary>
    Public Sub DisplayArray(arrInput As Double(,), headers As String(), name As String)
        Dim maxRow As Integer = UBound(arrInput, 1)
        Dim maxCol As Integer = UBound(arrInput, 2)

        Dim row As Integer, col As Integer
        Dim DT As New DataTable
        Dim DC As DataColumn
        Dim DR As DataRow

        For col = 0 To maxCol
            ' A repeated header creates only one column; later values for that name overwrite
            ' earlier ones in the same row.
            If DT.Columns(headers(col)) Is Nothing Then
                DC = New DataColumn(headers(col))
                DC.DataType = System.Type.GetType("System.Double")
                DT.Columns.Add(DC)
            End If
        Next col

        For row = 0 To maxRow
            DR = DT.NewRow
            For col = 0 To maxCol
                DR(headers(col)) = arrInput(row, col)
            Next col
            DT.Rows.Add(DR)
        Next row

        DT.TableName = name
        DT.WriteXmlSchema(Windows.Forms.Application.StartupPath & "\" & name & "_sh.xml", True)
        DT.WriteXml(Windows.Forms.Application.StartupPath & "\" & name & "_dt.xml", True)
    End Sub

    Public Sub WriteLogAll()
        Const strSeparationLine As String = "----------------------------------------------"
        Dim strSupportedFormats As String = ""
        ' tbFile.Text is used here as a folder, and the file name carries the current date, so
        ' reruns on the same day target the same log.
        Dim strFileName As String = tbFile.Text & "\" & "madMeasureDynamicClipping_Log_" & Format(Now, "yyyy-MM-dd") & ".txt"
        ' The old log is deleted first, so opening in append mode still starts an empty file.
        If IO.File.Exists(strFileName) Then IO.File.Delete(strFileName)
        Dim fileWriter As System.IO.StreamWriter
        fileWriter = My.Computer.FileSystem.OpenTextFileWriter(strFileName, True)
        fileWriter.WriteLine("madMasureDynamicClipping " & version & " Log")
        fileWriter.WriteLine(strSeparationLine)

        ' Builds a list like " *.mkv, *.mp4" from arrFormats; the trailing comma is removed below.
        For Each fileFormat As String In arrFormats
            strSupportedFormats = strSupportedFormats & " *." & fileFormat & ","
        Next
        If strSupportedFormats.EndsWith(",") Then
            strSupportedFormats = Mid(strSupportedFormats, 1, strSupportedFormats.Length - 1)
        End If
        fileWriter.WriteLine("Number of" & strSupportedFormats & " files in folder: " & countVideoFiles)
        fileWriter.WriteLine("- Potential HDR files: " & countVideoFiles - countSDR)
        fileWriter.WriteLine("- SDR files or skipped files: " & countSDR)
        fileWriter.WriteLine("")
        fileWriter.WriteLine("Number of generated complete measurement files: " & countMeasure)
        fileWriter.WriteLine("Number of generated incomplete measurement files: " & countIncomplete)
        fileWriter.WriteLine("Number of already existing incomplete measurement files: " & countIncBefore)
        If countIncomplete > 0 Then
            fileWriter.WriteLine("")
            fileWriter.WriteLine("List of generated incomplete files: ")
            ' Entries are separated by ";", and a trailing separator prints an empty line.
            For Each line In strIncomplete.Split(";")
                fileWriter.WriteLine(line)
            Next
        End If
        If countIncBefore > 0 Then
            fileWriter.WriteLine("")
            fileWriter.WriteLine("List of already existing incomplete files: ")
            For Each line In strIncBefore.Split(";")
                fileWriter.WriteLine(line)
            Next
        End If
        fileWriter.WriteLine("Number of analysed/optimized measurement files: " & countAnalysed)
        fileWriter.WriteLine("Number of skipped measurement files (already optimized with identical settings): " & countNotAnalysed)
        fileWriter.Close()

        ' Im Notepad anzeigen
        Process.Start("notepad", Chr(34) & strFileName & Chr(34))
    End Sub

End Class
