' Provides a Windows Forms control that plays one verse recitation at a time, keeping downloaded
' audio in a per-reciter cache folder under the user's temp directory. When play is pressed and no
' file is cached, a background thread polls every 100 ms for up to ten seconds. It starts a
' WebClient download whenever none is running and plays the file through MPlayer once it has
' content. Play state changes from MPlayer drive the Repeat and AutoPlay modes: Repeat replays the
' same verse, and AutoPlay advances _Index.Verse and raises MediaEnded. Seek and reciter changes
' set a shared cancellation flag that the waiting thread checks, and that thread's calls that
' touch controls go through Invoke.
Imports System.Threading
Imports QuranAlone.KoranProcessor
Imports System.ComponentModel
Imports System.Net

Partial Public Class Player
    ''' <summary>
    ''' Reciter display names come from this instance; URLs, folders and file names are looked up
    ''' through Audio by reciter, chapter and verse.
    ''' </summary>
    Private _Audio As New Audio
    Public WithEvents MPlayer As MCIAudioPlayer

    Public Event MediaEnded(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Recreated by each thr_start and disposed by DisposeThread, so one WebClient serves one wait
    ''' for one file.
    ''' </summary>
    Private downloader As WebClient

    Private ReadOnly temp As String = My.Computer.FileSystem.SpecialDirectories.Temp
    Private ReadOnly folder As String = "Quran Alone"
    ''' <summary>
    ''' Cache root; each reciter gets a subfolder below it, as built in FullPathToFile.
    ''' </summary>
    Private ReadOnly fullpath As String = temp & "\" & folder

    Private _Reciter As Audio.Reciter = Audio.Reciter.Ghamadi
    Private _AutoPlay As Boolean = False
    Private _Repeat As Boolean
    ''' <summary>
    ''' Chapter and verse that play, download and the play-state checks all refer to; starts at 1:1.
    ''' </summary>
    Private _Index As New ChapterVerse(1, 1)

    Private PLAY_TEXT As String = "►"
    Private PAUSE_TEXT As String = StrDup(2, "❚")

    Private _borderColor As New Pen(BackColor)

    ''' <summary>
    ''' Waiting thread from thr_start; PlayOrPause_Click and Seek check IsAlive on it so only one
    ''' wait runs at a time.
    ''' </summary>
    Private thr_Pending As Thread = Nothing
    ''' <summary>
    ''' Started in thr_start and stopped in DisposeThread; Pending loops only while it runs and
    ''' gives up after ten seconds.
    ''' </summary>
    Private countDown As New Stopwatch
    ''' <summary>
    ''' Set on the UI thread by Seek and reciter changes and read by Pending on each poll; thr_start
    ''' and DisposeThread clear it.
    ''' </summary>
    Private thr_CancellationPending As Boolean

    Public Sub New()

        InitializeComponent()

        DoubleBuffered = True

        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint _
             Or ControlStyles.OptimizedDoubleBuffer, True)

        UpdateStyles()

        ' GetDirSize adds into the TotalSize field on each recursive call, so the field is zeroed
        ' first.
        TotalSize = 0

        Dim _TotalSize As Long = GetDirSize(fullpath)
        ' 4294967296 bytes is 4 GiB; above that the whole cache is deleted by FreeSpace and
        ' recreated empty.
        If _TotalSize > 4294967296L Then
            FreeSpace()
        End If

    End Sub

    Private Sub Player_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' The list is filled before MPlayer exists; SelectedIndex is set there with its handler
        ' detached, so no reciter change reaches a player not yet created.
        Populate_ComboBoxRecitors()

        MPlayer = New MCIAudioPlayer

        ' Me_PlayStateChanged drives Repeat and AutoPlay and keeps the button caption in step with
        ' the player.
        AddHandler MPlayer.PlayStateChanged, AddressOf Me_PlayStateChanged

        bt_PlayOrPause.Text = PLAY_TEXT
        bt_PlayOrPause.LinkColor = ENABLED_COLOR

        bt_AutoPlay.Text = ""
        bt_AutoPlay.BackgroundImage = My.Resources.PlayerButtonsResource.bt_all_off

        bt_Repeat.Text = ""
        bt_Repeat.BackgroundImage = My.Resources.PlayerButtonsResource.bt_repeat_off


        ' Trackbar and player volume start matched at 50; later changes go through
        ' TrackBar1_ValueChanged.
        TrackBar1.Value = 50
        MPlayer.Volume = 50

    End Sub

    ''' <summary>
    ''' Makes sure the cache and reciter folders exist, then starts an asynchronous download of url
    ''' unless a non-empty file is already there. The target path travels as UserState so
    ''' AsyncDownloadEnded writes to it. Returns False only when an exception is thrown, a result
    ''' Pending ignores.
    ''' </summary>
    Private Function CreateFileToTemp(ByVal url As String) As Boolean
        Try
            If Not IO.Directory.Exists(fullpath) Then
                IO.Directory.CreateDirectory(fullpath)
            End If

            Dim reciterDir As String = Audio.ReciterDirectory(_Reciter)
            If Not IO.Directory.Exists(fullpath & "\" & reciterDir) Then
                IO.Directory.CreateDirectory(fullpath & "\" & reciterDir)
            End If

            If IO.File.Exists(FullPathToFile()) Then
                ' An empty file counts as missing, as in FileExists, so it is deleted and fetched
                ' again.
                If New IO.FileInfo(FullPathToFile()).Length < 1 Then
                    IO.File.Delete(FullPathToFile())
                    downloader.DownloadDataAsync(New Uri(url), FullPathToFile())
                    AddHandler downloader.DownloadDataCompleted, AddressOf AsyncDownloadEnded
                End If
            Else
                downloader.DownloadDataAsync(New Uri(url), FullPathToFile())
                AddHandler downloader.DownloadDataCompleted, AddressOf AsyncDownloadEnded
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Runs when the WebClient finishes; a cancelled download writes nothing. When the download
    ''' failed, reading e.Result throws and the handler is detached. Pending's next poll then starts
    ''' a fresh download because the client is no longer busy.
    ''' </summary>
    Private Sub AsyncDownloadEnded(ByVal sender As Object, ByVal e As DownloadDataCompletedEventArgs)
        If Not e.Cancelled Then
            Try
                Dim data() As Byte = e.Result
                ' The file is written only once the whole body has arrived, so Pending sees it
                ' only after the download completes. It goes to the file the download was started
                ' for, even if the verse or reciter has changed since.
                IO.File.WriteAllBytes(CStr(e.UserState), data)
            Catch ex As Exception
                RemoveHandler downloader.DownloadDataCompleted, AddressOf AsyncDownloadEnded
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Built from _Index and _Reciter at call time, so changing either field moves every existence
    ''' check, download and play to a different file.
    ''' </summary>
    Private Function FullPathToFile() As String
        Dim reciterDir As String = Audio.ReciterDirectory(_Reciter)
        Return fullpath & "\" & reciterDir & "\" & Audio.FileName(_Index.Chapter, _Index.Verse, _Reciter)
    End Function

    ''' <summary>
    ''' True only for a file with at least one byte; Pending polls this to decide when to play.
    ''' </summary>
    Private Function FileExists() As Boolean
        If IO.File.Exists(FullPathToFile()) Then
            If New IO.FileInfo(FullPathToFile()).Length < 1 Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The quoted form is what MPlayer.Url is set to in PlayOrPause_Click and compared with in
    ''' Me_PlayStateChanged, so both sites depend on the same default.
    ''' </summary>
    Private Function FILENAME(Optional ByVal quotes As Boolean = True) As String
        If quotes Then
            Return """" & FullPathToFile() & """"
        Else
            Return FullPathToFile()
        End If
    End Function

#Region "Properties"

    Public ReadOnly Property Reciter As Audio.Reciter
        Get
            Return _Reciter
        End Get
    End Property

    Public Property AutoPlay As Boolean
        Get
            Return _AutoPlay
        End Get
        Set(ByVal value As Boolean)
            _AutoPlay = value
        End Set
    End Property


    Public Property Repeat As Boolean
        Get
            Return _Repeat
        End Get
        Set(ByVal value As Boolean)
            _Repeat = value
        End Set
    End Property

    Private ReadOnly Property ENABLED_COLOR As Color
        Get
            Return ForeColor
        End Get
    End Property

    ''' <summary>
    ''' Derived from the rounded average of BackColor.R and ForeColor.B, offset by -30, +5 and +30
    ''' for red, green and blue. With 255 and 0 the average 127.5 rounds to 128, giving (98, 133,
    ''' 158). With 20 and 0 the red part is -20, Color.FromArgb throws, and Color.Red is returned
    ''' instead.
    ''' </summary>
    Private ReadOnly Property DISABLED_COLOR As Color
        Get
            Try
                DISABLED_COLOR = Color.FromArgb(MathAverage(BackColor.R, CInt(ForeColor.B)) - 30,
                     MathAverage(BackColor.R, CInt(ForeColor.B)) + 5, MathAverage(BackColor.R, CInt(ForeColor.B)) + 30)
            Catch ex As Exception
                DISABLED_COLOR = Color.Red
            End Try
        End Get
    End Property

    Public Property BorderColor As Color
        Get
            Return _borderColor.Color
        End Get
        Set(ByVal value As Color)
            ' Also colours the combo box border, and invalidates so KuranPlayer_Paint redraws both
            ' lines with the new pen colour.
            _borderColor.Color = value
            CB_Recitors.BorderColor = value
            Invalidate()
        End Set
    End Property

    Private ReadOnly Property Audio_URL As String
        Get
            Return Audio.AudioURL(_Index.Chapter, _Index.Verse, _Reciter)
        End Get
    End Property

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Centres the buttons and trackbar vertically with integer division: for Height 30 and a play
    ''' button 20 high, Top is 30\2 - 20\2 - 1 = 4.
    ''' </summary>
    Private Sub Me_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged
        bt_PlayOrPause.Top = Height \ 2 - bt_PlayOrPause.Height \ 2 - 1
        bt_AutoPlay.Top = Height \ 2 - bt_AutoPlay.Height \ 2
        bt_Repeat.Top = Height \ 2 - bt_Repeat.Height \ 2
        TrackBar1.Top = Height \ 2 - TrackBar1.Height \ 2 + 1
    End Sub

    ''' <summary>
    ''' Adds names for enum values 1 up to the count of values, skipping any not defined, so combo
    ''' index i maps to reciter i + 1. The selection handler is detached while filling, so setting
    ''' SelectedIndex from _Reciter does not count as a user change.
    ''' </summary>
    Private Sub Populate_ComboBoxRecitors()

        RemoveHandler CB_Recitors.SelectedIndexChanged, AddressOf cb_Recitors_SelectedIndexChanged
        CB_Recitors.Items.Clear()

        Dim maxArr As Integer = [Enum].GetValues(GetType(Audio.Reciter)).Length
        For i As Integer = 1 To maxArr
            If [Enum].IsDefined(GetType(Audio.Reciter), i) Then
                Dim enumRefNo As Audio.Reciter = CType(i, Audio.Reciter)
                Dim rname As String = _Audio.ReciterName(CInt(enumRefNo), Globals.Language)  'a enlish reciter name 
                CB_Recitors.Items.Add(rname)
            End If
        Next

        CB_Recitors.SelectedIndex = CInt(_Reciter - 1)

        AddHandler CB_Recitors.SelectedIndexChanged, AddressOf cb_Recitors_SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Maps the combo index back to a reciter (index 0 gives 1) and sets the cancellation flag so a
    ''' wait for the old reciter's file stops. If audio was playing, the player is closed and play
    ''' is pressed again, which plays or starts a wait for the new reciter's file.
    ''' </summary>
    Private Sub cb_Recitors_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        _Reciter = CType(CB_Recitors.SelectedIndex + 1, Audio.Reciter)
        CB_Recitors.DisplayText = _Audio.ReciterName(CInt(_Reciter), Globals.Language)

        thr_CancellationPending = True

        If MPlayer.PlayState = MCIAudioPlayer.PlayStates.Playing Then
            MPlayer.Do_Close(True)
            PlayOrPause_Click(Nothing, Nothing)
        Else
            MPlayer.Do_Close(False)
        End If


    End Sub

    ''' <summary>
    ''' Autoplay and Repeat exclude each other; turning one on clears the other and presses play at
    ''' once.
    ''' </summary>
    Private Sub Autoplay_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles bt_AutoPlay.Click
        Select Case AutoPlay
            Case False
                AutoPlay = True
                Repeat = False
                bt_AutoPlay.BackgroundImage = My.Resources.PlayerButtonsResource.bt_all
                bt_Repeat.BackgroundImage = My.Resources.PlayerButtonsResource.bt_repeat_off
                PlayOrPause_Click(Nothing, Nothing)
            Case True
                AutoPlay = False
                bt_AutoPlay.BackgroundImage = My.Resources.PlayerButtonsResource.bt_all_off
        End Select
    End Sub

    Private Sub Repeat_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles bt_Repeat.Click
        Select Case Repeat
            Case False
                Repeat = True
                AutoPlay = False
                bt_AutoPlay.BackgroundImage = My.Resources.PlayerButtonsResource.bt_all_off
                bt_Repeat.BackgroundImage = My.Resources.PlayerButtonsResource.bt_repeat
                PlayOrPause_Click(Nothing, Nothing)
            Case True
                Repeat = False
                bt_Repeat.BackgroundImage = My.Resources.PlayerButtonsResource.bt_repeat_off
        End Select
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Invoke. Stopping the stopwatch also ends Pending's While
    ''' condition, and clearing the flag lets the next wait start clean.
    ''' </summary>
    Private Sub DisposeThread()
        downloader.CancelAsync()
        downloader.Dispose()
        countDown.Stop()
        thr_CancellationPending = False
    End Sub


    ''' <summary>
    ''' we need a thread to download audio from internet then auto start play
    ''' after 10 sec auto stop and wait for manual play button click to reset timer
    ''' </summary>
    Private Sub thr_start()
        ' Cleared before the new thread exists, so a flag left over from an earlier cancel cannot
        ' stop it at once.
        thr_CancellationPending = False
        ' downloader must exist before the thread starts, because Pending uses it straight away;
        ' the stopwatch is reset so the 10-second limit counts from now.
        thr_Pending = New Thread(AddressOf Pending)
        countDown.Reset()
        countDown.Start()

        downloader = New WebClient
        thr_Pending.Start()
    End Sub

    ''' <summary>
    ''' Runs on the waiting thread and checks, in this order, cancellation, the ten-second timeout,
    ''' then whether the file now has content. Only the last branch plays; a timeout presses Stop,
    ''' which also clears AutoPlay and Repeat. Otherwise it starts a download when the client is
    ''' idle, so a failed download is retried on a later poll.
    ''' </summary>
    Private Sub Pending()

        While countDown.IsRunning
            If thr_CancellationPending Then
                ' DisposeThread and the click handlers touch controls and the WebClient, so they
                ' are marshalled to the UI thread. While AutoPlay or Repeat is on, a new wait starts
                ' for the verse and reciter now set, since their play call found this one alive.
                Invoke(Sub()
                           DisposeThread()
                           If AutoPlay OrElse Repeat Then thr_start()
                       End Sub)
                Return
            End If
            ' Checked at the top of each pass after a 100 ms sleep, so the wait ends about ten
            ' seconds after thr_start.
            If countDown.Elapsed.Seconds >= 10 Then
                Invoke(Sub()
                           DisposeThread()
                       End Sub)
                Invoke(Sub() Stop_Click(Nothing, Nothing))
                Return

            End If

            ' Once the file has content, the client is disposed first, then play is pressed; since
            ' FileExists is now True, PlayOrPause_Click takes the player branch instead of
            ' starting another wait.
            If FileExists() Then
                ' Play the file and shut down
                Invoke(Sub()
                           DisposeThread()
                       End Sub)
                Invoke(Sub() PlayOrPause_Click(Nothing, Nothing))
                Return
            Else
                ' A WebException from starting the download is swallowed so the loop keeps polling
                ' until cancel or timeout.
                Try
                    If Not downloader.IsBusy Then
                        CreateFileToTemp(Audio_URL)
                    End If
                Catch ex As WebException
                End Try

            End If
            Thread.Sleep(100)
        End While

    End Sub

    ''' <summary>
    ''' With no usable file it only starts a wait, and only when no waiting thread is alive, so
    ''' repeated clicks during a download share one thread. With the file present it steps the
    ''' player: Closed, MediaEnded or Stopped loads the file if needed and plays, Playing pauses,
    ''' and Paused resumes. The caption changes only when the player call reports success.
    ''' </summary>
    Private Sub PlayOrPause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bt_PlayOrPause.Click
        If FileExists() = False Then
            If thr_Pending Is Nothing Then
                thr_start()
            ElseIf thr_Pending.IsAlive = False Then
                thr_start()
            End If

        Else

            Select Case MPlayer.PlayState()
                Case MCIAudioPlayer.PlayStates.Closed, MCIAudioPlayer.PlayStates.MediaEnded, MCIAudioPlayer.PlayStates.Stopped
                    ' Url is reassigned only when the verse or reciter changed, so replaying the
                    ' same verse reuses the loaded file.
                    If MPlayer.Url <> FILENAME() Then MPlayer.Url = FILENAME()
                    If MPlayer.Do_Play Then bt_PlayOrPause.Text = PAUSE_TEXT

                Case MCIAudioPlayer.PlayStates.Playing
                    If MPlayer.Do_Pause Then bt_PlayOrPause.Text = PLAY_TEXT

                Case MCIAudioPlayer.PlayStates.Paused
                    If MPlayer.Do_Resume Then bt_PlayOrPause.Text = PAUSE_TEXT

            End Select

            Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Reacts only while the player still holds the current verse's file, so events for a file left
    ''' behind by Seek or a reciter change are ignored. When playback ends, Repeat plays again,
    ''' AutoPlay moves to the next verse, and otherwise the caption returns to play.
    ''' </summary>
    Private Sub Me_PlayStateChanged(ByVal state As MCIAudioPlayer.PlayStates)

        If MPlayer.Url = FILENAME() Then

            Select Case state
                Case MCIAudioPlayer.PlayStates.Stopped, MCIAudioPlayer.PlayStates.MediaEnded, MCIAudioPlayer.PlayStates.Closed

                    If Repeat Then
                        PlayOrPause_Click(Nothing, Nothing)
                    ElseIf AutoPlay Then
                        ' Compares against the value Kuran returns for BookIndex.Chapter: if it is
                        ' 7, verse 6 advances to 7, raises MediaEnded and plays, while verse 7
                        ' switches AutoPlay off. MediaEnded is raised after the index moves, so
                        ' handlers see the new verse.
                        If _Index.Verse < Kuran(BookIndex.Chapter) Then
                            _Index.Verse += 1
                            RaiseEvent MediaEnded(Me, New EventArgs)
                            ' If the next verse is not cached, this press starts a wait and
                            ' AutoPlay stays on.
                            PlayOrPause_Click(Nothing, Nothing)
                        ElseIf _Index.Verse = Kuran(BookIndex.Chapter) Then
                            AutoPlay = False
                            bt_AutoPlay.BackgroundImage = My.Resources.PlayerButtonsResource.bt_all_off
                            bt_PlayOrPause.Text = PLAY_TEXT
                        End If
                    Else
                        bt_PlayOrPause.Text = PLAY_TEXT
                    End If

                Case MCIAudioPlayer.PlayStates.Playing
                    bt_PlayOrPause.Text = PAUSE_TEXT
            End Select

            Invalidate()
        End If


    End Sub

    ''' <summary>
    ''' Also reached from a wait timeout and from a chapter change in Seek; it leaves both modes
    ''' off.
    ''' </summary>
    Private Sub Stop_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles bt_Stop.Click
        If AutoPlay Then
            AutoPlay = False
            bt_AutoPlay.BackgroundImage = My.Resources.PlayerButtonsResource.bt_all_off
        End If
        If Repeat Then
            Repeat = False
            bt_Repeat.BackgroundImage = My.Resources.PlayerButtonsResource.bt_repeat_off
        End If
        bt_PlayOrPause.Text = PLAY_TEXT
        MPlayer.Do_Stop()
    End Sub

    Private Sub Button_Volume_Click(ByVal Sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Draws the top and bottom border lines from the combo box's right edge to the control's right
    ''' side; the combo box gets the same colour through its BorderColor.
    ''' </summary>
    Private Sub KuranPlayer_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawLine(_borderColor, CB_Recitors.Right, 0, ClientRectangle.Width - 1, 0)
        e.Graphics.DrawLine(_borderColor, CB_Recitors.Right, ClientRectangle.Height - 1, ClientRectangle.Width - 1, ClientRectangle.Height - 1)
    End Sub

    ''' <summary>
    ''' The Try skips child controls that refuse the colour, as some Windows Forms controls throw
    ''' when given a transparent BackColor.
    ''' </summary>
    Private Sub KuranPlayer_BackColorChanged(sender As Object, e As EventArgs) Handles MyBase.BackColorChanged
        For Each ctl As Control In Controls
            Try
                ctl.BackColor = BackColor
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Both toggle images are set to their off versions whatever AutoPlay and Repeat currently are.
    ''' </summary>
    Private Sub KuranPlayer_ForeColorChanged(sender As Object, e As EventArgs) Handles MyBase.ForeColorChanged
        CB_Recitors.ForeColor = ForeColor
        TrackBar1.ForeColor = ForeColor
        bt_PlayOrPause.LinkColor = ENABLED_COLOR
        bt_AutoPlay.BackgroundImage = My.Resources.PlayerButtonsResource.bt_all_off
        bt_Repeat.BackgroundImage = My.Resources.PlayerButtonsResource.bt_repeat_off
    End Sub

#End Region

    ''' <summary>
    ''' The display text is set first from the current reciter, then the list is rebuilt in
    ''' Globals.Language with the selection restored from _Reciter.
    ''' </summary>
    Public Sub SetLanguage()
        CB_Recitors.DisplayText = _Audio.ReciterName(CInt(_Reciter), Globals.Language)
        Populate_ComboBoxRecitors()
    End Sub

#Region "Private"

    ''' <summary>
    ''' Moves playback to another verse. A different chapter stops everything and clears both modes,
    ''' while a different verse in the same chapter plays at once only when Repeat or AutoPlay is
    ''' on. A wait alive for the old verse is cancelled, and Pending starts a new one when a mode is
    ''' still on.
    ''' </summary>
    Public Sub Seek(ByVal index As ChapterVerse)

        Dim isNewChapter As Boolean = index.Chapter <> _Index.Chapter
        Dim isNewVerse As Boolean = index.Verse <> _Index.Verse

        ' thr_Pending?.IsAlive is Nothing before any wait has started, which AndAlso treats as
        ' False.
        If (isNewChapter Or isNewVerse) AndAlso (thr_Pending?.IsAlive) Then
            ' cancel out the current pending job
            thr_CancellationPending = True
        End If

        If isNewChapter Then
            AutoPlay = False
            Repeat = False
            bt_AutoPlay.BackgroundImage = My.Resources.PlayerButtonsResource.bt_all_off
            bt_Repeat.BackgroundImage = My.Resources.PlayerButtonsResource.bt_repeat_off

            _Index = index
            bt_Stop.PerformClick()
        Else
            ' _Index changes before Do_Stop, so a Stopped state reported for the old file no
            ' longer matches FILENAME() and Me_PlayStateChanged ignores it.
            _Index.Verse = index.Verse

            If isNewVerse Then
                If Repeat Then
                    bt_PlayOrPause.Text = PLAY_TEXT
                    MPlayer.Do_Stop()
                    PlayOrPause_Click(Nothing, Nothing)
                ElseIf AutoPlay Then
                    bt_PlayOrPause.Text = PLAY_TEXT
                    MPlayer.Do_Stop()
                    PlayOrPause_Click(Nothing, Nothing)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same index update as Seek, without cancelling a wait or replaying the new verse.
    ''' </summary>
    Private Sub _Seek(ByVal index As ChapterVerse)

        If index.Chapter <> _Index.Chapter Then
            AutoPlay = False
            Repeat = False
            bt_AutoPlay.BackgroundImage = My.Resources.PlayerButtonsResource.bt_all_off
            bt_Repeat.BackgroundImage = My.Resources.PlayerButtonsResource.bt_repeat_off

            _Index = index
            bt_Stop.PerformClick()
        End If
        If _Index.Verse <> index.Verse Then _Index.Verse = index.Verse

    End Sub

    Private Sub Me_StatusChanged(ByVal status As String)
    End Sub


    ''' <summary>
    ''' Math.Round with no mode rounds halves to even: 255 + 0 gives 127.5 and then 128, while 5 + 0
    ''' gives 2.5 and then 2. A sum of 0 returns 0 directly.
    ''' </summary>
    Private Function MathAverage(ByVal value1 As Integer, ByVal value2 As Integer) As Integer

        Dim sum As Integer = value1 + value2
        If sum = 0 Then Return sum

        Dim half As Double = sum / 2
        Return CInt(Math.Round(half, 0))

    End Function

    'DO NOT DELETE
    Private Sub TrackBar1_ValueChanged(ByVal value As Integer) Handles TrackBar1.ValueChanged
        ' The trackbar passes its new value straight to the player volume.
        MPlayer.Volume = value
    End Sub

#End Region

    ''' <summary>
    ''' helper method to format a size in bytes
    ''' </summary>
    ''' <param name="amount">file length in bytes as a decimal</param>
    ''' <param name="sfx">if TRUE, pads the number to three digits</param>
    Public Function FormatFileSize(ByVal amount As Decimal,
                                  Optional ByVal sfx As Boolean = False) As String

        ' Divides by 1024 while the whole part of the quotient is above zero. For example, 1536
        ' gives 1.5 with counter 1, so "1.5KB", or "001.5KB" with sfx. Zero returns "0Bytes", and
        ' a counter past PB shows "?".
        Dim suffixes() As String = {"Bytes", "KB", "MB", "GB", "TB", "PB"}

        If amount = 0 Then Return 0 & suffixes(0)
        Dim counter As Integer = 0
        While Fix(amount / 1024) > 0
            amount /= 1024
            counter += 1
        End While

        Return String.Format(If(sfx, "{0:000.0}{1}", "{0:0.0}{1}"), amount, If(counter < suffixes.Length, suffixes(counter), "?"))

    End Function

    ''' <summary>
    ''' we need a function to measure the size of the saveDirectory. When
    ''' it exceeds four gig, then delete its contents to free up the drive 
    ''' C: which usually gets very cluttered up
    ''' </summary>
    Dim TotalSize As Long
    ''' <summary>
    ''' Adds every file length under RootFolder into the TotalSize field, recursing into subfolders
    ''' whose return values are discarded because the field already holds the running sum. The field
    ''' is not reset here, so callers zero it first. An unreadable folder silently ends that
    ''' folder's count, and the sum so far is returned.
    ''' </summary>
    Public Function GetDirSize(ByVal RootFolder As String) As Long

        Try
            Dim DirInfo As New IO.DirectoryInfo(RootFolder)

            Dim FileInfoList() As IO.FileInfo = DirInfo.GetFiles()
            For Each Finfo As IO.FileInfo In FileInfoList
                TotalSize += Finfo.Length
            Next

            Dim DirInfoList() As IO.DirectoryInfo = DirInfo.GetDirectories()
            For Each SubDir As IO.DirectoryInfo In DirInfoList
                GetDirSize(SubDir.FullName)
            Next

        Catch ex As Exception

        End Try

        Return TotalSize

    End Function

    ''' <summary>
    ''' Deletes the whole cache, including all reciter folders, and recreates the empty root;
    ''' CreateFileToTemp recreates reciter folders on demand. Returns False if the deletion throws.
    ''' </summary>
    Public Function FreeSpace() As Boolean

        Try
            If IO.Directory.Exists(fullpath) Then
                IO.Directory.Delete(fullpath, True)
                IO.Directory.CreateDirectory(fullpath)
            End If
        Catch
            Return False
        End Try

        Return True

    End Function

End Class
