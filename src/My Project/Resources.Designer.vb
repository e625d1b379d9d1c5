Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("HGM501.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property 通讯连接() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("通讯连接"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 通讯故障() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("通讯故障"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 通讯正常() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("通讯正常"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
