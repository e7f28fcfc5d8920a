'------------------------------------------------------------------------------
' The project's strongly typed resources, read from My Project/Resources.resx.
'------------------------------------------------------------------------------

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GarlaRen.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Ifc16() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Ifc16"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property PlugInIcon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PlugInIcon"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
