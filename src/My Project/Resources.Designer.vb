Namespace My.Resources

    ''' <summary>
    ''' The add-in's resources from My Project\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("CalveVex.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property exislogo() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("exislogo"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
