''' <summary>
''' Checks the main window's first start on default settings, and that settings changed in one
''' session are saved on closing and shown on the next start.
''' </summary>
<Collection("ui")>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMainWindowOnTheDefaultSettings()
        WithMain(Sub(form)
                     Assert.EndsWith("V3.2.1", form.Text)
                     Assert.True(form.clbOptions.GetItemChecked(0))
                     Assert.True(form.clbOptions.GetItemChecked(1))
                     Assert.False(form.clbOptions.GetItemChecked(2))
                     Assert.Equal("Please select a file or folder", form.tbFile.Text)
                     Assert.Equal("Allowed files|*.mkv;*.ts;*.mp4;*.webm;*.measurements|All files|*.*", form.OpenFileDialog1.Filter)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheSettingsThatTheNextStartLoads()
        ' Uses Ui.Run instead of WithMain, since the window is closed and opened again inside one
        ' run.
        Ui.Run(Sub()
                   ResetSettings()
                   Dim form = OpenMain()
                   form.TBTargetNits.Text = "321"
                   form.RBFloChapter.PerformClick()
                   form.clbOptions.SetItemChecked(2, True)
                   form.tbFile.Text = "Path(s) have been selected."
                   form.Close()
                   ' Reload reads back what closing saved, so the assertions see the stored
                   ' values.
                   Settings.Reload()
                   Assert.True(Settings.SetAutoStart)
                   Settings.SetAutoStart = False
                   ' The closed default instance is replaced by a new one, which loads the
                   ' reloaded settings.
                   form = OpenMain()
                   ' The Finally closes the second window even when an assertion fails.
                   Try
                       Assert.Equal("321", form.TBTargetNits.Text)
                       Assert.True(form.RBFloChapter.Checked)
                       Assert.False(form.RBFlo.Checked)
                       Assert.Equal("Path(s) have been selected.", form.tbFile.Text)
                   Finally
                       form.Close()
                   End Try
               End Sub)
    End Sub
End Class
