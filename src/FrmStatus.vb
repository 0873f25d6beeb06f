Public Class FrmStatus
    Private Sub FrmStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Size = New Size(400, 150)
        ' Centred over the main window: width 1000 at x 50 gives x = 50 + (1000 - 400) / 2 = 350.
        Location = New Point(FrmMain.Left + CInt((FrmMain.Width - Me.Width) / 2), FrmMain.Top + CInt((FrmMain.Height - Me.Height) / 2))
        TBStatus.SelectionStart = TBStatus.Text.Length
        TBStatus.SelectionLength = 0
    End Sub
End Class
