''' <summary>
''' Lets the user pick up to ten folders, each through its own folder-browser dialog, and keeps them
''' in the ten path settings. Loading the form fills the ten text boxes from those settings. OK
''' writes every box back, saves the settings, and reports on the main form's text box whether any
''' path is set. Only when at least one path is set does OK rebuild the shared arrPaths array
''' through CreateArrayPaths, which other code can also call on its own. Cancel closes the form
''' without touching the settings or the array.
''' </summary>
Public Class ChoosePaths
    ''' <summary>
    ''' Starts with ten slots (0 to 9). After CreateArrayPaths it holds only the non-empty paths, in
    ''' setting order.
    ''' </summary>
    Public Shared arrPaths(9) As String

#Region "START MAIN"
    Private Sub ChoosePaths_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Size = New System.Drawing.Size(480, 490)

        TBPath1.Text = My.Settings.SetPath1
        TBPath2.Text = My.Settings.SetPath2
        TBPath3.Text = My.Settings.SetPath3
        TBPath4.Text = My.Settings.SetPath4
        TBPath5.Text = My.Settings.SetPath5
        TBPath6.Text = My.Settings.SetPath6
        TBPath7.Text = My.Settings.SetPath7
        TBPath8.Text = My.Settings.SetPath8
        TBPath9.Text = My.Settings.SetPath9
        TBPath10.Text = My.Settings.SetPath10
    End Sub
    Private Sub BPath1_Click(sender As Object, e As EventArgs) Handles BPath1.Click
        ' A cancelled dialog leaves the box as it was.
        If FolderBrowser1.ShowDialog() = DialogResult.OK Then TBPath1.Text = FolderBrowser1.SelectedPath
    End Sub
    ''' <summary>
    ''' Each button is paired with its own dialog and text box by number, so BPath2 only ever
    ''' changes TBPath2.
    ''' </summary>
    Private Sub BPath2_Click(sender As Object, e As EventArgs) Handles BPath2.Click
        If FolderBrowser2.ShowDialog() = DialogResult.OK Then TBPath2.Text = FolderBrowser2.SelectedPath
    End Sub
    Private Sub BPath3_Click(sender As Object, e As EventArgs) Handles BPath3.Click
        If FolderBrowser3.ShowDialog() = DialogResult.OK Then TBPath3.Text = FolderBrowser3.SelectedPath
    End Sub
    Private Sub BPath4_Click(sender As Object, e As EventArgs) Handles BPath4.Click
        If FolderBrowser4.ShowDialog() = DialogResult.OK Then TBPath4.Text = FolderBrowser4.SelectedPath
    End Sub
    Private Sub BPath5_Click(sender As Object, e As EventArgs) Handles BPath5.Click
        If FolderBrowser5.ShowDialog() = DialogResult.OK Then TBPath5.Text = FolderBrowser5.SelectedPath
    End Sub
    Private Sub BPath6_Click(sender As Object, e As EventArgs) Handles BPath6.Click
        If FolderBrowser6.ShowDialog() = DialogResult.OK Then TBPath6.Text = FolderBrowser6.SelectedPath
    End Sub
    Private Sub BPath7_Click(sender As Object, e As EventArgs) Handles BPath7.Click
        If FolderBrowser7.ShowDialog() = DialogResult.OK Then TBPath7.Text = FolderBrowser7.SelectedPath
    End Sub
    Private Sub BPath8_Click(sender As Object, e As EventArgs) Handles BPath8.Click
        If FolderBrowser8.ShowDialog() = DialogResult.OK Then TBPath8.Text = FolderBrowser8.SelectedPath
    End Sub
    Private Sub BPath9_Click(sender As Object, e As EventArgs) Handles BPath9.Click
        If FolderBrowser9.ShowDialog() = DialogResult.OK Then TBPath9.Text = FolderBrowser9.SelectedPath
    End Sub
    Private Sub BPath10_Click(sender As Object, e As EventArgs) Handles BPath10.Click
        If FolderBrowser10.ShowDialog() = DialogResult.OK Then TBPath10.Text = FolderBrowser10.SelectedPath
    End Sub
    ''' <summary>
    ''' Edits made in the boxes are dropped here, because only OK copies them into the settings.
    ''' </summary>
    Private Sub BCancel_Click(sender As Object, e As EventArgs) Handles BCancel.Click
        Me.Close()
    End Sub
    Private Sub BOK_Click(sender As Object, e As EventArgs) Handles BOK.Click
        My.Settings.SetPath1 = TBPath1.Text
        My.Settings.SetPath2 = TBPath2.Text
        My.Settings.SetPath3 = TBPath3.Text
        My.Settings.SetPath4 = TBPath4.Text
        My.Settings.SetPath5 = TBPath5.Text
        My.Settings.SetPath6 = TBPath6.Text
        My.Settings.SetPath7 = TBPath7.Text
        My.Settings.SetPath8 = TBPath8.Text
        My.Settings.SetPath9 = TBPath9.Text
        My.Settings.SetPath10 = TBPath10.Text
        ' Saving here makes the next load of the form show these same paths.
        My.Settings.Save()

        ' Or evaluates all ten comparisons, but any one non-empty path is enough to take the first
        ' branch.
        If My.Settings.SetPath1 <> "" Or My.Settings.SetPath2 <> "" Or My.Settings.SetPath3 <> "" Or My.Settings.SetPath4 <> "" Or My.Settings.SetPath5 <> "" Or My.Settings.SetPath6 <> "" Or My.Settings.SetPath7 <> "" _
        Or My.Settings.SetPath8 <> "" Or My.Settings.SetPath9 <> "" Or My.Settings.SetPath10 <> "" Then
            FrmMain.tbFile.Text = "Path(s) have been selected."
            ' CreateArrayPaths reads the settings just saved above, so it must run after the
            ' assignments. In the Else branch arrPaths is left as it was.
            CreateArrayPaths()
        Else
            FrmMain.tbFile.Text = "Please select a file or folder"
        End If
        Me.Close()
    End Sub

    Public Shared Sub CreateArrayPaths()
        Dim index As Integer = 0
        ' ReDim without Preserve resets all ten slots to Nothing, so no entry from an earlier call
        ' survives.
        ReDim arrPaths(9)

        ' Each non-empty setting goes into the next free slot and empty ones are skipped, so gaps
        ' close up. For example, with only SetPath2 and SetPath5 filled, arrPaths(0) is SetPath2,
        ' arrPaths(1) is SetPath5, and index ends at 2.
        If My.Settings.SetPath1 <> "" Then
            arrPaths(index) = My.Settings.SetPath1
            index = index + 1
        End If
        If My.Settings.SetPath2 <> "" Then
            arrPaths(index) = My.Settings.SetPath2
            index = index + 1
        End If
        If My.Settings.SetPath3 <> "" Then
            arrPaths(index) = My.Settings.SetPath3
            index = index + 1
        End If
        If My.Settings.SetPath4 <> "" Then
            arrPaths(index) = My.Settings.SetPath4
            index = index + 1
        End If
        If My.Settings.SetPath5 <> "" Then
            arrPaths(index) = My.Settings.SetPath5
            index = index + 1
        End If
        If My.Settings.SetPath6 <> "" Then
            arrPaths(index) = My.Settings.SetPath6
            index = index + 1
        End If
        If My.Settings.SetPath7 <> "" Then
            arrPaths(index) = My.Settings.SetPath7
            index = index + 1
        End If
        If My.Settings.SetPath8 <> "" Then
            arrPaths(index) = My.Settings.SetPath8
            index = index + 1
        End If
        If My.Settings.SetPath9 <> "" Then
            arrPaths(index) = My.Settings.SetPath9
            index = index + 1
        End If
        If My.Settings.SetPath10 <> "" Then
            arrPaths(index) = My.Settings.SetPath10
            index = index + 1
        End If
        ' Trims the array to exactly index elements: an index of 2 gives bounds 0 to 1. With no
        ' path set, index is 0, and an upper bound of -1 leaves a zero-length array.
        ReDim Preserve arrPaths(index - 1)

    End Sub


#End Region 'START MAIN

End Class
