Imports System.ComponentModel

Public Class Mod_Panel
    Inherits Panel

    Private _Opacity As Integer = 50 ' by default, 50% transparency

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
        ' This avoids the ugly flicker that can occur with Double Buffered controls.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
        ' This must follow SetStyle, because a see-through BackColor is rejected unless
        ' SupportsTransparentBackColor is already on. The designer leaves the default Opacity
        ' out, so it is applied here.
        Me.Opacity = _Opacity
    End Sub
#End Region

#Region "Properties"
    <Category("Appearance"), Description("Panel Opacity."), DefaultValue(50)>
    Public Property Opacity As Integer
        Get
            Return _Opacity
        End Get
        Set(ByVal value As Integer)
            Dim AlphaValue As Integer = 100 - value
            _Opacity = value
            ' Higher Opacity gives lower alpha, so 20 gives alpha 204 and 100 gives 0. Values
            ' outside 0 to 100 put alpha outside 0 to 255, and FromArgb throws.
            Me.BackColor = Color.FromArgb(2.55 * AlphaValue, 0, 0, 0) ' this does the trick, 255 * 100% = 100% black, 255 * 0% = 100% tranparent.
        End Set
    End Property
#End Region
End Class
