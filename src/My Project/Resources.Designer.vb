'------------------------------------------------------------------------------
' Strongly typed access to My Project\Resources.resx (the nine images the forms use).
'------------------------------------------------------------------------------

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SP.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Silver() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Silver"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Light_Blue() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Light_Blue"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Green_Doted() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Green_Doted"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pink"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Yellow() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Yellow"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Violet() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Violet"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Red_Dot_Small() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Red_Dot_Small"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Green_Dot_Small() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Green_Dot_Small"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Background() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Background"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
