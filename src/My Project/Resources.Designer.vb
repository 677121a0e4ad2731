' The project's icons and logos read through My.Resources: blank placeholders, drawn here, for
' the lost artwork.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private Function Logo() As Global.System.Drawing.Bitmap
            Return New Global.System.Drawing.Bitmap(400, 200)
        End Function

        Friend ReadOnly Property FavIcon() As Global.System.Drawing.Icon
            Get
                Return Global.System.Drawing.SystemIcons.Application
            End Get
        End Property

        Friend ReadOnly Property FavIconBelbedex() As Global.System.Drawing.Icon
            Get
                Return FavIcon
            End Get
        End Property

        Friend ReadOnly Property FavIconMelvelix() As Global.System.Drawing.Icon
            Get
                Return FavIcon
            End Get
        End Property

        Friend ReadOnly Property FavIconGalnenix() As Global.System.Drawing.Icon
            Get
                Return FavIcon
            End Get
        End Property

        Friend ReadOnly Property logonew() As Global.System.Drawing.Bitmap
            Get
                Return Logo()
            End Get
        End Property

        Friend ReadOnly Property logoMeldavo() As Global.System.Drawing.Bitmap
            Get
                Return Logo()
            End Get
        End Property

        Friend ReadOnly Property LogoMelvelix() As Global.System.Drawing.Bitmap
            Get
                Return Logo()
            End Get
        End Property

        Friend ReadOnly Property LogoTelteBex() As Global.System.Drawing.Bitmap
            Get
                Return Logo()
            End Get
        End Property

        Friend ReadOnly Property BelbedexPNG() As Global.System.Drawing.Bitmap
            Get
                Return Logo()
            End Get
        End Property
    End Module
End Namespace
