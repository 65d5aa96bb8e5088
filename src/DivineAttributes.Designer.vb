Option Strict On
Option Explicit On

Namespace My.Resources

    ' Strongly typed access to QuranAlone.DivineAttributes.resources, in the form the resource designer writes.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module DivineAttributes

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("QuranAlone.DivineAttributes", GetType(DivineAttributes).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Attributes() As String
            Get
                Return CType(ResourceManager.GetObject("Attributes", Nothing), String)
            End Get
        End Property
    End Module
End Namespace
