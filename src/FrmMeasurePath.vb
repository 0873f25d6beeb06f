Public Class FrmMeasurePath
    Private Sub ButSame_Click(sender As Object, e As EventArgs) Handles ButSame.Click
        FrmMain.TbMadMeasure.Text = "Same as movie file"
        Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' ShowDialog blocks, so SelectedPath is read only after the dialog closes; a cancel keeps the path.
        If FrmMain.FolderBrowserDialog3.ShowDialog() = DialogResult.OK Then FrmMain.TbMadMeasure.Text = Replace(FrmMain.FolderBrowserDialog3.SelectedPath, "/", "\")
        Close()
    End Sub

    Private Sub FrmMeasurePath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Replaces the designer's 917 by 435 client size.
        Size = New Size(300, 150)
    End Sub
End Class
