Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs each test's work on one thread, as the program runs on its one UI thread, with the
''' program's own default form instances (My.Forms).
''' </summary>
Friend Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartThread()

    Private Function StartThread() As Thread
        Dim t As New Thread(Sub()
                                For Each item In work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Friend Sub Run(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Friend ReadOnly Property Main As madMeasureDynamicClipping.FrmMain
        Get
            Return madMeasureDynamicClipping.My.MyProject.Forms.FrmMain
        End Get
    End Property

    Friend ReadOnly Property Settings As madMeasureDynamicClipping.My.MySettings
        Get
            Return madMeasureDynamicClipping.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Puts every setting back to its default and saves it (Mono's Settings.Reset keeps the saved values).</summary>
    Friend Sub ResetSettings()
        For Each setting As Configuration.SettingsProperty In Settings.Properties
            Settings(setting.Name) = ComponentModel.TypeDescriptor.GetConverter(setting.PropertyType).ConvertFromInvariantString(CStr(setting.DefaultValue))
        Next
        Settings.Save()
    End Sub

    ''' <summary>Opens the main window on the settings as they are, as the program starts.</summary>
    Friend Function OpenMain() As madMeasureDynamicClipping.FrmMain
        Dim form = Main
        form.Show()
        Return form
    End Function

    ''' <summary>Runs body with the main window open on the default settings, and closes it.</summary>
    Friend Sub WithMain(body As Action(Of madMeasureDynamicClipping.FrmMain))
        Run(Sub()
                ResetSettings()
                Dim form = OpenMain()
                Try
                    body(form)
                Finally
                    form.Close()
                End Try
            End Sub)
    End Sub

    ''' <summary>Runs body as WithMain does, with the measuring tool's stand-in as the madVR installation.</summary>
    Friend Sub WithTool(body As Action(Of madMeasureDynamicClipping.FrmMain))
        WithMain(Sub(form)
                     form.TbMadVRPath.Text = MovieTests.ToolFolder
                     body(form)
                 End Sub)
    End Sub

    ''' <summary>Clicks the button and closes the message box it shows, as a user's OK does.</summary>
    Friend Sub ClickAndConfirm(button As Button)
        Confirm(AddressOf button.PerformClick)
    End Sub

    ''' <summary>Runs the action and closes the message box it shows, as a user's OK does; a box of the toolkit's own, such as a file dialog, is closed too.</summary>
    ''' <remarks>The 300 ms wait is for Mono's folder dialog, which hangs when it is closed at once after a measuring run.</remarks>
    Friend Sub Confirm(action As Action)
        Using timer As New Windows.Forms.Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Assembly Is GetType(Form).Assembly).ToList()
                                           box.Close()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
    End Sub
End Module
