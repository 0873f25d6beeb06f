''' <summary>
''' Sizes the window, loads a table from XML files in the startup folder and shows it in the grid.
''' </summary>
Public Class FrmTableDynClip
    Private Sub FrmTableDynClip_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Size = New Size(680, 600)
        Dim table As New DataTable
        ' The schema is read first so that ReadXml has the columns to fill.
        table.ReadXmlSchema(Application.StartupPath & "\Decompression_sh.xml")
        table.ReadXml(Application.StartupPath & "\Decompression_dt.xml")
        dgvDecompress.DataSource = table
    End Sub
End Class
