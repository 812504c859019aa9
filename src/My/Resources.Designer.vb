Namespace My.Resources

    ''' <summary>
    ''' The program's images, read from Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("BeldeNor.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        'The image of the Execute Script button.
        Friend ReadOnly Property right_arrow_large() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("right_arrow_large"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
