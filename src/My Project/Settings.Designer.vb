Namespace My

    ' The program's user-scoped settings; each is saved by My.Settings.Save() between runs.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Please select a file or folder")>
        Public Property SetFileFolder() As String
            Get
                Return CType(Me("SetFileFolder"), String)
            End Get
            Set
                Me("SetFileFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property selPath() As String
            Get
                Return CType(Me("selPath"), String)
            End Get
            Set
                Me("selPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("50")>
        Public Property MaxClipHLSet() As String
            Get
                Return CType(Me("MaxClipHLSet"), String)
            End Get
            Set
                Me("MaxClipHLSet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property HighClippingSet() As String
            Get
                Return CType(Me("HighClippingSet"), String)
            End Get
            Set
                Me("HighClippingSet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property MadVRPathSet() As String
            Get
                Return CType(Me("MadVRPathSet"), String)
            End Get
            Set
                Me("MadVRPathSet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property FolderMadVRSet() As String
            Get
                Return CType(Me("FolderMadVRSet"), String)
            End Get
            Set
                Me("FolderMadVRSet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Same as movie file")>
        Public Property MadMeasureSet() As String
            Get
                Return CType(Me("MadMeasureSet"), String)
            End Get
            Set
                Me("MadMeasureSet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("50")>
        Public Property SetDisplayNits() As String
            Get
                Return CType(Me("SetDisplayNits"), String)
            End Get
            Set
                Me("SetDisplayNits") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("400")>
        Public Property SetTargetNits() As String
            Get
                Return CType(Me("SetTargetNits"), String)
            End Get
            Set
                Me("SetTargetNits") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("240")>
        Public Property SetRollAvg() As String
            Get
                Return CType(Me("SetRollAvg"), String)
            End Get
            Set
                Me("SetRollAvg") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property SetMinTarget() As String
            Get
                Return CType(Me("SetMinTarget"), String)
            End Get
            Set
                Me("SetMinTarget") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>
        Public Property SetMaxTarget() As String
            Get
                Return CType(Me("SetMaxTarget"), String)
            End Get
            Set
                Me("SetMaxTarget") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("20")>
        Public Property SetMergeScenes() As String
            Get
                Return CType(Me("SetMergeScenes"), String)
            End Get
            Set
                Me("SetMergeScenes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("240")>
        Public Property SetMinChapterDuration() As String
            Get
                Return CType(Me("SetMinChapterDuration"), String)
            End Get
            Set
                Me("SetMinChapterDuration") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("20")>
        Public Property SetMergeChapters() As String
            Get
                Return CType(Me("SetMergeChapters"), String)
            End Get
            Set
                Me("SetMergeChapters") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath1() As String
            Get
                Return CType(Me("SetPath1"), String)
            End Get
            Set
                Me("SetPath1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath2() As String
            Get
                Return CType(Me("SetPath2"), String)
            End Get
            Set
                Me("SetPath2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath3() As String
            Get
                Return CType(Me("SetPath3"), String)
            End Get
            Set
                Me("SetPath3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath4() As String
            Get
                Return CType(Me("SetPath4"), String)
            End Get
            Set
                Me("SetPath4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath5() As String
            Get
                Return CType(Me("SetPath5"), String)
            End Get
            Set
                Me("SetPath5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath6() As String
            Get
                Return CType(Me("SetPath6"), String)
            End Get
            Set
                Me("SetPath6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath7() As String
            Get
                Return CType(Me("SetPath7"), String)
            End Get
            Set
                Me("SetPath7") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath8() As String
            Get
                Return CType(Me("SetPath8"), String)
            End Get
            Set
                Me("SetPath8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath9() As String
            Get
                Return CType(Me("SetPath9"), String)
            End Get
            Set
                Me("SetPath9") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SetPath10() As String
            Get
                Return CType(Me("SetPath10"), String)
            End Get
            Set
                Me("SetPath10") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SetManual() As Boolean
            Get
                Return CType(Me("SetManual"), Boolean)
            End Get
            Set
                Me("SetManual") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SetFloChapter() As Boolean
            Get
                Return CType(Me("SetFloChapter"), Boolean)
            End Get
            Set
                Me("SetFloChapter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property SetFlo() As Boolean
            Get
                Return CType(Me("SetFlo"), Boolean)
            End Get
            Set
                Me("SetFlo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property SetDynTarget() As Boolean
            Get
                Return CType(Me("SetDynTarget"), Boolean)
            End Get
            Set
                Me("SetDynTarget") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SetAutoStart() As Boolean
            Get
                Return CType(Me("SetAutoStart"), Boolean)
            End Get
            Set
                Me("SetAutoStart") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.madMeasureDynamicClipping.My.MySettings
            Get
                Return Global.madMeasureDynamicClipping.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
