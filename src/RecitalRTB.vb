Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

Public Class RecitalRTB
    Inherits RichTextBox

#Region "Constructors"
    Sub New()
        InitializeComponent()
        ' This avoids the ugly flicker that can occur with Double Buffered controls.
        Me.DoubleBuffered = True
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Reading or writing this creates the window handle if it does not exist yet.
    ''' </summary>
    Public Property HScrollPos() As Integer
        Get
            Return GetScrollPos(Me.Handle, SB_HORZ)
        End Get
        Set(ByVal Value As Integer)
            ' SetScrollPos only moves the scroll bar thumb, so the text is then scrolled to the
            ' same position.
            SetScrollPos(Me.Handle, SB_HORZ, Value, True)
            SendMessage(Me.Handle, WM_HSCROLL, New IntPtr(Value * &H10000 + SB_THUMBPOSITION), IntPtr.Zero)
        End Set
    End Property

    Public Property VScrollPos() As Integer
        Get
            Return GetScrollPos(Me.Handle, SB_VERT)
        End Get
        Set(ByVal Value As Integer)
            SetScrollPos(Me.Handle, SB_VERT, Value, True)
            SendMessage(Me.Handle, WM_VSCROLL, New IntPtr(Value * &H10000 + SB_THUMBPOSITION), IntPtr.Zero)
        End Set
    End Property
#End Region

#Region "Methods"
    'COMMENT OUT IF USING GETSTOP (this avoids line looping)
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Every focus gain reaches the base handler as a focus loss, so the edit control never
        ' acts as focused.
        If m.Msg = WM_SETFOCUS Then 'Detect focus message
            m.Msg = WM_KILLFOCUS
        End If

        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' CreateParams is read only when the handle is created, so a later style change needs the
    ''' handle recreated.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams

        Get

            Dim cc As CreateParams = MyBase.CreateParams

            ' 32 is WS_EX_TRANSPARENT (&H20), so sibling windows beneath are painted before this
            ' one.
            cc.ExStyle = cc.ExStyle Or 32

            Return cc


        End Get

    End Property

    Public Enum ScrollDirection
        ''' <summary>
        ''' Numbering starts at 1, so a default zero value matches neither case and VScroll_RTB then
        ''' does nothing.
        ''' </summary>
        Up = 1
        Down = 2
    End Enum

    Public Sub VScroll_RTB(ByVal _direction As ScrollDirection)
        Select Case _direction
            Case ScrollDirection.Up
                SendMessage(Me.Handle, WM_VSCROLL, SB_LINEUP, IntPtr.Zero)
                Exit Select
            Case ScrollDirection.Down
                SendMessage(Me.Handle, WM_VSCROLL, SB_LINEDOWN, IntPtr.Zero)
                Exit Select
        End Select
    End Sub

    Public Const WM_VSCROLL As Integer = &H115 ' 277
    Public Const SB_LINEUP As Integer = 0
    Public Const SB_LINEDOWN As Integer = 1
    Public Const SB_PAGEUP As Integer = 2
    Public Const SB_PAGEDOWN As Integer = 3
    Public Const SB_THUMBPOSITION As Integer = 4
    Public Const WM_HSCROLL As Integer = &H114

    Private Sub Me_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Up Then
            ' With the send below, the caret stays put and only the view moves one line.
            e.Handled = True ' DATA ENTRY CODES STOP ROLLING IF NOT SET TO TRUE END USER ONLY USES ARROWS TO MOVE THE CURSOR
            SendMessage(Me.Handle, WM_VSCROLL, SB_LINEUP, IntPtr.Zero)
        ElseIf e.KeyCode = Keys.Down Then
            e.Handled = True
            SendMessage(Me.Handle, WM_VSCROLL, SB_LINEDOWN, IntPtr.Zero)
        End If
    End Sub

    Private Sub Me_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' A zero Delta falls through to the page-down branch.
        ' Marked handled where the framework allows it, so the native control does not scroll its
        ' own lines on top of the page.
        Dim wheel = TryCast(e, HandledMouseEventArgs)
        If wheel IsNot Nothing Then wheel.Handled = True
        If e.Delta > 0 Then ' Mouse wheel scrolled forwards (up)
            SendMessage(Me.Handle, WM_VSCROLL, SB_PAGEUP, IntPtr.Zero)
        Else
            SendMessage(Me.Handle, WM_VSCROLL, SB_PAGEDOWN, IntPtr.Zero)
        End If
    End Sub

    Private Sub ChangeControlRedrawing()
        Dim ditchEvents As IntPtr = IntPtr.Zero

        ' The Finally block runs even if a send throws, so redraw is never left switched off.
        Try
            SendMessage(Me.Handle, WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)

            ditchEvents = SendMessage(Me.Handle, EM_GETEVENTMASK, IntPtr.Zero, IntPtr.Zero)
        Finally
            ' Replace the event mask
            SendMessage(Me.Handle, EM_SETEVENTMASK, IntPtr.Zero, ditchEvents)
            SendMessage(Me.Handle, WM_SETREDRAW, 1, IntPtr.Zero)
        End Try
    End Sub


    <DllImportAttribute("user32.dll", CharSet:=CharSet.Auto)> _
   Public Shared Function GetScrollPos(ByVal hWnd As IntPtr, ByVal nBar As Integer) _
   As Integer
    End Function

    <DllImportAttribute("user32.dll")> _
    Private Shared Function SetScrollPos( _
       ByVal hWnd As IntPtr, _
       ByVal nBar As Integer, _
       ByVal nPos As Integer, _
       ByVal bRedraw As Boolean) _
       As Integer
    End Function

    Private Const WM_SETFOCUS As Integer = 7
    Private Const WM_KILLFOCUS As Integer = 8
    Private Const SB_HORZ As Integer = 0
    Private Const SB_VERT As Integer = 1
    Private Const WM_SETREDRAW = 11 '(&HB)
    Private Const WM_USER = 1024     '(&H400)
    Private Const EM_GETEVENTMASK = 1083 '   (WM_USER + 59)
    Private Const EM_SETEVENTMASK = 1093 '   (WM_USER + 69)

    'Used by GetFirstVisibleLine function
    Private Const ERR_TEXT_CONTROL_EXPECTED As Integer = &H4E20
    Private Const ERR_TEXT_CONTROL_EXPECTED_MSG As String = "Expected: Text Box or other edit control"
    <System.Runtime.InteropServices.DllImport("User32.dll", CharSet:=CharSet.Auto)> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, _
        ByVal Msg As UInteger, _
        ByVal wParam As IntPtr, _
        ByVal lParam As IntPtr) _
    As IntPtr

    End Function
    Private Const EM_GETFIRSTVISIBLELINE As Integer = &HCE

    ''' <summary>
    ''' This accepts only a Mod_RTBEdit and reads that control, so a RecitalRTB cannot pass itself.
    ''' </summary>
    Public Function GetFirstVisibleLine( _
        ByVal EditControl As Mod_RTBEdit) As Long
        'Returns the index of the first visible line in a multiline
        ' textbox or other edit control.
        Dim lngResult As Long

        On Error Resume Next
        'Ensure valid window handle for text box:
        If EditControl.Multiline = False Or Len(EditControl.Text) < 0 _
        Or EditControl.Handle.ToInt32 < 110 Then
            Err.Raise(ERR_TEXT_CONTROL_EXPECTED, , ERR_TEXT_CONTROL_EXPECTED_MSG)
        End If
        ' A failed check is raised to the caller once trapping is off.
        Dim checkError As Integer = Err.Number
        Err.Clear()
        On Error GoTo 0
        If checkError <> 0 Then Err.Raise(ERR_TEXT_CONTROL_EXPECTED, , ERR_TEXT_CONTROL_EXPECTED_MSG)

        ' The result is the zero-based index of the top visible line.
        lngResult = SendMessage(EditControl.Handle, _
                                EM_GETFIRSTVISIBLELINE, New IntPtr(0), _
                                New IntPtr(0)).ToInt32
        Return lngResult
    End Function
#End Region

End Class
