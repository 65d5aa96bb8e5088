' Owner-draws a ComboBox: when DrawMode is an owner-draw mode, it turns on user painting so the
' closed box is drawn by the Paint handler, while each drop-down entry is drawn by the DrawItem
' handler. Colors live in Pen and SolidBrush fields that both handlers read, and each property
' setter updates the field in place and repaints. The closed box is filled over _ButtonArea, which
' SizeChanged keeps equal to the client rectangle. Switching DrawMode back to Normal clears the
' custom styles, and the Paint handler then exits at once, leaving drawing to the native control.
Imports System.Drawing.Drawing2D

Public Class Super_ComboBox
    Inherits ComboBox

#Region "#### Landing ####"

    Sub New()
        ' Starts one pixel larger than the client rectangle on every side, so the fill also covers
        ' the edge pixels; the first SizeChanged replaces it with the exact client rectangle.
        _ButtonArea = New Rectangle With {
            .X = ClientRectangle.X - 1,
            .Y = ClientRectangle.Y - 1,
            .Width = ClientRectangle.Width + 2,
            .Height = ClientRectangle.Height + 2
        }
    End Sub

#End Region

#Region "#### Public Properties ####"

    'Select Color
    Private _ItemsForeColor As Pen = New Pen(Color.Black)
    Public Property ItemsForeColor As Color
        Get
            Return _ItemsForeColor.Color
        End Get
        Set(ByVal value As Color)
            _ItemsForeColor.Color = value
            Invalidate()
        End Set
    End Property

    'Border Color
    Private _borderColor As Pen = New Pen(Me.BackColor)
    Public Property BorderColor As Color
        Get
            Return _borderColor.Color
        End Get
        Set(ByVal value As Color)
            _borderColor.Color = value
            Invalidate()
        End Set
    End Property

    'Picker Color
    Private _pickerColor As Pen = New Pen(Color.Green)
    Public Property PickerColor As Color
        Get
            Return _pickerColor.Color
        End Get
        Set(ByVal value As Color)
            _pickerColor.Color = value
            Invalidate()
        End Set
    End Property

    'Determine whether or not to display the SelectedIndex Text at the top
    Private _displayTextProperty As Boolean = False
    ''' <summary>
    ''' When True, the closed box shows DisplayText whatever item is selected; when False, it shows
    ''' the selected item's text.
    ''' </summary>
    Public Property DisplayTextProperty As Boolean
        Get
            Return _displayTextProperty
        End Get
        Set(ByVal value As Boolean)
            _displayTextProperty = value
            ' Refresh repaints at once, while the other setters only mark the control for a later
            ' repaint.
            Refresh()
        End Set
    End Property

    'The text you will display instead of the items in DropDown Mode
    Private _displayText As String
    Public Property DisplayText As String
        Get
            Return _displayText
        End Get
        Set(ByVal value As String)
            _displayText = value
            Invalidate()
        End Set
    End Property

    'Set the background color of items in DrawMode = OwnerDrawFixed or OwnerDrawVariable
    Private _ItemsBackColor As SolidBrush = New SolidBrush(Color.FromKnownColor(KnownColor.ControlLight))
    Public Property ItemsBackColor As Color
        Get
            Return _ItemsBackColor.Color
        End Get
        Set(ByVal value As Color)
            _ItemsBackColor.Color = value
        End Set
    End Property

    'Set ItemsFont
    Private _ItemsFont As Font = New Font("Calibri Light", 10)
    Public Property ItemsFont As Font
        Get
            Return _ItemsFont
        End Get
        Set(ByVal value As Font)
            _ItemsFont = value
            Invalidate()
        End Set
    End Property

    Private _DropDownSign As Boolean = True
    Public Property DropDownSign As Boolean
        Get
            Return _DropDownSign
        End Get
        Set(ByVal value As Boolean)
            _DropDownSign = value
            Invalidate()
        End Set
    End Property

#End Region

#Region "#### Private Properties ####"

    ''' <summary>
    ''' Area filled with BackColor in the closed state and used to place both the arrow and the
    ''' text.
    ''' </summary>
    Private _ButtonArea As Rectangle

#End Region

#Region "#### Set DrawMode ####"

    ''' <summary>
    ''' UserPaint makes the control raise Paint for its closed box, and ResizeRedraw repaints the
    ''' whole control whenever it is resized.
    ''' </summary>
    Private Sub SetCustomStyles()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.SupportsTransparentBackColor Or
                 ControlStyles.ResizeRedraw Or
                 ControlStyles.UserPaint, True)
        UpdateStyles()
    End Sub

    Private Sub SetDefaultStyles()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.SupportsTransparentBackColor Or
                 ControlStyles.UserPaint, False)
        UpdateStyles()
    End Sub

    ''' <summary>
    ''' Shadows the base property, so the styles change only when DrawMode is set through a
    ''' Super_ComboBox reference, not through a ComboBox reference.
    ''' </summary>
    Public Shadows Property DrawMode As DrawMode
        Set(ByVal value As DrawMode)
            MyBase.DrawMode = value
            Select Case value
                Case DrawMode.Normal
                    SetDefaultStyles()
                Case DrawMode.OwnerDrawFixed, DrawMode.OwnerDrawVariable
                    SetCustomStyles()
            End Select
        End Set
        Get
            Return MyBase.DrawMode
        End Get
    End Property

#End Region

#Region "#### Draw Items ####"

    ''' <summary>
    ''' An index of -1 means no entry is being drawn, such as an empty edit area with nothing
    ''' selected, so there is no item to read.
    ''' </summary>
    Private Sub Me_DrawItem(sender As Object, e As DrawItemEventArgs) Handles Me.DrawItem
        If Items.Count = 0 Then
            Exit Sub
        End If

        If e.Index = -1 Then
            Exit Sub
        End If

        ' ItemsBackColor then covers the default background, and PickerColor covers it again for
        ' the selected entry, so the last fill wins.
        e.DrawBackground()


        'Set ItemsBackColor
        e.Graphics.FillRectangle(_ItemsBackColor, e.Bounds)

        'Set PickerColor
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            e.Graphics.FillRectangle(_pickerColor.Brush, e.Bounds)
        End If

        ' The text is drawn at the top-left corner of the bounds with ItemsFont, not the control's
        ' Font.
        Dim text = Items(e.Index).ToString

        'Set ItemsForeColor
        e.Graphics.DrawString(text, ItemsFont, _ItemsForeColor.Brush, New Point(e.Bounds.X, e.Bounds.Y))
        e.DrawFocusRectangle()
    End Sub

#End Region

#Region "#### Paint ####"

    Private Sub Super_ComboBox_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        ' In Normal mode the native control paints itself, so nothing is drawn over it.
        If DrawMode = DrawMode.Normal Then
            Exit Sub
        End If

            Dim ForeColorBrush = New SolidBrush(ForeColor) 'Brush for a text drawing

            If DroppedDown Then 'if a drop-down is triggered
                ' While the list is open, a pressed push button fills the display area in place of
                ' the custom fill, border and arrow.
                ButtonRenderer.DrawButton(e.Graphics, DisplayRectangle, VisualStyles.PushButtonState.Pressed)
            Else 'If the dropdown is not activated, we will draw it ourselves
                Dim ButtonAreaBrush = New SolidBrush(BackColor)
                e.Graphics.FillRectangle(ButtonAreaBrush, _ButtonArea) 'We fill a closed button area with a customized color
                ButtonAreaBrush.Dispose()
                ' Width and height are reduced by 1 so the right and bottom edges fall inside the
                ' control; with a 120×24 display area the border runs from (0,0) to (119,23).
                e.Graphics.DrawRectangle(_borderColor, New Rectangle(0, 0, DisplayRectangle.Width - 1, DisplayRectangle.Height - 1)) 'Create a custom border

                'Add our arrow at the end
                If DropDownSign Then
                    e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
                    e.Graphics.PixelOffsetMode = PixelOffsetMode.HighQuality
                    e.Graphics.SmoothingMode = SmoothingMode.HighQuality
                    e.Graphics.CompositingQuality = CompositingQuality.HighQuality

                    Dim UpArrow = Char.ConvertFromUtf32(9650)
                    Dim DownArrow = Char.ConvertFromUtf32(9660)

                    Dim DF_Font = New Font("Arial", 7)
                    ' With a 120×24 button area the arrow is drawn at (100, 7): 20 pixels in from
                    ' the right edge and roughly centred vertically.
                    e.Graphics.DrawString(DownArrow, DF_Font, ForeColorBrush, New Point(_ButtonArea.Width - 20, (_ButtonArea.Height - 10) / 2))
                    DF_Font.Dispose()
                End If
            End If

            'We draw the displayed text
            Dim text = ""
            ' If DisplayTextProperty is on but DisplayText has never been set, text is Nothing and
            ' the check below draws no text at all.
            If DisplayTextProperty Then
                text = DisplayText
            Else
                If SelectedItem IsNot Nothing Then
                    text = SelectedItem.ToString
                End If
            End If

            If text IsNot Nothing Then
                Dim ts = e.Graphics.MeasureString(text, Font).ToSize
                ' Aligns the text near the bottom edge: for a 24-pixel-high area and a text height
                ' of 15, y = 24 − 15 − 2 = 7.
                Dim point = New Point(2, _ButtonArea.Height - ts.Height - 2)
                e.Graphics.DrawString(text, Font, ForeColorBrush, point)
            End If

            'We dispose of our brush
            ForeColorBrush.Dispose()

    End Sub

#End Region

#Region "#### Control Size Changed ####"

    Private Sub Super_ComboBox_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Keeps the painted area matched to the new size.
        _ButtonArea = ClientRectangle
    End Sub

#End Region

#Region "#### Control Background Changed ####"

    Private Sub Super_ComboBox_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        ' The closed box is filled with BackColor in Paint, so a new color needs a repaint.
        Invalidate()
    End Sub

#End Region

#Region "#### Control Selected Index Changed ####"

    Private Sub Super_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Me.SelectedIndexChanged
        ' The closed box shows the selected item's text, so a change of selection needs a repaint.
        Invalidate()
    End Sub

#End Region

End Class
