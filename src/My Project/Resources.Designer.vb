Namespace My.Resources
    ''' <summary>
    ''' The plug-in's own resources, read from Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ExposurePlanner.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The SimCCD logo shown in LogoBox; a blank placeholder, as the art is missing.
        ''' </summary>
        Friend ReadOnly Property SimCCD_Logo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SimCCD_Logo"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
