<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmConsole
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConsole))
        Me.TbConsole = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'TbConsole
        '
        Me.TbConsole.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbConsole.Location = New System.Drawing.Point(0, 0)
        Me.TbConsole.Name = "TbConsole"
        Me.TbConsole.ReadOnly = True
        Me.TbConsole.Size = New System.Drawing.Size(1212, 505)
        Me.TbConsole.TabIndex = 0
        Me.TbConsole.Text = ""
        '
        'FrmConsole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(19.0!, 37.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1212, 505)
        Me.Controls.Add(Me.TbConsole)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmConsole"
        Me.Text = "madMeasureHDR processing..."
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TbConsole As RichTextBox
End Class
