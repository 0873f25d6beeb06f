Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.bStart = New System.Windows.Forms.Button()
        Me.clbOptions = New System.Windows.Forms.CheckedListBox()
        Me.bChooseFile = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.bRestoreOriginal = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbStarted = New System.Windows.Forms.TextBox()
        Me.tbFinished = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbAvgClipPixel = New System.Windows.Forms.TextBox()
        Me.tbAvgClipNits = New System.Windows.Forms.TextBox()
        Me.tbClipFrames = New System.Windows.Forms.TextBox()
        Me.tbDecomressed = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbHeaderMaxFALL = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tbHeaderMaxCLL = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tbHeaderFlag = New System.Windows.Forms.TextBox()
        Me.tbHeaderFrames = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tbHeaderScenes = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tbHeaderSize = New System.Windows.Forms.TextBox()
        Me.tbHeaderVersion = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tbHeaderAvgFALL = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tbAvgFMLL = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.tbPixel200 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.tbPixel100 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.tbMedianHL = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tbFramesHL = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TbAvgKnee = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.BChoosePath = New System.Windows.Forms.Button()
        Me.ButtonMadVR = New System.Windows.Forms.Button()
        Me.ButtonMadMeasure = New System.Windows.Forms.Button()
        Me.TbAvgHL = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ButtonStop = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TBmaxCLL2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TBavgFMLL2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TBTargetFlo = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TBMergeChapters = New System.Windows.Forms.TextBox()
        Me.TBMinChapterDuration = New System.Windows.Forms.TextBox()
        Me.TBMergeScenes = New System.Windows.Forms.TextBox()
        Me.TBRollAvg = New System.Windows.Forms.TextBox()
        Me.TBMaxTarget = New System.Windows.Forms.TextBox()
        Me.TBMinTarget = New System.Windows.Forms.TextBox()
        Me.CheckDynTarget = New System.Windows.Forms.CheckBox()
        Me.TBTargetNits = New System.Windows.Forms.TextBox()
        Me.TBDisplayNits = New System.Windows.Forms.TextBox()
        Me.RBFlo = New System.Windows.Forms.RadioButton()
        Me.RBFloChapter = New System.Windows.Forms.RadioButton()
        Me.RBManual = New System.Windows.Forms.RadioButton()
        Me.TbMadMeasure = New System.Windows.Forms.TextBox()
        Me.TbMadVRPath = New System.Windows.Forms.TextBox()
        Me.tbHighClipping = New System.Windows.Forms.TextBox()
        Me.tbMaxClipHL = New System.Windows.Forms.TextBox()
        Me.tbFile = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialog3 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bStart
        '
        Me.bStart.BackColor = System.Drawing.Color.Green
        Me.bStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bStart.ForeColor = System.Drawing.Color.White
        Me.bStart.Location = New System.Drawing.Point(80, 609)
        Me.bStart.Name = "bStart"
        Me.bStart.Size = New System.Drawing.Size(298, 67)
        Me.bStart.TabIndex = 4
        Me.bStart.Text = "Start!"
        Me.bStart.UseVisualStyleBackColor = False
        '
        'clbOptions
        '
        Me.clbOptions.CheckOnClick = True
        Me.clbOptions.FormattingEnabled = True
        Me.clbOptions.Items.AddRange(New Object() {"Apply dynamic clipping", "Apply target nits selection", "Auto Start"})
        Me.clbOptions.Location = New System.Drawing.Point(80, 437)
        Me.clbOptions.Name = "clbOptions"
        Me.clbOptions.Size = New System.Drawing.Size(624, 160)
        Me.clbOptions.TabIndex = 3
        '
        'bChooseFile
        '
        Me.bChooseFile.Location = New System.Drawing.Point(80, 44)
        Me.bChooseFile.Name = "bChooseFile"
        Me.bChooseFile.Size = New System.Drawing.Size(298, 67)
        Me.bChooseFile.TabIndex = 0
        Me.bChooseFile.Text = "Choose file"
        Me.bChooseFile.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "madMeasureHDR|*.measurements|Matroska|*.mkv|ts-Video|*.ts|mp4-Video|*.mp4|All file" &
    "s|*.*"
        Me.OpenFileDialog1.RestoreDirectory = True
        '
        'bRestoreOriginal
        '
        Me.bRestoreOriginal.Location = New System.Drawing.Point(80, 307)
        Me.bRestoreOriginal.Name = "bRestoreOriginal"
        Me.bRestoreOriginal.Size = New System.Drawing.Size(298, 106)
        Me.bRestoreOriginal.TabIndex = 2
        Me.bRestoreOriginal.Text = "Restore original measurements file"
        Me.bRestoreOriginal.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(62, 732)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 37)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Time started"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(62, 796)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(207, 37)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Time finished"
        '
        'tbStarted
        '
        Me.tbStarted.Location = New System.Drawing.Point(309, 725)
        Me.tbStarted.Name = "tbStarted"
        Me.tbStarted.ReadOnly = True
        Me.tbStarted.Size = New System.Drawing.Size(348, 44)
        Me.tbStarted.TabIndex = 15
        '
        'tbFinished
        '
        Me.tbFinished.Location = New System.Drawing.Point(309, 789)
        Me.tbFinished.Name = "tbFinished"
        Me.tbFinished.ReadOnly = True
        Me.tbFinished.Size = New System.Drawing.Size(348, 44)
        Me.tbFinished.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Crimson
        Me.Label3.Location = New System.Drawing.Point(1685, 187)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(557, 37)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Dynamic range recovery strength in %"
        Me.ToolTip1.SetToolTip(Me.Label3, "Here you set the % of peak highlights " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you allow to clip above the detected" &
        " knee" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label10.Location = New System.Drawing.Point(1683, 307)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(348, 46)
        Me.Label10.TabIndex = 60
        Me.Label10.Text = "Clipping statistics"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label11.Location = New System.Drawing.Point(1685, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(339, 46)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "Dynamic clipping"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(1683, 384)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(598, 37)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "% of frames clipped more than          Nits"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1683, 504)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(362, 37)
        Me.Label13.TabIndex = 65
        Me.Label13.Text = "Avg of clipped area in %"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(1683, 441)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(277, 37)
        Me.Label14.TabIndex = 63
        Me.Label14.Text = "Avg of clipped nits"
        '
        'tbAvgClipPixel
        '
        Me.tbAvgClipPixel.Location = New System.Drawing.Point(2330, 501)
        Me.tbAvgClipPixel.Name = "tbAvgClipPixel"
        Me.tbAvgClipPixel.ReadOnly = True
        Me.tbAvgClipPixel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbAvgClipPixel.Size = New System.Drawing.Size(178, 44)
        Me.tbAvgClipPixel.TabIndex = 66
        '
        'tbAvgClipNits
        '
        Me.tbAvgClipNits.Location = New System.Drawing.Point(2330, 438)
        Me.tbAvgClipNits.Name = "tbAvgClipNits"
        Me.tbAvgClipNits.ReadOnly = True
        Me.tbAvgClipNits.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbAvgClipNits.Size = New System.Drawing.Size(178, 44)
        Me.tbAvgClipNits.TabIndex = 64
        '
        'tbClipFrames
        '
        Me.tbClipFrames.Location = New System.Drawing.Point(2330, 373)
        Me.tbClipFrames.Name = "tbClipFrames"
        Me.tbClipFrames.ReadOnly = True
        Me.tbClipFrames.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbClipFrames.Size = New System.Drawing.Size(178, 44)
        Me.tbClipFrames.TabIndex = 62
        '
        'tbDecomressed
        '
        Me.tbDecomressed.Location = New System.Drawing.Point(2330, 566)
        Me.tbDecomressed.Name = "tbDecomressed"
        Me.tbDecomressed.ReadOnly = True
        Me.tbDecomressed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbDecomressed.Size = New System.Drawing.Size(178, 44)
        Me.tbDecomressed.TabIndex = 68
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(1683, 566)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(470, 37)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "Avg of decompressed area in %"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1690, 714)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(673, 62)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Show dynamic clipping details per frame"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label16.Location = New System.Drawing.Point(798, 39)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(156, 46)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Header"
        '
        'tbHeaderMaxFALL
        '
        Me.tbHeaderMaxFALL.Location = New System.Drawing.Point(1427, 240)
        Me.tbHeaderMaxFALL.Name = "tbHeaderMaxFALL"
        Me.tbHeaderMaxFALL.ReadOnly = True
        Me.tbHeaderMaxFALL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbHeaderMaxFALL.Size = New System.Drawing.Size(154, 44)
        Me.tbHeaderMaxFALL.TabIndex = 34
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(1207, 243)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(155, 37)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "maxFALL"
        '
        'tbHeaderMaxCLL
        '
        Me.tbHeaderMaxCLL.Location = New System.Drawing.Point(1427, 175)
        Me.tbHeaderMaxCLL.Name = "tbHeaderMaxCLL"
        Me.tbHeaderMaxCLL.ReadOnly = True
        Me.tbHeaderMaxCLL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbHeaderMaxCLL.Size = New System.Drawing.Size(154, 44)
        Me.tbHeaderMaxCLL.TabIndex = 32
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(1207, 178)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(136, 37)
        Me.Label18.TabIndex = conColHue
        Me.Label18.Text = "maxCLL"
        '
        'tbHeaderFlag
        '
        Me.tbHeaderFlag.Location = New System.Drawing.Point(1427, 111)
        Me.tbHeaderFlag.Name = "tbHeaderFlag"
        Me.tbHeaderFlag.ReadOnly = True
        Me.tbHeaderFlag.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbHeaderFlag.Size = New System.Drawing.Size(154, 44)
        Me.tbHeaderFlag.TabIndex = 30
        '
        'tbHeaderFrames
        '
        Me.tbHeaderFrames.Location = New System.Drawing.Point(1020, 304)
        Me.tbHeaderFrames.Name = "tbHeaderFrames"
        Me.tbHeaderFrames.ReadOnly = True
        Me.tbHeaderFrames.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbHeaderFrames.Size = New System.Drawing.Size(154, 44)
        Me.tbHeaderFrames.TabIndex = 28
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(1207, 114)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(214, 37)
        Me.Label19.TabIndex = 29
        Me.Label19.Text = "Complete flag"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(798, 307)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(196, 37)
        Me.Label20.TabIndex = 27
        Me.Label20.Text = "Total frames"
        '
        'tbHeaderScenes
        '
        Me.tbHeaderScenes.Location = New System.Drawing.Point(1020, 240)
        Me.tbHeaderScenes.Name = "tbHeaderScenes"
        Me.tbHeaderScenes.ReadOnly = True
        Me.tbHeaderScenes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbHeaderScenes.Size = New System.Drawing.Size(154, 44)
        Me.tbHeaderScenes.TabIndex = 26
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(798, 243)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(194, 37)
        Me.Label21.TabIndex = 25
        Me.Label21.Text = "Scene count"
        '
        'tbHeaderSize
        '
        Me.tbHeaderSize.Location = New System.Drawing.Point(1020, 175)
        Me.tbHeaderSize.Name = "tbHeaderSize"
        Me.tbHeaderSize.ReadOnly = True
        Me.tbHeaderSize.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbHeaderSize.Size = New System.Drawing.Size(154, 44)
        Me.tbHeaderSize.TabIndex = 24
        '
        'tbHeaderVersion
        '
        Me.tbHeaderVersion.Location = New System.Drawing.Point(1020, 111)
        Me.tbHeaderVersion.Name = "tbHeaderVersion"
        Me.tbHeaderVersion.ReadOnly = True
        Me.tbHeaderVersion.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbHeaderVersion.Size = New System.Drawing.Size(154, 44)
        Me.tbHeaderVersion.TabIndex = 22
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(798, 178)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(186, 37)
        Me.Label22.TabIndex = 23
        Me.Label22.Text = "Header size"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(798, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(126, 37)
        Me.Label23.TabIndex = 21
        Me.Label23.Text = "Version"
        '
        'tbHeaderAvgFALL
        '
        Me.tbHeaderAvgFALL.Location = New System.Drawing.Point(1427, 304)
        Me.tbHeaderAvgFALL.Name = "tbHeaderAvgFALL"
        Me.tbHeaderAvgFALL.ReadOnly = True
        Me.tbHeaderAvgFALL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbHeaderAvgFALL.Size = New System.Drawing.Size(154, 44)
        Me.tbHeaderAvgFALL.TabIndex = 36
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(1207, 307)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(146, 37)
        Me.Label24.TabIndex = 35
        Me.Label24.Text = "avgFALL"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label26.Location = New System.Drawing.Point(798, 405)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(638, 46)
        Me.Label26.TabIndex = 37
        Me.Label26.Text = "Calculated values before clipping"
        '
        'tbAvgFMLL
        '
        Me.tbAvgFMLL.Location = New System.Drawing.Point(1427, 477)
        Me.tbAvgFMLL.Name = "tbAvgFMLL"
        Me.tbAvgFMLL.ReadOnly = True
        Me.tbAvgFMLL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbAvgFMLL.Size = New System.Drawing.Size(154, 44)
        Me.tbAvgFMLL.TabIndex = 39
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(798, 480)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(150, 37)
        Me.Label33.TabIndex = 38
        Me.Label33.Text = "avgFMLL"
        '
        'tbPixel200
        '
        Me.tbPixel200.Location = New System.Drawing.Point(1427, 604)
        Me.tbPixel200.Name = "tbPixel200"
        Me.tbPixel200.ReadOnly = True
        Me.tbPixel200.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbPixel200.Size = New System.Drawing.Size(154, 44)
        Me.tbPixel200.TabIndex = 47
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(799, 607)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(448, 37)
        Me.Label25.TabIndex = 46
        Me.Label25.Text = "Avg % of pixels below 200 nits"
        '
        'tbPixel100
        '
        Me.tbPixel100.Location = New System.Drawing.Point(1427, 539)
        Me.tbPixel100.Name = "tbPixel100"
        Me.tbPixel100.ReadOnly = True
        Me.tbPixel100.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbPixel100.Size = New System.Drawing.Size(154, 44)
        Me.tbPixel100.TabIndex = 45
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(799, 542)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(446, 37)
        Me.Label27.TabIndex = 44
        Me.Label27.Text = "Avg % of pixels below 100 nits"
        '
        'tbMedianHL
        '
        Me.tbMedianHL.Location = New System.Drawing.Point(1427, 736)
        Me.tbMedianHL.Name = "tbMedianHL"
        Me.tbMedianHL.ReadOnly = True
        Me.tbMedianHL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbMedianHL.Size = New System.Drawing.Size(154, 44)
        Me.tbMedianHL.TabIndex = 51
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(799, 739)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(367, 37)
        Me.Label28.TabIndex = 50
        Me.Label28.Text = "Avg median of highlights"
        '
        'tbFramesHL
        '
        Me.tbFramesHL.Location = New System.Drawing.Point(1427, 670)
        Me.tbFramesHL.Name = "tbFramesHL"
        Me.tbFramesHL.ReadOnly = True
        Me.tbFramesHL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbFramesHL.Size = New System.Drawing.Size(154, 44)
        Me.tbFramesHL.TabIndex = 49
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(799, 677)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(560, 37)
        Me.Label29.TabIndex = 48
        Me.Label29.Text = "% of frames with highlights (>100 nits)"
        '
        'TbAvgKnee
        '
        Me.TbAvgKnee.Location = New System.Drawing.Point(2330, 628)
        Me.TbAvgKnee.Name = "TbAvgKnee"
        Me.TbAvgKnee.ReadOnly = True
        Me.TbAvgKnee.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TbAvgKnee.Size = New System.Drawing.Size(178, 44)
        Me.TbAvgKnee.TabIndex = 72
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(1684, 631)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(387, 37)
        Me.Label30.TabIndex = 71
        Me.Label30.Text = "Avg highlights knee in nits"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label34.Location = New System.Drawing.Point(1684, 119)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(646, 40)
        Me.Label34.TabIndex = 53
        Me.Label34.Text = "Automatic highlights ""knee"" detection"
        '
        'BChoosePath
        '
        Me.BChoosePath.Location = New System.Drawing.Point(406, 44)
        Me.BChoosePath.Name = "BChoosePath"
        Me.BChoosePath.Size = New System.Drawing.Size(298, 67)
        Me.BChoosePath.TabIndex = 1
        Me.BChoosePath.Text = "Choose Path(s)"
        Me.BChoosePath.UseVisualStyleBackColor = True
        '
        'ButtonMadVR
        '
        Me.ButtonMadVR.Location = New System.Drawing.Point(69, 906)
        Me.ButtonMadVR.Name = "ButtonMadVR"
        Me.ButtonMadVR.Size = New System.Drawing.Size(635, 67)
        Me.ButtonMadVR.TabIndex = 5
        Me.ButtonMadVR.Text = "Path of madVR installation"
        Me.ButtonMadVR.UseVisualStyleBackColor = True
        '
        'ButtonMadMeasure
        '
        Me.ButtonMadMeasure.Location = New System.Drawing.Point(69, 1159)
        Me.ButtonMadMeasure.Name = "ButtonMadMeasure"
        Me.ButtonMadMeasure.Size = New System.Drawing.Size(635, 67)
        Me.ButtonMadMeasure.TabIndex = 6
        Me.ButtonMadMeasure.Text = "Path to save measurements files"
        Me.ButtonMadMeasure.UseVisualStyleBackColor = True
        '
        'TbAvgHL
        '
        Me.TbAvgHL.Location = New System.Drawing.Point(1427, 800)
        Me.TbAvgHL.Name = "TbAvgHL"
        Me.TbAvgHL.ReadOnly = True
        Me.TbAvgHL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TbAvgHL.Size = New System.Drawing.Size(154, 44)
        Me.TbAvgHL.TabIndex = 74
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(799, 803)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(313, 37)
        Me.Label35.TabIndex = 73
        Me.Label35.Text = "Avg avg of highlights"
        '
        'ToolTip1
        '
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(799, 1403)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(541, 37)
        Me.Label8.TabIndex = 91
        Me.Label8.Text = "Dynamic Target Nits Tuning [50-100]"
        Me.ToolTip1.SetToolTip(Me.Label8, "For relatively dark movies /scenes:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- 50 is more on the bright side. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- " &
        "100 more on the dark side " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Both give the same target Nits for very bright scenes (see the MEG" &
        ")")
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(798, 1138)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(562, 37)
        Me.Label37.TabIndex = 108
        Me.Label37.Text = "Recommended static target nits by Tavi"
        Me.ToolTip1.SetToolTip(Me.Label37, "Static Target Nits= (Avg avg Highlights) * (Real Display Peak Nits) / 50" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "+(AvgFall/avg avg highlights)*AvgFall")
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(798, 1203)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(602, 37)
        Me.Label32.TabIndex = 101
        Me.Label32.Text = "Minimal target nits / real display peak nits"
        Me.ToolTip1.SetToolTip(Me.Label32, "Recommended: your REAL display peak NITS. ")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(799, 1266)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(285, 37)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "Maximal target nits"
        Me.ToolTip1.SetToolTip(Me.Label4, "Recommended value: 1000")
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(798, 1333)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(494, 37)
        Me.Label36.TabIndex = 105
        Me.Label36.Text = "Time for rolling average in frames"
        Me.ToolTip1.SetToolTip(Me.Label36, "For a 24p movie, 240s corresponds to 10s rolling avg. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The rolling avg is centered around" &
        " the current frame.. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "With 240 frames, you have an average over 5s in the past and" &
        " 5s in the future.")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.robot_documents_icon
        Me.PictureBox1.Location = New System.Drawing.Point(1979, 1123)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 320)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 78
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Hi there!")
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(798, 1474)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(505, 37)
        Me.Label38.TabIndex = 109
        Me.Label38.Text = "Merge scenes [FALL change in %]"
        Me.ToolTip1.SetToolTip(Me.Label38, resources.GetString("Label38.ToolTip"))
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(798, 1071)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(373, 37)
        Me.Label31.TabIndex = 93
        Me.Label31.Text = "Selected static target nits"
        '
        'ButtonStop
        '
        Me.ButtonStop.BackColor = System.Drawing.Color.Crimson
        Me.ButtonStop.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonStop.ForeColor = System.Drawing.Color.White
        Me.ButtonStop.Location = New System.Drawing.Point(406, 609)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(298, 67)
        Me.ButtonStop.TabIndex = 77
        Me.ButtonStop.Text = "Stop!"
        Me.ButtonStop.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label6.Location = New System.Drawing.Point(1685, 819)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(603, 46)
        Me.Label6.TabIndex = 81
        Me.Label6.Text = "Calculated values after clipping"
        '
        'TBmaxCLL2
        '
        Me.TBmaxCLL2.Location = New System.Drawing.Point(2330, 887)
        Me.TBmaxCLL2.Name = "TBmaxCLL2"
        Me.TBmaxCLL2.ReadOnly = True
        Me.TBmaxCLL2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBmaxCLL2.Size = New System.Drawing.Size(178, 44)
        Me.TBmaxCLL2.TabIndex = 83
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1685, 894)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 37)
        Me.Label7.TabIndex = 82
        Me.Label7.Text = "maxCLL"
        '
        'TBavgFMLL2
        '
        Me.TBavgFMLL2.Location = New System.Drawing.Point(2332, 958)
        Me.TBavgFMLL2.Name = "TBavgFMLL2"
        Me.TBavgFMLL2.ReadOnly = True
        Me.TBavgFMLL2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBavgFMLL2.Size = New System.Drawing.Size(176, 44)
        Me.TBavgFMLL2.TabIndex = 85
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(1686, 961)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 37)
        Me.Label5.TabIndex = 84
        Me.Label5.Text = "avgFMLL"
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(406, 307)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(298, 106)
        Me.ButtonDelete.TabIndex = 86
        Me.ButtonDelete.Text = "Delete all measurement files"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label9.Location = New System.Drawing.Point(797, 893)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(398, 46)
        Me.Label9.TabIndex = 87
        Me.Label9.Text = "Target nits selection"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RBFlo)
        Me.Panel1.Controls.Add(Me.RBFloChapter)
        Me.Panel1.Controls.Add(Me.RBManual)
        Me.Panel1.Location = New System.Drawing.Point(806, 957)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(775, 89)
        Me.Panel1.TabIndex = 90
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(69, 1416)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(635, 125)
        Me.Button2.TabIndex = 100
        Me.Button2.Text = "Temporary button to rename log files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from V2.8.1 or older to current version"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TBTargetFlo
        '
        Me.TBTargetFlo.Location = New System.Drawing.Point(1427, 1135)
        Me.TBTargetFlo.Name = "TBTargetFlo"
        Me.TBTargetFlo.ReadOnly = True
        Me.TBTargetFlo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBTargetFlo.Size = New System.Drawing.Size(154, 44)
        Me.TBTargetFlo.TabIndex = 107
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(798, 1541)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(510, 37)
        Me.Label39.TabIndex = 111
        Me.Label39.Text = "Minimal chapter duration in frames"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(798, 1608)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(579, 37)
        Me.Label40.TabIndex = 113
        Me.Label40.Text = "Merge chapters [avgFALL change in %]"
        Me.ToolTip1.SetToolTip(Me.Label40, "Consecutive chapters will be merge into one:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IF the relative change in avgFALL from cha" &
        "pter i to chapter i+1 is less than the selected X%.")
        '
        'TBMergeChapters
        '
        Me.TBMergeChapters.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SetMergeChapters", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBMergeChapters.Location = New System.Drawing.Point(1426, 1605)
        Me.TBMergeChapters.Name = "TBMergeChapters"
        Me.TBMergeChapters.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBMergeChapters.Size = New System.Drawing.Size(154, 44)
        Me.TBMergeChapters.TabIndex = 114
        Me.TBMergeChapters.Text = My.MySettings.Default.SetMergeChapters
        '
        'TBMinChapterDuration
        '
        Me.TBMinChapterDuration.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SetMinChapterDuration", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBMinChapterDuration.Location = New System.Drawing.Point(1426, 1538)
        Me.TBMinChapterDuration.Name = "TBMinChapterDuration"
        Me.TBMinChapterDuration.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBMinChapterDuration.Size = New System.Drawing.Size(154, 44)
        Me.TBMinChapterDuration.TabIndex = 112
        Me.TBMinChapterDuration.Text = My.MySettings.Default.SetMinChapterDuration
        '
        'TBMergeScenes
        '
        Me.TBMergeScenes.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SetMergeScenes", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBMergeScenes.Location = New System.Drawing.Point(1426, 1471)
        Me.TBMergeScenes.Name = "TBMergeScenes"
        Me.TBMergeScenes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBMergeScenes.Size = New System.Drawing.Size(154, 44)
        Me.TBMergeScenes.TabIndex = 110
        Me.TBMergeScenes.Text = My.MySettings.Default.SetMergeScenes
        '
        'TBRollAvg
        '
        Me.TBRollAvg.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SetRollAvg", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBRollAvg.Location = New System.Drawing.Point(1428, 1330)
        Me.TBRollAvg.Name = "TBRollAvg"
        Me.TBRollAvg.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBRollAvg.Size = New System.Drawing.Size(154, 44)
        Me.TBRollAvg.TabIndex = 106
        Me.TBRollAvg.Text = My.MySettings.Default.SetRollAvg
        '
        'TBMaxTarget
        '
        Me.TBMaxTarget.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SetMaxTarget", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBMaxTarget.Location = New System.Drawing.Point(1427, 1263)
        Me.TBMaxTarget.Name = "TBMaxTarget"
        Me.TBMaxTarget.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBMaxTarget.Size = New System.Drawing.Size(154, 44)
        Me.TBMaxTarget.TabIndex = 104
        Me.TBMaxTarget.Text = My.MySettings.Default.SetMaxTarget
        '
        'TBMinTarget
        '
        Me.TBMinTarget.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SetMinTarget", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBMinTarget.Location = New System.Drawing.Point(1427, 1200)
        Me.TBMinTarget.Name = "TBMinTarget"
        Me.TBMinTarget.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBMinTarget.Size = New System.Drawing.Size(154, 44)
        Me.TBMinTarget.TabIndex = 102
        Me.TBMinTarget.Text = My.MySettings.Default.SetMinTarget
        '
        'CheckDynTarget
        '
        Me.CheckDynTarget.AutoSize = True
        Me.CheckDynTarget.Checked = My.MySettings.Default.SetDynTarget
        Me.CheckDynTarget.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckDynTarget.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SetDynTarget", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckDynTarget.Location = New System.Drawing.Point(1393, 900)
        Me.CheckDynTarget.Name = "CheckDynTarget"
        Me.CheckDynTarget.Size = New System.Drawing.Size(187, 41)
        Me.CheckDynTarget.TabIndex = 99
        Me.CheckDynTarget.Text = "Dynamic"
        Me.CheckDynTarget.UseVisualStyleBackColor = True
        '
        'TBTargetNits
        '
        Me.TBTargetNits.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SetTargetNits", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBTargetNits.Location = New System.Drawing.Point(1427, 1068)
        Me.TBTargetNits.Name = "TBTargetNits"
        Me.TBTargetNits.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBTargetNits.Size = New System.Drawing.Size(154, 44)
        Me.TBTargetNits.TabIndex = 94
        Me.TBTargetNits.Text = My.MySettings.Default.SetTargetNits
        '
        'TBDisplayNits
        '
        Me.TBDisplayNits.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SetDisplayNits", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBDisplayNits.Location = New System.Drawing.Point(1427, 1400)
        Me.TBDisplayNits.Name = "TBDisplayNits"
        Me.TBDisplayNits.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TBDisplayNits.Size = New System.Drawing.Size(154, 44)
        Me.TBDisplayNits.TabIndex = 92
        Me.TBDisplayNits.Text = My.MySettings.Default.SetDisplayNits
        '
        'RBFlo
        '
        Me.RBFlo.AutoSize = True
        Me.RBFlo.Checked = My.MySettings.Default.SetFlo
        Me.RBFlo.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SetFlo", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.RBFlo.Location = New System.Drawing.Point(9, 22)
        Me.RBFlo.Name = "RBFlo"
        Me.RBFlo.Size = New System.Drawing.Size(106, 41)
        Me.RBFlo.TabIndex = 94
        Me.RBFlo.TabStop = True
        Me.RBFlo.Text = "Tavi"
        Me.RBFlo.UseVisualStyleBackColor = True
        '
        'RBFloChapter
        '
        Me.RBFloChapter.AutoSize = True
        Me.RBFloChapter.Checked = My.MySettings.Default.SetFloChapter
        Me.RBFloChapter.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SetFloChapter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.RBFloChapter.Location = New System.Drawing.Point(176, 22)
        Me.RBFloChapter.Name = "RBFloChapter"
        Me.RBFloChapter.Size = New System.Drawing.Size(229, 41)
        Me.RBFloChapter.TabIndex = 92
        Me.RBFloChapter.TabStop = True
        Me.RBFloChapter.Text = "Tavi Chapter"
        Me.RBFloChapter.UseVisualStyleBackColor = True
        '
        'RBManual
        '
        Me.RBManual.AutoSize = True
        Me.RBManual.Checked = My.MySettings.Default.SetManual
        Me.RBManual.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SetManual", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.RBManual.Location = New System.Drawing.Point(473, 22)
        Me.RBManual.Name = "RBManual"
        Me.RBManual.Size = New System.Drawing.Size(272, 41)
        Me.RBManual.TabIndex = 91
        Me.RBManual.TabStop = True
        Me.RBManual.Text = "Manual (static)"
        Me.RBManual.UseVisualStyleBackColor = True
        '
        'TbMadMeasure
        '
        Me.TbMadMeasure.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "MadMeasureSet", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TbMadMeasure.Location = New System.Drawing.Point(69, 1249)
        Me.TbMadMeasure.Multiline = True
        Me.TbMadMeasure.Name = "TbMadMeasure"
        Me.TbMadMeasure.ReadOnly = True
        Me.TbMadMeasure.Size = New System.Drawing.Size(635, 116)
        Me.TbMadMeasure.TabIndex = 19
        Me.TbMadMeasure.Text = My.MySettings.Default.MadMeasureSet
        '
        'TbMadVRPath
        '
        Me.TbMadVRPath.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "MadVRPathSet", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "C:\Users\videouser\Videos\PCHC\madVRhdrMeasure28"))
        Me.TbMadVRPath.Location = New System.Drawing.Point(69, 996)
        Me.TbMadVRPath.Multiline = True
        Me.TbMadVRPath.Name = "TbMadVRPath"
        Me.TbMadVRPath.ReadOnly = True
        Me.TbMadVRPath.Size = New System.Drawing.Size(635, 116)
        Me.TbMadVRPath.TabIndex = 18
        Me.TbMadVRPath.Text = My.MySettings.Default.MadVRPathSet
        '
        'tbHighClipping
        '
        Me.tbHighClipping.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "HighClippingSet", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbHighClipping.Location = New System.Drawing.Point(2143, 373)
        Me.tbHighClipping.Name = "tbHighClipping"
        Me.tbHighClipping.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbHighClipping.Size = New System.Drawing.Size(69, 44)
        Me.tbHighClipping.TabIndex = 11
        Me.tbHighClipping.Text = My.MySettings.Default.HighClippingSet
        '
        'tbMaxClipHL
        '
        Me.tbMaxClipHL.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "MaxClipHLSet", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbMaxClipHL.ForeColor = System.Drawing.Color.Crimson
        Me.tbMaxClipHL.Location = New System.Drawing.Point(2332, 184)
        Me.tbMaxClipHL.Name = "tbMaxClipHL"
        Me.tbMaxClipHL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbMaxClipHL.Size = New System.Drawing.Size(178, 44)
        Me.tbMaxClipHL.TabIndex = 7
        Me.tbMaxClipHL.Text = My.MySettings.Default.MaxClipHLSet
        '
        'tbFile
        '
        Me.tbFile.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SetFileFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbFile.Location = New System.Drawing.Point(80, 145)
        Me.tbFile.Multiline = True
        Me.tbFile.Name = "tbFile"
        Me.tbFile.ReadOnly = True
        Me.tbFile.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbFile.Size = New System.Drawing.Size(624, 135)
        Me.tbFile.TabIndex = 13
        Me.tbFile.Text = My.MySettings.Default.SetFileFolder
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.FolderBrowserDialog1.SelectedPath = My.MySettings.Default.selPath
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'FolderBrowserDialog2
        '
        Me.FolderBrowserDialog2.SelectedPath = My.MySettings.Default.FolderMadVRSet
        '
        'FolderBrowserDialog3
        '
        Me.FolderBrowserDialog3.SelectedPath = My.MySettings.Default.MadMeasureSet
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(19.0!, 37.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonStop
        Me.ClientSize = New System.Drawing.Size(2596, 1669)
        Me.Controls.Add(Me.TBMergeChapters)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.TBMinChapterDuration)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.TBMergeScenes)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.TBTargetFlo)
        Me.Controls.Add(Me.TBRollAvg)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.TBMaxTarget)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TBMinTarget)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CheckDynTarget)
        Me.Controls.Add(Me.TBTargetNits)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.TBDisplayNits)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.TBavgFMLL2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TBmaxCLL2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonStop)
        Me.Controls.Add(Me.TbAvgHL)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.ButtonMadMeasure)
        Me.Controls.Add(Me.TbMadMeasure)
        Me.Controls.Add(Me.ButtonMadVR)
        Me.Controls.Add(Me.TbMadVRPath)
        Me.Controls.Add(Me.BChoosePath)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.TbAvgKnee)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.tbMedianHL)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.tbFramesHL)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.tbPixel200)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.tbPixel100)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.tbAvgFMLL)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.tbHeaderAvgFALL)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.tbHeaderMaxFALL)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.tbHeaderMaxCLL)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.tbHeaderFlag)
        Me.Controls.Add(Me.tbHeaderFrames)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.tbHeaderScenes)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.tbHeaderSize)
        Me.Controls.Add(Me.tbHeaderVersion)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.tbDecomressed)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.tbHighClipping)
        Me.Controls.Add(Me.tbClipFrames)
        Me.Controls.Add(Me.tbAvgClipNits)
        Me.Controls.Add(Me.tbAvgClipPixel)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.tbMaxClipHL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbFinished)
        Me.Controls.Add(Me.tbStarted)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bRestoreOriginal)
        Me.Controls.Add(Me.bChooseFile)
        Me.Controls.Add(Me.tbFile)
        Me.Controls.Add(Me.clbOptions)
        Me.Controls.Add(Me.bStart)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmMain"
        Me.Text = "madMeasureDynamicClipping"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
