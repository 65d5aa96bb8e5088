' Two owner-drawn WinForms controls. CustomButton is a Panel that paints itself as a button.
' OnPaintBackground asks GetPath for an outline built from the border style, border width and
' clamped corner radius. It fills that outline with a hover, solid or gradient colour, draws the
' border, then places the caption. Mouse and focus events set or clear a private hover flag and
' invalidate, so the next paint picks the matching fill. CustomCheckedListBox switches a
' CheckedListBox to fixed owner drawing and paints each row as background, check glyph and text.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

<ToolboxBitmap(GetType(Panel))>
Public Class CustomButton
    Inherits Panel
    ' region to emulate to a panel
#Region "Emulated Panel"

#Region "Properties"

#Region "Background"

    ''' <summary>
    ''' Stores the fill colour in a private field, not in the base Panel's BackColor, which stays
    ''' transparent so the parent shows through outside the path. Like most setters here it repaints
    ''' only in the designer; at run time the change appears on the next paint.
    ''' </summary>
    <DefaultValue(GetType(Color), "Window"), Category("Appearance"), Description("The primary background color used to display text and graphics in the control.")>
    Public Overloads Property BackColor As Color
        Get
            Return Me._BackColor1
        End Get
        Set(ByVal Value As Color)
            Me._BackColor1 = Value
            If MyBase.DesignMode Then
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second gradient stop; it is read only when GradientMode is not None.
    ''' </summary>
    <DefaultValue(GetType(Color), "Window"), Category("Appearance"), Description("The secondary background color used to paint the control.")>
    Public Property BackColor2() As Color
        Get
            Return Me._BackColor2
        End Get
        Set(ByVal Value As Color)
            Me._BackColor2 = Value
            If MyBase.DesignMode Then
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The type is the nested LinearGradientMode enum, which adds a None member, not the Drawing2D
    ''' one. Unlike most setters this one always invalidates.
    ''' </summary>
    <DefaultValue(GetType(LinearGradientMode), "None"), Category("Appearance"), Description("The gradient direction used to paint the control.")>
    Public Property GradientMode As LinearGradientMode
        Get
            Return Me._GradientMode
        End Get
        Set(ByVal Value As LinearGradientMode)
            Me._GradientMode = Value
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region "Border"

    ''' <summary>
    ''' Keeps its own field, so the base panel draws no border of its own; the value picks both the
    ''' outline shape in GetPath and the border drawing in OnPaintBackground.
    ''' </summary>
    <DefaultValue(GetType(BorderStyle), "None"), Category("Appearance"), Description("The border style used to paint the control.")>
    Public Property BorderStyle As BorderStyle
        Get
            Return Me._BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            Me._BorderStyle = Value
            If MyBase.DesignMode Then
                Me.Invalidate()
            End If
        End Set
    End Property

    <DefaultValue(GetType(Color), "WindowFrame"), Category("Appearance"), Description("The border color used to paint the control.")>
    Public Property BorderColor As Color
        Get
            Return Me._BorderColor
        End Get
        Set(ByVal Value As Color)
            Me._BorderColor = Value
            If MyBase.DesignMode Then
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pen width for FixedSingle borders; above 1 it also insets the outline by half the width,
    ''' rounded down, in GetPath.
    ''' </summary>
    <DefaultValue(GetType(Integer), "1"), Category("Appearance"), Description("The width of the border used to paint the control.")>
    Public Property BorderWidth As Integer
        Get
            Return Me._BorderWidth
        End Get
        Set(ByVal value As Integer)
            Me._BorderWidth = value
            If MyBase.DesignMode Then
                Me.Invalidate()
            End If
        End Set
    End Property

#End Region

#Region "Roudness"

    ''' <summary>
    ''' Requested radius; adjustedCurve clamps it to half the client width and height before use.
    ''' </summary>
    <DefaultValue(GetType(Integer), "0"), Category("Appearance"), Description("The radius of the curve used to paint the corners of the control.")>
    Public Property Curvature As Integer
        Get
            Return Me._Curvature
        End Get
        Set(ByVal Value As Integer)
            Me._Curvature = Value
            If MyBase.DesignMode Then
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flags choosing which corners GetPath rounds; None turns rounding off entirely through
    ''' adjustedCurve.
    ''' </summary>
    <DefaultValue(GetType(CornerCurveMode), "All"), Category("Appearance"), Description("The style of the curves to be drawn on the control.")>
    Public Property CurveMode As CornerCurveMode
        Get
            Return Me._CurveMode
        End Get
        Set(ByVal Value As CornerCurveMode)
            Me._CurveMode = Value
            If MyBase.DesignMode Then
                Me.Invalidate()
            End If
        End Set
    End Property

#End Region

#Region "Alpha"

    ''' <summary>
    ''' A percentage from 0 to 100 mapped onto the alpha of the fill colour.
    ''' </summary>
    <DefaultValue(0), Category("Appearance"), Description("Control Opacity")>
    Public Property Opacity() As Integer
        Get
            Return Me._Opacity
        End Get
        Set(ByVal value As Integer)
            Me._Opacity = value
            ' 2.55 * value is a Double narrowed to Integer with banker's rounding, e.g. 50 gives
            ' 127.5, which becomes 128; values above 100 give more than 255, which Color.FromArgb
            ' rejects. The RGB part of the current fill colour is kept.
            Me.BackColor = Color.FromArgb(2.55 * value, Me.BackColor)
            Me.BackColor = Me.BackColor
        End Set
    End Property
#End Region

#End Region

#Region "Private Properties"

    '' used to calculate the actual curvature
    Private ReadOnly Property adjustedCurve() As Integer
        Get
            ' Stays zero whenever CurveMode is None, which sends GetPath down its plain rectangle
            ' branch.
            Dim l_curve As Integer = 0
            If _CurveMode <> 0 Then
                ' Clamps to half the width, then to half the height, so opposite arcs never
                ' overlap. Example: a 60 by 24 client area with Curvature 20 keeps 20 (not above
                ' 30), then drops to 12 (20 is above 12).
                If _Curvature > (Me.ClientRectangle.Width() / 2) Then
                    l_curve = DoubleToInt(Me.ClientRectangle.Width() / 2)
                Else
                    l_curve = _Curvature
                End If
                If l_curve > (Me.ClientRectangle.Height() / 2) Then
                    l_curve = DoubleToInt(Me.ClientRectangle.Height() / 2)
                End If
            End If
            Return l_curve
        End Get
    End Property

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' Backing fields; the paint code reads these directly rather than through the public
    ''' properties.
    ''' </summary>
    Private _BackColor1 As Color
    Private _BackColor2 As Color
    Private _GradientMode As LinearGradientMode
    Private _BorderStyle As BorderStyle
    Private _BorderColor As Color
    Private _BorderWidth As Integer
    Private _Curvature As Integer
    Private _CurveMode As CornerCurveMode
    Private _Opacity As Integer

#End Region

#Region "Constructors"

    ''' <summary>
    ''' The field defaults match the DefaultValue attributes on the properties, so the designer
    ''' serialises only values that were changed.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' initialize fields
        Me._BackColor1 = System.Drawing.SystemColors.Window
        Me._BackColor2 = System.Drawing.SystemColors.Window
        Me._GradientMode = LinearGradientMode.None
        Me._BorderStyle = BorderStyle.None
        Me._BorderColor = System.Drawing.SystemColors.WindowFrame
        Me._BorderWidth = 1
        Me._Curvature = 0
        Me._CurveMode = CornerCurveMode.All
        '' set the control styles
        SetDefaultControlStyles()
        '' perform custom initialization logic
        customInitialisation()
        '' set an initial size for the control
        Me.Size = New Size(60, 24)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Styles for custom painting: double buffering against flicker, a full repaint on resize so
    ''' the outline follows the new size, and permission for a transparent base back colour.
    ''' </summary>
    Private Sub SetDefaultControlStyles()
        ' turn on double buffering
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        ' let the background be painted separately from the foreground
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, False)
        ' repaint the control when it is resized
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        ' this is a user painted control
        Me.SetStyle(ControlStyles.UserPaint, True)
        ' allow a transparent background color
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Private Sub customInitialisation()
        ' MyBase.BackColor is the real Panel background, separate from this class's BackColor
        ' property; making it transparent lets the parent show outside the rounded path.
        Me.SuspendLayout()
        ' paint the initial background as transparent
        MyBase.BackColor = Color.Transparent
        ' paint the initial border as none
        Me.BorderStyle = BorderStyle.None
        Me.ResumeLayout(False)
    End Sub

    '' Paint the background, the border and the caption.
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        ' Base painting runs first so the transparent parent background is laid down before the
        ' shape is filled over it.
        MyBase.OnPaintBackground(e)
        '' turn on anti aliasing
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        '' create the path used to control the region
        Dim l_path As Drawing2D.GraphicsPath = GetPath()
        '' paint
        Dim backgroundColorBrush As Drawing2D.LinearGradientBrush
        ' A LinearGradientBrush throws on a rectangle of zero width or height, so a collapsed
        ' control gets a one-pixel rectangle instead.
        Dim drawRectangle As Rectangle = Me.ClientRectangle
        '' avoid a zero sized rectangle
        If Me.ClientRectangle.Width = 0 Then
            drawRectangle.Width += 1
        End If
        If Me.ClientRectangle.Height = 0 Then
            drawRectangle.Height += 1
        End If
        '' the background of the control should be painted here
        ' fill in the path with the primary color

        If Me.MouseEntered Then
            ' Hover takes precedence over both the solid and gradient fills and is always a flat
            ' fill of HoverColor.
            Dim HoverBorderBrush = New SolidBrush(Me._HoverColor)
            e.Graphics.FillPath(HoverBorderBrush, l_path)
            HoverBorderBrush.Dispose()
        ElseIf _GradientMode = LinearGradientMode.None Then
            Dim backgroundColorBrush1 = New SolidBrush(Me._BackColor1)
            e.Graphics.FillPath(backgroundColorBrush1, l_path)
            backgroundColorBrush1.Dispose()

        Else
            ' The cast maps by number; Horizontal through BackwardDiagonal are 0 to 3 in both
            ' enums, and None (4) never reaches this branch.
            backgroundColorBrush = New Drawing2D.LinearGradientBrush(drawRectangle, _BackColor1, _BackColor2, CType(_GradientMode, Drawing2D.LinearGradientMode))
            e.Graphics.FillPath(backgroundColorBrush, l_path)
            backgroundColorBrush.Dispose()
        End If


        '' draw the border according to the BorderStyle property
        Select Case Me._BorderStyle
            ' The pen is centred on the path, which is why GetPath insets the outline by half the
            ' border width.
            Case BorderStyle.FixedSingle
                ' draw a flat border based on the BorderColor and BorderWidth properties
                Dim borderPen = New Pen(Me._BorderColor, Me._BorderWidth)
                e.Graphics.DrawPath(borderPen, l_path)
                borderPen.Dispose()
                Exit Select
            ' The 3D border ignores the path and corner radius, matching the plain rectangle
            ' GetPath returns for this style.
            Case BorderStyle.Fixed3D
                ' draw a 3D border
                DrawBorder3D(e.Graphics, Me.ClientRectangle)
                Exit Select
            Case BorderStyle.None
                '  No borders
                Exit Select
        End Select
        '' dispose
        l_path.Dispose()


        ' paint the caption
        If Caption <> "" Then
            ' An empty caption skips all text measurement and drawing.
            Dim strSize As New SizeF
            strSize = e.Graphics.MeasureString(Caption, Font)
            Dim TPoint As New Point
            Select Case TextAlign
                Case CustomButton.TextAlignment.Left
                    ' Example for a 24 pixel tall control and a 15.4 pixel tall string: the height
                    ' rounds to 15, 15 \ 2 is 7, so y is 12 - 7 = 5.
                    TPoint = New Point(2, (Me.Height \ 2) - (CInt(Math.Round(strSize.Height)) \ 2))
                Case CustomButton.TextAlignment.Right
                    ' The x value is a Single converted to Integer when the Point is built,
                    ' leaving a two-pixel right margin.
                    TPoint = New Point((Me.Width - strSize.Width - 2), (Me.Height \ 2) - (CInt(Math.Round(strSize.Height)) \ 2))
                Case CustomButton.TextAlignment.Center
                    ' Example: width 60 and a 40.2 pixel wide string give 30 - 40 \ 2 = 10.
                    TPoint = New Point(Me.Width \ 2 - CInt(Math.Round(strSize.Width)) \ 2, Me.Height \ 2 - CInt(Math.Round(strSize.Height)) \ 2)

            End Select
            'draw text
            Dim textBrush = New SolidBrush(ForeColor)
            e.Graphics.DrawString(Caption, Font, textBrush, TPoint)
            textBrush.Dispose()
            TPoint = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds a new path on each call; the caller owns it and must dispose it, as OnPaintBackground
    ''' does.
    ''' </summary>
    Protected Function GetPath() As Drawing2D.GraphicsPath
        '' create a new graphics path for this control
        Dim l_graphicsPath As New Drawing2D.GraphicsPath
        ' Fixed3D always gets the full client rectangle because DrawBorder3D paints square edges.
        If _BorderStyle = BorderStyle.Fixed3D Then
            l_graphicsPath.AddRectangle(Me.ClientRectangle)
        Else
            Try
                Dim l_curve As Integer = 0
                Dim l_borderOffset As Integer = 0
                Dim l_rectangle As New Rectangle(0, 0, 0, 0)
                l_rectangle = Me.ClientRectangle
                '' adjust rect for flat border style
                If _BorderStyle = BorderStyle.FixedSingle Then
                    ' adjust the rectangle for the border
                    If _BorderWidth > 1 Then
                        ' Example: BorderWidth 3 gives 1.5, floored to an offset of 1; a width of
                        ' 1 keeps the offset at 0.
                        l_borderOffset = DoubleToInt(_BorderWidth / 2)
                    End If
                    l_curve = adjustedCurve
                ElseIf _BorderStyle = BorderStyle.None Then
                    ' adjust the rectangle for no border
                    l_curve = adjustedCurve
                End If
                '' we need to add in sections that are not curved
                If l_curve = 0 Then
                    ' The last pixel column and row are Width - 1 and Height - 1, so a flat border
                    ' keeps its right and bottom lines inside the client area.
                    If _BorderStyle = BorderStyle.FixedSingle Then l_rectangle.Size -= New Size(1, 1)
                    ' Inflating by a negative amount shrinks every side by the offset, keeping the
                    ' centred pen inside the client area.
                    l_graphicsPath.AddRectangle(Rectangle.Inflate(l_rectangle, -l_borderOffset, -l_borderOffset))
                    Return l_graphicsPath
                End If
                '' setup to curve the corners
                Dim l_Width As Integer = l_rectangle.Width() - 1 - l_borderOffset
                ' Right and bottom limits for the arc boxes, in pixel coordinates, pulled in by
                ' the border offset.
                Dim l_Height As Integer = l_rectangle.Height() - 1 - l_borderOffset
                '' used to validate flags for adjacent curves
                Dim l_curveMode As Integer = 1
                '' set TopRight arc
                If (_CurveMode And CornerCurveMode.TopRight) Then
                    ' Arc bounding boxes take the diameter, twice the radius; an uncurved corner
                    ' gets a one-pixel box, which yields an almost square corner.
                    l_curveMode = (l_curve * 2)
                Else
                    l_curveMode = 1
                End If
                ' Arcs are added clockwise from the top-right corner, and GraphicsPath joins each
                ' arc's end to the next arc's start with a straight edge, so the straight sides
                ' need no explicit lines. Example for 60 by 24, offset 0, radius 12: the box
                ' starts at x 59 - 24 = 35, y 0, with size 24.
                l_graphicsPath.AddArc(l_Width - l_curveMode, l_borderOffset, l_curveMode, l_curveMode, 270, 90)
                '' set BottomRight arc
                If (_CurveMode And CornerCurveMode.BottomRight) Then
                    l_curveMode = (l_curve * 2)
                Else
                    l_curveMode = 1
                End If
                ' The bottom-right box ends at l_Width and l_Height and sweeps from 0 degrees
                ' (right side) to 90 (bottom side).
                l_graphicsPath.AddArc((l_Width - l_curveMode), (l_Height - l_curveMode), l_curveMode, l_curveMode, 0, 90)
                '' set BottomLeft arc
                If (_CurveMode And CornerCurveMode.BottomLeft) Then
                    l_curveMode = (l_curve * 2)
                Else
                    l_curveMode = 1
                End If
                l_graphicsPath.AddArc(l_borderOffset, (l_Height - l_curveMode), l_curveMode, l_curveMode, 90, 90)
                '' set TopLeft arc
                If (_CurveMode And CornerCurveMode.TopLeft) Then
                    l_curveMode = (l_curve * 2)
                Else
                    l_curveMode = 1
                End If
                ' The top-left box starts at the border offset on both axes; CloseFigure then adds
                ' the last edge back to the top-right arc.
                l_graphicsPath.AddArc(l_borderOffset, l_borderOffset, l_curveMode, l_curveMode, 180, 90)
                '' close the figure
                l_graphicsPath.CloseFigure()
            Catch ex As Exception
                ' something unexpected happened,
                ' or our calculations were wrong
                ' create a single rectangular region - at least we can then draw the control
                l_graphicsPath.AddRectangle(Me.ClientRectangle)
            End Try
        End If
        '' return the graphics path
        Return l_graphicsPath
    End Function

    ''' <summary>
    ''' Draws a two-pixel sunken frame: dark lines on the top and left, light lines on the bottom
    ''' and right. Right and bottom positions come from Width and Height alone, so they line up only
    ''' for a rectangle at origin 0,0 such as ClientRectangle. Anti-aliasing is switched off so the
    ''' one-pixel lines stay crisp, and the mode is left that way for any drawing the caller does
    ''' afterwards.
    ''' </summary>
    Public Shared Sub DrawBorder3D(ByVal graphics As Graphics, ByVal rectangle As Rectangle)
        '' turn off anti aliasing
        graphics.SmoothingMode = SmoothingMode.Default
        '' Paint the main border
        '' top
        graphics.DrawLine(System.Drawing.SystemPens.ControlDark, rectangle.X, rectangle.Y, (rectangle.Width - 1), rectangle.Y)
        '' left
        graphics.DrawLine(System.Drawing.SystemPens.ControlDark, rectangle.X, rectangle.Y, rectangle.X, (rectangle.Height - 1))
        '' Paint the ShadowDark
        '' top
        graphics.DrawLine(System.Drawing.SystemPens.ControlDarkDark, (rectangle.X + 1), rectangle.Y + 1, rectangle.Width - 1, rectangle.Y + 1)
        '' left
        graphics.DrawLine(System.Drawing.SystemPens.ControlDarkDark, (rectangle.X + 1), rectangle.Y + 1, (rectangle.X + 1), (rectangle.Height - 1))
        '' Paint the light shade
        '' bottom
        graphics.DrawLine(System.Drawing.SystemPens.ControlLight, (rectangle.X + 1), (rectangle.Height - 2), (rectangle.Width - 2), (rectangle.Height - 2))
        '' right
        graphics.DrawLine(System.Drawing.SystemPens.ControlLight, (rectangle.Width - 2), (rectangle.Y + 1), (rectangle.Width - 2), (rectangle.Height - 2))
        '' Paint the light highlight
        '' bottom
        graphics.DrawLine(System.Drawing.SystemPens.ControlLightLight, (rectangle.X), (rectangle.Height - 1), (rectangle.Width - 1), (rectangle.Height - 1))
        '' right
        graphics.DrawLine(System.Drawing.SystemPens.ControlLightLight, (rectangle.Width - 1), rectangle.Y, (rectangle.Width - 1), (rectangle.Height - 1))
    End Sub

    Public Shared Function DoubleToInt(ByVal value As Double) As Integer
        ' Floors toward negative infinity through a text round trip into Decimal, e.g. 12.5 gives
        ' 12 and -0.5 gives -1.
        Return Decimal.ToInt32(Decimal.Floor(Decimal.Parse(value.ToString)))
    End Function

#End Region

#Region "Enumerators"

    ''' <summary>
    ''' The first four values match Drawing2D.LinearGradientMode by number; None is the extra value
    ''' OnPaintBackground checks before casting.
    ''' </summary>
    Public Enum LinearGradientMode
        Horizontal
        Vertical
        ForwardDiagonal
        BackwardDiagonal
        None
    End Enum

    ''' <summary>
    ''' One bit per corner; the combined members are sums of these bits, and GetPath tests each
    ''' corner with And.
    ''' </summary>
    <System.Flags()>
    Public Enum CornerCurveMode As Integer
        None = 0
        TopLeft = 1
        TopRight = 2
        TopLeft_TopRight = 3
        BottomLeft = 4
        TopLeft_BottomLeft = 5
        TopRight_BottomLeft = 6
        TopLeft_TopRight_BottomLeft = 7
        BottomRight = 8
        BottomRight_TopLeft = 9
        BottomRight_TopRight = 10
        BottomRight_TopLeft_TopRight = 11
        BottomRight_BottomLeft = 12
        BottomRight_TopLeft_BottomLeft = 13
        BottomRight_TopRight_BottomLeft = 14
        All = 15
    End Enum

    Public Enum TextAlignment
        Left
        Right
        Center

    End Enum

#End Region

#End Region ' end Emulated Panel

    ' Hover color
#Region "Hover color"
    ''' <summary>
    ''' Hover fill colour and flag; the flag decides which fill OnPaintBackground uses.
    ''' </summary>
    Dim _HoverColor As Color = Color.FromKnownColor(KnownColor.ControlLight)
    Dim _MouseEntered As Boolean ' internal state of mouse

    ''' <summary>
    ''' Raises Click through OnClick without any mouse input, so Click handlers run as for a real
    ''' click.
    ''' </summary>
    Public Sub PerformClick()   ' raises the Click event
        OnClick(New EventArgs())
    End Sub

    ''' <summary>
    ''' Repaints only in the designer; at run time the new colour shows on the next hover repaint.
    ''' </summary>
    Public Property HoverColor As Color
        Get
            Return _HoverColor
        End Get
        Set(ByVal value As Color)
            _HoverColor = value
            If DesignMode Then Invalidate()
        End Set
    End Property

    Private Property MouseEntered As Boolean
        Get
            Return (_MouseEntered)
        End Get
        Set(ByVal value As Boolean)
            _MouseEntered = value
        End Set
    End Property

    ''' <summary>
    ''' Both pointer entry and keyboard focus turn on the hover look; invalidating forces the
    ''' repaint that picks up the new fill.
    ''' </summary>
    Private Sub CustomButton_MouseMove(sender As Object, e As EventArgs) _
Handles Me.MouseEnter, Me.Enter
        MouseEntered = True
        Invalidate()
    End Sub

    ''' <summary>
    ''' Either the pointer leaving or focus leaving clears the hover look, even if the other
    ''' condition still holds.
    ''' </summary>
    Private Sub CustomButton_MouseLeave(sender As Object, e As EventArgs) _
Handles Me.MouseLeave, Me.Leave
        MouseEntered = False
        Invalidate()
    End Sub
#End Region

    ' TextAlign property
#Region "TextAlign"
    ''' <summary>
    ''' Defaults to Left, the first enum member.
    ''' </summary>
    Private _TextAlign As TextAlignment
    Public Property TextAlign() As TextAlignment
        Get
            Return Me._TextAlign
        End Get
        Set(ByVal Value As TextAlignment)
            Me._TextAlign = Value
            If MyBase.DesignMode Then
                Me.Invalidate()
            End If
        End Set
    End Property
#End Region


#Region "Extensions to Button"

#Region "Settable Caption"

    ''' <summary>
    ''' Default text; its setter always invalidates, at run time too.
    ''' </summary>
    Private _Caption As String = "CustomButton"

    Property Caption As String
        Get
            Return _Caption
        End Get
        Set(ByVal value As String)
            _Caption = value
            Invalidate()
        End Set
    End Property

#End Region

#End Region

End Class

''' <summary>
''' CheckedListBox that draws its own rows: a themed check box glyph followed by the item text.
''' </summary>
Public Class CustomCheckedListBox
    Inherits CheckedListBox

    Public Sub New()
        MyBase.New()
        Me.DrawMode = DrawMode.OwnerDrawFixed ' Permet de dessiner manuellement chaque élément
    End Sub

    ''' <summary>
    ''' With OwnerDrawFixed every row is painted here; an index below zero, which occurs when there
    ''' is no row to draw, draws nothing.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        ' Vérifie que l'index est valide
        If e.Index >= 0 Then
            ' Any exception while drawing a row is caught and ignored, leaving that row partly
            ' drawn.
            Try
                ' Obtient l'état de la coche pour l'élément actuel
                Dim isChecked As Boolean = MyBase.GetItemChecked(e.Index)

                ' Dessine le fond de l'élément
                ' The selected item takes the highlight colours from the draw state.
                e.DrawBackground()

                ' Dessine l'image de la coche correspondant à l'état
                Dim checkBoxPosition As New Point(e.Bounds.Left + 1, e.Bounds.Top + (e.Bounds.Height - 16) \ 2)
                ' The position assumes a 16 pixel glyph centred vertically, so a 20 pixel row puts
                ' it 2 pixels below the row top. Only the normal checked and unchecked states are
                ' drawn, never hot, pressed or disabled.
                CheckBoxRenderer.DrawCheckBox(e.Graphics, checkBoxPosition, If(isChecked, VisualStyles.CheckBoxState.CheckedNormal, VisualStyles.CheckBoxState.UncheckedNormal))

                ' Dessine le texte de l'élément
                TextRenderer.DrawText(e.Graphics, Items(e.Index).ToString(), Font, New Rectangle(e.Bounds.Left + 20, e.Bounds.Top, e.Bounds.Width - 20, e.Bounds.Height), e.ForeColor, TextFormatFlags.VerticalCenter)
                ' The text sits 20 pixels from the left edge, past the glyph; the focus rectangle
                ' goes on last, over the text, when the draw state marks the row as focused.
                e.DrawFocusRectangle()

            Catch
            End Try
        End If
    End Sub

End Class
