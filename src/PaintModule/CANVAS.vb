' Provides a double-buffered freehand drawing surface. While the left button is held, mouse
' positions are joined with GetPointsOnLine so fast moves leave no gaps, and each point adds a dab
' to GraphicsPath1. A dab is a solid circle in Pen mode or scattered 2-pixel dots in AirBrush
' mode. A timer repaints the pending stroke over the BUFFER bitmap; on release the stroke is
' filled into BUFFER and Updated is raised with a copy. BUFFER follows the control's size and can
' be cleared, copied out or stamped with another bitmap.
Imports System.Drawing.Drawing2D
Namespace PaintModule
Public Class CANVAS : Inherits UserControl
    Public Sub New()
        ' Double buffering with user painting in WM_PAINT keeps the timer's repeated repaints from
        ' flickering.
        DoubleBuffered = True
        SetStyle(ControlStyles.AllPaintingInWmPaint _
                 Or ControlStyles.UserPaint _
                 Or ControlStyles.OptimizedDoubleBuffer, True)
        UpdateStyles()
    End Sub

    Public Enum BrushModes
        AirBrush = 0
        Pen = 1
    End Enum
    Public Property BrushSize As UInt16 = 10
    Public Property BrushColor As Color = Color.Black
    Public Property BrushMode As BrushModes = BrushModes.Pen
    Public Event Updated(bitmap As Bitmap)
    Protected BUFFER As New Bitmap(10, 10)
    Const fps As Integer = 16
    ''' <summary>
    ''' 1000 \ 16 gives a 62 ms interval. The timer runs from construction, but each tick only
    ''' repaints during a stroke.
    ''' </summary>
    Private WithEvents RefresherTimer As Timer = New Timer With {.Interval = 1000 \ fps, .Enabled = True}
    Dim x, y As Integer
    Dim GraphicsPath1 As New GraphicsPath With {.FillMode = FillMode.Winding}
    Dim Random1 As New Random
    Dim isDrawing As Boolean
    Dim mEventArgs, last_mEventargs As MouseEventArgs
    Public Sub ClearCanvas(color As Color)
        Using g As Graphics = Graphics.FromImage(BUFFER)
            g.Clear(color)
        End Using
    End Sub
    Private Sub Me_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown

        If e.Button = MouseButtons.Left Then
            ' Both mouse fields get the same point, so DrawPath's one-point line adds a single dab
            ' where the button went down.
            GraphicsPath1.Reset()
            isDrawing = True
            last_mEventargs = e
            mEventArgs = e
            DrawPath()
            Me.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub Me_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp

        If e.Button = MouseButtons.Left Then
            If isDrawing Then
                isDrawing = False

                ' Commits the stroke into BUFFER in the current colour; until then it exists only
                ' in GraphicsPath1.
                Using g As Graphics = Graphics.FromImage(BUFFER), strokeBrush As New SolidBrush(_BrushColor)
                    g.SmoothingMode = SmoothingMode.HighSpeed
                    GraphicsPath1.Flatten()
                    GraphicsPath1.FillMode = FillMode.Winding
                    g.FillPath(strokeBrush, GraphicsPath1)
                End Using
                GraphicsPath1.Reset()
                ' Subscribers get a copy, so keeping or disposing it does not affect BUFFER.
                RaiseEvent Updated(New Bitmap(BUFFER))
                Refresh()
            End If
            Me.Cursor = Cursors.Hand

        End If
    End Sub

    Private Sub Me_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        ' Shifts the previous position back so DrawPath joins the last two positions; it does
        ' nothing unless a stroke is in progress.
        last_mEventargs = mEventArgs
        mEventArgs = e
        DrawPath()
    End Sub
    ''' <summary>
    ''' Returns a copy that the caller owns and must dispose.
    ''' </summary>
    Public Function GetBitmap() As Bitmap
        Return New Bitmap(BUFFER)
    End Function

    Public Sub AddBitmap(bmp As Bitmap, Optional resizeCanvasToFit As Boolean = False, Optional x As Integer = 0, Optional y As Integer = 0)
        If resizeCanvasToFit Then
            ' Setting Size raises SizeChanged, which rebuilds BUFFER. BUFFER is then replaced with
            ' a copy of bmp, so the canvas shows exactly that image.
            MyBase.Size = New Size(bmp.Width, bmp.Height)
            BUFFER.Dispose()
            BUFFER = New Bitmap(bmp)
        Else
            Using g As Graphics = Graphics.FromImage(BUFFER)
                g.SmoothingMode = SmoothingMode.HighQuality
                g.DrawImageUnscaled(bmp, x, y)
            End Using
        End If
        MyBase.Invalidate()
    End Sub

    Private Sub Me_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ' Keeps the drawing at the top-left. Growing adds transparent area and shrinking crops. A
        ' side of zero, as in a minimized form, keeps one pixel, since a bitmap needs one.
        Dim bitmap1 As New Bitmap(Math.Max(1, ClientSize.Width), Math.Max(1, ClientSize.Height))
        Using g As Graphics = Graphics.FromImage(bitmap1)
            g.SmoothingMode = SmoothingMode.HighSpeed
            g.DrawImageUnscaled(BUFFER, 0, 0)
        End Using
        BUFFER.Dispose()
        BUFFER = New Bitmap(bitmap1)
        bitmap1.Dispose()
    End Sub
    ''' <summary>
    ''' The empty override keeps the base handler from running, so a back-colour change neither
    ''' raises BackColorChanged nor repaints here.
    ''' </summary>
    Protected Overrides Sub OnBackColorChanged(e As EventArgs)

    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        e.Graphics.SmoothingMode = SmoothingMode.HighSpeed
        ' BUFFER is drawn first and the pending stroke over it, so the preview matches what
        ' MouseUp will commit.
        e.Graphics.DrawImageUnscaled(BUFFER, 0, 0)
        If isDrawing = True Then
            GraphicsPath1.Flatten()
            GraphicsPath1.FillMode = FillMode.Winding
            Using strokeBrush As New SolidBrush(_BrushColor)
                e.Graphics.FillPath(strokeBrush, GraphicsPath1)
            End Using
        End If
        MyBase.OnPaint(e)
    End Sub

    Private Sub RefresherTimer_Tick(sender As Object, e As EventArgs) Handles RefresherTimer.Tick
        ' PointCount compared with Nothing means a count of zero, so the canvas repaints only when
        ' the stroke has points.
        If isDrawing And Not GraphicsPath1.PointCount = Nothing Then
            MyBase.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Integer line stepping that returns every pixel from one end to the other, both ends
    ''' included. For (0,0) to (4,2) it gives (0,0), (1,0), (2,1), (3,1) and (4,2).
    ''' </summary>
    Public Shared Function GetPointsOnLine(pt1 As Point, pt2 As Point) As Point()
        Dim x0 As Integer = pt1.X
        Dim y0 As Integer = pt1.Y
        Dim x1 As Integer = pt2.X
        Dim y1 As Integer = pt2.Y
        Dim steep As Boolean = Math.Abs(y1 - y0) > Math.Abs(x1 - x0)
        ' For steep lines the axes are swapped so the loop always runs along the longer axis;
        ' points are swapped back when added.
        If steep Then
            Dim t As Integer
            t = x0   ' swap x0 and y0
            x0 = y0
            y0 = t
            t = x1   ' swap x1 and y1
            x1 = y1
            y1 = t
        End If
        ' Makes x increase, so points may come back in order from pt2 to pt1.
        If x0 > x1 Then
            Dim t As Integer
            t = x0   ' swap x0 and x1
            x0 = x1
            x1 = t
            t = y0   ' swap y0 and y1
            y0 = y1
            y1 = t
        End If
        Dim deltaX As Integer = x1 - x0
        Dim deltaY As Integer = Math.Abs(y1 - y0)
        ' err starts at half of deltaX. y moves one step each time the running total of deltaY
        ' takes err below zero.
        Dim err As Integer = deltaX \ 2
        Dim ystep As Integer
        Dim y As Integer = y0
        If y0 < y1 Then ystep = 1 Else ystep = -1
        Dim points As New List(Of Point)
        For x As Integer = x0 To x1
            If steep Then
                points.Add(New Point(y, x))
            Else
                points.Add(New Point(x, y))
            End If
            err -= deltaY
            If err < 0 Then
                y += ystep
                err += deltaX
            End If
        Next
        Return points.ToArray
    End Function

    Private Sub DrawPath()
        If Not isDrawing Then Exit Sub
        For Each p As Point In GetPointsOnLine(last_mEventargs.Location, mEventArgs.Location)
            Select Case BrushMode
                Case BrushModes.AirBrush
                    ' The loop adds r+1 dots. With BrushSize 10, r is CInt(12.5) = 12 under
                    ' banker's rounding, giving 13 dots per point. Offsets are redrawn until they
                    ' fall inside a circle of radius BrushSize/2.
                    Dim AirSize As Integer = BrushSize * 1
                    Dim r As Integer = 1.25 * BrushSize
                    For i = 0 To r
                        Dim dx As Integer
                        Dim dy As Integer
                        Do
                            dx = ((Random1.NextDouble() * AirSize) - (BrushSize / 2))
                            dy = ((Random1.NextDouble() * AirSize) - (BrushSize / 2))
                        Loop Until (dx * dx) + (dy * dy) <= ((BrushSize / 2) * (BrushSize / 2))
                        Me.x = p.X + dx
                        Me.y = p.Y + dy
                        GraphicsPath1.AddEllipse(New Rectangle(x - 1, y - 1, 2, 2))
                    Next
                Case BrushModes.Pen
                    ' A circle of diameter BrushSize centred on p; BrushSize 10 at (50,50) gives
                    ' the rectangle (45, 45, 10, 10).
                    GraphicsPath1.AddEllipse(New Rectangle(p.X - CInt(BrushSize / 2), p.Y - CInt(BrushSize / 2), BrushSize, BrushSize))
            End Select

        Next
    End Sub

End Class
End Namespace
