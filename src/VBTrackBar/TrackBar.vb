' A horizontal slider whose value runs from 0 to 100, drawn as a line with a small child control
' acting as the needle. Area is the track: it starts half a needle width from the left edge and is
' one needle width narrower than the client area. Value and needle position are converted into
' each other through Area.Width. Dragging the needle starts a timer that moves the needle to the
' cursor on each tick. On release, the value is worked out again from the needle position and
' ValueChanged is raised.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Namespace VBTrackBar
    <Browsable(True)> <Description("TrackBar")> <ComVisible(True)>
    Public NotInheritable Class TrackBar
        Inherits Control

        ''' <summary>
        ''' Raised only after a drag ends or after a click on the track, not when Value is set in
        ''' code.
        ''' </summary>
        Public Event ValueChanged(ByVal value As Integer)

        ''' <summary>
        ''' Polls the cursor while dragging; a WinForms Timer ticks every 100 ms unless its Interval
        ''' is changed.
        ''' </summary>
        Private WithEvents Observer As Timer
        Private WithEvents Needle1 As Needle
        Private _Value As Integer
        Private isDragging As Boolean
        Private Area As Rectangle

        Public Sub New()
            Needle1 = New Needle
            Observer = New Timer
            Controls.Add(Needle1)
            AddHandler Disposed, AddressOf OnDispose
        End Sub

        Public Property Value As Integer
            Get
                Return _Value
            End Get
            Set(ByVal value As Integer)
                ' Clamped to 0–100; with a 210-pixel client width and a 10-pixel needle,
                ' Area.Width is 200, so a value of 50 puts the needle's Left at 100.
                _Value = Math.Max(Math.Min(value, 100), 0)
                Needle1.Left = Area.Width / 100 * _Value
                Invalidate()
            End Set
        End Property

        Public Property PointerWidth As Integer
            Get
                Return Needle1.Width
            End Get
            Set(ByVal value As Integer)
                ' For an Integer, Nothing is 0, so a width of 0 is ignored; other widths are
                ' capped at a fifth of the client width, which is 40 for a 200-pixel control.
                If value <> Nothing Then
                    Needle1.Width = Math.Min(value, ClientSize.Width / 5)
                    Needle1.Refresh()
                    ' The track area depends on the needle width, so it is laid out again.
                    OnSizeChanged(EventArgs.Empty)
                End If
            End Set
        End Property

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            ' Area must be rebuilt before the needle is positioned, because the needle's Left is
            ' derived from Area.Width.
            Area = New Rectangle(Needle1.Width / 2, 0, ClientSize.Width - Needle1.Width, ClientSize.Height)
            Needle1.Height = Me.Height - 2
            Needle1.Left = Area.Width / 100 * _Value
            Needle1.Top = CInt(Area.Height / 2) - CInt(Needle1.Height / 2)
            Invalidate()
            MyBase.OnSizeChanged(e)
        End Sub

        Private Sub Observer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Observer.Tick
            If isDragging Then RelocateNeedle()
        End Sub

        Private Sub RelocateNeedle()
            ' Puts the needle's left edge at the cursor, clamped so the needle stays fully inside
            ' the control.
            Needle1.Left = Math.Min(Math.Max(PointToClient(Cursor.Position).X, Area.X - CInt(Needle1.Width / 2)), ClientSize.Width - Needle1.Width)
        End Sub

        Private Sub _MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Needle1.MouseDown
            If e.Button = Windows.Forms.MouseButtons.Left Then
                isDragging = True
                Observer.Enabled = True
            End If
        End Sub

        Private Sub _MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Needle1.MouseUp
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Observer.Enabled = False
                isDragging = False
                ' Inverse of the Value setter: with Area.Width 200 and Left 100, (100 / 200) × 100
                ' = 50.
                _Value = Math.Max(Math.Min(CInt((100 / Area.Width) * Needle1.Left), 100), 0)
                RaiseEvent ValueChanged(_Value)
            End If
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            If Not isDragging AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                ' Only clicks within the needle's height around the vertical middle move the
                ' needle; clicks on the needle itself go to the needle control, not here.
                If e.Y <= (ClientSize.Height / 2) + (Needle1.Height \ 2) AndAlso e.Y >= (ClientSize.Height / 2) - (Needle1.Height \ 2) Then
                    If Not isDragging Then
                        RelocateNeedle()
                        _Value = Math.Max(Math.Min(CInt((100 / Area.Width) * Needle1.Left), 100), 0)
                        RaiseEvent ValueChanged(_Value)
                    End If
                End If
            End If
            MyBase.OnMouseClick(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Using linePen As New Pen(ForeColor, 2.5F)
                Dim gr As Graphics = e.Graphics
                gr.Clear(BackColor)
                Dim p1 As New Point(Area.X, (Area.Height / 2))
                ' Area.X + Area.Width = width − needle/2, so with a 210-pixel width and a 10-pixel
                ' needle the line runs from x 5 to x 205.
                Dim p2 = New Point(CInt(Needle1.Width / 2) + Area.Width, (Area.Height / 2))
                gr.DrawLine(linePen, p1, p2)
            End Using
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            ' The needle has no drawing of its own, so its back color is the foreground color,
            ' which makes it show up against the line.
            Needle1.BackColor = ForeColor
        End Sub

        Protected Overrides Sub OnBackgroundImageChanged(ByVal e As EventArgs)
            ' Any background image is discarded as soon as it is set.
            BackgroundImage = Nothing
            MyBase.OnBackgroundImageChanged(e)
        End Sub

        ''' <summary>
        ''' Attached to Disposed in the constructor, so the timer and needle are released together
        ''' with the control.
        ''' </summary>
        Public Sub OnDispose(ByVal sender As Object, ByVal e As EventArgs)
            Observer.Dispose()
            Needle1.Dispose()
        End Sub

        ''' <summary>
        ''' A plain filled rectangle with a minimum size of 2×4; its position and height are
        ''' controlled entirely by the outer TrackBar.
        ''' </summary>
        Private Class Needle : Inherits Control

            Public Sub New()
                Size = New Size(2, 4)
                MinimumSize = New Size(2, 4)
                Me.DoubleBuffered = True
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or
                            ControlStyles.UserPaint Or
                            ControlStyles.OptimizedDoubleBuffer, True)
                Me.UpdateStyles()
                Refresh()
            End Sub

        End Class

    End Class
End Namespace
