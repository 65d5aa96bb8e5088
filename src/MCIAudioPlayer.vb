' Plays audio files through the Windows MCI string interface. It is a WinForms control so that its
' window can receive the MCI completion message. Every command targets the fixed alias mp3.
' Setting Url closes the current device and opens the new file, and Do_Play reopens that file and
' plays it with notify. When playback ends, WndProc turns MM_MCINOTIFY into the private Notify
' event, and On_Notify sets PlayState to MediaEnded, which raises PlayStateChanged.
Imports System.Runtime.InteropServices

Public Class MCIAudioPlayer

    'Component code -----

    Inherits System.Windows.Forms.Control

    Private Declare Ansi Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String,
                                          ByVal lpstrReturnString As String,
                                          ByVal uReturnLength As Integer,
                                          ByVal hwndCallback As Integer) As Integer

    ''' <summary>
    ''' Reading Handle in this initializer creates the control's window during construction, so the
    ''' callback handle exists before any command is sent.
    ''' </summary>
    Private Property hwnd As Integer = Handle.ToInt32()

    Private _Ready As Boolean
    Public Property Ready() As Boolean
        Get
            Return _Ready
        End Get
        Set(ByVal Value As Boolean)
            _Ready = Value
        End Set
    End Property

    Private Const MCI_SUCCESS As Integer = 0 'success return value
    Public Enum MCIMessage
        MCI_NOTIFY_SUCCESS = 1
        MCI_NOTIFY_SUPERSEDED = 2
        MCI_NOTIFY_ABORTED = 4
        MCI_NOTIFY_FAILURE = 8
    End Enum

    Public Enum PlayStates
        Playing = 1
        Paused = 2
        Stopped = 4
        MediaEnded = 8
        Closed = 16
    End Enum

    '/ Events -----

    Public Event PlayStateChanged(state As PlayStates)

    '/ Properties -----

    Private _PlayState As PlayStates = PlayStates.Closed
    Public Property PlayState() As PlayStates
        Get
            Return _PlayState
        End Get

        Set(ByVal Value As PlayStates)
            ' Raises the event on every assignment, including a repeated value. Do_Close writes
            ' _PlayState directly when it must stay silent.
            _PlayState = Value
            RaiseEvent PlayStateChanged(Value)
        End Set
    End Property
    '--------
    Private _Url As String = Nothing
    Public Property Url() As String
        Get
            Return _Url
        End Get

        Set(ByVal value As String)
            ' Only a different path reopens the device. Assigning the current path leaves the
            ' device and Ready as they are.
            If Not (_Url = value) Then
                Ready = False
                Do_Close()
                _Url = value
                MakeReady()
            End If
        End Set
    End Property
    '--------
    Private _Volume As Integer = 100
    Public Property Volume() As Integer
        Get
            Return _Volume
        End Get
        Set(ByVal value As Integer)
            ' The value is scaled by ten for MCI, so the default 100 is sent as 1000.
            _Volume = value
            Set_MCI_Volume(value)
        End Set
    End Property

    Public Function StatusToString(ByVal state As PlayStates) As String
        Return [Enum].GetName(GetType(PlayStates), state)
    End Function

    Public ReadOnly Property Status() As PlayStates
        Get
            ' MCI writes its mode word, such as "paused", into this prefilled buffer. Each
            ' PlayStates name is compared, ignoring case, with the start of the reply of the same
            ' length. A failed call or an unknown mode gives Closed, and MediaEnded never comes
            ' from here.
            Dim sz As Integer = 128
            Dim Ret As String = StrDup(sz, "?")
            If mciSendString("status mp3 mode", Ret, sz, hwnd) = MCI_SUCCESS Then
                For Each PS As String In System.Enum.GetNames(GetType(PlayStates))
                    If PS.ToLower() = Ret.Substring(0, PS.Length).ToLower() Then
                        Return CInt(System.Enum.Parse(GetType(PlayStates), PS))
                    End If
                Next
            End If
            Return PlayStates.Closed
        End Get
    End Property
    '--------
    Public ReadOnly Property Position() As String
        Get
            ' The ? filler is stripped from the reply. On failure the 0 becomes the string "0".
            Dim sz As Integer = 128
            Dim Ret As String = StrDup(sz, "?")
            If mciSendString("status mp3 position", Ret, sz, hwnd) = MCI_SUCCESS _
            Then Return Ret.Replace("?", "") Else Return 0
        End Get
    End Property
    Private Function _Length() As String
        Dim sz As Integer = 128
        Dim Ret As String = StrDup(sz, "?")
        If mciSendString("status mp3 length", Ret, sz, hwnd) = MCI_SUCCESS Then
            Return Ret.Replace("?", "")
        Else
            Return 0
        End If
    End Function
    Private _MediaLength As ULong
    ''' <summary>
    ''' Set only when MakeReady opens the device.
    ''' </summary>
    Public ReadOnly Property Length() As ULong
        Get
            Return _MediaLength
        End Get
    End Property

    Public Function Info() As String
        Dim sz As Integer = 128
        Dim Ret As String = StrDup(sz, "?")
        If mciSendString("info mp3", Ret, sz, hwnd) = MCI_SUCCESS _
      Then Return Ret.Replace("?", "") Else Return 0
    End Function

    ''' <summary>
    ''' Gives -1 on failure, but callers ignore the result.
    ''' </summary>
    Private Function Set_MCI_Volume(ByVal value As Integer) As Integer
        If mciSendString("setaudio mp3 volume to " & (value * 10).ToString(),
               "", 0, hwnd) = MCI_SUCCESS Then _
      Return value Else Return -1
    End Function

    '----- Private Methods -----

    Private Function MakeReady() As Boolean
        ' Url holds the path already quoted (Player stores it so), so spaces in it survive command
        ' parsing. Volume is reapplied because a newly opened device does not keep the earlier level.
        ' Length is read from the opened device; Val stops at the reply's end.
        If mciSendString("open " & Url & " type mpegvideo alias mp3", "", 0, hwnd) = MCI_SUCCESS Then
            Ready = True
            _MediaLength = CULng(Val(_Length()))
            Set_MCI_Volume(Volume)
        Else
            Ready = False
        End If
        Return Ready
    End Function

    Public Function Do_Play(url As String) As Boolean 'change url name if already present and play newone
        Me.Url = url
        Return Do_Play()
    End Function
    Public Function Do_Play() As Boolean

        ' Stopping and closing before the reopen makes each call start from the beginning. The
        ' notify flag asks MCI to post its completion message to hwnd. The call returns False, and
        ' leaves PlayState alone, when no file is open or play fails.
        If Ready Then
            mciSendString("stop mp3", "", 0, hwnd)
            mciSendString("close mp3", "", 0, hwnd)
            MakeReady()
            If mciSendString("play mp3 notify", "", 0, hwnd) = MCI_SUCCESS Then
                PlayState = PlayStates.Playing
                Return True
            End If
        End If
        Return False
    End Function

    Public Function Do_Pause() As Boolean
        ' Pausing works only from Playing with an open device, and Do_Resume accepts only Paused.
        If PlayState = PlayStates.Playing Then
            If Ready Then
                If PlayState = PlayStates.Playing Then
                    If mciSendString("pause mp3", "", 0, hwnd) = MCI_SUCCESS Then
                        PlayState = PlayStates.Paused
                        Return True
                    End If
                End If
            End If
        End If
        Return False
    End Function
    Public Function Do_Resume() As Boolean
        If (PlayState = PlayStates.Paused) Then
            If mciSendString("resume mp3", "", 0, hwnd) = MCI_SUCCESS Then
                PlayState = PlayStates.Playing
                Return True
            End If
        End If
        Return False
    End Function

    Public Function Do_Stop() As Boolean
        ' A failed stop closes the device with the event raised, which leaves PlayState at Closed.
        If mciSendString("stop mp3", "", 0, hwnd) = MCI_SUCCESS Then
            PlayState = PlayStates.Stopped
            Return True
        Else
            Do_Close(True)
            Return False
        End If
    End Function
    Public Function Do_Close(Optional throw_statechanged As Boolean = False) As Boolean
        ' No event fires unless throw_statechanged is True. If closing the alias fails, close all
        ' closes every device this application opened.
        _PlayState = PlayStates.Closed
        If mciSendString("close mp3", "", 0, hwnd) <> MCI_SUCCESS Then
            mciSendString("close all", "", 0, hwnd)
        End If
        If (throw_statechanged) Then
            PlayState = PlayStates.Closed
        End If
        Return True
    End Function

    '----- Private events -----
    Private Delegate Sub NotifyEventHandler(ByVal msg As Integer)
    Private Event Notify As NotifyEventHandler

    Private Sub On_Notify(ByVal msg As Integer) Handles Me.Notify
        ' A successful completion becomes MediaEnded only while PlayState is still Playing.
        ' Superseded and aborted notices are ignored.
        Select Case msg
            Case MCIMessage.MCI_NOTIFY_SUCCESS
                If PlayState = PlayStates.Playing Then
                    PlayState = PlayStates.MediaEnded
                End If
            Case MCIMessage.MCI_NOTIFY_SUPERSEDED To MCIMessage.MCI_NOTIFY_ABORTED
            Case Else
        End Select
    End Sub

    Const MM_MCINOTIFY As Integer = &H3B9

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' wParam carries the MCI_NOTIFY_ flag, and the message still passes to the base handler.
        If m.Msg = MM_MCINOTIFY Then
            RaiseEvent Notify(m.WParam.ToInt32())
        End If
        MyBase.WndProc(m)
    End Sub

End Class
