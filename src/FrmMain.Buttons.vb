' Handles the main form's buttons, option controls and file dialog. Restoring moves a saved
' original measurements file out of the "Original" subfolder, trims the matching _Details.txt log
' and counts each restore in intRestored for the closing message. RenameLog walks a folder tree
' and moves each video's details log to the name derived from its measurements file, placed by the
' TbMadMeasure setting. The radio buttons and CheckDynTarget switch which target boxes are
' editable, and RBManual and CheckDynTarget trigger each other's changes.
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO
Imports madMeasureDynamicClipping.ChoosePaths

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The measurement folder is the selected file's folder when TbMadMeasure reads "Same as movie
    ''' file", otherwise the TbMadMeasure folder. The original is expected in its "Original"
    ''' subfolder. A single .measurements file, a single video file or the multi-path selection is
    ''' handled, and one message reports the count.
    ''' </summary>
    Private Sub bRestoreOriginal_Click(sender As Object, e As EventArgs) Handles bRestoreOriginal.Click

        ' Reset here so the final message counts only restores made by this click.
        intRestored = 0

        Dim strMeasureFolder As String
        Dim strMeasureFile As String
        Dim strOriginalFile As String

        Dim strMadMeasurePath As String = TbMadMeasure.Text
        Dim strPath As String = tbFile.Text

        If strMadMeasurePath = "Same as movie file" Then
            strMeasureFolder = Mid(strPath, 1, InStrRev(strPath, "\"))
        Else
            strMeasureFolder = strMadMeasurePath & "\"
        End If

        ' The text after the last dot: "D:\x\film.mkv" gives InStrRev 10 and length 13, so Mid(s,
        ' 11, 3) = "mkv". A path with no dot gives InStrRev 0 and so returns the whole path, which
        ' matches no branch.
        Dim strFiletyp As String = Mid(strPath, InStrRev(strPath, ".") + 1, Len(strPath) - InStrRev(strPath, "."))

        If strFiletyp = "measurements" Then

            strMeasureFile = Mid(strPath, InStrRev(strPath, "\") + 1, Len(strPath) - InStrRev(strPath, "\"))
            Dim strDetailsName As String = Mid(strPath, 1, InStrRev(strPath, ".") - 1) & "_Details.txt"
            ' "D:\x\film.mkv.measurements" with the folder "D:\x\" gives
            ' "D:\x\Original\film.mkv.measurements".
            strOriginalFile = strMeasureFolder & "Original\" & strMeasureFile

            If File.Exists(strOriginalFile) Then

                ' The current file is removed first, so the later File.Move does not find the
                ' target already present.
                If File.Exists(strMeasureFolder & strMeasureFile) Then
                    File.Delete(strMeasureFolder & strMeasureFile)
                End If

                If File.Exists(strDetailsName) Then
                    Dim strMessage As String = My.Computer.FileSystem.ReadAllText(strDetailsName)
                    ' Details logs are trimmed rather than only deleted, as long as this marker is
                    ' present.
                    Dim intIndex As Integer = strMessage.IndexOf("madMeasureHDR output")
                    If intIndex >= 0 Then
                        strMadMeasure = Mid(strMessage, intIndex + 1)
                        ' Adds 46 to the position of the dashed separator that follows the marker.
                        ' If no separator is found, IndexOf gives -1, so start is 45 and the first
                        ' 45 characters from the marker on are kept.
                        Dim start = strMadMeasure.IndexOf("----------------------------------------------") + 46
                        ' With the marker at index 100, the first 100 characters (the text before
                        ' the marker) are kept, followed by the marker section up to the cut.
                        ' Everything after the cut is dropped.
                        strMadMeasure = Mid(strMessage, 1, intIndex) & Mid(strMadMeasure, 1, start)

                        File.Delete(strDetailsName)
                        ' Append mode on a file that was just deleted, so the trimmed text becomes
                        ' the whole new log, ending in a newline from WriteLine.
                        Dim objWriter As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strDetailsName, True)
                        objWriter.WriteLine(strMadMeasure)
                        objWriter.Close()
                    Else
                        File.Delete(strDetailsName)
                    End If

                End If

                ' The original goes back to the selected file's own path.
                File.Move(strOriginalFile, strPath)
                ' The "Original" folder is removed only when it holds no files and no subfolders,
                ' so other saved originals stay in place.
                If Directory.GetFiles(strMeasureFolder & "Original").Length = 0 And Directory.GetDirectories(strMeasureFolder & "Original").Length = 0 Then
                    Directory.Delete(strMeasureFolder & "Original")
                End If

                intRestored += 1

            Else
                MsgBox("No original measurements-file found.")
            End If

        ElseIf strFiletyp = "mkv" Or strFiletyp = "ts" Or strFiletyp = "mp4" Or strFiletyp = "webm" Then

            ' "D:\x\film.mkv" gives "film.mkv.measurements", which is looked up in
            ' strMeasureFolder rather than beside the movie.
            strMeasureFile = Mid(strPath, InStrRev(strPath, "\") + 1, Len(strPath) - InStrRev(strPath, "\")) & ".measurements"
            ' Unlike the .measurements branch, the details log is taken from strMeasureFolder, so
            ' a separate measurement folder is honoured.
            Dim strDetailsName As String = strMeasureFolder & Mid(strMeasureFile, 1, InStrRev(strMeasureFile, ".") - 1) & "_Details.txt"
            strOriginalFile = strMeasureFolder & "Original\" & strMeasureFile

            ' When no original exists, this branch shows nothing itself; the count message at the
            ' end reports zero.
            If File.Exists(strOriginalFile) Then

                If File.Exists(strMeasureFolder & strMeasureFile) Then
                    File.Delete(strMeasureFolder & strMeasureFile)
                End If

                If File.Exists(strDetailsName) Then
                    Dim strMessage As String = My.Computer.FileSystem.ReadAllText(strDetailsName)
                    Dim intIndex As Integer = strMessage.IndexOf("madMeasureHDR output")
                    If intIndex >= 0 Then
                        strMadMeasure = Mid(strMessage, intIndex + 1)
                        Dim start = strMadMeasure.IndexOf("----------------------------------------------") + 46
                        strMadMeasure = Mid(strMessage, 1, intIndex) & Mid(strMadMeasure, 1, start)

                        File.Delete(strDetailsName)
                        Dim objWriter As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(strDetailsName, True)
                        objWriter.WriteLine(strMadMeasure)
                        objWriter.Close()
                    Else
                        File.Delete(strDetailsName)
                    End If
                End If

                File.Move(strOriginalFile, strMeasureFolder & strMeasureFile)
                If Directory.GetFiles(strMeasureFolder & "Original").Length = 0 And Directory.GetDirectories(strMeasureFolder & "Original").Length = 0 Then
                    Directory.Delete(strMeasureFolder & "Original")
                End If

                intRestored += 1

            End If

        ElseIf tbFile.Text = "Please select a file or folder" Then


            MsgBox("Please choose a .mkv, .mp4, .ts, .webm or .measurements file!")


        ElseIf tbFile.Text = "Path(s) have been selected." Then

            ' The placeholder text is saved as selPath, so tbFile can be set back to it once the
            ' loop ends.
            My.Settings.selPath = "Path(s) have been selected."
            My.Settings.Save()
            CreateArrayPaths()

            ' strPath is reused as the loop variable. tbFile shows each path while it is
            ' processed, and afterwards the saved placeholder.
            For Each strPath In arrPaths
                RestoreAllMeasurementFiles(strPath)
                FillTextBox(tbFile, strPath)
            Next

            FillTextBox(tbFile, My.Settings.selPath)

        End If

        ' A zero count, including the cases that already showed their own message, gives the "not
        ' found" message.
        If intRestored = 0 Then
            MsgBox("No original measurements-file found.")
        Else
            MsgBox(intRestored & " original measurements-files restored!")
        End If

    End Sub

    ''' <summary>
    ''' While blnPath is set, the table form is refused, because it needs a single measurements
    ''' file.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If blnPath Then
            MsgBox("This button only works if a single measurements-file is selected")
        Else
            FrmTableDynClip.Show()
        End If
    End Sub

    Private Sub OpenFileDialog1_FileOk(sender As Object, e As CancelEventArgs) Handles OpenFileDialog1.FileOk
        Dim strPath As String = OpenFileDialog1.FileName
        Dim strFiletyp As String = Mid(strPath, InStrRev(strPath, ".") + 1, Len(strPath) - InStrRev(strPath, "."))
        ' The extension is found the same way as in bRestoreOriginal_Click, so a name with no dot
        ' fails this check.
        If strFiletyp <> "mkv" And strFiletyp <> "ts" And strFiletyp <> "mp4" And strFiletyp <> "webm" And strFiletyp <> "measurements" Then
            MsgBox("Please choose a .mkv, .mp4, .ts, .webm or .measurements file!")
            ' The dialog stays open for another choice; tbFile keeps what it held.
            e.Cancel = True
            Exit Sub
        End If
        ' Forward slashes are turned into backslashes, because the path splitting elsewhere
        ' searches only for "\".
        FillTextBox(tbFile, Replace(OpenFileDialog1.FileName, "/", "\"))
    End Sub

    Private Sub ButtonMadVR_Click(sender As Object, e As EventArgs) Handles ButtonMadVR.Click
        ' A cancel keeps the path.
        If FolderBrowserDialog2.ShowDialog() = DialogResult.OK Then FillTextBox(TbMadVRPath, FolderBrowserDialog2.SelectedPath)
    End Sub

    Private Sub ButtonMadMeasure_Click(sender As Object, e As EventArgs) Handles ButtonMadMeasure.Click

        FrmMeasurePath.Show()

    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        Dialog1.Show()
    End Sub

    ''' <summary>
    ''' Manual mode makes only TBTargetNits editable. Clearing CheckDynTarget raises its
    ''' CheckedChanged handler, which locks the dynamic-target boxes.
    ''' </summary>
    Private Sub RBManual_Click(sender As Object, e As EventArgs) Handles RBManual.Click

        RBManual.Checked = True
        TBTargetNits.ReadOnly = False

        CheckDynTarget.Checked = False
        TBMinTarget.ReadOnly = True
        ' Locked again here, after the CheckedChanged handler.
        TBMergeScenes.ReadOnly = True

    End Sub

    ''' <summary>
    ''' Chapter mode unlocks both the minimum target and scene merging, and locks the manual target.
    ''' </summary>
    Private Sub RBFloChapter_Click(sender As Object, e As EventArgs) Handles RBFloChapter.Click

        RBFloChapter.Checked = True
        TBTargetNits.ReadOnly = True
        TBMinTarget.ReadOnly = False
        TBMergeScenes.ReadOnly = False

    End Sub

    ''' <summary>
    ''' Same as chapter mode, except that scene merging stays locked.
    ''' </summary>
    Private Sub RBFlo_Click(sender As Object, e As EventArgs) Handles RBFlo.Click

        RBFlo.Checked = True
        TBTargetNits.ReadOnly = True
        TBMinTarget.ReadOnly = False
        TBMergeScenes.ReadOnly = True

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        RenameLog(tbFile.Text)

    End Sub

    ''' <summary>
    ''' Subfolders are handled before this folder's own files. Files lying directly in a folder
    ''' named "Original" are skipped, but that folder's subfolders are still visited. A path that is
    ''' not an existing directory does nothing.
    ''' </summary>
    Public Sub RenameLog(sourceFolder As String)

        Dim detailsName As String
        Dim newName As String
        Dim newPath As String
        Dim filetyp As String
        Dim fullName As String

        Dim strMadMeasurePath As String = TbMadMeasure.Text
        sourceFolder = Replace(sourceFolder, "/", "\")

        If Directory.Exists(sourceFolder) Then

            ' If the subfolder list cannot be read, the denial is traced and this folder's files
            ' are still processed.
            Try
                Dim subdirectoryEntries As String() = Directory.GetDirectories(sourceFolder)
                ' Recursive from bottom
                For Each subdirectory As String In subdirectoryEntries
                    RenameLog(subdirectory)
                Next
            Catch ex As UnauthorizedAccessException
                Trace.TraceWarning(ex.Message)
            End Try

            ' The last path segment: "D:\x\Original" gives "Original".
            If Mid(sourceFolder, InStrRev(sourceFolder, "\") + 1, Len(sourceFolder) - InStrRev(sourceFolder, "\")) <> "Original" Then
                Dim fileEntries As String() = ReadableFiles(sourceFolder)

                For Each filePath In fileEntries
                    filePath = Replace(filePath, "/", "\")

                    filetyp = Mid(filePath, InStrRev(filePath, ".") + 1, Len(filePath) - InStrRev(filePath, "."))

                    If filetyp = "mkv" Or filetyp = "ts" Or filetyp = "mp4" Or filetyp = "webm" Then
                        newName = Mid(filePath, InStrRev(filePath, "\") + 1, Len(filePath) - InStrRev(filePath, "\")) & ".measurements"
                        If strMadMeasurePath = "Same as movie file" Then
                            newPath = Mid(filePath, 1, InStrRev(filePath, "\"))
                        Else
                            newPath = strMadMeasurePath & "\"
                        End If

                        ' For "D:\x\film.mkv" with a separate folder "E:\m", fullName is
                        ' "E:\m\film.mkv.measurements" and newDetailsName is
                        ' "E:\m\film.mkv_Details.txt".
                        fullName = newPath & newName
                        ' InStrRev finds the last dot, so "D:\x\film.mkv" gives
                        ' "D:\x\film_Details.txt", the name without the video extension.
                        detailsName = Mid(filePath, 1, InStrRev(filePath, ".") - 1) & "_Details.txt"
                        Dim newDetailsName As String = Mid(fullName, 1, InStrRev(fullName, ".") - 1) & "_Details.txt"

                        ' An existing log at the new name is deleted so that the move can take its
                        ' place.
                        If File.Exists(detailsName) Then
                            If File.Exists(newDetailsName) Then
                                File.Delete(newDetailsName)
                            End If
                            File.Move(detailsName, newDetailsName)
                        End If
                    End If

                    If filetyp = "measurements" Then
                        ' Runs only for the folder whose text exactly equals the TbMadMeasure
                        ' setting, so a trailing backslash or different letter case means no
                        ' match.
                        If sourceFolder = strMadMeasurePath Then
                            newName = Mid(filePath, InStrRev(filePath, "\") + 1)
                            newPath = strMadMeasurePath & "\"
                            fullName = newPath & newName
                            Dim fileName As String = Mid(newName, 1, InStrRev(newName, ".") - 1)
                            ' For "film.mkv.measurements", fileName is "film.mkv", so
                            ' "film_Details.txt" in the measurement folder is moved to
                            ' "film.mkv_Details.txt".
                            detailsName = newPath & Mid(fileName, 1, InStrRev(fileName, ".") - 1) & "_Details.txt"
                            Dim newDetailsName As String = newPath & fileName & "_Details.txt"

                            If File.Exists(detailsName) Then
                                File.Move(detailsName, newDetailsName)
                            End If
                        End If
                    End If

                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clearing the box locks all four dynamic boxes. Setting it unlocks three and leaves
    ''' TBMergeScenes to the chosen mode.
    ''' </summary>
    Private Sub CheckDynTarget_CheckedChanged(sender As Object, e As EventArgs) Handles CheckDynTarget.CheckedChanged
        If CheckDynTarget.Checked = False Then
            TBMaxTarget.ReadOnly = True
            TBRollAvg.ReadOnly = True
            TBDisplayNits.ReadOnly = True
            TBMergeScenes.ReadOnly = True
        Else
            TBMaxTarget.ReadOnly = False
            TBRollAvg.ReadOnly = False
            TBDisplayNits.ReadOnly = False
            ' A manual target cannot be used with a dynamic target, so the mode switches to RBFlo,
            ' through its Click handler so that its boxes are locked and unlocked as a click does.
            If RBManual.Checked = True Then
                RBManual.Checked = False
                RBFlo_Click(RBFlo, e)
            End If
        End If
    End Sub

    'Die Dispose-Methode überschreibt Dispose, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on an explicit dispose. Finally makes sure the
        ' base form is disposed even if that throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
