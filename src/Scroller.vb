' A hand-drawn vertical scrollbar with a button strip at the top and bottom and a thumb in the
' track between them. The thumb's position maps linearly onto Value within Minimum..Maximum.
' Pressing the thumb starts a drag that is resolved during Paint. Pressing a strip raises private
' events which, once wired in Load, step Value by SmallChange on click, and after a 200 ms hold
' repeat the step every 50 ms. Thumb height is recomputed whenever the range, LargeChange or the
' size changes. RichTextBoxScrollSync binds one Scroller to one RichTextBox in both directions,
' using two flags to stop each side echoing the other.
Imports System.Drawing.Drawing2D
Public Class Scroller
    Public Sub New()
        Me.DoubleBuffered = True
        Me.Size = New Size(30, 200)
    End Sub

    Public ReadOnly Property DContainerHeight() As Integer
        Get
            ' Track height between the two strips, e.g. 200 - (20 + 20) = 160. It goes negative
            ' when the strips are taller than the control.
            Return Me.ClientSize.Height - (Me.UpperHeight + Me.LowerHeight)
        End Get
    End Property
    Private _UpperHeight As Integer = 20
    Public Property UpperHeight() As Integer
        Get
            Return _UpperHeight
        End Get
        Set(ByVal value As Integer)
            _UpperHeight = value
        End Set
    End Property
    Private _LowerHeight As Integer = 20
    Public Property LowerHeight() As Integer
        Get
            Return _LowerHeight
        End Get
        Set(ByVal value As Integer)
            _LowerHeight = value
        End Set
    End Property
    ''' <summary>
    ''' UpperRect, LowerRect and DContainerRect tile the client area from top to bottom when the
    ''' strip heights fit inside it.
    ''' </summary>
    Public ReadOnly Property UpperRect() As Rectangle
        Get
            Return New Rectangle(0, 0, Me.ClientSize.Width, Me.UpperHeight)
        End Get
    End Property
    Public ReadOnly Property LowerRect() As Rectangle
        Get
            Return New Rectangle(0, Me.ClientSize.Height - Me.LowerHeight, Me.ClientSize.Width, Me.LowerHeight)
        End Get
    End Property
    Public ReadOnly Property DContainerRect() As Rectangle
        Get
            Return New Rectangle(0, Me.UpperHeight, Me.ClientSize.Width, Me.DContainerHeight)
        End Get
    End Property
    ''' <summary>
    ''' Maps a value to the thumb's top edge. With height 200, strips of 20, thumb 16 and range
    ''' 0..100, value 50 gives 0.5 * 144 + 20 = 92. VB's / yields a Double, so an empty range gives
    ''' NaN or Infinity, and CInt throws. The Catch then parks the thumb at the top of the track.
    ''' </summary>
    Public Function CalculateRectangleFromValue(ByVal value As Integer) As Rectangle
        Try
            Dim scrollableHeight As Integer = Me.DContainerHeight - Me.ThumbHeight
            Dim percentage As Double = (value - Me.Minimum) / (Me.Maximum - Me.Minimum)
            Dim thumbYPosition As Integer = CInt(Me.UpperHeight + (percentage * scrollableHeight))
            Return New Rectangle(0, thumbYPosition, (Me.ClientSize.Width), ThumbHeight)
        Catch ex As Exception
            Return New Rectangle(0, Me.UpperHeight, (Me.ClientSize.Width), ThumbHeight)
        End Try
    End Function
    ''' <summary>
    ''' The thumb follows the cursor less the grab offset, so the point first pressed stays under
    ''' the pointer. It is clamped between the bottom of the upper strip and the top of the lower
    ''' strip minus the thumb height.
    ''' </summary>
    Public Function CalculateDraggerRect() As Rectangle
        Dim y As Integer = eLocation.Y - DraggerYOffset
        y = Math.Max(Me.UpperRect.Bottom, Math.Min(y, Me.LowerRect.Top - ThumbHeight))
        Dim r As New Rectangle(0, y, Me.ClientSize.Width, ThumbHeight)
        ' Turns the clamped top back into a value. Example: y 92, Height 200, arrows 20 each,
        ' thumb 16 gives 72 / 144 * 100 = 50. A thumb that fills the track gives Minimum. It
        ' writes _value directly and raises Scrolls, so every repaint during a drag moves the text.
        _value = CInt(((y - UpperRect.Bottom) / Math.Max(1, Me.Height - UpperRect.Height - LowerRect.Height - ThumbHeight)) * (Maximum - Minimum)) + Minimum
        RaiseEvent Scrolls(Me, EventArgs.Empty)
        Return r
    End Function

    ''' <summary>
    ''' The thumb takes the visible share of the track, largeChange / (range + largeChange).
    ''' Example: track 160, range 100, largeChange 10 gives 10 / 110 * 160 ≈ 14.5, rounded by CInt
    ''' to 15. The floor of 10 keeps the thumb grabbable, and a zero denominator returns the whole
    ''' track.
    ''' </summary>
    Private Function CalculateThumbHeight(ByVal containerHeight As Integer, ByVal maximum As Integer, ByVal minimum As Integer, ByVal largeChange As Integer) As Integer
        If (maximum - minimum + largeChange = 0) Then
            Return containerHeight
        End If
        Dim result As Integer = CInt((largeChange / (maximum - minimum + largeChange)) * containerHeight)
        If result < 10 Then result = 10
        Return result
    End Function
    Public Property ThumbColor As Color = Color.Gray
    Public Property UpperButtonColor As Color = Color.LightGray
    Public Property LowerButtonColor As Color = Color.LightGray
    'ThumbHeight
    Private _Thumbheight As Integer = 10
    ''' <summary>
    ''' Written only by ThumbStick_HeightNeedsChanged. The setter also floors at 10, so even a
    ''' full-track result on a tiny control stays at least 10 pixels.
    ''' </summary>
    Private Property ThumbHeight() As Integer
        Get
            Return _Thumbheight
        End Get
        Set(ByVal value As Integer)
            _Thumbheight = Math.Max(10, value)
        End Set
    End Property
    'Minimum
    Private _Minimum As Integer = 0
    ''' <summary>
    ''' Range setters recompute the thumb height but leave _value as it is. Value is clamped only
    ''' when Value itself is assigned.
    ''' </summary>
    Public Property Minimum() As Integer
        Get
            Return _Minimum
        End Get
        Set(ByVal value As Integer)
            _Minimum = value
            ThumbStick_HeightNeedsChanged()
            Me.Invalidate()
        End Set
    End Property
    'Maximum
    Private _maximum As Integer = 100
    Public Property Maximum() As Integer
        Get
            Return _maximum
        End Get
        Set(ByVal value As Integer)
            _maximum = value
            ThumbStick_HeightNeedsChanged()
            Me.Invalidate()
        End Set
    End Property

    'SmallChange
    Private _smallChange As Integer = 1
    ''' <summary>
    ''' The step used by each strip click and each repeat tick.
    ''' </summary>
    Public Property SmallChange() As Integer
        Get
            Return _smallChange
        End Get
        Set(ByVal value As Integer)
            _smallChange = value
            ThumbStick_HeightNeedsChanged()
            Me.Invalidate()
        End Set


    End Property
    'LargeChange
    Private _largeChange As Integer = 10
    Public Property LargeChange() As Integer
        Get
            Return _largeChange
        End Get
        Set(ByVal value As Integer)
            _largeChange = value
            ThumbStick_HeightNeedsChanged()
            Me.Invalidate()
        End Set
    End Property

    'Value
    Private _value As Integer = 1
    ''' <summary>
    ''' Clamps into the range, e.g. 150 becomes 100 and -5 becomes 0 for 0..100. Assigning Value
    ''' raises no Scrolls, so code that steps it raises Scrolls itself.
    ''' </summary>
    Public Property Value() As Integer
        Get
            Return _value
        End Get
        Set(ByVal value As Integer)
            _value = Math.Max(Me.Minimum, Math.Min(value, Me.Maximum))
            Me.Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Reads the backing fields directly, and DContainerHeight reflects the current size, so
    ''' calling it after a resize gives the new proportion.
    ''' </summary>
    Private Sub ThumbStick_HeightNeedsChanged()
        Me.ThumbHeight = CalculateThumbHeight(Me.DContainerHeight, Me._maximum, Me._Minimum, Me._largeChange)
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' These events are private: they are raised in the mouse handlers and consumed only by the
    ''' handlers attached in Scroller_Load.
    ''' </summary>
    Private Event UpperMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Private Event UpperMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    Private Event UpperMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
    ''' <summary>
    ''' Records that a press began on the upper strip, so a release anywhere on the control still
    ''' raises that strip's up and click events.
    ''' </summary>
    Private loc_upper_mousedown As Boolean
    Private Event LowerMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Private Event LowerMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    Private Event LowerMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
    Private loc_lower_mousedown As Boolean

    ''' <summary>
    ''' The strips are filled first and the thumb last, so the thumb paints over them. While
    ''' dragging, CalculateDraggerRect also updates the value and raises Scrolls, so drag updates
    ''' happen at repaint rate.
    ''' </summary>
    Private Sub Me_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        With e.Graphics()
            .SmoothingMode = SmoothingMode.AntiAlias
            Using upperBrush As New SolidBrush(Me.UpperButtonColor), lowerBrush As New SolidBrush(Me.LowerButtonColor)
                .FillRectangle(upperBrush, Me.UpperRect)
                .FillRectangle(lowerBrush, Me.LowerRect)
            End Using
            Dim ThumbRect As Rectangle = If(dragging, Me.CalculateDraggerRect, CalculateRectangleFromValue(_value))
            Using thumbBrush As New SolidBrush(Me.ThumbColor)
                .FillRectangle(thumbBrush, ThumbRect)
            End Using
        End With
    End Sub
    Private dragging As Boolean = False
    Private DraggerYOffset As Integer
    ''' <summary>
    ''' The thumb is tested first. DraggerYOffset stores where inside the thumb it was grabbed, e.g.
    ''' a press at y 100 on a thumb whose top is 92 gives 8. Presses in the track outside the thumb
    ''' do nothing.
    ''' </summary>
    Private Sub Me_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            Dim ThumbRect As Rectangle = CalculateRectangleFromValue(_value)
            If ThumbRect.Contains(e.Location) Then
                dragging = True
                eLocation = e.Location
                DraggerYOffset = e.Y - ThumbRect.Top
            ElseIf Me.UpperRect.Contains(e.Location) Then
                loc_upper_mousedown = True
                RaiseEvent UpperMouseDown(Me, e)
            ElseIf Me.LowerRect.Contains(e.Location) Then
                loc_lower_mousedown = True
                RaiseEvent LowerMouseDown(Me, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Raising Up before Click matters: Up stops both timers, then Click steps once more. A quick
    ''' press therefore moves one step, and a held press gives one extra step on release.
    ''' </summary>
    Private Sub Me_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        If e.Button = MouseButtons.Left Then
            dragging = False
            If loc_upper_mousedown Then
                loc_upper_mousedown = False
                RaiseEvent UpperMouseUp(Me, e)
                RaiseEvent UpperMouseClick(Me, e)
            ElseIf loc_lower_mousedown Then
                loc_lower_mousedown = False
                RaiseEvent LowerMouseUp(Me, e)
                RaiseEvent LowerMouseClick(Me, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The last cursor point seen during a drag. MouseMove only stores it and invalidates, and the
    ''' value is derived when Paint calls CalculateDraggerRect.
    ''' </summary>
    Private eLocation As New Point(0, 0)
    Private Sub Me_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        If dragging Then
            eLocation = e.Location
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Stops both timers when focus leaves, but leaves the direction and held flags set until the
    ''' next press resets them.
    ''' </summary>
    Private Sub Scroller_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        moveTimer.Stop()
        holdStartTimer.Stop()
    End Sub

    Public Event Scrolls(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Repeat rate while a strip is held, a step every 50 ms, which is roughly 20 steps a second.
    ''' </summary>
    Private WithEvents moveTimer As New Timer With {
            .Interval = 50
        }
    ''' <summary>
    ''' The delay before repeating begins, so a normal click does not also trigger repeats.
    ''' </summary>
    Private WithEvents holdStartTimer As New Timer With {
            .Interval = 200
        }

    ''' <summary>
    ''' Direction of the repeat. Each strip press sets one and clears the other.
    ''' </summary>
    Private isMovingUp As Boolean = False
    Private isMovingDown As Boolean = False
    Private isHeld As Boolean = False

    ''' <summary>
    ''' The step is clamped at Minimum by Value, yet Scrolls is still raised, even when the value
    ''' did not change.
    ''' </summary>
    Private Sub Upper_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Me.Value -= _smallChange
            RaiseEvent Scrolls(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub Lower_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Me.Value += _smallChange
            RaiseEvent Scrolls(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' No step is taken here: a quick press steps on release through the click event, and only the
    ''' hold timer starts repeating.
    ''' </summary>
    Private Sub Upper_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            isMovingUp = True
            isMovingDown = False
            isHeld = False
            holdStartTimer.Start()
        End If
    End Sub
    Private Sub Lower_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            isMovingUp = False
            isMovingDown = True
            isHeld = False
            holdStartTimer.Start()
        End If
    End Sub
    ''' <summary>
    ''' Fires once: it marks the press as held, starts repeating and stops itself.
    ''' </summary>
    Private Sub holdStartTimer_Tick(sender As Object, e As EventArgs) Handles holdStartTimer.Tick
        isHeld = True
        moveTimer.Start()
        holdStartTimer.Stop()
    End Sub

    Private Sub Upper_MouseUp(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            StopMovement()
        End If
    End Sub
    Private Sub Lower_MouseUp(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            StopMovement()
        End If
    End Sub
    ''' <summary>
    ''' Each tick moves one SmallChange in the recorded direction and notifies listeners, until
    ''' StopMovement or LostFocus stops the timer.
    ''' </summary>
    Private Sub moveTimer_Tick(sender As Object, e As EventArgs) Handles moveTimer.Tick
        If isHeld Then
            If isMovingUp Then
                Me.Value -= _smallChange
            ElseIf isMovingDown Then
                Me.Value += _smallChange
            End If
            RaiseEvent Scrolls(Me, EventArgs.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Clears all hold state and both timers. It is used by either strip's release.
    ''' </summary>
    Private Sub StopMovement()
        isHeld = False
        isMovingUp = False
        isMovingDown = False
        moveTimer.Stop()
        holdStartTimer.Stop()
    End Sub

    ''' <summary>
    ''' The private strip events have no handlers until this runs, so strip presses before Load step
    ''' nothing.
    ''' </summary>
    Private Sub Scroller_Load(sender As Object, e As EventArgs) Handles Me.Load
        AddHandler LowerMouseDown, AddressOf Lower_MouseDown
        AddHandler LowerMouseUp, AddressOf Lower_MouseUp
        AddHandler LowerMouseClick, AddressOf Lower_MouseClick
        AddHandler UpperMouseDown, AddressOf Upper_MouseDown
        AddHandler UpperMouseUp, AddressOf Upper_MouseUp
        AddHandler UpperMouseClick, AddressOf Upper_MouseClick
    End Sub
    ''' <summary>
    ''' The track height follows the control height, so the thumb proportion must be recomputed.
    ''' </summary>
    Private Sub Me_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ThumbStick_HeightNeedsChanged()
        Me.Invalidate()
    End Sub
End Class

''' <summary>
''' Keeps a Scroller's Value equal to the first visible line of a RichTextBox. Text box scrolling,
''' caret moves and edits update the scroller, and scroller movement scrolls the text.
''' </summary>
Public Class RichTextBoxScrollSync
    Private ReadOnly _rtb As RichTextBox
    Private ReadOnly _scroller As Scroller
    ''' <summary>
    ''' Set while the scroller is driving the text, and while the text box is driving the scroller,
    ''' so each side's echo is ignored.
    ''' </summary>
    Private suppressRtbScrollEvent As Boolean = False
    Private suppressScrollerEvent As Boolean = False

    ''' <summary>
    ''' The first sync runs before any handler is attached, so it cannot trigger ScrollToLine.
    ''' </summary>
    Public Sub New(rtb1 As RichTextBox, scroller1 As Scroller)
        _rtb = rtb1
        _scroller = scroller1

        ' Initialize scrollbar
        UpdateScrollBar()

        ' Attach event handlers
        AddHandler _rtb.VScroll, AddressOf OnRichTextBoxScroll
        AddHandler _rtb.SelectionChanged, AddressOf OnRichTextBoxSelectionChanged
        AddHandler _scroller.Scrolls, AddressOf Scroller_Scrolls
    End Sub

    ''' <summary>
    ''' Recomputes the range from the current text and view on every scroll, caret move or edit, so
    ''' the range tracks added or removed lines.
    ''' </summary>
    Public Sub UpdateScrollBar()
        ' Get the total number of lines in the RichTextBox
        Dim totalLines As Integer = _rtb.GetLineFromCharIndex(_rtb.TextLength) + 1

        ' Get the index of the first visible line and the number of visible lines
        Dim firstVisibleLine As Integer = GetFirstVisibleLine()
        ' Counts lines actually on screen. A text shorter than the box yields its own line count,
        ' which makes Maximum 0.
        Dim visibleLineCount As Integer = GetVisibleLineCount()

        ' Set the scroller properties
        _scroller.Minimum = 0
        ' Maximum is the last line the view can start at, e.g. 50 lines with 20 visible give 30.
        ' Empty text still counts one line, so Maximum is 0.
        _scroller.Maximum = Math.Max(0, totalLines - visibleLineCount)
        ' Drives thumb height, e.g. 50 lines with 20 visible gives a thumb 20/50 of the track.
        _scroller.LargeChange = Math.Max(1, visibleLineCount) ' Set to visible line count
        _scroller.SmallChange = 1         ' Minimum scroll step

        ' Update the scrollbar's value based on the first visible line, unless the scroller itself
        ' is moving the text; its own value then stands.
        If Not suppressRtbScrollEvent Then
            _scroller.Value = firstVisibleLine
        End If
    End Sub

    ''' <summary>
    ''' Skips the whole range refresh while the scroller itself is moving the text.
    ''' </summary>
    Private Sub OnRichTextBoxScroll(sender As Object, e As EventArgs)
        If suppressRtbScrollEvent Then Return
        Try
            ' Keeps the scroller from moving the text back while the text box itself is scrolling.
            suppressScrollerEvent = True ' Suppress scroller updates during internal adjustments
            UpdateScrollBar()
        Finally
            suppressScrollerEvent = False
        End Try
    End Sub

    Private Sub OnRichTextBoxSelectionChanged(sender As Object, e As EventArgs)
        ' ScrollToLine moves the caret and lands here as well; UpdateScrollBar then keeps the
        ' scroller's value, and setting Value raises no Scrolls, so this does not loop.
        UpdateScrollBar()
    End Sub

    ''' <summary>
    ''' Ignored while the text box is driving the scroller, so a refresh cannot scroll the text a
    ''' second time.
    ''' </summary>
    Private Sub Scroller_Scrolls(sender As Object, e As EventArgs)
        If suppressScrollerEvent Then Return
        Try
            ' ScrollToCaret raises VScroll and SelectionChanged; this flag keeps those echoes from
            ' writing back into the scroller while it is being dragged or stepped.
            suppressRtbScrollEvent = True ' Suppress RTB updates during scroller-triggered changes
            ScrollToLine(_scroller.Value)
        Finally
            suppressRtbScrollEvent = False
        End Try
    End Sub

    ''' <summary>
    ''' Lines past the end give -1 from GetFirstCharIndexFromLine, and the text then stays where it
    ''' is.
    ''' </summary>
    Private Sub ScrollToLine(lineNumber As Integer)
        ' Get the character index of the first visible character in the specified line
        Dim charIndex As Integer = _rtb.GetFirstCharIndexFromLine(lineNumber)

        ' Set the caret position to make this line the first visible one
        If charIndex >= 0 Then
            ' Moving the caret replaces any selection the reader had. The caret goes to the end
            ' first, so scrolling back up to the line puts it at the top of the view.
            _rtb.SelectionStart = _rtb.TextLength
            _rtb.ScrollToCaret()
            _rtb.SelectionStart = charIndex
            _rtb.ScrollToCaret()
        End If
    End Sub

    ''' <summary>
    ''' The character nearest the top-left corner of the client area marks the first visible line.
    ''' </summary>
    Private Function GetFirstVisibleLine() As Integer
        ' Get the first visible line index
        Dim firstVisibleChar As Integer = _rtb.GetCharIndexFromPosition(New Point(0, 0))
        Return _rtb.GetLineFromCharIndex(firstVisibleChar)
    End Function

    Private Function GetVisibleLineCount() As Integer
        ' Calculate the number of visible lines
        Dim lastVisibleChar As Integer = _rtb.GetCharIndexFromPosition(New Point(0, _rtb.ClientSize.Height - 1))
        Dim lastVisibleLine As Integer = _rtb.GetLineFromCharIndex(lastVisibleChar)
        Return lastVisibleLine - GetFirstVisibleLine() + 1
    End Function
End Class
