Imports System.IO

Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' Reads the measurements file named in tbFile and computes per-frame statistics from it. It
    ''' can also compute dynamic clipping levels (clbOptions item 0) and a target-nits value (item
    ''' 1), and it writes the results to the form's text boxes. headerSize, sceneNumber,
    ''' frameNumber, arrSceneStart, arrSceneEnd, arrFALLcorrected and strErrorFrames are written as
    ''' shared state, and the field arrays are erased again at the end.
    ''' </summary>
    Sub ImportData()
        Dim arrHeadTemp(4) As Double
        Dim fileName As String = tbFile.Text
        ' fileSize is used only to work out how many columns each frame row holds.
        Dim fileSize As Integer = FileLen(fileName)
        Dim arrDataByte As Byte() = File.ReadAllBytes(fileName)

        Dim m As Integer = 0
        For i As Integer = 0 To 4
            ' Each header word is four bytes, least significant first: bytes 16, 1, 0, 0 give 16 +
            ' 256 = 272. Summing as Double means words above the Int32 range do not overflow here.
            arrHeadTemp(i) = arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256.0 + arrDataByte(m + 2) * 65536.0 + arrDataByte(m + 3) * 16777216.0
            m += 4
        Next

        headerSize = arrHeadTemp(2)
        sceneNumber = arrHeadTemp(3)
        frameNumber = arrHeadTemp(4)
        ' The header (headerSize words of 4 bytes) and three scene tables (sceneNumber words each)
        ' are subtracted. The rest is divided by the bytes of one 2-byte column across all frames,
        ' and the three peak columns are dropped. With headerSize 9, 2 scenes, 10 frames and N
        ' histogram columns, the file has 36 + 24 + 20 × (N + 3) bytes, which gives N.
        Dim intColumn As Integer = ((fileSize - headerSize * 4 - sceneNumber * 3 * 4) / (frameNumber * 2) - 3)

        ' headerSize, sceneNumber and frameNumber have already been overwritten when this check
        ' exits, but no arrays have been resized yet.
        If intColumn <> conColLuma + conColHue Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
            MsgBox("This version of madMeasureDynamicClipping is compatible with version 6 measurement files (created with madVR beta measure38 upwards). Your file is version " & arrHeadTemp(1) & "." & Environment.NewLine & Environment.NewLine & "Expected number of columns: " & conColLuma + conColHue + 3 & Environment.NewLine & "Number of columns of your file: " & intColumn + 3)
            Exit Sub
        End If

        ' Preserve keeps the five words already read. The header must hold at least nine words,
        ' since indices 5 to 8 are read and shown below.
        ReDim Preserve arrHeadTemp(headerSize - 1)
        ReDim arrSceneStart(sceneNumber - 1) 'wegen (sceneNumber-1) werden die Einträge bei 0 beginnend nummeriert
        ReDim arrSceneEnd(sceneNumber - 1)
        Dim arrSceneMaxCLLTemp(sceneNumber - 1) As Integer
        Dim arrLumaTemp(frameNumber - 1, conColLuma - 1) As Double
        Dim arrHueTemp(frameNumber - 1, conColHue - 1) As Double
        Dim arrMaxLumaTemp(frameNumber - 1) As Double
        Dim arrMaxRTemp(frameNumber - 1) As Double
        Dim arrMaxBTemp(frameNumber - 1) As Double

        'Header lesen
        For i As Integer = 5 To headerSize - 1
            ' m continues from byte 20, straight after the five words read first.
            arrHeadTemp(i) = arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256.0 + arrDataByte(m + 2) * 65536.0 + arrDataByte(m + 3) * 16777216.0
            m += 4
        Next
        ' Header word 0 is read but not shown.
        FillTextBox(tbHeaderVersion, arrHeadTemp(1))
        FillTextBox(tbHeaderSize, arrHeadTemp(2))
        FillTextBox(tbHeaderScenes, arrHeadTemp(3))
        FillTextBox(tbHeaderFrames, arrHeadTemp(4))
        FillTextBox(tbHeaderFlag, arrHeadTemp(5))
        FillTextBox(tbHeaderMaxCLL, arrHeadTemp(6))
        FillTextBox(tbHeaderMaxFALL, arrHeadTemp(7))
        FillTextBox(tbHeaderAvgFALL, arrHeadTemp(8))

        'Szenewechselurnummern lesen
        For i As Integer = 0 To sceneNumber - 1
            ' The file holds three tables of sceneNumber words in this order: scene starts, scene
            ' ends, then one MaxCLL value per scene. CInt throws OverflowException for a word
            ' above the Int32 range.
            arrSceneStart(i) = CInt(arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256.0 + arrDataByte(m + 2) * 65536.0 + arrDataByte(m + 3) * 16777216.0)
            m += 4
        Next

        For i As Integer = 0 To sceneNumber - 1
            arrSceneEnd(i) = CInt(arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256.0 + arrDataByte(m + 2) * 65536.0 + arrDataByte(m + 3) * 16777216.0)
            m += 4
        Next

        For i As Integer = 0 To sceneNumber - 1
            arrSceneMaxCLLTemp(i) = CInt(arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256.0 + arrDataByte(m + 2) * 65536.0 + arrDataByte(m + 3) * 16777216.0)
            m += 4
        Next

        ' Each frame row is intColumn + 3 two-byte values: peak luma, red and blue first, then
        ' conColLuma histogram columns, then conColHue hue columns.
        For i As Integer = 0 To frameNumber - 1
            For ii As Integer = 0 To intColumn + 2
                If ii = 0 Then
                    ' The 16-bit value is divided by 64000 and passed through Pq2linear. The
                    ' result is scaled by 10000, and CInt rounds it to a whole number that is kept
                    ' as a Double.
                    arrMaxLumaTemp(i) = CInt(Pq2linear((arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256) / 64000.0) * 10000)
                ElseIf ii = 1 Then
                    arrMaxRTemp(i) = CInt(Pq2linear((arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256) / 64000.0) * 10000)
                ElseIf ii = 2 Then
                    arrMaxBTemp(i) = CInt(Pq2linear((arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256) / 64000.0) * 10000)
                ElseIf ii <= 3 + conColLuma - 1 Then
                    ' Histogram values are divided by 640, so a raw 64000 becomes 100. The
                    ' cumulative sums of these values are compared with 95, 99 and 100 below.
                    arrLumaTemp(i, ii - 3) = (arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256) / 640.0
                Else
                    arrHueTemp(i, (ii - conColLuma - 3)) = (arrDataByte(m) * 1.0 + arrDataByte(m + 1) * 256) / 640.0
                End If
                ' m moves on by two bytes per column, so after the last frame it has covered the
                ' whole file.
                m += 2
            Next
        Next

        Dim arrPixel100 As Double()
        Dim arrPixel200 As Double()
        ReDim arrPixel100(frameNumber - 1)
        ReDim arrPixel200(frameNumber - 1)
        Dim arrPixel100240 As Double()
        Dim arrTailLength As Double()
        Dim arrTailEnd As Double()
        ReDim arrPixel100240(frameNumber - 1)
        ReDim arrTailLength(frameNumber - 1)
        ReDim arrTailEnd(frameNumber - 1)
        ' Unlike its neighbours, arrFALLcorrected is a field, so its values remain reachable
        ' outside this method until the Erase at the end.
        ReDim arrFALLcorrected(frameNumber - 1)
        Dim arrPixel100clipped As Double()
        Dim arrPixel300clipped As Double()
        Dim arrPixel400clipped As Double()
        ReDim arrPixel100clipped(frameNumber - 1)
        ReDim arrPixel300clipped(frameNumber - 1)
        ReDim arrPixel400clipped(frameNumber - 1)
        Dim arrLumaSmoothed As Double()
        Dim arrRSmoothed As Double()
        Dim arrBSmoothed As Double()
        ReDim arrLumaSmoothed(frameNumber - 1)
        ReDim arrRSmoothed(frameNumber - 1)
        ReDim arrBSmoothed(frameNumber - 1)
        Dim sum300 As Double()
        Dim highTail As Double()
        ReDim sum300(frameNumber - 1)
        ReDim highTail(frameNumber - 1)
        Dim arrFrameMaxCLL2 As Double()
        ReDim arrFrameMaxCLL2(sceneNumber - 1)
        Dim Difference(frameNumber - 1) As Double
        Dim arrPixelThreshold(frameNumber - 1, conColLuma - 1) As Double
        Dim arrThresholdKnee As Double()
        Dim arrPixelThresholdKnee As Double()
        Dim arrAngleKnee As Double()
        ReDim arrThresholdKnee(frameNumber - 1)
        ReDim arrPixelThresholdKnee(frameNumber - 1)
        ReDim arrAngleKnee(frameNumber - 1)
        Dim arrSum3 As Integer()
        ReDim arrSum3(frameNumber - 1)

        Dim gamma As Double
        Dim arrHisto(), arrHistoMid() As Double
        Dim intIndex As Integer
        Dim apl, sum100A As Double
        Dim arrLumaSorted As Double()

        ' With more than 28800 frame indices, the first 7199 and last 7200 frames are left out of
        ' the sample for apl. With 30000 frames, frames 7199 to 22799 are copied.
        If UBound(arrLumaTemp, 1) > 4 * 3600 * 2 Then
            ReDim arrLumaSorted(UBound(arrLumaTemp, 1) - 4 * 3600 + 1)
            For ijk As Integer = 2 * 3600 - 1 To UBound(arrLumaTemp, 1) - 2 * 3600
                arrLumaSorted(ijk - 2 * 3600 + 1) = arrLumaTemp(ijk, 0)
            Next
        Else
            ReDim arrLumaSorted(frameNumber - 1)
            For ijk As Integer = 0 To frameNumber - 1
                arrLumaSorted(ijk) = arrLumaTemp(ijk, 0)
            Next
        End If
        gamma = 0.001
        ' Sorts the first histogram column ascending, skips floor(0.001 × length) entries and
        ' takes the next one. With 1000 entries, the second smallest value becomes apl.
        apl = arrLumaSorted.OrderBy(Function(n) n).Skip((Math.Floor(gamma * arrLumaSorted.Length))).First()

        arrHisto = Histogramindex()
        arrHistoMid = HistogramindexMid()

        ' The searches below assume arrHisto rises with its index. IntLowBound is the last index
        ' whose value is at most 100.1.
        intIndex = 0
        Do While arrHisto(intIndex) <= 100.1
            intIndex += 1
        Loop

        Dim IntLowBound As Integer = intIndex - 1

        Do While arrHisto(intIndex) <= 202
            intIndex += 1
        Loop

        ' IntHighBound is, in the same way, the last index whose value is at most 202.
        Dim IntHighBound As Integer = intIndex - 1

        Dim MaxClipHL As Double
        Dim sum100B As Double
        Dim percentFlag As Boolean
        Dim LastIndex As Integer
        Dim PercentTarget As Double
        Dim B, C, D, E, Z, Q, R As Double
        Dim kneeAngle, tailLength, tailEnd, tailEndA, thresholdA, thresholdB As Double
        Dim endTail, LevelZero, maxDev As Double
        Dim threshold, Head As Double
        Dim tail, lowerBound, HeadEnd As Integer
        Dim Frame As Integer
        Dim sum2, sum3, sum4, sumThresholdKnee As Double

        ' ******* This start of the loop determines the FALL and HL parts of the dynamic clipping algorithm *********
        endTail = 0
        ' The text is converted implicitly, so non-numeric text throws InvalidCastException.
        MaxClipHL = tbMaxClipHL.Text
        sum100A = 100.1
        sum100B = 10000

        maxDev = 75
        PercentTarget = 99
        LevelZero = 0.3

        For fr As Integer = 0 To frameNumber - 1

            ' arrSum3 becomes the index of the first boundary above the frame peak, or the last
            ' boundary if the peak reaches the one before it. For boundaries 100, 120 and 150 at
            ' k, k+1 and k+2, a peak of 130 stops the walk at k+1 and stores k+2.
            LastIndex = UBound(arrHisto, 1) - 1
            If arrMaxLumaTemp(fr) <= arrHisto(0) Then
                arrSum3(fr) = 0
            Else
                Do While arrMaxLumaTemp(fr) < arrHisto(LastIndex)
                    LastIndex = LastIndex - 1
                Loop
                LastIndex = LastIndex + 1
                arrSum3(fr) = LastIndex
            End If

            ' arrPixelThreshold holds cumulative sums up to arrSum3 only; higher entries stay 0.
            ' Each bin counts as at least 0.00078125, so the sums strictly rise, and the tail span
            ' at 618 is positive whenever arrSum3 is above IntLowBound.
            arrPixelThreshold(fr, 0) = Math.Max(arrLumaTemp(fr, 0), 0.00078125)

            For i2 As Integer = 1 To arrSum3(fr)
                arrPixelThreshold(fr, i2) = arrPixelThreshold(fr, i2 - 1) + Math.Max(arrLumaTemp(fr, i2), 0.00078125)
            Next

            ' Only the top cumulative entry is replaced by 100. The frame index is appended to
            ' strErrorFrames, one per line.
            If arrPixelThreshold(fr, arrSum3(fr)) < 95 Then
                arrPixelThreshold(fr, arrSum3(fr)) = 100
                strErrorFrames = strErrorFrames & fr & Environment.NewLine
            End If

            ' Calculate PALL and corrected PALL

            Dim sum5 As Double = 0.0

            For ru As Integer = 0 To conColLuma - 1
                ' Each bin is weighted by its midpoint, so dividing by 100 gives a weighted
                ' average. A frame with all 100 in a bin whose midpoint is 50 gives 50.
                sum5 += arrLumaTemp(fr, ru) * arrHistoMid(ru)
            Next

            arrPixel100240(fr) = sum5 / 100

            ' The apl share of the first bin is taken out and the rest rescaled. With apl 10, a
            ' first midpoint of 0.5 and an average of 20, the result is (2000 − 5) / 90 ≈ 22.17.
            ' The guard avoids dividing by zero.
            If apl = 100 Then
                arrFALLcorrected(fr) = 0.0
            Else
                arrFALLcorrected(fr) = ((arrPixel100240(fr) * 100 - apl * arrHistoMid(0)) / (100 - apl))
            End If

            ' Calculate Pixel100 and Pixel200

            If arrSum3(fr) < IntLowBound Then
                ' If the frame's top bin lies below IntLowBound, its total is used instead.
                arrPixel100(fr) = arrPixelThreshold(fr, arrSum3(fr))
            Else : arrPixel100(fr) = arrPixelThreshold(fr, IntLowBound)
            End If

            If arrSum3(fr) < IntHighBound Then
                arrPixel200(fr) = arrPixelThreshold(fr, arrSum3(fr))
            Else : arrPixel200(fr) = arrPixelThreshold(fr, IntHighBound)
            End If

            ' Calculate tailLength and tailEnd
            tailLength = 0.0
            sum5 = 0
            tail = arrSum3(fr)
            ' Walks down from the top bin while midpoints stay above the one at IntLowBound.
            ' arrTailLength becomes the mean midpoint of those bins, weighted by bin value, or 0
            ' if nothing lies above.
            Do While arrHistoMid(tail) > arrHistoMid(IntLowBound)
                sum5 += arrLumaTemp(fr, tail) * arrHistoMid(tail)
                tailLength += arrLumaTemp(fr, tail)
                tail -= 1
            Loop

            If (sum5 = 0.0) Then
                arrTailLength(fr) = 0
            Else
                arrTailLength(fr) = sum5 / tailLength
            End If

            sum5 = 0.0
            tail = arrSum3(fr)

            ' Frames that reach no higher than IntLowBound keep arrTailEnd at 0, which leaves them
            ' out of the averages near the end.
            If tail <= IntLowBound Then
                tailLength = 0.0
            Else
                tailLength = arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, IntLowBound)

                ' Walks down until the cumulative drops below the midpoint of the span above
                ' IntLowBound. With 98 at IntLowBound and 100 at the top, the limit is 99, and
                ' arrTailEnd is the lowest boundary still at or above it.
                Do While arrPixelThreshold(fr, tail) >= arrPixelThreshold(fr, arrSum3(fr)) - (0.5 * tailLength)
                    tail -= 1
                Loop

                arrTailEnd(fr) = arrHisto(tail + 1)
            End If
            If (clbOptions.GetItemChecked(0)) Then
                ' Berechnen der Dynamic Clipping Werte

                If arrMaxLumaTemp(fr) <= sum100A Then
                    ' A frame peak of at most 100.1 keeps its own peaks. sum300, highTail and
                    ' arrThresholdKnee stay 0 for it.
                    arrPixel100clipped(fr) = arrMaxLumaTemp(fr)
                    arrPixel300clipped(fr) = arrMaxRTemp(fr)
                    arrPixel400clipped(fr) = arrMaxBTemp(fr)
                Else
                    ' Calculate the corridor lowerBound
                    tail = arrSum3(fr) - 1
                    ' lowerBound is the lowest bin of the run below the top where the cumulative
                    ' stays above 99 and the boundary above 100.
                    Do While arrPixelThreshold(fr, tail) > PercentTarget And tail > 0 And arrHisto(tail) > 100

                        tail = tail - 1
                    Loop

                    lowerBound = tail + 1

                    Dim angle As Double = 180
                    Dim tail2 As Integer = 0

                    percentFlag = False
                    If lowerBound + 1 < arrSum3(fr) Then

                        ' Each candidate splits the curve into two segments. Cumulative
                        ' differences are scaled by the boundary span over (top cumulative − 99).
                        ' kneeAngle is 180 minus the angle between the segments, so it lies from
                        ' 90 to 180, and smaller means a sharper bend. C=1, D=1, E=1, Z=3 gives
                        ' about 153.4.
                        For tail = lowerBound + 1 To arrSum3(fr) - 1

                            C = (arrHisto(arrSum3(fr)) - arrHisto(lowerBound)) / ((arrPixelThreshold(fr, arrSum3(fr))) - (PercentTarget)) * ((arrPixelThreshold(fr, tail)) - (arrPixelThreshold(fr, lowerBound)))
                            D = arrHisto(tail) - arrHisto(lowerBound)
                            E = (arrHisto(arrSum3(fr)) - arrHisto(lowerBound)) / ((arrPixelThreshold(fr, arrSum3(fr))) - (PercentTarget)) * ((arrPixelThreshold(fr, arrSum3(fr))) - (arrPixelThreshold(fr, tail)))
                            Z = arrHisto(arrSum3(fr)) - arrHisto(tail)
                            thresholdA = D / C
                            thresholdB = Z / E

                            Q = Math.Sqrt(C ^ 2 + D ^ 2)
                            R = Math.Sqrt(E ^ 2 + Z ^ 2)
                            kneeAngle = 180 - (Math.Acos(Math.Abs(C * E + D * Z) / (Q * R)) * (180 / Math.PI))

                            ' A candidate counts only if the lower segment is flatter than the
                            ' upper one, D/C < Z/E, and the smallest such angle wins.
                            If kneeAngle < angle And thresholdA < thresholdB Then
                                angle = kneeAngle
                                tail2 = tail
                            End If
                        Next

                        arrAngleKnee(fr) = angle

                        ' An angle above 160, including 180 when no candidate qualified, is
                        ' treated as having no knee. arrThresholdKnee then stays 0 and the frame
                        ' is left out of the knee average.
                        If arrAngleKnee(fr) > 160 Then
                            percentFlag = True
                        Else
                            arrThresholdKnee(fr) = arrHisto(tail2)
                            arrPixelThresholdKnee(fr) = arrPixelThreshold(fr, tail2)
                        End If
                    Else
                        ' With too few bins between lowerBound and the top, no knee is searched
                        ' and arrAngleKnee stays 0.
                        percentFlag = True
                    End If

                    ' Calculate the Tail
                    tail = arrSum3(fr) - 1
                    sum5 = 0

                    Do While arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, tail) < endTail And tail > 0

                        tail = tail - 1
                    Loop

                    ' HeadEnd is the lowest bin whose cumulative lies within endTail of the top.
                    ' With endTail at 0, that is arrSum3(fr) itself.
                    HeadEnd = tail + 1
                    tailEndA = 0
                    tailEnd = 0
                    tail = arrSum3(fr)
                    sum5 = 0
                    If percentFlag = False Then

                        B = arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, tail2)

                        ' B is the share above the knee. The walk goes down until more than
                        ' MaxClipHL percent of B lies above, or until it reaches the knee
                        ' boundary. With MaxClipHL 50 and B 0.4, it stops once more than 0.2 lies
                        ' above.
                        Do While (arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, tail) <= B * MaxClipHL / 100) And tail > 0 And arrHisto(tail) >= arrThresholdKnee(fr)
                            tail = tail - 1
                        Loop

                        ' The result is capped at the frame's own peak.
                        tailEndA = Math.Min(arrHisto(tail + 1), arrMaxLumaTemp(fr))

                    ElseIf percentFlag = True And HeadEnd <> arrSum3(fr) Then

                        B = arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, HeadEnd)

                        Do While tail > 0 And arrHistoMid(tail) > arrHisto(HeadEnd)

                            sum5 += Math.Max(arrLumaTemp(fr, tail), 0.00078125) * arrHistoMid(tail)
                            tail = tail - 1
                        Loop

                        ' The weighted midpoint sum of the bins above HeadEnd, divided by their
                        ' share.
                        tailEnd = (sum5 / B)
                    ElseIf percentFlag = True And HeadEnd = arrSum3(fr) Then
                        tailEndA = (arrMaxLumaTemp(fr))
                    End If

                    ' Calculate the threshold for tail detection
                    tail = arrSum3(fr) - 1
                    sum5 = 0

                    ' threshold is the lowest boundary with less than LevelZero (0.3) of the
                    ' cumulative above it.
                    Do While arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, tail) < LevelZero And tail > 0

                        tail = tail - 1
                    Loop

                    threshold = arrHisto(tail + 1)

                    ' Calculate the Tail
                    Head = Math.Max(Math.Max(Math.Max(tailEndA, tailEnd), threshold), 100)

                    ' Calculate the Tail percentages
                    tail = arrSum3(fr) - 1

                    ' Head is never below 100 because of the Max above. sum300 is the share in the
                    ' bins from Head's boundary up to the top.
                    Do While tail > 0 And arrHisto(tail) >= Head
                        tail = tail - 1
                    Loop

                    sum300(fr) = arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, tail + 1)

                    ' The walk goes on down to boundary 75, and highTail becomes the share between
                    ' there and Head.
                    Do While tail > 0 And arrHisto(tail) >= maxDev
                        tail = tail - 1
                    Loop

                    highTail(fr) = arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, tail + 1) - sum300(fr)

                    ' Berechnen der Dynamic Clipping Werte
                    If Head > sum100B Then

                        ' A Head above 10000 keeps the frame's own peaks and zeroes both shares.
                        arrPixel100clipped(fr) = arrMaxLumaTemp(fr)
                        arrPixel300clipped(fr) = arrMaxRTemp(fr)
                        arrPixel400clipped(fr) = arrMaxBTemp(fr)
                        sum300(fr) = 0
                        highTail(fr) = 0
                    Else
                        ' Otherwise luma, red and blue are all clipped at Head.
                        arrPixel100clipped(fr) = Head
                        arrPixel300clipped(fr) = Head
                        arrPixel400clipped(fr) = Head

                    End If
                End If
            End If
        Next

        ' **************** This ends the first loop *************************

        If clbOptions.GetItemChecked(0) Then

            'Boundary Check bei Überganng von einer Szene in die andere
            Dim sceneStart As Integer
            Dim sceneEnd As Integer

            ' This loop ajusts the smoothing in the RGB domain
            For s As Integer = 0 To sceneNumber - 1

                ' Scene ends are exclusive: frames sceneStart to sceneEnd − 1 belong to scene s.
                sceneStart = arrSceneStart(s)
                sceneEnd = arrSceneEnd(s)

                Dim MaxL As Double = (0)
                Dim TempL As Double

                ' Frame is the frame in the scene with the highest clipped level. If no frame's
                ' clipped level is above 0, Frame keeps its value from an earlier scene.
                For fr As Integer = sceneStart To sceneEnd - 1
                    TempL = arrPixel100clipped(fr)
                    If TempL > MaxL Then
                        MaxL = TempL
                        Frame = fr
                    End If
                Next

                ' This smoothing is to avoid differences originating from RGB values across a scene
                If highTail(Frame) < Math.Max(0.4, (10 * sum300(Frame))) Then

                    ' The scene is left unclipped when that frame's highTail is under max(0.4, 10
                    ' × sum300). For example, sum300 0.1 gives a limit of 1.0, so highTail 0.6
                    ' leaves the scene unclipped.
                    For fr As Integer = sceneStart To sceneEnd - 1
                        arrLumaSmoothed(fr) = arrMaxLumaTemp(fr)
                        arrRSmoothed(fr) = arrMaxRTemp(fr)
                        arrBSmoothed(fr) = arrMaxBTemp(fr)
                        sum300(fr) = 0
                        highTail(fr) = 0
                    Next

                    ' An unclipped scene keeps the MaxCLL stored for it in the file.
                    arrFrameMaxCLL2(s) = arrSceneMaxCLLTemp(s)
                Else

                    For fr As Integer = sceneStart To sceneEnd - 1

                        ' Every frame of the scene is capped at the scene's highest clipped level
                        ' MaxL.
                        arrLumaSmoothed(fr) = Math.Min(MaxL, arrMaxLumaTemp(fr))
                        arrRSmoothed(fr) = Math.Min(MaxL, arrMaxRTemp(fr))
                        arrBSmoothed(fr) = Math.Min(MaxL, arrMaxBTemp(fr))

                        ' A frame that the cap does not lower has no clipped share. A lowered
                        ' frame has its shares recomputed against the new level, as at 736.
                        If arrLumaSmoothed(fr) = arrMaxLumaTemp(fr) Then
                            sum300(fr) = 0
                            highTail(fr) = 0

                        Else
                            tail = arrSum3(fr)

                            Do While tail > 0 And arrHisto(tail) >= arrLumaSmoothed(fr)
                                tail = tail - 1
                            Loop

                            sum300(fr) = arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, tail + 1)

                            Do While tail > 0 And arrHisto(tail) >= maxDev
                                tail = tail - 1
                            Loop

                            highTail(fr) = arrPixelThreshold(fr, arrSum3(fr)) - arrPixelThreshold(fr, tail + 1) - sum300(fr)

                        End If
                    Next

                    ' The scene's MaxCLL becomes MaxL.
                    arrFrameMaxCLL2(s) = MaxL

                End If

            Next

            ' Write the values of the Dynamic Clipping to the labels
            OverwriteFramePeak(arrFrameMaxCLL2, arrLumaSmoothed, arrRSmoothed, arrBSmoothed)

            'Create an array with the difference between frame peak and new clipping level
            For fr As Integer = 0 To frameNumber - 1
                ' For frames that were not lowered, Difference is 0.
                Difference(fr) = arrMaxLumaTemp(fr) - arrLumaSmoothed(fr)
            Next

            Dim IndexSum As Integer = 0

            'determining the average difference
            For fr As Integer = 0 To frameNumber - 1

                ' The text is converted for the comparison. sum2, sum3 and sum4 start at 0 as
                ' Double locals.
                If Difference(fr) > tbHighClipping.Text Then
                    sum2 += sum300(fr)
                    sum3 += Difference(fr)
                    sum4 += highTail(fr)
                    IndexSum = IndexSum + 1
                End If
            Next
            Dim IndexCounter As Integer = 0

            For fr As Integer = 0 To frameNumber - 1

                ' Only frames with a recorded knee count here. If none of the counted frames has
                ' one, 0/0 gives NaN in TbAvgKnee.
                If Difference(fr) > tbHighClipping.Text And arrThresholdKnee(fr) > 0 Then
                    sumThresholdKnee += arrThresholdKnee(fr)
                    IndexCounter = IndexCounter + 1
                End If
            Next

            If (IndexSum = 0) Then

                FillTextBox(tbClipFrames, "no clipping")
                FillTextBox(tbAvgClipNits, "no clipping")
                FillTextBox(tbAvgClipPixel, "no clipping")
                FillTextBox(tbDecomressed, "no clipping")
                FillTextBox(TbAvgKnee, "no clipping")

            Else

                ' The share of all frames: 150 of 3000 counted frames show 5.
                FillTextBox(tbClipFrames, Math.Round((IndexSum / frameNumber * 100), 2))
                FillTextBox(tbAvgClipNits, Math.Round(sum3 / IndexSum, 2))
                FillTextBox(tbAvgClipPixel, Math.Round(sum2 / IndexSum, 2))
                FillTextBox(tbDecomressed, Math.Round(sum4 / IndexSum, 2))
                FillTextBox(TbAvgKnee, Math.Round(sumThresholdKnee / IndexCounter, 2))

            End If

            If blnPath = False Then

                'creating an array with the output values for display report
                Dim SceneDisplay(,) As Double
                ' The row count is IndexSum because the loop below applies the same filter. With
                ' IndexSum 0, the array simply has no rows.
                ReDim SceneDisplay(IndexSum - 1, 8)
                Dim IndexDisplay As Integer = 0

                For fr As Integer = 0 To frameNumber - 1

                    If Difference(fr) > tbHighClipping.Text Then
                        SceneDisplay(IndexDisplay, 0) = fr
                        SceneDisplay(IndexDisplay, 1) = Math.Round(arrMaxLumaTemp(fr), 0)
                        SceneDisplay(IndexDisplay, 2) = Math.Round(arrLumaSmoothed(fr), 0)
                        SceneDisplay(IndexDisplay, 3) = Math.Round(Difference(fr), 0)
                        SceneDisplay(IndexDisplay, 4) = Math.Round(sum300(fr), 3)
                        SceneDisplay(IndexDisplay, 5) = Math.Round((highTail(fr)), 2)
                        SceneDisplay(IndexDisplay, 6) = Math.Round(arrThresholdKnee(fr), 0)
                        SceneDisplay(IndexDisplay, 7) = Math.Round(arrPixelThresholdKnee(fr), 2)
                        SceneDisplay(IndexDisplay, 8) = Math.Round(arrAngleKnee(fr), 0)

                        IndexDisplay = IndexDisplay + 1
                    End If
                Next

                Dim header(8) As String

                header(0) = "Frame"
                header(1) = "Original peak nits"
                header(2) = "New clipping peak nits"
                header(3) = "Total clipped nits"
                header(4) = "% clipped pixels"
                header(5) = "% decompressed pixels"
                header(6) = "peak HL Knee"
                header(7) = "cumulated % peak HL Knee"
                header(8) = "angle at knee"

                ' The nine columns follow the header order set just above.
                DisplayArray(SceneDisplay, header, "Decompression")

                SceneDisplay = Nothing

            End If
        End If

        'the values are summed up in a temporary variable and divided by the amount of frames
        Dim sum As Double = 0.0

        For fr As Integer = 0 To frameNumber - 1
            sum = sum + arrMaxLumaTemp(fr)
        Next

        Dim avgFMLL As Double

        ' The average includes every frame, clipped or not.
        avgFMLL = sum / frameNumber

        FillTextBox(tbAvgFMLL, Math.Round(avgFMLL, 0))

        sum = 0.0

        For fr As Integer = 0 To frameNumber - 1
            sum = sum + arrPixel100(fr)
        Next

        Dim avgPixel100 As Double
        avgPixel100 = sum / frameNumber

        FillTextBox(tbPixel100, Math.Round(avgPixel100, 2))

        sum = 0.0

        For fr As Integer = 0 To frameNumber - 1
            sum = sum + arrPixel200(fr)
        Next

        Dim avgPixel200 As Double
        avgPixel200 = sum / frameNumber

        FillTextBox(tbPixel200, Math.Round(avgPixel200, 2))

        Dim count As Integer = 0

        sum = 0.0

        For fr As Integer = 0 To frameNumber - 1
            If arrTailEnd(fr) > 0 Then
                sum += arrTailEnd(fr)
                count = count + 1
            End If
        Next

        Dim avgPercentFrameHL As Double
        Dim avgPercentHL As Double

        ' If no frame has a tail end, count is 0 and avgPercentHL becomes 0/0, giving NaN.
        avgPercentFrameHL = count / frameNumber * 100
        avgPercentHL = sum / count

        FillTextBox(tbFramesHL, Math.Round(avgPercentFrameHL, 2))
        FillTextBox(tbMedianHL, Math.Round(avgPercentHL, 0))

        Dim avgThresholdHL As Double

        count = 0
        sum = 0.0

        For fr As Integer = 0 To frameNumber - 1
            If arrTailLength(fr) > 0 Then
                sum += arrTailLength(fr)
                count = count + 1
            End If
        Next

        ' Unlike the tail-end average, a frame set with no tail falls back to 100. This keeps
        ' avgThresholdHL above 0 for the division at 1019.
        If (count = 0) Then
            avgThresholdHL = 100
        Else
            avgThresholdHL = sum / count
        End If

        FillTextBox(TbAvgHL, Math.Round(avgThresholdHL, 0))

        Dim avgMaxCLL As Double = 0
        Dim avgFMLL5 As Double = 0.0

        For fr As Integer = 0 To frameNumber - 1
            ' arrLumaSmoothed is filled only when clbOptions item 0 is checked. Otherwise it holds
            ' zeros, and both boxes show 0.
            avgMaxCLL = Math.Max(avgMaxCLL, arrLumaSmoothed(fr))
            avgFMLL5 += arrLumaSmoothed(fr)
        Next
        FillTextBox(TBmaxCLL2, Math.Round(avgMaxCLL, 0))
        FillTextBox(TBavgFMLL2, Math.Round(avgFMLL5 / frameNumber, 0))

        ' Header word 8 is the value shown in tbHeaderAvgFALL.
        Call TargetNitsGarvevan(avgFMLL, arrHeadTemp(8))

        Dim TargetFlo As Double

        ' With avgThresholdHL 200, TBMinTarget 100 and header word 8 equal to 20, this gives 200 ×
        ' 100 / 50 + 20 / 200 × 20 = 402.
        TargetFlo = avgThresholdHL * TBMinTarget.Text / 50 + arrHeadTemp(8) / avgThresholdHL * arrHeadTemp(8)

        FillTextBox(TBTargetFlo, CInt(TargetFlo))

        Dim TargetValue As Double

        If clbOptions.GetItemChecked(1) Then
            ' If none of the three modes is checked, TargetValue stays 0.
            If RBManual.Checked = True Then

                TargetValue = TBTargetNits.Text

            ElseIf RBFloChapter.Checked = True Then

                TargetValue = TargetFlo
                FillTextBox(TBTargetNits, CInt(TargetFlo))
            ElseIf RBFlo.Checked = True Then

                TargetValue = TargetFlo
                FillTextBox(TBTargetNits, CInt(TargetFlo))
            End If
            Dim lightLevelDynamicClipping As Double()
            ' Clipped levels are used when clipping was computed, otherwise the raw frame peaks.
            If clbOptions.GetItemChecked(0) Then
                lightLevelDynamicClipping = arrLumaSmoothed
            Else
                lightLevelDynamicClipping = arrMaxLumaTemp
            End If

            If (CheckDynTarget.Checked = True) Then
                If RBFloChapter.Checked = True Then

                    Dim dynTargetNits As Double()
                    ReDim dynTargetNits(frameNumber - 1)
                    Dim fallCoeffArray As Double()
                    ReDim fallCoeffArray(frameNumber - 1)
                    Dim CountNits As Integer
                    Dim hlPercentFrame As Double()
                    ReDim hlPercentFrame(frameNumber - 1)
                    CountNits = 0
                    For fr As Integer = 0 To frameNumber - 1
                        fallCoeffArray(fr) = arrFALLcorrected(fr) / Math.Max(arrTailLength(fr), 100)

                        ' The weight is min(5, 100 − arrPixel100). With arrPixel100 98 and
                        ' arrTailLength 300, the weight is 2 and the result is (600 + 300) / 5 =
                        ' 180. At arrPixel100 95 or below, the result is the tail value itself.
                        hlPercentFrame(fr) = (((Math.Min(5, 100 - arrPixel100(fr)) * arrTailLength(fr)) + (100 * (5 - Math.Min(5, 100 - arrPixel100(fr))))) / 5)
                        If lightLevelDynamicClipping(fr) < 100 Then

                            ' Frames below 100 get at least TBMinTarget. With level 80,
                            ' TBDisplayNits 50 and a corrected FALL of 10, the inner value is 90.
                            dynTargetNits(fr) = Math.Max(CDbl(TBMinTarget.Text), Math.Max(lightLevelDynamicClipping(fr), (lightLevelDynamicClipping(fr) * TBDisplayNits.Text / 50) + arrFALLcorrected(fr)))
                        Else
                            ' With TBDisplayNits 50, the factor is 1 and the corrected FALL is
                            ' added in full. With 100, the factor is 2 and the FALL part drops
                            ' out. Level 400, hlPercentFrame 180 and FALL 10 give min(400, 180) +
                            ' 10 = 190, then capped at TBMaxTarget.
                            dynTargetNits(fr) = Math.Min(CDbl(TBMaxTarget.Text), Math.Min(lightLevelDynamicClipping(fr), Math.Max(hlPercentFrame(fr), 100) * (1 + Math.Max(0, TBDisplayNits.Text / 50 - 1))) + (Math.Max(0, 1 - ((TBDisplayNits.Text - 50) / 50)) * arrFALLcorrected(fr)))
                            CountNits += fallCoeffArray(fr)
                        End If
                        CountNits = CountNits / (frameNumber - 1)

                    Next
                    ' DynamicTargetNitsChapter receives one target per frame.
                    DynamicTargetNitsChapter(dynTargetNits)
                ElseIf RBFlo.Checked Then

                    Dim dynTargetNits As Double()
                    ReDim dynTargetNits(frameNumber - 1)
                    Dim fallCoeffArray As Double()
                    ReDim fallCoeffArray(frameNumber - 1)
                    Dim CountNits As Integer
                    Dim hlPercentFrame As Double()
                    ReDim hlPercentFrame(frameNumber - 1)
                    CountNits = 0
                    For fr As Integer = 0 To frameNumber - 1
                        ' This branch repeats the chapter computation. Only the method that
                        ' receives the targets differs.
                        fallCoeffArray(fr) = arrFALLcorrected(fr) / Math.Max(arrTailLength(fr), 100)

                        hlPercentFrame(fr) = (((Math.Min(5, 100 - arrPixel100(fr)) * arrTailLength(fr)) + (100 * (5 - Math.Min(5, 100 - arrPixel100(fr))))) / 5)
                        If lightLevelDynamicClipping(fr) < 100 Then

                            dynTargetNits(fr) = Math.Max(CDbl(TBMinTarget.Text), Math.Max(lightLevelDynamicClipping(fr), (lightLevelDynamicClipping(fr) * TBDisplayNits.Text / 50) + arrFALLcorrected(fr)))
                        Else
                            dynTargetNits(fr) = Math.Min(CDbl(TBMaxTarget.Text), Math.Min(lightLevelDynamicClipping(fr), Math.Max(hlPercentFrame(fr), 100) * (1 + Math.Max(0, TBDisplayNits.Text / 50 - 1))) + (Math.Max(0, 1 - ((TBDisplayNits.Text - 50) / 50)) * arrFALLcorrected(fr)))
                            CountNits += fallCoeffArray(fr)
                        End If
                        CountNits = CountNits / (frameNumber - 1)

                    Next
                    DynamicTargetNits(dynTargetNits)
                End If
            Else
                ' Without a dynamic target, the single value chosen above is applied.
                ApplyTargetNits(TargetValue)
            End If


        End If

        ' Erase sets these arrays to Nothing, including the fields arrFALLcorrected, arrSceneStart
        ' and arrSceneEnd. Code that reads them after ImportData finds no data.
        Erase arrPixel100, arrPixel200, arrPixel100clipped, arrLumaSmoothed, sum300, Difference, arrFrameMaxCLL2, arrPixel100240, arrFALLcorrected
        Erase arrHueTemp, arrLumaSorted, arrTailLength, arrHistoMid, arrTailEnd

        Erase arrSceneEnd, arrSceneMaxCLLTemp, arrSceneStart, arrMaxLumaTemp

        ' countAnalysed is incremented only after a full import. The early exit for a mismatched
        ' column count skips it.
        countAnalysed += 1
    End Sub

End Class
