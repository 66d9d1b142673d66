' The GUI's image resources (My.Resources); each image in Resources.resx is a blank placeholder.
Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("JalnoRen.GUI.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Cancel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EmailBlack() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EmailBlack", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Export() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Export", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Filtered() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Filtered", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Go() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Go", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Q() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Q", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SQL_Login_Screen() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SQL_Login_Screen", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SavePrint() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SavePrint", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Screen", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StarColor16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StarColor16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StarOutline16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StarOutline16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Next() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Next", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property binoc() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("binoc", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hr() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hr", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lightning2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lightning2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pr() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pr", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
