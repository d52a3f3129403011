'Written by hand: the build writes no strongly typed resource class for My Project/Resources.resx.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("garrora.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property favi() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("favi"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property fav1() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("fav1"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property fav2() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("fav2"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property fav3() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("fav3"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
