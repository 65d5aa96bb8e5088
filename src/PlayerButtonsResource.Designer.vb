Option Strict On
Option Explicit On

Namespace My.Resources

    ' Strongly typed access to QuranAlone.PlayerButtonsResource.resources, in the form the resource designer writes.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module PlayerButtonsResource

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("QuranAlone.PlayerButtonsResource", GetType(PlayerButtonsResource).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property bt_all() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bt_all", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bt_all_off() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bt_all_off", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bt_repeat() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bt_repeat", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bt_repeat_off() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bt_repeat_off", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
