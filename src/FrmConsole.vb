''' <summary>
''' Sizes itself to a fixed console window, centres on the main form's dimensions, and can raise the
''' main form's stop flag.
''' </summary>
Public Class FrmConsole

    Private Sub FrmConsole_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Size = New Size(400, 150)
        ' Offsets use only the main form's size, not its position; an 800×600 main form gives
        ' (200, 225).
        Me.Location = New Point(CInt((FrmMain.Width - Me.Width) / 2), CInt((FrmMain.Height - Me.Height) / 2))

    End Sub

    Private Sub TbConsole_TextChanged(sender As Object, e As EventArgs) Handles TbConsole.TextChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        FrmMain.blnStop = True
    End Sub
End Class
