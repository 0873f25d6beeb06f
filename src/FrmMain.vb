Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Definitions "
    'all variables
    Public Const conColLuma As Integer = 256            'number of luma values per band and channel
    Public Const conColHue As Integer = 31              'number of hues per channel
    Public headerSize As Integer                        'size: byte structure of madVR dynamic HDR metadata
    Public sceneNumber As Integer                       'total number of scenes
    ''' <summary>
    ''' Declared without a size, so it stays Nothing until it is dimensioned, and reading an element
    ''' before then throws.
    ''' </summary>
    Public arrSceneStart() As Integer                   'start of a scene
    ''' <summary>
    ''' Same as arrSceneStart: Nothing until dimensioned.
    ''' </summary>
    Public arrSceneEnd() As Integer                     'end of a scene
    Public frameNumber As Integer                       'madVR header: metadata: frames
    ''' <summary>
    ''' Both flags start as False until the code sets them.
    ''' </summary>
    Public blnPath As Boolean                           'flag if path (folder) selected (instead of file) 
    Public blnMeasure As Boolean                        'flag if file exists
    ''' <summary>
    ''' Starts as Nothing rather than an empty string. Appending with &amp; treats Nothing as empty,
    ''' but calling a String method on it first throws.
    ''' </summary>
    Public strOutput As String                          'global variable for Output string
    Public countMeasure As Integer                      'count folders without measurement file
    ''' <summary>
    ''' Counters start at 0 with the form and keep their value across runs unless the code sets them
    ''' back.
    ''' </summary>
    Public countIncomplete As Integer                   'count folders with incomplete measurement file
    Public strIncomplete As String                      'string incomplete versions numbers
    Public countIncBefore As Integer                    'count folders with incomplete measurement file
    Public strIncBefore As String                       'string incomplete folder incomplete
    Public countAnalysed As Integer                     'count folders with madVR files
    Public countNotAnalysed As Integer                  'count folders with AVS files (not analysed with madVR)
    Public intRestored As Integer                       'count folders madVR files have been restored
    Public version As String                            'global version of madMeasureDynamicClipping
    Public countMKV As Integer                          'count number or mkv files
    Public countTS As Integer                           'count number or ts files
    Public countMP4 As Integer                          'count number or mp4 files
    Public countMeasureFiles As Integer                 'count number of MadStatistics and MadMeasurement[rrr.v.b.g.c.m]fhl files (not SDR and pointer: text overlay, file size < 100 Byte)
    Public countSDR As Integer                          'count number of Measure files with F0 header flags (passthrough SDR files, pointer: text overlay, file size < 100 Byte)
    Public strErrorFrames As String                     'string error frames
    Public blnStop As Boolean                           'flag if process is stopped
    ''' <summary>
    ''' Nothing until dimensioned, like the scene arrays.
    ''' </summary>
    Public arrFALLcorrected() As Double                 'array FALL FEL corrected
    Public countVideoFiles As Integer                   'count number of video files
    ''' <summary>
    ''' Nothing until dimensioned, so check it before looping over it.
    ''' </summary>
    Public arrFormats() As String                       'arr for formats that have no cue
    Public numberChapters As Integer                    'number of chapters scenes have been merged into
    ''' <summary>
    ''' Starts unsignaled. Once Set, it stays signaled for every waiter until Reset is called, so a
    ''' new run must Reset it first or it will stop at once.
    ''' </summary>
    Public CancelThread As New ManualResetEvent(False)       'flag to cancel thread
    ''' <summary>
    ''' Like CancelThread, this manual-reset event keeps its signaled state, so any wait on it after
    ''' one cancel returns at once until it is Reset.
    ''' </summary>
    Public ThreadisCanceled As New ManualResetEvent(False)   'flag if thread is canceled
    Public blnMadOutputExists As Boolean                'flag if madMeasure output folder exists
    Public strMadMeasure As String                      'string madMeasure path
    Public blnSameSettings As Boolean                   'flag if madVR and dynamic clipping settings are identical
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TBmaxCLL2 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TBavgFMLL2 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ButtonDelete As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents RBFloChapter As RadioButton
    Friend WithEvents RBManual As RadioButton
    Friend WithEvents TBDisplayNits As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TBTargetNits As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents CheckDynTarget As CheckBox
    Friend WithEvents Button2 As Button
    Friend WithEvents TBMaxTarget As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TBMinTarget As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents TBRollAvg As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents RBFlo As RadioButton
    Friend WithEvents TBTargetFlo As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents TBMergeScenes As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents TBMinChapterDuration As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents TBMergeChapters As TextBox
    Friend WithEvents Label40 As Label

    ''' <summary>
    ''' InitializeComponent must run before any control is used. Every WithEvents field above is
    ''' Nothing until it assigns them, and their Handles bindings attach only on that assignment.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
