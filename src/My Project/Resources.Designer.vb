'------------------------------------------------------------------------------
' The project's My.Resources: strongly typed access to My Project\Resources.resx.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("WindowsApplication1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property alarm() As Byte()
            Get
                Return CType(ResourceManager.GetObject("alarm", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property archivBild2() As Byte()
            Get
                Return CType(ResourceManager.GetObject("archivBild2", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property ixriro_senden() As Byte()
            Get
                Return CType(ResourceManager.GetObject("ixriro_senden", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property saveImage5() As Byte()
            Get
                Return CType(ResourceManager.GetObject("saveImage5", resourceCulture), Byte())
            End Get
        End Property
    End Module
End Namespace
