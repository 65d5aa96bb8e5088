Option Strict On
Option Explicit On

Namespace My.Resources

    ' Strongly typed access to QuranAlone.Resources.resources, in the form the resource designer writes.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("QuranAlone.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property information() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("information", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paperclip() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("paperclip", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property search() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("search", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
