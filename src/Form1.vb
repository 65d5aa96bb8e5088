' Hosts the main reader window and keeps the shared BookIndex position in step with the chapter
' and verse combo boxes, the editable chapter:verse label, the scripture view, the recital panel
' and the audio player. Every navigation path writes BookIndex first, then calls UpdateStuff and
' the Quran1 view: buttons, combo boxes, a typed position, the index, search results and the end
' of the audio. Combo handlers are detached where a programmatic selection would otherwise run
' navigation again. Startup is ordered: the constructor builds the child panels, Me_Shown fills
' the menus, installs the text and applies the language, and a timer waits for loading to finish
' before the index is shown. One of four panels sits below the top menu at a time, swapped by
' AddWnd and RemoveWnd. A remote info document supplies the update check, the contact details and
' the download address.
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports System.Text.Json
Imports System.Text.Json.Serialization
Imports QuranAlone.KoranProcessor.Text
Imports System.Text.Encodings.Web

Public Class Form1

    ''' <summary>
    ''' The version constants are in day, month, year order, the same order IsNewerVersion uses to
    ''' split a remote version string.
    ''' </summary>
    Public Shared ReadOnly APP_TITLE As String = "Quran Alone r. " & APP_VERSION_COMBINED
    Public Const APP_VERSION_SHORTDAY = "6"
    Public Const APP_VERSION_SHORTMONTH = "7"
    Public Const APP_VERSION_SHORTYEAR = "25"
    Public Const APP_VERSION_COMBINED = APP_VERSION_SHORTDAY & "." & APP_VERSION_SHORTMONTH & "." & APP_VERSION_SHORTYEAR

    ''' <summary>
    ''' Index1, Recital1 and SearchEnhanced1 are created once in the constructor and moved in and
    ''' out of Controls, so each keeps its state between tab switches.
    ''' </summary>
    Private WithEvents Index1 As Index
    Private WithEvents Recital1 As Recital
    Private WithEvents SearchEnhanced1 As SearchEnhanced
    ''' <summary>
    ''' Created only on first use by ToolStripButton_Learn_Click, whose Name assignment lets the
    ''' open-forms scans find it.
    ''' </summary>
    Private WithEvents __ABJADIYAH As Learn
    ''' <summary>
    ''' Guards Timer1_Tick so KuranLoaded runs exactly once.
    ''' </summary>
    Private executed As Boolean = False
    Private WithEvents Timer1 As Timer
    ''' <summary>
    ''' Starts as Index because Me_Shown shows that panel first; MultiToolStripButtons_Click
    ''' compares against it to know which panel to remove.
    ''' </summary>
    Private selectedWnd As Wnd = Wnd.Index


    Public Sub New()

        ' Mandatory for initialization.
        InitializeComponent()

        ' Double buffering and user painting reduce flicker when the docked panels resize and
        ' repaint.
        DoubleBuffered = True
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        UpdateStyles()
        Quran1.Name = "Quran1"
        ' Quran1 lives inside QuranHost rather than on the form, so the scripture view is shown
        ' and hidden by adding or removing QuranHost as a whole.
        QuranHost.Controls.Add(Quran1)
        Quran1.BackColor = Color.Transparent
        Quran1.Cursor = Cursors.Arrow
        Quran1.Dock = DockStyle.Fill
        Quran1.ForeColor = SystemColors.ActiveCaptionText
        Quran1.Location = New System.Drawing.Point(0, 0)
        Quran1.MinimumSize = New System.Drawing.Size(5, 5)
        Quran1.Size = New System.Drawing.Size(769, 448)
        ToolStripButton_Update.Visible = False
        ' Add any initialization after the InitializeComponent() call.
        Kuran.InitializeQuranStructure()
        ' The structure and the language list must exist before Me_Shown builds chapter names and
        ' language menu items.
        GetLanguagesList()
        __ABJADIYAH = Nothing
        ' The panels are built here, before Me_Shown, because SetLanguage calls into Recital1,
        ' Index1 and SearchEnhanced1.
        Recital1 = New Recital
        Index1 = New Index
        SearchEnhanced1 = New SearchEnhanced
    End Sub

    Public Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' This title is temporary; SetLanguage below replaces it with the current chapter name and
        ' APP_TITLE.
        Me.Text = APP_TITLE & " [v1.0]"

        ComboBox_Chapters_AddContent()
        For Each s As String In AppLanguages
            ' Each item's text is the language name itself, which LanguageMenuItem_Click reads
            ' back as the new Language.
            ToolStrip_Options.DropDownItems.Add(s, LanguageFlag(s), AddressOf LanguageMenuItem_Click)
        Next s

        Kuran.Install()
        ' Runs after Install and after the chapter combo is filled, so its relabelling loop finds
        ' one entry per chapter.
        SetLanguage()

        ' --------------------------------------------------------------------
        Timer1 = New Timer()
        ' Polls every 100 ms until Kuran.Loading turns false; Timer1_Tick then stops and disposes
        ' the timer.
        Timer1.Interval = 100
        AddHandler Timer1.Tick, AddressOf Timer1_Tick
        Timer1.Start()
        AddHandler Player1.MPlayer.PlayStateChanged, AddressOf Player1_PlayStateChanged

        ToolStripButton_Update.Visible = False
        ' Not awaited: the check runs in the background and only reveals the update button if a
        ' newer version is reported.
        CheckForUpdates()
        ' Shows the initial panel, Index, since selectedWnd starts with that value.
        AddWnd(selectedWnd)
    End Sub

    Public Sub Timer1_Tick(sender As Object, e As EventArgs)

        ' executed blocks a tick already queued after the timer stops, and the Kuran.Loading test
        ' keeps polling until loading ends.
        If Not executed AndAlso Not Kuran.Loading Then

            ' The handler is detached and the timer stopped before Dispose so no further tick
            ' reaches this method.
            RemoveHandler Timer1.Tick, AddressOf Timer1_Tick
            Timer1.Stop()

            executed = True

            Timer1.Dispose()

            KuranLoaded()
        End If
    End Sub

    Public Sub KuranLoaded()

        ' Resets the scripture view to chapter 1, verse 0, before the index panel is shown.
        Quran1.SetIndex(1, 0)

        ' PerformClick goes through MultiToolStripButtons_Click; since selectedWnd is already
        ' Index at startup, no panel is swapped.
        ToolStrip_Index.PerformClick()
    End Sub

    ''' <summary>
    ''' Relabels every visible text for the current Language and asks each child control to do the
    ''' same; it runs at startup and after each language menu click.
    ''' </summary>
    Public Sub SetLanguage()

        'Top Panel
        Me.Text = Kuran.NameOfChapter(BookIndex.Chapter, Language) & " - " & APP_TITLE
        NextChapter.Text = Lang_Global("next_chapter", Language)
        PreviousChapter.Text = Lang_Global("last_chapter", Language)
        NextVerse.Text = Lang_Global("next_verse", Language)
        PreviousVerse.Text = Lang_Global("last_verse", Language)
        'Left Panel
        ToolStrip_Options.Text = Lang_Global("settings_tab", Language)
        ToolStrip_Quran.Text = Lang_Global("quran_tab", Language)
        ToolStrip_Recital.Text = Lang_Global("recitation_tab", Language)
        ToolStrip_Index.Text = Lang_Global("index_tab", Language)
        ToolStrip_Contact.Text = Lang_Global("contact_tab", Language)
        ToolStrip_Search.Text = Lang_Global("search_tab", Language)

        ToolStripButton_Learn.Text = Lang_Global("abc_tab", Language)
        CreditsToolStripMenuItem.Text = Lang_Global("credits_tab", Language)
        ToolStripButton_Update.Text = "🔶 " & Lang_Global("update_tab", Language)

        'Chapters and Ayats
        If ComboBox_Chapters.Items.Count = Chapters Then
            ' Chapter entries are rewritten in place only when the combo already holds one entry
            ' per chapter, so the current selection is kept.
            For ch = 1 To Chapters
                ComboBox_Chapters.Items(ch - 1) = ch & "  " & Kuran.NameOfChapter(ch, Language)
            Next
        End If

        ComboBox_Chapters.DisplayText = Kuran.NameOfChapter(BookIndex.Chapter, Language)
        ComboBox_Verses.DisplayText = Lang_Global("ayah", Language)

        Recital1.SetLanguage()
        Index1.RefreshLanguage()
        Player1.SetLanguage()
        Quran1.SetLanguage()
        SearchEnhanced1.SetLanguage()
        SearchSimple1.SetLanguage()
        RelocateControls()

        ' The Learn window is refreshed only while it is open, so a closed or never-created one is
        ' skipped and __ABJADIYAH is not touched while it is Nothing.
        For Each frm As Form In Application.OpenForms
            If frm.Name = "__ABJADIYAH" Then
                __ABJADIYAH.SetLanguage()
                Exit For
            End If
        Next

        ' Runs last, after the child controls have applied their new texts.
        UpdateLocationsOfMenu()
    End Sub

    Public Sub ComboBox_Chapters_AddContent()
        ' The handler is off while items are added and back on before SelectedIndex = 0, so that
        ' assignment does run ComboBox_Chapters_SelectedIndexChanged, which only moves the
        ' position when BookIndex.Chapter differs from 1.
        RemoveHandler ComboBox_Chapters.SelectedIndexChanged, AddressOf ComboBox_Chapters_SelectedIndexChanged
        For i = 1 To Chapters
            Dim chapterStr As String = i & " " & Kuran.NameOfChapter(i, Language)
            ComboBox_Chapters.Items.Add(chapterStr)
        Next
        AddHandler ComboBox_Chapters.SelectedIndexChanged, AddressOf ComboBox_Chapters_SelectedIndexChanged
        ' Fills the verse combo for chapter 1 to match the first chapter entry selected next.
        ComboBoxAyats_AddContent(1)
        ComboBox_Chapters.SelectedIndex = 0
    End Sub

    Private Sub Me_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        QuranHost.Invalidate()
    End Sub

    ' Function to compare two version numbers
    Public Function IsNewerVersion(version1 As String, version2 As String) As Boolean
        ' Split the version numbers into their individual parts
        Dim parts1() As String = version1.Split(".")
        ' Both strings need at least three dot-separated numeric parts in day.month.year order;
        ' fewer parts or non-numbers throw, which IsUpdateAvailable catches and treats as no
        ' update.
        Dim parts2() As String = version2.Split(".")

        ' Convert parts to integers for comparison
        Dim v1_day As Integer = Convert.ToInt32(parts1(0))
        Dim v1_month As Integer = Convert.ToInt32(parts1(1))
        Dim v1_year As Integer = Convert.ToInt32(parts1(2))

        Dim v2_day As Integer = Convert.ToInt32(parts2(0))
        Dim v2_month As Integer = Convert.ToInt32(parts2(1))
        Dim v2_year As Integer = Convert.ToInt32(parts2(2))

        ' Compare year, month, day
        If v2_year > v1_year Then Return True
        If v2_year < v1_year Then Return False

        ' Year decides first, then month, then day, and True means version2 is strictly later:
        ' version1 "2.3.10" against version2 "1.4.10" has equal years and months 4 > 3, so True
        ' even though its day is smaller.
        If v2_month > v1_month Then Return True
        If v2_month < v1_month Then Return False

        If v2_day > v1_day Then Return True
        If v2_day < v1_day Then Return False

        ' If versions are equal
        Return False
    End Function

    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the chapter:verse label centred and the navigation buttons pinned to the edges
        ' when the window width changes.
        RelocateControls()
    End Sub

    Private Sub UpdateLocationsOfMenu()
        ' Player1 and SearchSimple1 take the chapter combo's height so the top menu row lines up.
        Player1.Height = ComboBox_Chapters.Height
        SearchSimple1.Height = ComboBox_Chapters.Height
        Player1.Refresh()
        SearchSimple1.Refresh()
    End Sub

    Private Sub Label_ChapterVerse_SizeChanged(sender As Object, e As EventArgs) Handles Label_ChapterVerse.SizeChanged
        ' The label's width follows its content, so every width change must centre it again.
        RelocateControls()
    End Sub

    Private Sub RelocateControls()

        ' Integer division halves both widths: a 600-wide panel and a 90-wide label give Left =
        ' 300 - 45 = 255.
        Label_ChapterVerse.Left = Me.CustomPanel_TopMenu.ClientSize.Width \ 2 - Label_ChapterVerse.Width \ 2

        PreviousChapter.Left = 30
        PreviousVerse.Left = PreviousChapter.Right
        ' NextChapter sits 30 pixels from the right edge with NextVerse directly to its left; with
        ' a client width of 800, NextChapter 100 wide and NextVerse 80 wide, NextChapter.Left is
        ' 670 and NextVerse.Left is 590, ending exactly at 670.
        NextChapter.Left = Me.ClientSize.Width - 30 - NextChapter.Width
        NextVerse.Left = Me.ClientSize.Width - 30 - (NextChapter.Width + NextVerse.Width)
    End Sub

    Private Sub RTB_Progress(sender As Object, value As Integer) Handles Quran1.LoadProgressChanged
        Dim s As String = ""
        ' A progress value of 0 restores the normal title; any other value is shown as a
        ' percentage, e.g. 40 gives the chapter name followed by " -  (40 %)".
        If value = 0 Then
            s = (Kuran.NameOfChapter(BookIndex.Chapter, Language)) & " - " & APP_TITLE
        Else
            s = (Kuran.NameOfChapter(BookIndex.Chapter, Language) & " -  (" & value.ToString() & " %)")
        End If
        Me.Text = s
    End Sub


    Private Sub Recital1_PerformNextVerse(sender As Object, e As EventArgs) Handles Recital1.PerformNextVerse
        ' Recital advancing on its own uses the same step as the Next verse button, so it stops at
        ' the chapter's last verse.
        NextVerse_Click(Nothing, Nothing)
    End Sub

    Public Sub Player1_PlayStateChanged(state As MCIAudioPlayer.PlayStates)

        ' = binds tighter than Or, so Recital1 is told audio is active while playing, or while
        ' AutoPlay or Repeat is on even between verses.
        Recital1.IsPlayingAudio = state = MCIAudioPlayer.PlayStates.Playing Or Player1.AutoPlay Or Player1.Repeat
    End Sub

    ''' <summary>
    ''' Shared tail of every position change: refreshes the title and moves the player and recital
    ''' panel to BookIndex, while callers still handle the combo boxes and the scripture view
    ''' themselves.
    ''' </summary>
    Private Sub UpdateStuff()
        Dim s As String = (Kuran.NameOfChapter(BookIndex.Chapter, Language))
        Me.Text = s & " - " & APP_TITLE
        Player1.Seek(BookIndex)
        Recital1.SetIndex(BookIndex)
    End Sub

    Private Sub Label_ChapterVerse_KeyUp(sender As Object, e As KeyEventArgs) Handles Label_ChapterVerse.KeyUp
        If e.KeyCode = Keys.Enter Then

            ' Captured before parsing so any failure restores the position shown before the edit.
            Dim defaultValue = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString

            Try

                ' Expects "chapter:verse"; text such as "abc" or "12" throws and lands in the
                ' Catch.
                Dim st = Label_ChapterVerse.Text.Trim.Split(":")
                Dim sura = CInt(st(0))
                Dim ayat = CInt(st(1))

                ' Kuran(sura) is used as the verse count of that chapter, the same bound the verse
                ' combo is filled to.
                If sura >= 1 AndAlso sura <= Chapters AndAlso
                        ayat >= 1 AndAlso ayat <= Kuran(sura) Then

                    ' UPDATE ALL STUFF
                    If ComboBox_Chapters.SelectedIndex + 1 = sura AndAlso ComboBox_Verses.SelectedIndex + 1 = ayat Then
                        ' Nothing changes when the typed position is already the one selected in
                        ' both combos.
                        Exit Sub
                    End If

                    BookIndex.Chapter = sura
                    BookIndex.Verse = ayat
                    ' Handlers are detached around these selections because the chapter handler
                    ' would reset the verse to 1 and the verse handler would run the update a
                    ' second time.
                    RemoveHandler ComboBox_Chapters.SelectedIndexChanged, AddressOf ComboBox_Chapters_SelectedIndexChanged
                    ComboBox_Chapters.SelectedIndex = BookIndex.Chapter - 1
                    AddHandler ComboBox_Chapters.SelectedIndexChanged, AddressOf ComboBox_Chapters_SelectedIndexChanged
                    ' The verse combo holds "1" up to the verse count, so it only needs rebuilding
                    ' when the count differs; the rebuild selects the first entry, and the next
                    ' lines select the typed verse.
                    If ComboBox_Verses.Items.Count <> Kuran(sura) Then
                        ComboBoxAyats_AddContent(BookIndex.Chapter)
                    End If
                    RemoveHandler ComboBox_Verses.SelectedIndexChanged, AddressOf ComboBox_Verses_SelectedIndexChanged
                    ' FindStringExact on the verse number finds index verse - 1 because the items
                    ' are the numbers in order.
                    ComboBox_Verses.SelectedIndex = ComboBox_Verses.FindStringExact(BookIndex.Verse.ToString)
                    AddHandler ComboBox_Verses.SelectedIndexChanged, AddressOf ComboBox_Verses_SelectedIndexChanged
                    UpdateStuff()
                    Recital1.SetIndex(BookIndex)
                    Quran1.SetIndex(BookIndex.Chapter, ayat)
                    Quran1.Scroll(ayat)
                    ComboBox_Chapters.DisplayText = Kuran.NameOfChapter(BookIndex.Chapter, Language)
                Else
                    ' An out-of-range position puts the current BookIndex back into the label.
                    Label_ChapterVerse.Text = $"{BookIndex.Chapter}:{BookIndex.Verse}"
                End If

            Catch ex As Exception

                Label_ChapterVerse.Text = defaultValue
            End Try
        End If
    End Sub

    Private Sub Label_ChapterVerse_ContentsResized(sender As Object, e As ContentsResizedEventArgs) Handles Label_ChapterVerse.ContentsResized
        ' Makes the label exactly as wide as its text, which raises SizeChanged and centres it
        ' again.
        Label_ChapterVerse.Width = e.NewRectangle.Width
    End Sub

    Private Sub PreviousVerse_Click(Sender As Object, e As EventArgs) Handles PreviousVerse.Click
        ' Does not cross into the previous chapter; at verse 1 nothing happens.
        If BookIndex.Verse > 1 Then
            BookIndex.Verse = BookIndex.Verse - 1
            Label_ChapterVerse.Text = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString
            UpdateStuff()

            Quran1.Scroll(BookIndex.Verse)
            ' The verse handler is attached here, so this selection also runs
            ' ComboBox_Verses_SelectedIndexChanged with the same verse, repeating the label,
            ' UpdateStuff and scroll.
            ComboBox_Verses.SelectedIndex = ComboBox_Verses.FindStringExact(BookIndex.Verse.ToString)
        End If
    End Sub

    Private Sub NextVerse_Click(sender As Object, e As EventArgs) Handles NextVerse.Click
        ' Stops at the chapter's last verse, which is also where playback driven by MediaEnded
        ' stops advancing.
        If BookIndex.Verse < Kuran(BookIndex.Chapter) Then
            BookIndex.Verse = BookIndex.Verse + 1
            Label_ChapterVerse.Text = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString
            UpdateStuff()

            Quran1.Scroll(BookIndex.Verse)
            ComboBox_Verses.SelectedIndex = ComboBox_Verses.FindStringExact(BookIndex.Verse.ToString)
        End If
    End Sub

    Private Sub ComboBoxAyats_AddContent(sura As Integer)
        With ComboBox_Verses
            ' Detached so clearing, refilling and selecting the first entry do not change
            ' BookIndex; callers set the position themselves.
            RemoveHandler .SelectedIndexChanged, AddressOf Me.ComboBox_Verses_SelectedIndexChanged
            .Items.Clear()
            Dim count As Integer = Kuran(sura)

            For i = 1 To count
                .Items.Add(CStr(i))
            Next

            ' Requires Kuran(sura) to be at least 1 so there is a first entry to select.
            .SelectedIndex = 0

            AddHandler .SelectedIndexChanged, AddressOf Me.ComboBox_Verses_SelectedIndexChanged
        End With
    End Sub

    Private Sub ComboBox_Verses_SelectedIndexChanged(sender As Object, e As EventArgs)

        ' Item index i stands for verse i + 1, matching the numbered items
        ' ComboBoxAyats_AddContent adds.
        BookIndex.Verse = ComboBox_Verses.SelectedIndex + 1
        Label_ChapterVerse.Text = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString
        UpdateStuff()

        Recital1.SetIndex(BookIndex)
        Quran1.Scroll(BookIndex.Verse)
    End Sub

    Private Sub Player1_MediaEnded(sender As Object, e As EventArgs) Handles Player1.MediaEnded
        ' When the current audio finishes, playback moves on through the same path as the Next
        ' verse button.
        NextVerse_Click(Nothing, Nothing)
    End Sub

    Private Sub PreviousSura_Click(Sender As Object, e As EventArgs) Handles PreviousChapter.Click
        ' At the first chapter only the combo's display text is refreshed.
        If BookIndex.Chapter > 1 Then

            BookIndex.Chapter = BookIndex.Chapter - 1
            BookIndex.Verse = 1
            Label_ChapterVerse.Text = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString
            UpdateStuff()

            ' BookIndex already holds the new chapter, so the chapter handler fired by this
            ' selection finds no difference and only resets DisplayText.
            ComboBox_Chapters.SelectedIndex = BookIndex.Chapter - 1
            ' Rebuilt after the chapter selection so the verse list matches the new chapter and
            ' sits on verse 1.
            ComboBoxAyats_AddContent(BookIndex.Chapter)

            Quran1.SetIndex(BookIndex.Chapter, 1)
        End If
        ComboBox_Chapters.DisplayText = Kuran.NameOfChapter(BookIndex.Chapter, Language)
    End Sub

    Private Sub NextSura_Click(Sender As Object, e As EventArgs) Handles NextChapter.Click
        If BookIndex.Chapter < Chapters Then

            BookIndex.Chapter = BookIndex.Chapter + 1
            BookIndex.Verse = 1
            Label_ChapterVerse.Text = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString
            UpdateStuff()

            ComboBox_Chapters.SelectedIndex = BookIndex.Chapter - 1
            ComboBoxAyats_AddContent(BookIndex.Chapter)

            Quran1.SetIndex(BookIndex.Chapter, 1)
        End If
        ComboBox_Chapters.DisplayText = Kuran.NameOfChapter(BookIndex.Chapter, Language)
    End Sub

    Private Sub Index1_ChapterChanged(e As Integer) Handles Index1.ChapterChanged
        ' Picking the chapter already open skips the reload but still switches to the scripture
        ' panel.
        If BookIndex.Chapter <> e Then

            BookIndex.Chapter = e
            BookIndex.Verse = 1
            Label_ChapterVerse.Text = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString
            UpdateStuff()

            ComboBox_Chapters.SelectedIndex = BookIndex.Chapter - 1
            ComboBoxAyats_AddContent(BookIndex.Chapter)

            ' Math.Max keeps the view's chapter at 1 or above even if the index reports a lower
            ' value.
            Quran1.SetIndex(Math.Max(e, 1), 1)
        End If
        ToolStrip_Quran.PerformClick()
        ComboBox_Chapters.DisplayText = Kuran.NameOfChapter(BookIndex.Chapter, Language)
    End Sub

    Private Sub SearchSimple1_SearchValueChanged(index As ChapterVerse) Handles SearchSimple1.SearchValueChanged

        ' Only a different chapter triggers the reload; the verse is applied below either way.
        If BookIndex.Chapter <> index.Chapter Then

            BookIndex.Chapter = index.Chapter
            BookIndex.Verse = 1
            Label_ChapterVerse.Text = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString
            UpdateStuff()

            ComboBox_Chapters.SelectedIndex = BookIndex.Chapter - 1
            ComboBoxAyats_AddContent(BookIndex.Chapter)

            ' The view is loaded with verse 0 here, and the verse combo selection below then
            ' scrolls it to the hit.
            Quran1.SetIndex(Math.Max(index.Chapter, 1), 0)
        End If
        ' With the verse handler attached, this sets BookIndex.Verse and scrolls; if the combo
        ' already shows that index, no event fires and nothing moves.
        ComboBox_Verses.SelectedIndex = index.Verse - 1

        ToolStrip_Quran.PerformClick()
        ComboBox_Chapters.DisplayText = Kuran.NameOfChapter(BookIndex.Chapter, Language)
    End Sub

    Private Sub SearchEnhanced1_Redirect(index As ChapterVerse) Handles SearchEnhanced1.Redirect

        If BookIndex.Chapter <> index.Chapter Then

            BookIndex.Chapter = index.Chapter
            BookIndex.Verse = 1
            Label_ChapterVerse.Text = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString
            UpdateStuff()

            ComboBox_Chapters.SelectedIndex = BookIndex.Chapter - 1
            ComboBoxAyats_AddContent(BookIndex.Chapter)

            ' Unlike the simple search, the view loads straight at the found verse, and the result
            ' opens in the recital panel instead of the scripture panel.
            Quran1.SetIndex(index.Chapter, index.Verse)
        End If
        ComboBox_Verses.SelectedIndex = index.Verse - 1

        ToolStrip_Recital.PerformClick()
        ComboBox_Chapters.DisplayText = Kuran.NameOfChapter(BookIndex.Chapter, Language)
    End Sub

    Private Sub ComboBox_Chapters_SelectedIndexChanged(sender As Object, e As EventArgs)

        ' The selected index is zero-based while chapters start at 1, so index 0 is chapter 1.
        Dim ind = CUShort(ComboBox_Chapters.SelectedIndex)

        ' Selections made in code after BookIndex is updated match here and only refresh
        ' DisplayText.
        If BookIndex.Chapter <> ind + 1 Then

            BookIndex.Chapter = ind + 1
            BookIndex.Verse = 1
            Label_ChapterVerse.Text = BookIndex.Chapter.ToString & ":" & BookIndex.Verse.ToString
            UpdateStuff()

            ComboBoxAyats_AddContent(BookIndex.Chapter)
            Recital1.SetIndex(BookIndex)
            Quran1.SetIndex(BookIndex.Chapter, 1)
        End If
        ComboBox_Chapters.DisplayText = Kuran.NameOfChapter(BookIndex.Chapter, Language)
    End Sub

    Private Sub CreditsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreditsToolStripMenuItem.Click

        ' The credits text uses "[&]" as a line-break placeholder.
        MsgBox(Lang_Global("credits_tab_content", Language).Replace("[&]", vbNewLine), MsgBoxStyle.Information, Lang_Global("credits_tab", Language))
    End Sub

    Private Sub TanzilnetToolStripMenuItem_Tanzil_Click(sender As Object, e As EventArgs)
        Dim url As String = "www.Tanzil.net"

        Try
            ' Any failure to start the address is reported in a message box rather than thrown.
            Process.Start(url)
        Catch ex As Exception
            ' Handle errors if the new window fails to open
            MsgBox("Failed to open " & url, MsgBoxStyle.Critical, url)
        End Try
    End Sub

    Private Sub EveryayahcomToolStripMenuItem_EveryAyah_Click(sender As Object, e As EventArgs)
        Dim url As String = "www.everyayah.com"

        Try
            Process.Start(url)
        Catch ex As Exception
            ' Handle errors if the new window fails to open
            MsgBox("Failed to open " & url, MsgBoxStyle.Critical, url)
        End Try
    End Sub

    Private Sub QuranislamorgToolStripMenuItem_QuranIslam_Click(sender As Object, e As EventArgs)
        Dim url As String = "www.quran-islam.org"

        Try
            Process.Start(url)
        Catch ex As Exception
            ' Handle errors if the new window fails to open
            MsgBox("Failed to open " & url, MsgBoxStyle.Critical, url)
        End Try
    End Sub

    Private Sub ToolStripButton_Learn_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Learn.Click

        ' Reuses the open Learn window if one is found by name; the Name assigned below is what
        ' makes this lookup work.
        For Each frm As Form In Application.OpenForms
            If frm.Name = "__ABJADIYAH" Then
                __ABJADIYAH.Show()
                Exit Sub
            End If
        Next

        ' Reached on first use or after the window has been closed, so a fresh form is built.
        __ABJADIYAH = New Learn
        __ABJADIYAH.Name = "__ABJADIYAH"
        __ABJADIYAH.Show()
    End Sub

    Private Sub LanguageMenuItem_Click(sender As Object, e As EventArgs)
        ' The item text is the language name added in Me_Shown, so it becomes the new Language
        ' directly.
        Language = CType(sender, ToolStripItem).Text
        SetLanguage()
    End Sub

    ''' <summary>
    ''' Names the four panels that can fill the area under the top menu.
    ''' </summary>
    Private Enum Wnd
        Scripture
        Recital
        Index
        Search
    End Enum

    Private Sub MultiToolStripButtons_Click(sender As Object, e As EventArgs) Handles ToolStrip_Quran.Click, ToolStrip_Index.Click, ToolStrip_Recital.Click, ToolStrip_Search.Click
        ' Kept so the panel shown before can be removed after selectedWnd is updated.
        Dim iSelectedWnd = selectedWnd

        Select Case CType(sender, ToolStripButton).Name
            Case ToolStrip_Quran.Name
                selectedWnd = Wnd.Scripture

            Case ToolStrip_Recital.Name
                selectedWnd = Wnd.Recital

            Case ToolStrip_Index.Name
                selectedWnd = Wnd.Index

            Case ToolStrip_Search.Name
                selectedWnd = Wnd.Search
        End Select

        ' Clicking the tab of the panel already shown does nothing.
        If selectedWnd <> iSelectedWnd Then
            If iSelectedWnd = Wnd.Recital Then
                ' Leaving the recital panel turns off its Automove option.
                Recital1.Automove.Checked = False
            End If
            RemoveWnd(iSelectedWnd)
            AddWnd(selectedWnd)
        End If
    End Sub

    Private Sub AddWnd(wnd As Wnd)

        Dim c As Control = Nothing
        Select Case wnd
            Case Wnd.Index
                c = Index1
                ' Initiate runs each time the index panel is shown, not only the first time.
                Index1.Initiate()
            Case Wnd.Recital
                c = Recital1
            Case Wnd.Scripture
                c = QuranHost
            Case Wnd.Search
                c = SearchEnhanced1
            Case Else
                ' Only reachable for a value outside the four Wnd members.
                Throw New Exception("No handle.")
        End Select

        Me.Controls.Add(c)
        c.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        ' Fills the client area below the top menu; the four-side anchor then keeps it sized with
        ' the form.
        c.Size = New Size(Me.ClientSize.Width, Me.ClientSize.Height - CustomPanel_TopMenu.Bottom)
        c.Location = New Point(0, CustomPanel_TopMenu.Bottom)
        c.BringToFront()
        c.Show()
    End Sub

    Private Sub RemoveWnd(wnd As Wnd)
        Select Case wnd
            Case Wnd.Index
                ' Remove only detaches; the instance stays in its field and is added again later
                ' with its state intact.
                Me.Controls.Remove(Index1)
            Case Wnd.Recital
                Me.Controls.Remove(Recital1)
            Case Wnd.Scripture
                Me.Controls.Remove(QuranHost)
            Case Wnd.Search
                Me.Controls.Remove(SearchEnhanced1)
            Case Else

        End Select
    End Sub

    Private Sub CustomPanel_TopMenu_Paint(sender As Object, e As PaintEventArgs) Handles CustomPanel_TopMenu.Paint

        ' The outer frame runs along the panel edge and the inner one 1 pixel inside it; widths
        ' shrink by 1 and 3 because DrawRectangle covers one pixel more than its width and height.
        e.Graphics.DrawRectangle(Pens.MintCream, New Rectangle(0, 0, Me.CustomPanel_TopMenu.ClientSize.Width - 1, Me.CustomPanel_TopMenu.ClientSize.Height - 1))
        e.Graphics.DrawRectangle(Pens.White, New Rectangle(1, 1, Me.CustomPanel_TopMenu.ClientSize.Width - 3, Me.CustomPanel_TopMenu.ClientSize.Height - 3))
    End Sub


    Public Sub ExportQuranToJson()
        ' Translation source
        Dim translation As Translations = Translations.Mushaf_English_Rashad_Khalifa

        ' Keys look like "[2:5]" for chapter 2 verse 5; each pair is added once, so Add never
        ' meets a duplicate.
        Dim quran = New Dictionary(Of String, String)

        For ch As Integer = 1 To Chapters
            For v As Integer = 1 To Kuran(ch)
                Dim cv = New ChapterVerse With {.Chapter = ch, .Verse = v}
                Dim verse = Kuran.Verse(cv, translation, VerseMode.TextOnly)
                quran.Add($"[{ch}:{v}]", verse)
            Next
        Next

        ' Serialize to JSON
        Dim options = New JsonSerializerOptions With {
            .WriteIndented = True, ' Pretty-print the JSON
            .Encoder = JavaScriptEncoder.UnsafeRelaxedJsonEscaping ' Prevent backslash escaping
        }
        Dim jsonString As String = JsonSerializer.Serialize(quran, options) ' Serialize the dictionary to JSON

        ' Define output file path
        Dim filePath As String = Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.Desktop),
            $"{translation.ToString.ToLower}.json")

        ' Save the JSON string to a file
        File.WriteAllText(filePath, jsonString)

        ' The file is named after the lowercased translation member and overwrites any earlier
        ' export with that name.
        MessageBox.Show("Quran JSON has been saved to Desktop.")

    End Sub

    Private Async Sub CheckForUpdates()

        ' The await resumes on the UI thread, so Visible is set from the form's thread; failures
        ' have already become False inside IsUpdateAvailable.
        ToolStripButton_Update.Visible = Await IsUpdateAvailable()

    End Sub

    Private Async Function IsUpdateAvailable() As Task(Of Boolean)
        Try
            Dim buff As String
            Dim url As String = My.Settings.AppInfoUrl
            ' A slow server gets up to 60 seconds; HttpClient reports the timeout as
            ' TaskCanceledException, caught below.
            Dim timeoutSeconds As Integer = 60
            Using httpClient As New HttpClient()
                ' Configure the timeout
                httpClient.Timeout = TimeSpan.FromSeconds(timeoutSeconds)

                ' Call the asynchronous method and wait for the result
                buff = Await httpClient.GetStringAsync(url)
                ' Only the app_version value of the remote document is used here.
                Dim remote_app_version As String = GetPropertyFromBuffer("app_version", buff)

                ' True only when the remote version is strictly later than the built-in one; equal
                ' versions keep the button hidden.
                Return IsNewerVersion(APP_VERSION_COMBINED, remote_app_version)

            End Using
        Catch ex As TaskCanceledException
            If Debugger.IsAttached Then
            End If
        Catch ex As Exception
            If Debugger.IsAttached Then
            End If
        End Try

        ' Reached after any failure, so the update button stays hidden when the check cannot
        ' complete.
        Return False
    End Function

    Private Async Sub ToolStrip_Contact_Click(sender As Object, e As EventArgs) Handles ToolStrip_Contact.Click
        ' The dialog title is the clicked item's text, which SetLanguage set for the current
        ' language.
        Dim t As String = CType(sender, ToolStripMenuItem).Text

        Try
            Dim buff As String
            Dim url As String = My.Settings.AppInfoUrl
            Using httpClient As New HttpClient()
                ' Call the asynchronous method and wait for the result
                buff = Await httpClient.GetStringAsync(url)
                ' The info document is fetched again on every click, without the timeout set in
                ' IsUpdateAvailable.
                Dim email = GetPropertyFromBuffer("email", buff)
                Dim website = GetPropertyFromBuffer("website", buff)

                Dim se As String = Lang_Global("email", Language)
                Dim sw As String = Lang_Global("website", Language)
                MsgBox($"{se}: {email}{vbNewLine}{vbNewLine}{sw}: {website}", MsgBoxStyle.Information, t)
            End Using
        Catch ex As Exception
            ' Any network or lookup failure shows a generic error under the same title.
            MsgBox("Error.", MsgBoxStyle.Critical, t)
        End Try

    End Sub

    Private Async Sub ToolStripButton_Update_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Update.Click
        Dim t As String = Lang_Global("update_tab", Language)

        Try
            Dim buff As String
            Dim url As String = My.Settings.AppInfoUrl
            Using httpClient As New HttpClient()
                ' Call the asynchronous method and wait for the result
                buff = Await httpClient.GetStringAsync(url)
                Dim app_version = GetPropertyFromBuffer("app_version", buff)
                Dim app_redirect_url = GetPropertyFromBuffer("app_redirect", buff)

                ' "[X]" becomes the remote version; "[Y]" is first turned into five line breaks
                ' plus "[Y]" and then into the address, so the address ends up five lines below
                ' the text.
                Dim sMsg As String = Lang_Global("update_tab_content", Language).Replace("[X]", app_version)
                sMsg = sMsg.Replace("[Y]", StrDup(5, vbNewLine) & "[Y]")
                sMsg = sMsg.Replace("[Y]", app_redirect_url)

                ' Only web addresses are opened
                Dim redirectUri As Uri = Nothing
                ' Anything that is not an absolute http or https address is still shown in the
                ' message but not started.
                If Uri.TryCreate(app_redirect_url, UriKind.Absolute, redirectUri) AndAlso
                        (redirectUri.Scheme = Uri.UriSchemeHttp OrElse redirectUri.Scheme = Uri.UriSchemeHttps) Then
                    Try
                        ' If starting the address directly throws, it is retried with
                        ' UseShellExecute set to True, which hands it to the shell's default
                        ' handler.
                        Process.Start(app_redirect_url)
                    Catch ex1 As Exception
                        ' Handle errors if the new window fails to open
                        Process.Start(New System.Diagnostics.ProcessStartInfo(app_redirect_url) With {
                            .UseShellExecute = True
                        })
                    End Try
                End If
                ' The message appears whether or not the address was opened.
                MsgBox(sMsg, MsgBoxStyle.Information, t)
            End Using
        Catch ex As Exception
            MsgBox("Error.", MsgBoxStyle.Critical, t)
        End Try

    End Sub

End Class
