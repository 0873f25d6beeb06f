Public Class FrmStatus
    Private Sub FrmStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Size = New Size(400, 150)
        ' Width 1000 gives x = (1000 - 400) / 2 = 300.
        Location = New Point(CInt((FrmMain.Width - Me.Width) / 2), CInt((FrmMain.Height - Me.Height) / 2))
        TBStatus.SelectionStart = TBStatus.Text.Length
        TBStatus.SelectionLength = 0
    End Sub
End Class
