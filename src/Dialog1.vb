' Confirmation dialog that deletes measurement output files. On Yes, it reads the path shown in
' FrmMain's file box. If that path is a .measurements or .incomplete file, it deletes that one
' file. If several paths were chosen, it walks each one recursively, removing .measurements,
' .incomplete and log files, and then reports how many of each went. The public counters are
' shared by the recursive walk and the closing message.
Imports System.Deployment.Application
Imports System.Drawing.Text
Imports System.IO
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.Runtime.InteropServices
Imports System.Media

Public Class Dialog1
    ''' <summary>
    ''' Each counter goes up once per deleted file, and nothing in this class resets them, so totals
    ''' add up across every call on the same instance.
    ''' </summary>
    Public countMeasure As Integer = 0
    Public countIncomplete As Integer = 0
    Public countLog As Integer = 0
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        DialogResult = DialogResult.Yes

        ' Close does not end this handler, so the deletion below still runs after the dialog has
        ' gone.
        Me.Close()
        Dim strName As String = FrmMain.tbFile.Text
        ' Takes the text after the last dot, so "C:\v\film.mkv.measurements" gives "measurements".
        ' With no dot, InStrRev returns 0 and the whole path is compared.
        Dim extension As String = Mid(strName, InStrRev(strName, ".") + 1, Len(strName) - InStrRev(strName, "."))
        ' A single selected file is deleted without touching the counters or showing the summary.
        If extension = "measurements" Or extension = "incomplete" Then
            File.Delete(strName)
        ElseIf FrmMain.tbFile.Text = "Please select a file or folder" Then
            MsgBox("Please choose a .mkv, .mp4, .ts or .measurements file!")
        ElseIf FrmMain.tbFile.Text = "Path(s) have been selected." Then

            My.Settings.selPath = "Path(s) have been selected."
            My.Settings.Save()

            Call CreateArrayPaths()


            For Each strPath In arrPaths
                DeleteAllMeasurementFiles(strPath)
            Next

            My.Computer.Audio.PlaySystemSound(SystemSounds.Exclamation)
            MsgBox("Deleted:" & vbNewLine & vbNewLine & countMeasure & " .measurements files" & vbNewLine &
                   countIncomplete & " .incomplete files" & vbNewLine & countLog & " log files ")
        End If

    End Sub

    ''' <summary>
    ''' Depth-first: subfolders are cleaned first, so one that is emptied and removed no longer
    ''' counts when this folder's emptiness checks run.
    ''' </summary>
    Public Sub DeleteAllMeasurementFiles(ByVal sourceFolder As String)
        If Directory.Exists(sourceFolder) Then

            Dim strDatei As String
            Dim strNamebase As String
            Dim strExtension As String

            Dim directories() As String
            ' Subfolders go first so they can empty and remove themselves before this folder's
            ' files are checked. A folder that cannot be listed is logged and skipped.
            Try
                directories = Directory.GetDirectories(sourceFolder)
                Dim subdirectory As String

                For Each subdirectory In directories
                    DeleteAllMeasurementFiles(subdirectory)
                Next
            Catch e As UnauthorizedAccessException
                Trace.TraceWarning(e.Message)
            End Try

            ' The backslash-terminated folder path is used only for the emptiness checks and the
            ' removal.
            strNamebase = sourceFolder & "\"

            For Each strDatei In FrmMain.ReadableFiles(sourceFolder)
                strExtension = Mid(strDatei, InStrRev(strDatei, ".") + 1, Len(strDatei) - InStrRev(strDatei, "."))
                If strExtension = "measurements" Then
                    File.Delete(strDatei)
                    countMeasure += 1
                    ' Once a deletion leaves the folder with no files and no subfolders, the
                    ' folder itself is removed.
                    If Directory.GetFiles(strNamebase).Length = 0 And Directory.GetDirectories(strNamebase).Length = 0 Then
                        Directory.Delete(strNamebase)
                    End If
                ElseIf strExtension = "incomplete" Then
                    File.Delete(strDatei)
                    countIncomplete += 1
                    If Directory.GetFiles(strNamebase).Length = 0 And Directory.GetDirectories(strNamebase).Length = 0 Then
                        Directory.Delete(strNamebase)
                    End If
                ElseIf Mid(strDatei, strDatei.Length - 11, 12) = "_Details.txt" Or strDatei Like "*madMeasureDynamicClipping_Log_*.txt" Then
                    File.Delete(strDatei)
                    countLog += 1
                    If Directory.GetFiles(strNamebase).Length = 0 And Directory.GetDirectories(strNamebase).Length = 0 Then
                        Directory.Delete(strNamebase)
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = DialogResult.No
        Me.Close()

    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Dialog1_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
