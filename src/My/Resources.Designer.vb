Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the images and icon in My\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("MP.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property bg7() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg7"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP1() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("MP1"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property te7_1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("te7_1"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
