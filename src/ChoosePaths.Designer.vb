<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChoosePaths
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChoosePaths))
        Me.BPath1 = New System.Windows.Forms.Button()
        Me.BPath2 = New System.Windows.Forms.Button()
        Me.BPath3 = New System.Windows.Forms.Button()
        Me.BPath4 = New System.Windows.Forms.Button()
        Me.BPath5 = New System.Windows.Forms.Button()
        Me.BOK = New System.Windows.Forms.Button()
        Me.BCancel = New System.Windows.Forms.Button()
        Me.FolderBrowser1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowser2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowser3 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowser4 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowser5 = New System.Windows.Forms.FolderBrowserDialog()
        Me.BPath10 = New System.Windows.Forms.Button()
        Me.BPath9 = New System.Windows.Forms.Button()
        Me.BPath8 = New System.Windows.Forms.Button()
        Me.BPath7 = New System.Windows.Forms.Button()
        Me.BPath6 = New System.Windows.Forms.Button()
        Me.TBPath10 = New System.Windows.Forms.TextBox()
        Me.TBPath9 = New System.Windows.Forms.TextBox()
        Me.TBPath8 = New System.Windows.Forms.TextBox()
        Me.TBPath7 = New System.Windows.Forms.TextBox()
        Me.TBPath6 = New System.Windows.Forms.TextBox()
        Me.TBPath5 = New System.Windows.Forms.TextBox()
        Me.TBPath4 = New System.Windows.Forms.TextBox()
        Me.TBPath3 = New System.Windows.Forms.TextBox()
        Me.TBPath2 = New System.Windows.Forms.TextBox()
        Me.TBPath1 = New System.Windows.Forms.TextBox()
        Me.FolderBrowser6 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowser7 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowser8 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowser9 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowser10 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'BPath1
        '
        Me.BPath1.Location = New System.Drawing.Point(1084, 50)
        Me.BPath1.Name = "BPath1"
        Me.BPath1.Size = New System.Drawing.Size(294, 62)
        Me.BPath1.TabIndex = 0
        Me.BPath1.Text = "Choose Path 1"
        Me.BPath1.UseVisualStyleBackColor = True
        '
        'BPath2
        '
        Me.BPath2.Location = New System.Drawing.Point(1084, 160)
        Me.BPath2.Name = "BPath2"
        Me.BPath2.Size = New System.Drawing.Size(294, 62)
        Me.BPath2.TabIndex = 2
        Me.BPath2.Text = "Choose Path 2"
        Me.BPath2.UseVisualStyleBackColor = True
        '
        'BPath3
        '
        Me.BPath3.Location = New System.Drawing.Point(1084, 274)
        Me.BPath3.Name = "BPath3"
        Me.BPath3.Size = New System.Drawing.Size(294, 62)
        Me.BPath3.TabIndex = 4
        Me.BPath3.Text = "Choose Path 3"
        Me.BPath3.UseVisualStyleBackColor = True
        '
        'BPath4
        '
        Me.BPath4.Location = New System.Drawing.Point(1084, 382)
        Me.BPath4.Name = "BPath4"
        Me.BPath4.Size = New System.Drawing.Size(294, 62)
        Me.BPath4.TabIndex = 6
        Me.BPath4.Text = "Choose Path 4"
        Me.BPath4.UseVisualStyleBackColor = True
        '
        'BPath5
        '
        Me.BPath5.Location = New System.Drawing.Point(1084, 497)
        Me.BPath5.Name = "BPath5"
        Me.BPath5.Size = New System.Drawing.Size(294, 62)
        Me.BPath5.TabIndex = 8
        Me.BPath5.Text = "Choose Path 5"
        Me.BPath5.UseVisualStyleBackColor = True
        '
        'BOK
        '
        Me.BOK.Location = New System.Drawing.Point(741, 1178)
        Me.BOK.Name = "BOK"
        Me.BOK.Size = New System.Drawing.Size(294, 62)
        Me.BOK.TabIndex = 10
        Me.BOK.Text = "OK"
        Me.BOK.UseVisualStyleBackColor = True
        '
        'BCancel
        '
        Me.BCancel.Location = New System.Drawing.Point(1084, 1178)
        Me.BCancel.Name = "BCancel"
        Me.BCancel.Size = New System.Drawing.Size(294, 62)
        Me.BCancel.TabIndex = 11
        Me.BCancel.Text = "Cancel"
        Me.BCancel.UseVisualStyleBackColor = True
        '
        'BPath10
        '
        Me.BPath10.Location = New System.Drawing.Point(1084, 1061)
        Me.BPath10.Name = "BPath10"
        Me.BPath10.Size = New System.Drawing.Size(294, 62)
        Me.BPath10.TabIndex = 20
        Me.BPath10.Text = "Choose Path 10"
        Me.BPath10.UseVisualStyleBackColor = True
        '
        'BPath9
        '
        Me.BPath9.Location = New System.Drawing.Point(1084, 946)
        Me.BPath9.Name = "BPath9"
        Me.BPath9.Size = New System.Drawing.Size(294, 62)
        Me.BPath9.TabIndex = 18
        Me.BPath9.Text = "Choose Path 9"
        Me.BPath9.UseVisualStyleBackColor = True
        '
        'BPath8
        '
        Me.BPath8.Location = New System.Drawing.Point(1084, 838)
        Me.BPath8.Name = "BPath8"
        Me.BPath8.Size = New System.Drawing.Size(294, 62)
        Me.BPath8.TabIndex = 16
        Me.BPath8.Text = "Choose Path 8"
        Me.BPath8.UseVisualStyleBackColor = True
        '
        'BPath7
        '
        Me.BPath7.Location = New System.Drawing.Point(1084, 724)
        Me.BPath7.Name = "BPath7"
        Me.BPath7.Size = New System.Drawing.Size(294, 62)
        Me.BPath7.TabIndex = 14
        Me.BPath7.Text = "Choose Path 7"
        Me.BPath7.UseVisualStyleBackColor = True
        '
        'BPath6
        '
        Me.BPath6.Location = New System.Drawing.Point(1084, 614)
        Me.BPath6.Name = "BPath6"
        Me.BPath6.Size = New System.Drawing.Size(294, 62)
        Me.BPath6.TabIndex = 12
        Me.BPath6.Text = "Choose Path 6"
        Me.BPath6.UseVisualStyleBackColor = True
        '
        'TBPath10
        '
        Me.TBPath10.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath10", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath10.Location = New System.Drawing.Point(58, 1061)
        Me.TBPath10.Multiline = True
        Me.TBPath10.Name = "TBPath10"
        Me.TBPath10.Size = New System.Drawing.Size(977, 62)
        Me.TBPath10.TabIndex = 21
        Me.TBPath10.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath10
        '
        'TBPath9
        '
        Me.TBPath9.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath9", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath9.Location = New System.Drawing.Point(58, 946)
        Me.TBPath9.Multiline = True
        Me.TBPath9.Name = "TBPath9"
        Me.TBPath9.Size = New System.Drawing.Size(977, 62)
        Me.TBPath9.TabIndex = 19
        Me.TBPath9.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath9
        '
        'TBPath8
        '
        Me.TBPath8.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath8", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath8.Location = New System.Drawing.Point(58, 838)
        Me.TBPath8.Multiline = True
        Me.TBPath8.Name = "TBPath8"
        Me.TBPath8.Size = New System.Drawing.Size(977, 62)
        Me.TBPath8.TabIndex = 17
        Me.TBPath8.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath8
        '
        'TBPath7
        '
        Me.TBPath7.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath7", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath7.Location = New System.Drawing.Point(58, 724)
        Me.TBPath7.Multiline = True
        Me.TBPath7.Name = "TBPath7"
        Me.TBPath7.Size = New System.Drawing.Size(977, 62)
        Me.TBPath7.TabIndex = 15
        Me.TBPath7.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath7
        '
        'TBPath6
        '
        Me.TBPath6.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath6", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath6.Location = New System.Drawing.Point(58, 614)
        Me.TBPath6.Multiline = True
        Me.TBPath6.Name = "TBPath6"
        Me.TBPath6.Size = New System.Drawing.Size(977, 62)
        Me.TBPath6.TabIndex = 13
        Me.TBPath6.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath6
        '
        'TBPath5
        '
        Me.TBPath5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath5", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath5.Location = New System.Drawing.Point(58, 497)
        Me.TBPath5.Multiline = True
        Me.TBPath5.Name = "TBPath5"
        Me.TBPath5.Size = New System.Drawing.Size(977, 62)
        Me.TBPath5.TabIndex = 9
        Me.TBPath5.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath5
        '
        'TBPath4
        '
        Me.TBPath4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath4", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath4.Location = New System.Drawing.Point(58, 382)
        Me.TBPath4.Multiline = True
        Me.TBPath4.Name = "TBPath4"
        Me.TBPath4.Size = New System.Drawing.Size(977, 62)
        Me.TBPath4.TabIndex = 7
        Me.TBPath4.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath4
        '
        'TBPath3
        '
        Me.TBPath3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath3", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath3.Location = New System.Drawing.Point(58, 274)
        Me.TBPath3.Multiline = True
        Me.TBPath3.Name = "TBPath3"
        Me.TBPath3.Size = New System.Drawing.Size(977, 62)
        Me.TBPath3.TabIndex = 5
        Me.TBPath3.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath3
        '
        'TBPath2
        '
        Me.TBPath2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath2", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath2.Location = New System.Drawing.Point(58, 160)
        Me.TBPath2.Multiline = True
        Me.TBPath2.Name = "TBPath2"
        Me.TBPath2.Size = New System.Drawing.Size(977, 62)
        Me.TBPath2.TabIndex = 3
        Me.TBPath2.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath2
        '
        'TBPath1
        '
        Me.TBPath1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.madMeasureDynamicClipping.My.MySettings.Default, "SetPath1", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBPath1.Location = New System.Drawing.Point(58, 50)
        Me.TBPath1.Multiline = True
        Me.TBPath1.Name = "TBPath1"
        Me.TBPath1.Size = New System.Drawing.Size(977, 62)
        Me.TBPath1.TabIndex = 1
        Me.TBPath1.Text = Global.madMeasureDynamicClipping.My.MySettings.Default.SetPath1
        '
        'ChoosePaths
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(19.0!, 37.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1464, 1318)
        Me.Controls.Add(Me.TBPath10)
        Me.Controls.Add(Me.BPath10)
        Me.Controls.Add(Me.TBPath9)
        Me.Controls.Add(Me.BPath9)
        Me.Controls.Add(Me.TBPath8)
        Me.Controls.Add(Me.BPath8)
        Me.Controls.Add(Me.TBPath7)
        Me.Controls.Add(Me.BPath7)
        Me.Controls.Add(Me.TBPath6)
        Me.Controls.Add(Me.BPath6)
        Me.Controls.Add(Me.BCancel)
        Me.Controls.Add(Me.BOK)
        Me.Controls.Add(Me.TBPath5)
        Me.Controls.Add(Me.BPath5)
        Me.Controls.Add(Me.TBPath4)
        Me.Controls.Add(Me.BPath4)
        Me.Controls.Add(Me.TBPath3)
        Me.Controls.Add(Me.BPath3)
        Me.Controls.Add(Me.TBPath2)
        Me.Controls.Add(Me.BPath2)
        Me.Controls.Add(Me.TBPath1)
        Me.Controls.Add(Me.BPath1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ChoosePaths"
        Me.Text = "Choose Paths"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BPath1 As Button
    Friend WithEvents TBPath1 As TextBox
    Friend WithEvents TBPath2 As TextBox
    Friend WithEvents BPath2 As Button
    Friend WithEvents TBPath3 As TextBox
    Friend WithEvents BPath3 As Button
    Friend WithEvents TBPath4 As TextBox
    Friend WithEvents BPath4 As Button
    Friend WithEvents TBPath5 As TextBox
    Friend WithEvents BPath5 As Button
    Friend WithEvents BOK As Button
    Friend WithEvents BCancel As Button
    Friend WithEvents FolderBrowser1 As FolderBrowserDialog
    Friend WithEvents FolderBrowser2 As FolderBrowserDialog
    Friend WithEvents FolderBrowser3 As FolderBrowserDialog
    Friend WithEvents FolderBrowser4 As FolderBrowserDialog
    Friend WithEvents FolderBrowser5 As FolderBrowserDialog
    Friend WithEvents TBPath10 As TextBox
    Friend WithEvents BPath10 As Button
    Friend WithEvents TBPath9 As TextBox
    Friend WithEvents BPath9 As Button
    Friend WithEvents TBPath8 As TextBox
    Friend WithEvents BPath8 As Button
    Friend WithEvents TBPath7 As TextBox
    Friend WithEvents BPath7 As Button
    Friend WithEvents TBPath6 As TextBox
    Friend WithEvents BPath6 As Button
    Friend WithEvents FolderBrowser6 As FolderBrowserDialog
    Friend WithEvents FolderBrowser7 As FolderBrowserDialog
    Friend WithEvents FolderBrowser8 As FolderBrowserDialog
    Friend WithEvents FolderBrowser9 As FolderBrowserDialog
    Friend WithEvents FolderBrowser10 As FolderBrowserDialog
End Class
