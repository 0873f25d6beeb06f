Namespace My.Resources

    ' The program's own resources (My Project/Resources.resx).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("madMeasureDynamicClipping.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property robot_documents_icon() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("robot_documents_icon"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
