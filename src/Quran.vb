' Shows the chapter chosen through SetIndex in a read-only rich text box, one verse per timer
' tick, for each translation checked in a list view that sits inside a draggable options panel.
' SetIndex clears the per-verse position maps and starts AppendAllTimer. AppendAll then calls
' AppendVerse for verses 1 up to Kuran(currentSura), and each call records where that verse's text
' starts and ends. When the last verse is in, Scroll uses those maps to move the caret to the
' remembered target verse and, in merged single-translation mode, to shade it. Checking a list
' item or toggling Merge rebuilds the text through SetIndex.
Imports System.Text.RegularExpressions
Public Class Quran
    Public Event LoadProgressChanged(sender As Object, value As Integer)
    ''' <summary>
    ''' Relabels the two controls, then handles each list row. It takes the translation key from
    ''' hidden column 1, looks up its localized value and splits it on '|'. The part after the bar
    ''' goes into column 2 and the part before it into column 3, the same layout PopulateListView
    ''' uses.
    ''' </summary>
    Public Sub SetLanguage()
        Merge.Text = Lang_Global("select_merge", Language)
        LinkLabel1_Options.Text = Lang_Global("settings_tab", Language)

        If listView1.Items.Count = 0 Then Exit Sub

        For Each item As ListViewItem In listView1.Items
            Dim translationtxt = item.SubItems(1).Text


            ' The localized value must contain at least one '|'. Without one, index 1 is out of
            ' range and Split(...)(1) throws.
            item.SubItems(2).Text = Lang_Global(translationtxt.ToLower, Language).Split("|")(1)
            item.SubItems(3).Text = Lang_Global(translationtxt.ToLower, Language).Split("|")(0)

        Next
        listView1.Refresh()

    End Sub

#Region "Global variables"
    Private arabicFont As Font = New Font("Arabic Typesetting", 17, FontStyle.Regular)
    Private arabicColor As Color = Color.FromArgb(70, 94, 104)
    Private currentVerse As Integer = 1
    Private currentSura As Integer = 1
    ''' <summary>
    ''' Set by SetIndex and cleared only when AppendAll has appended the last verse. It stays True
    ''' if SetIndex returns early.
    ''' </summary>
    Private isUpdating As Boolean = True
    ''' <summary>
    ''' The next verse number the timer will append. SetIndex resets it to 1.
    ''' </summary>
    Private byVerse As Integer = 1
    ''' <summary>
    ''' The verse to scroll to once a render finishes. SetIndex replaces it only when given a
    ''' nonzero scroll_index, and each Scroll call that gets past the empty check overwrites it.
    ''' </summary>
    Dim _Scroll As Integer = 1
    Dim CurrentAyahBackcolorStartEnd As New KeyValuePair(Of Integer, Integer)(0, 0)
    ''' <summary>
    ''' Maps a verse number to the character index where its Arabic text starts. Add throws on a
    ''' duplicate verse, so a render needs at most one Arabic translation checked, which
    ''' ListView1_ItemCheck enforces.
    ''' </summary>
    Protected arabicDictSerials As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Maps a verse number to the start of its first non-Arabic translation, which is where its
    ''' number label is written.
    ''' </summary>
    Protected latinicDictSerials As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' For each translation, maps a verse number to the span its text occupies. Scroll uses it to
    ''' shade verses, and its count tells Scroll whether anything has been rendered yet.
    ''' </summary>
    Protected VerseLocations As New Dictionary(Of KoranProcessor.Text.Translations, Dictionary(Of Integer, VerseInTextBox))

    ''' <summary>
    ''' EndIndex is the box's text length right after the verse was appended, and Length is EndIndex
    ''' minus StartIndex. Select(StartIndex, Length) therefore covers the recorded span.
    ''' </summary>
    Protected Class VerseInTextBox
        Property Verse As Integer
        Property Translation As KoranProcessor.Text.Translations
        Property StartIndex As Integer
        Property EndIndex As Integer
        Property Length As Integer
    End Class
    ''' <summary>
    ''' The verse whose background Scroll last shaded, or -1 for none. SetIndex resets it because
    ''' the old offsets no longer exist after the box is cleared.
    ''' </summary>
    Private CurrentlyHighlightedVerse As Integer = -1

#End Region

#Region "LoadDocument"
    ''' <summary>
    ''' With a 1 ms interval, each tick appends a single verse. The form keeps handling messages
    ''' between verses, and LoadProgressChanged reports progress as the text grows.
    ''' </summary>
    Private WithEvents AppendAllTimer As New Timer With {.Interval = 1}
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Size = New Size(120, 120)
        Me.MinimumSize = New Size(5, 5)

        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        Me.UpdateStyles()

        CP_Menu.Hide()
        PopulateListView()

        With RTb_QURAN
            .BackColor = Color.FromArgb(246, 246, 246)
            .HideSelection = True
        End With


        Me.BackColor = Color.FromArgb(246, 246, 246)
        ' Runs after PopulateListView has put the list view into CP_Menu, so the list view also
        ' gets the drag handlers.
        InstallDrag(CP_Menu)

        ' Merge is usable only with exactly one checked translation. PopulateListView has just
        ' checked one default row.
        Merge.Enabled = CheckedTranslations.Length = 1
    End Sub

    ''' <summary>
    ''' Starts a fresh render of a chapter: it resets the maps and the highlight, empties the box
    ''' and starts the timer at verse 1. Nothing is appended when no translation is checked or
    ''' Kuran.Loading is True. A scroll_index of 0 keeps the previous target, so SetIndex(2) after
    ''' SetIndex(1, 5) still scrolls to verse 5 if chapter 2 has one.
    ''' </summary>
    Public Sub SetIndex(ByVal chapter As Integer, Optional scroll_index As Integer = 0)
        If scroll_index <> 0 Then _Scroll = scroll_index
        isUpdating = True
        arabicDictSerials.Clear()
        latinicDictSerials.Clear()
        VerseLocations.Clear()
        CurrentlyHighlightedVerse = -1
        currentSura = chapter

        ' Stops a render still in progress, so its remaining ticks do not append verses of the old
        ' chapter into the cleared box.
        If AppendAllTimer.Enabled Then AppendAllTimer.Enabled = False

        With RTb_QURAN
            .Name = "RTB"
            .ReadOnly = True
            .Text = ""
            .WordWrap = True
            .ScrollBars = RichTextBoxScrollBars.Vertical
            .BorderStyle = BorderStyle.None
            .Refresh()
        End With


        If listView1.CheckedItems.Count = 0 Then Exit Sub

        If Kuran.Loading = True Then Exit Sub

        byVerse = 1
        AppendAllTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Kuran(currentSura) serves as the chapter's verse count. For a 7-verse chapter, ticks 1 to 7
    ''' append verses 1 to 7, and tick 8 finishes. On that tick it raises LoadProgressChanged with 0
    ''' (Nothing as an Integer), clears isUpdating, disposes the timer, scrolls to _Scroll and
    ''' applies Zoom.
    ''' </summary>
    Private Sub AppendAll(sender As Object, e As EventArgs) Handles AppendAllTimer.Tick
        If byVerse <= Kuran(currentSura) Then
            AppendVerse(currentSura, byVerse)
            byVerse += 1
            Exit Sub
        End If

        RaiseEvent LoadProgressChanged(Me, Nothing)
        isUpdating = False
        CType(sender, Timer).Dispose()
        Scroll(_Scroll)

        AppendAllTimer.Enabled = False
        RTb_QURAN.ZoomFactor = Zoom
    End Sub

    ''' <summary>
    ''' Moves the caret to the start of a verse. It reads arabicDictSerials when an Arabic
    ''' translation is checked and latinicDictSerials otherwise. For the chapter's last verse, it
    ''' then moves to the very end of the text so all of it comes into view.
    ''' </summary>
    Public Sub Scroll(verse As Integer)

        ' Before the first verse is appended there are no offsets, and the call is dropped without
        ' storing the target. Once any verse exists, the target is stored, so AppendAll scrolls
        ' there again when the render ends.
        If VerseLocations.Count = 0 Then Exit Sub
        _Scroll = verse
        ' During Kuran.Loading the target is kept for the next finished render, but nothing moves
        ' now.
        If Kuran.Loading = True Then Exit Sub

        If TranslationChecked(KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned) Or TranslationChecked(KoranProcessor.Text.Translations.Mushaf_Arabic_Signed) Then
            If arabicDictSerials.ContainsKey(verse) Then
                Dim serialNumber As Integer = arabicDictSerials(verse)
                RTb_QURAN.SelectionStart = serialNumber
                RTb_QURAN.SelectionLength = 0
                RTb_QURAN.ScrollToCaret()
            End If
        ElseIf Not TranslationChecked(KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned) Or Not TranslationChecked(KoranProcessor.Text.Translations.Mushaf_Arabic_Signed) Then
            If latinicDictSerials.ContainsKey(verse) Then
                Dim serialNumber As Integer = latinicDictSerials(verse)
                RTb_QURAN.SelectionStart = serialNumber
                RTb_QURAN.SelectionLength = 0
                RTb_QURAN.ScrollToCaret()
            End If
        End If
        If verse = Kuran(currentSura) Then
            RTb_QURAN.SelectionStart = RTb_QURAN.Text.Length
            RTb_QURAN.SelectionLength = 0
            RTb_QURAN.ScrollToCaret()
        End If

        ' A verse the chapter does not have, such as a target kept from a longer chapter, is not
        ' highlighted.
        If Merge.Checked AndAlso CheckedTranslations.Count = 1 AndAlso VerseLocations(CheckedTranslations(0)).ContainsKey(verse) Then
            Dim singleTranslation As KoranProcessor.Text.Translations = CheckedTranslations(0)
            ' Restores the box's own back color on the previously shaded span before shading the
            ' new one, so at most one verse is shaded at a time.
            If CurrentlyHighlightedVerse <> -1 Then
                Dim oldVerseInTextBox = VerseLocations(singleTranslation)(CurrentlyHighlightedVerse)
                RTb_QURAN.Select(oldVerseInTextBox.StartIndex, oldVerseInTextBox.Length)
                RTb_QURAN.SelectionBackColor = RTb_QURAN.BackColor
            End If

            CurrentlyHighlightedVerse = verse

            Dim verseInTextBox = VerseLocations(singleTranslation)(verse)
            Dim HighlightColor As Color = Color.FromArgb(230, 230, 240)
            RTb_QURAN.Select(verseInTextBox.StartIndex, verseInTextBox.Length)
            RTb_QURAN.SelectionBackColor = HighlightColor
        End If

    End Sub

    ''' <summary>
    ''' Reports progress as a percentage; for verse 3 of 6, 100 / 6 * 3 gives 50. It then appends
    ''' the verse once per checked translation in ascending enum order. Outside merged mode, it adds
    ''' one more line break after the group.
    ''' </summary>
    Private Sub AppendVerse(chapter As Integer, verse As Integer)
        RaiseEvent LoadProgressChanged(Me, 100 / Kuran(chapter) * verse)
        For Each translation In CheckedTranslations()
            AppendVerse(New ChapterVerse(chapter, verse), translation)
        Next

        If Merge.Checked = False Then RTb_QURAN.AppendText(StrDup(1, vbNewLine))
    End Sub

    ''' <summary>
    ''' Appends and styles one translation of one verse, records its span in VerseLocations and
    ''' records its start in the Arabic or non-Arabic start map. Arabic text is followed by the
    ''' BookMark text and is right-aligned. Other translations get a verse number label before the
    ''' first of them in the verse. In merged mode the separator is empty and line breaks inside the
    ''' verse are removed, and the box's RightToLeft follows the last translation appended.
    ''' </summary>
    Private Sub AppendVerse(index As ChapterVerse, translation As KoranProcessor.Text.Translations)
        Dim currentRichTextBox = RTb_QURAN
        Dim start As Integer = currentRichTextBox.Text.Length
        Dim latinCount As Integer
        Dim singleLatin As Boolean = False
        ' Counts the checked translations other than the two Arabic ones.
        For Each tr In CheckedTranslations()
            If tr = KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned Then Continue For
            If tr = KoranProcessor.Text.Translations.Mushaf_Arabic_Signed Then Continue For
            If TranslationChecked(tr) Then latinCount += 1
        Next

        ' singleLatin ends True when at most one non-Arabic translation is checked. It selects
        ' one leading space before the verse number instead of two.
        If latinCount > 1 Then
            singleLatin = False
        Else
            singleLatin = True
        End If

        Dim buffer As String = String.Empty
        ' translationTXT trails the Arabic verse, and the styling below relies on it being at the
        ' very end of the box.
        Dim translationTXT As String = Kuran.BookMark(index, translation, ".", False)
        Dim separator As String = vbNewLine
        If Merge.Checked Then separator = ""

        If Not [Enum].IsDefined(GetType(KoranProcessor.Text.Translations), translation) Then Throw New ArgumentOutOfRangeException("Quran.AppendVerse error.")

        Select Case translation
            Case KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned, KoranProcessor.Text.Translations.Mushaf_Arabic_Signed
                If Merge.Checked Then currentRichTextBox.RightToLeft = RightToLeft.Yes
                ' Joining with one space puts translationTXT at the end of the buffer, so it can
                ' be located from TextLength after appending.
                buffer = Kuran.Verse(index, translation, KoranProcessor.Text.VerseMode.TextOnly) & " " & translationTXT
                If Merge.Checked Then buffer = buffer.Replace(vbNewLine, "")
                Dim vtb As New VerseInTextBox With {.Translation = translation, .Verse = index.Verse}
                currentRichTextBox.AppendText(separator)
                ' start is taken after the separator, so the recorded offset and span begin at the
                ' verse text itself.
                start = currentRichTextBox.Text.Length
                Dim startIndexArabic As Integer = start
                arabicDictSerials.Add(index.Verse, startIndexArabic)

                currentRichTextBox.DeselectAll()

                vtb.StartIndex = start
                currentRichTextBox.AppendText(buffer)

                currentRichTextBox.Select(start, buffer.Length)

                If Merge.Checked = False Then currentRichTextBox.SelectionAlignment = HorizontalAlignment.Right
                currentRichTextBox.SelectionFont = arabicFont
                currentRichTextBox.SelectionColor = arabicColor
                currentRichTextBox.DeselectAll()

                ' Runs after the whole buffer has taken arabicColor, so pattern matches override
                ' it. Match indexes are relative to buffer, hence the start offset.
                HighlightPatterns(start, buffer)
                Dim highLight As Color = Color.FromArgb(216, 169, 169)
                Dim postFontColor As Color = Color.FromArgb(110, 83, 102)
                ' Styles the trailing BookMark text in three parts: its first character, the
                ' Length - 2 characters in the middle, and its last character. For a 5-character
                ' mark, characters 1 and 5 get 8.5 pt and characters 2 to 4 get 8 pt.
                currentRichTextBox.Select(currentRichTextBox.TextLength - translationTXT.Length, 1)
                currentRichTextBox.SelectionFont = New Font("Arabic Typesetting", 8.5F, FontStyle.Regular)
                currentRichTextBox.SelectionColor = postFontColor
                currentRichTextBox.DeselectAll()
                currentRichTextBox.Select(currentRichTextBox.TextLength - translationTXT.Length + 1, translationTXT.Length - 2)
                currentRichTextBox.SelectionFont = New Font("Arabic Typesetting", 8, FontStyle.Regular)
                currentRichTextBox.SelectionColor = postFontColor
                currentRichTextBox.DeselectAll()
                currentRichTextBox.Select(currentRichTextBox.TextLength - 1, 1)
                currentRichTextBox.SelectionFont = New Font("Arabic Typesetting", 8.5F, FontStyle.Regular)
                currentRichTextBox.SelectionColor = postFontColor
                currentRichTextBox.DeselectAll()

                ' Taken before the trailing space below, so a shaded span in Scroll stops at the
                ' BookMark text.
                vtb.EndIndex = currentRichTextBox.TextLength
                vtb.Length = vtb.EndIndex - vtb.StartIndex
                If Not VerseLocations.ContainsKey(translation) Then VerseLocations.Add(translation, New Dictionary(Of Integer, VerseInTextBox))
                VerseLocations(translation).Add(index.Verse, vtb)

                ' Keeps the next verse from running into this one when the separator is empty in
                ' merged mode.
                currentRichTextBox.AppendText(" ")
                currentRichTextBox.DeselectAll()

            Case Else
                If Merge.Checked Then currentRichTextBox.RightToLeft = RightToLeft.No
                buffer = Kuran.Verse(index, translation, KoranProcessor.Text.VerseMode.TextOnly)
                If Merge.Checked Then buffer = buffer.Replace(vbNewLine, "")
                ' Falls back to a second face when the first one is not installed.
                Dim faceFont As String = If(IsFontInstalled("Calibri Light"), "Calibri Light", "Century Gothic")
                Dim vtb As New VerseInTextBox With {.Translation = translation, .Verse = index.Verse}
                currentRichTextBox.AppendText(separator)
                start = currentRichTextBox.Text.Length
                ' The span skips the first character after the separator. For the first non-Arabic
                ' translation of a verse, that character is the leading space of the number label.
                vtb.StartIndex = start + 1
                ' Only the first non-Arabic translation of a verse writes the number label and
                ' adds the map entry. Later ones only replace the stored start if theirs is
                ' smaller.
                If latinicDictSerials.ContainsKey(index.Verse) Then
                    If latinicDictSerials(index.Verse) > start Then latinicDictSerials(index.Verse) = start
                Else
                    latinicDictSerials.Add(index.Verse, start)
                    Dim startIndexLatinic As Integer = currentRichTextBox.Text.Length
                    Dim buffer2 As String
                    ' Uses one leading space when at most one non-Arabic translation is checked
                    ' and two otherwise. Verse 12 gives " 12 " or "  12 ".
                    If singleLatin Then
                        buffer2 = String.Format(" {0} ", index.Verse.ToString())
                    Else
                        buffer2 = String.Format("  {0} ", index.Verse.ToString())
                    End If



                    currentRichTextBox.AppendText(buffer2)

                    currentRichTextBox.Select(startIndexLatinic, buffer2.Length)
                    If Merge.Checked = False Then currentRichTextBox.SelectionAlignment = HorizontalAlignment.Left
                    currentRichTextBox.SelectionFont = New Font(faceFont, 9, FontStyle.Regular)
                    currentRichTextBox.SelectionColor = Color.FromKnownColor(If(Merge.Checked, KnownColor.SteelBlue, KnownColor.DarkCyan))
                End If

                ' The translation text is styled from here to the end of the box, after the label
                ' has been styled separately.
                start = currentRichTextBox.Text.Length
                currentRichTextBox.AppendText(buffer)
                vtb.EndIndex = currentRichTextBox.TextLength
                vtb.Length = vtb.EndIndex - vtb.StartIndex
                If Not VerseLocations.ContainsKey(translation) Then VerseLocations.Add(translation, New Dictionary(Of Integer, VerseInTextBox))
                VerseLocations(translation).Add(index.Verse, vtb)
                currentRichTextBox.Select(start, currentRichTextBox.Text.Length - start)
                currentRichTextBox.SelectionFont = New Font(faceFont, 14, FontStyle.Regular)
                currentRichTextBox.SelectionColor = Color.FromArgb(90, 90, 100)
                If Merge.Checked = False Then currentRichTextBox.SelectionAlignment = HorizontalAlignment.Left
        End Select

    End Sub

    ''' <summary>
    ''' Colors every case-insensitive regex match of each line of the DivineAttributes resource
    ''' inside buffer, which was already appended at offset start. Lines are split on CR and
    ''' stripped of LF, so a CRLF resource gives one pattern per line. An empty line matches at
    ''' every position with length 0 and so recolors no text.
    ''' </summary>
    Private Sub HighlightPatterns(start As Integer, buffer As String)
        Dim currentRichTextBox = RTb_QURAN
        Dim patterns As String() = My.Resources.DivineAttributes.Attributes.Split(ControlChars.Cr)
        For Each pattern As String In patterns
            pattern = pattern.Replace(vbLf, "")
            For Each foundMatch As Match In Regex.Matches(buffer, pattern, RegexOptions.IgnoreCase)
                currentRichTextBox.Select(start + foundMatch.Index, foundMatch.Length)
                currentRichTextBox.SelectionColor = Color.DodgerBlue
            Next
        Next
        currentRichTextBox.DeselectAll()
    End Sub

    ''' <summary>
    ''' Parses each checked row's hidden column 1 back into the enum and returns the values sorted
    ''' by number, so translations are appended in enum order whatever the row order. The text must
    ''' parse as a member name or number, or Enum.Parse throws.
    ''' </summary>
    Private Function CheckedTranslations() As KoranProcessor.Text.Translations()
        Dim listOfCheckedTranslations As New List(Of KoranProcessor.Text.Translations)
        For Each item As ListViewItem In listView1.Items
            If Not item.Checked Then Continue For
            listOfCheckedTranslations.Add([Enum].Parse(GetType(KoranProcessor.Text.Translations), item.SubItems(1).Text))
        Next
        Return listOfCheckedTranslations.OrderBy(Function(x) CInt(x)).ToArray()
    End Function

    ''' <summary>
    ''' Linear scan that compares the hidden column text with the enum name. It returns False when
    ''' no checked row matches.
    ''' </summary>
    Private Function TranslationChecked(translation As KoranProcessor.Text.Translations) As Boolean
        For Each item As ListViewItem In listView1.Items
            If item.SubItems(1).Text = translation.ToString AndAlso item.Checked Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Shows the options panel 80 pixels right of the settings link, level with its top, and raises
    ''' it above the text box.
    ''' </summary>
    Private Sub Menu(visible As Boolean)

        If visible Then
            CP_Menu.Show()
            CP_Menu.Location = New Point(LinkLabel1_Options.Right + 80, LinkLabel1_Options.Top)
            CP_Menu.BringToFront()
        Else
            CP_Menu.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Setting Checked raises ItemCheck again. Calls made inside ListView1_ItemCheck rely on
    ''' inItemCheck to ignore that.
    ''' </summary>
    Private Sub SetItemChecked(ByRef l As ListView, ByVal index As Integer, ByVal value As Boolean)
        If value Then
            l.Items(index).Checked = True
        Else
            l.Items(index).Checked = False
        End If
    End Sub
    Private inItemCheck As Boolean
    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so the new state is applied at once. That
    ''' lets TranslationChecked and CheckedItems below see it. Setting Checked raises ItemCheck
    ''' again, and the inItemCheck flag turns those nested calls away.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        If inItemCheck = True Then Exit Sub
        inItemCheck = True
        With CType(sender, ListView)
            With e

                If .NewValue = CheckState.Checked Then SetItemChecked(CType(sender, ListView), .Index, True) Else SetItemChecked(CType(sender, ListView), .Index, False)

                Dim keyNew As KoranProcessor.Text.Translations = [Enum].Parse(GetType(KoranProcessor.Text.Translations), CType(sender, ListView).Items(.Index).SubItems(1).Text)
                ' Checking one Arabic translation unchecks the other one, so a render never meets
                ' a duplicate key in arabicDictSerials. Unchecking either one changes nothing
                ' else.
                If keyNew = KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned AndAlso TranslationChecked(KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned) Then
                    If TranslationChecked(KoranProcessor.Text.Translations.Mushaf_Arabic_Signed) Then
                        Dim preselectedItemIndex = CType(sender, ListView).Items.Cast(Of ListViewItem).FirstOrDefault(Function(t) t.SubItems(1).Text = KoranProcessor.Text.Translations.Mushaf_Arabic_Signed.ToString()).Index
                        SetItemChecked(CType(sender, ListView), preselectedItemIndex, False)
                    End If

                ElseIf keyNew = KoranProcessor.Text.Translations.Mushaf_Arabic_Signed AndAlso TranslationChecked(KoranProcessor.Text.Translations.Mushaf_Arabic_Signed) AndAlso TranslationChecked(KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned) Then
                    Dim preselectedItemIndex = CType(sender, ListView).Items.Cast(Of ListViewItem).FirstOrDefault(Function(t) t.SubItems(1).Text = KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned.ToString()).Index
                    SetItemChecked(CType(sender, ListView), preselectedItemIndex, False)
                End If


                ' Merge needs exactly one checked translation. Otherwise it is unchecked, and if
                ' it was checked that raises Merge_CheckedChanged, and so a SetIndex call, before
                ' the one below.
                If CType(sender, ListView).CheckedItems.Count = 1 Then
                    Merge.Enabled = True
                Else
                    Merge.Checked = False
                    Merge.Enabled = False
                End If

                ' Rebuilds the current chapter with the new selection.
                SetIndex(currentSura)
            End With
        End With
        ' Cleared only at the end, so every nested ItemCheck raised by the SetItemChecked calls
        ' above is turned away.
        inItemCheck = False
    End Sub
    ''' <summary>
    ''' Clicking the control's own surface closes the options panel.
    ''' </summary>
    Private Sub MenuHide_Click(Sender As Object, e As EventArgs) Handles Me.Click
        Menu(False)
    End Sub

    ''' <summary>
    ''' Merge changes separators, alignment and label colors, so the chapter is rebuilt.
    ''' </summary>
    Private Sub Merge_CheckedChanged(sender As Object, e As EventArgs) Handles Merge.CheckedChanged
        SetIndex(currentSura)
    End Sub

    Private Sub LinkLabel1_Options_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1_Options.LinkClicked
        Menu(True)
    End Sub


#Region "Zoom"

    ''' <summary>
    ''' Lowers Zoom by 0.3 while the result stays above 0.015625, the RichTextBox lower limit. From
    ''' the default 0.8, clicks give 0.5 and 0.2. A third click would give -0.1 and is ignored.
    ''' </summary>
    Private Sub ZoomDecrease_LinkClicked(sender As Object, e As MouseEventArgs) Handles CustomButton1.MouseClick
        Dim zoomStep As Single = 0.3F
        If Zoom - zoomStep > 0.015625F Then
            Zoom = Zoom - zoomStep
            RTb_QURAN.ZoomFactor = Zoom
        End If
    End Sub

    ''' <summary>
    ''' Raises Zoom by 0.4 while the result stays below 6. From 0.8, clicks give 1.2, 1.6 and so on.
    ''' </summary>
    Private Sub ZoomIncrease_LinkClicked(sender As Object, e As MouseEventArgs) Handles CustomButton2.MouseClick
        Dim zoomStep As Single = 0.4F
        If Zoom + zoomStep < 6 Then
            Zoom = Zoom + zoomStep

            RTb_QURAN.ZoomFactor = Zoom
        End If
    End Sub
    Private _zoom As Single = 0.8F
    ''' <summary>
    ''' Setting Zoom only stores the value. The box picks it up from the zoom handlers or when a
    ''' render finishes.
    ''' </summary>
    Public Property Zoom As Single
        Get
            Return _zoom
        End Get
        Set(value As Single)
            _zoom = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' True when the box is laid out right to left, which AppendVerse sets for Arabic text in
    ''' merged mode.
    ''' </summary>
    Public Function IsScrollBarOnLeft(rtb As RichTextBox) As Boolean
        Return rtb.RightToLeft = RightToLeft.Yes
    End Function

#End Region

#Region "ListView1"
    ''' <summary>
    ''' Created in code and placed inside CP_Menu by PopulateListView. Its ItemCheck handler is
    ''' attached there rather than through Handles.
    ''' </summary>
    Private WithEvents listView1 As New ListView
    ''' <summary>
    ''' Adds one row per enabled translation in enum order. Column 1 has width 0 and holds the text
    ''' that CheckedTranslations and TranslationChecked map back to the enum. ItemCheck is detached
    ''' while rows are added and the default row is checked, so that setup does not trigger
    ''' SetIndex.
    ''' </summary>
    Public Sub PopulateListView()
        ' Set properties
        With listView1
            .View = View.Details
            .FullRowSelect = True
            .GridLines = True
            .CheckBoxes = True
            .HeaderStyle = ColumnHeaderStyle.None
            .BorderStyle = BorderStyle.None

            .Columns.Add("Checked", 30)
            .Columns.Add("Hidden", 0)
            .Columns.Add("Author", 110)
            .Columns.Add("Language", 90)

            Dim sortedTranslations As List(Of KoranProcessor.Text.Translations) = EnabledTranslations.OrderBy(Function(x) CInt(x)).ToList

            RemoveHandler .ItemCheck, AddressOf ListView1_ItemCheck

            For Each translationX In sortedTranslations

                Dim translation As String = KoranProcessor.Text.TranslationToString(translationX)
                Dim li As New ListViewItem
                li.Text = ""
                li.SubItems.Add(translation)
                Dim lang = Lang_Global(translationX.ToString.ToLower, Language).Split("|")(1)
                li.SubItems.Add(lang)
                Dim author = Lang_Global(translationX.ToString.ToLower, Language).Split("|")(0)
                li.SubItems.Add(author)
                .Items.Add(li)
            Next
            If .Items.Count <> 0 Then
                .Items.Cast(Of ListViewItem).FirstOrDefault(Function(t) t.SubItems(1).Text = KoranProcessor.Text.Translations.Mushaf_Albanian_Sherif_Ahmeti.ToString()).Checked = True
            End If
            AddHandler .ItemCheck, AddressOf ListView1_ItemCheck

        End With

        CP_Menu.Controls.Add(listView1)
        listView1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        ' Leaves a 1-pixel margin on each side, so the border drawn by CP_Menu_Paint stays visible
        ' around the list.
        listView1.Size = New Size(CP_Menu.Width - 2, CP_Menu.Height - 2)
        listView1.Location = New Point(1, 1)
        listView1.Show()
    End Sub


#End Region
    ''' <summary>
    ''' Drag state for moving CP_Menu. The cursor's offset from the parent form's corner and from
    ''' the panel's corner are captured on MouseDown.
    ''' </summary>
    Private Drag As Boolean = False
    Private CursorX_BetweenForm As Integer
    Private CursorY_BetweenForm As Integer
    Private CursorX_BetweenCTRL As Integer
    Private CursorY_BetweenCTRL As Integer
    ''' <summary>
    ''' Attaches the same mouse handlers to the container, its children and their children, two
    ''' levels deep, skipping CheckedListBox controls. Pressing on any of them starts a drag of the
    ''' panel.
    ''' </summary>
    Private Sub InstallDrag(ByRef StartingContainer As Control)
        Dim controlList As New List(Of Control)
        controlList.Add(StartingContainer)
        If StartingContainer.HasChildren Then
            For Each ctrl As Control In StartingContainer.Controls
                If TypeOf ctrl Is CheckedListBox Then Continue For
                controlList.Add(ctrl)
                If ctrl.HasChildren Then
                    For Each ctrl2 As Control In ctrl.Controls
                        If TypeOf ctrl2 Is CheckedListBox Then Continue For
                        controlList.Add(ctrl2)
                    Next
                End If

            Next
        End If
        For Each ctrl As Control In controlList
            AddHandler ctrl.MouseDown, AddressOf MouseDown
            AddHandler ctrl.MouseUp, AddressOf MouseUp
            AddHandler ctrl.MouseMove, AddressOf MouseMove
        Next


    End Sub

    ''' <summary>
    ''' Records where the cursor grabbed the panel. A cursor 300,200 from the form's corner with the
    ''' panel at 250,150 gives a grab offset of 50,50.
    ''' </summary>
    Private Sub MouseDown(sender As Object, e As MouseEventArgs)
        If Drag = True Then Exit Sub
        Drag = True
        CursorX_BetweenForm = Cursor.Position.X - Me.ParentForm.Left
        CursorY_BetweenForm = Cursor.Position.Y - Me.ParentForm.Top
        CursorX_BetweenCTRL = CursorX_BetweenForm - CP_Menu.Left
        CursorY_BetweenCTRL = CursorY_BetweenForm - CP_Menu.Top
    End Sub

    Private Sub MouseUp(sender As Object, e As MouseEventArgs)
        If Not Drag = True Then Exit Sub
        Drag = False
    End Sub

    ''' <summary>
    ''' Keeps the grab offset fixed while moving and clamps the panel inside the parent form. Left
    ''' and top stay at or above 0, and right and bottom stay within the form's width and height.
    ''' With an 800-wide form and a 300-wide panel, x is capped at 500.
    ''' </summary>
    Private Sub MouseMove(sender As Object, e As MouseEventArgs)
        If Not Drag = True Then Exit Sub
        Dim formCursorX As Integer = Cursor.Position.X - Me.ParentForm.Left
        Dim formCursorY As Integer = Cursor.Position.Y - Me.ParentForm.Top
        Dim cpMenuCursorX As Integer = formCursorX - CursorX_BetweenCTRL
        Dim cpMenuCursorY As Integer = formCursorY - CursorY_BetweenCTRL
        If cpMenuCursorX < 0 Then cpMenuCursorX = 0
        If cpMenuCursorX + CP_Menu.Width > Me.ParentForm.Width Then cpMenuCursorX = Me.ParentForm.Width - CP_Menu.Width
        If cpMenuCursorY < 0 Then cpMenuCursorY = 0
        If cpMenuCursorY + CP_Menu.Height > Me.ParentForm.Height Then cpMenuCursorY = Me.ParentForm.Height - CP_Menu.Height
        CP_Menu.Left = cpMenuCursorX
        CP_Menu.Top = cpMenuCursorY

    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver border around the panel's client area.
    ''' </summary>
    Private Sub CP_Menu_Paint(sender As Object, e As PaintEventArgs) Handles CP_Menu.Paint
        Dim borderColor As Color = Color.Silver
        ControlPaint.DrawBorder(e.Graphics, CP_Menu.ClientRectangle, borderColor, ButtonBorderStyle.Solid)
    End Sub

    ''' <summary>
    ''' Clears any selection and moves focus to the settings link when the mouse leaves the text
    ''' box.
    ''' </summary>
    Private Sub RTb_QURAN_MouseLeave(sender As Object, e As EventArgs) Handles RTb_QURAN.MouseLeave
        RTb_QURAN.DeselectAll()
        LinkLabel1_Options.Focus()
    End Sub
End Class
