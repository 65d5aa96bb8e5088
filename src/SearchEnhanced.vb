''' <summary>
''' Searches the selected translation's full text for the typed phrase and shows the two most recent
''' hits as verse previews with every match highlighted. Editing the text resets the search state
''' and flags the total match count to be recomputed. Enter or the find-next button runs
''' StartSearch, which locates a match, passes it to SetNewFinding to shift it into AllFindings, and
''' then refreshes the previews through DisplayFindings. The translation combo box sets Mode, which
''' every search and preview reads, and preview clicks are passed on through the Redirect event.
''' </summary>
Public Class SearchEnhanced

    Public Event Redirect(index As ChapterVerse)

    Private ReadOnly Property Kuran As KoranProcessor.Text = New KoranProcessor.Text
    Private Const MIN_SEARCH_LEN As Integer = 2

    Private _DisplayText As String
    Private Property DisplayText As String
        Get
            Return _DisplayText
        End Get
        Set(value As String)
            _DisplayText = value
            ' The box text is replaced only while it still shows the placeholder (contains "..."),
            ' so a language change never overwrites a search the user has typed.
            If TextBox_Search.Text.Contains("...") Then TextBox_Search.Text = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Kuran.InitializeQuranStructure()
        DoubleBuffered = True

        For i = 1 To ITEMS
            ' Define
            AllFindings(i - 1) = New ChapterVerse
            SearchPreviews(i - 1) = New SearchPreview

            'Add
            Me.Controls.Add(SearchPreviews(i - 1))

            'Design
            With SearchPreviews(i - 1)
                .RTB.Cursor = Cursors.Arrow
                .Name = "SearchPreview" & i.ToString()
                AddHandler .Redirect, AddressOf SearchPreview_Redirect
                .Hide()
            End With
        Next

        CB1.DisplayText = ""
        ' The handler is detached while items are filled and the default is selected, so Mode is
        ' not re-parsed during construction; it is reattached at the end.
        RemoveHandler CB1.SelectedIndexChanged, AddressOf CB1_SelectedIndexChanged
        For i As Integer = 0 To EnabledTranslations.Length - 1
            Dim s As String = KoranProcessor.Text.TranslationToString(EnabledTranslations(i))
            CB1.Items.Add(New ComboBoxItem With {
                .Key = s,
                .Value = s
            })
        Next
        Dim defaultTranslation As KoranProcessor.Text.Translations = KoranProcessor.Text.Translations.Mushaf_English_Transliteration
        ' FindIndex gives -1 when the default key is missing, which leaves the combo box with no
        ' selection.
        CB1.SelectedIndex = CB1.Items.Cast(Of ComboBoxItem).ToList().FindIndex(Function(item) item.Key = KoranProcessor.Text.TranslationToString(defaultTranslation))
        ' The localized entry must hold at least two "|"-separated parts; for "a|b" the caption
        ' becomes "b - a".
        Dim combinations() As String = Lang_Global(KoranProcessor.Text.TranslationToString(defaultTranslation).ToLower, Language).Split("|")
        CB1.DisplayText = String.Format("{1} - {0}", combinations(0), combinations(1))
        AddHandler CB1.SelectedIndexChanged, AddressOf CB1_SelectedIndexChanged
    End Sub

    Private Sub SearchEnhanced_Load(sender As Object, e As EventArgs) Handles Me.Load
        Kuran.Install()
        SetLanguage()
        AddHandler Me.SizeChanged, AddressOf Me_SizeChanged
    End Sub

    Private Sub SearchPreview_Redirect(index As ChapterVerse)
        RaiseEvent Redirect(index)
    End Sub

    Public Sub SetLanguage()
        DisplayText = Lang_Global("search_box", Language)
        ' Any exception from a preview's SetLanguage is discarded so the combo box captions below
        ' are still updated.
        Try
            For Each sp As SearchPreview In SearchPreviews
                sp.SetLanguage()
            Next

        Catch ex As Exception

        End Try

        RemoveHandler CB1.SelectedIndexChanged, AddressOf CB1_SelectedIndexChanged
        For Each itm As Object In CB1.Items
            Dim s As ComboBoxItem = CType(itm, ComboBoxItem)
            Dim combinations() As String = Lang_Global(s.Key.ToLower, Language).Split("|")
            ' List entries use the form "b, a", while the closed box caption uses "b - a".
            s.Value = String.Format("{1}, {0}", combinations(0), combinations(1))
        Next
        Dim combinations2() As String = Lang_Global(TryCast(CB1.SelectedItem, ComboBoxItem).Key.ToLower, Language).Split("|")
        CB1.DisplayText = String.Format("{1} - {0}", combinations2(0), combinations2(1))
        CB1.Refresh()
        AddHandler CB1.SelectedIndexChanged, AddressOf CB1_SelectedIndexChanged

        ' Keeps the count label's right edge aligned with the search box's right edge after its
        ' text width changes.
        Total_Findings.Left = TextBox_Search.Right - Total_Findings.Width
        UpdateTotalCases()
    End Sub

#Region "Searching"
    ''' <summary>
    ''' AllFindings acts as a queue: each older finding shifts one slot left, and the new one goes
    ''' in the last slot, so with ITEMS = 2 preview 0 shows the previous hit and preview 1 shows the
    ''' newest.
    ''' </summary>
    Private Sub SetNewFinding(index As Integer, ignoreChars() As Char)
        For i As Integer = 1 To AllFindings.Length - 1
            AllFindings(i - 1) = AllFindings(i)
        Next

        ' The index points into text with the ignored characters removed, so the same character
        ' list is passed to map it back to a chapter and verse.
        AllFindings(AllFindings.Length - 1) = Kuran.IndexFromCharPosition(index, Mode, If(toIgnore, ignoreChars, {}))
        DisplayFindings()
        ' Re-lays out the previews because some may have just become visible.
        Me_SizeChanged(Nothing, Nothing)
    End Sub

    Private Sub DisplayFindings()
        For i As Integer = 1 To AllFindings.Length
            ' A Chapter of 0 marks an empty slot, so its preview stays hidden.
            If AllFindings(i - 1).Chapter <> 0 Then
                Dim t As String = Kuran.Verse(New ChapterVerse(AllFindings(i - 1).Chapter, AllFindings(i - 1).Verse), Mode, KoranProcessor.Text.VerseMode.TextOnly)
                If t <> "" Then
                    SearchPreviews(i - 1).Seek(AllFindings(i - 1))
                    SearchPreviews(i - 1).RTB.Clear()
                    SearchPreviews(i - 1).RTB.DeselectAll()
                    SearchPreviews(i - 1).RTB.Text = t
                    SearchPreviews(i - 1).Show()

                    With SearchPreviews(i - 1)
                        Dim X As Long = 0, Y As Long = 0, S As Long = 0
                        ' Highlights every case-insensitive match of the query inside this verse
                        ' preview.
                        FindAll(.RTB, 0, Search_Text, 0, X, Y, S, System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline, True, KnownColor.DodgerBlue)
                    End With

                End If
            Else
                SearchPreviews(i - 1).Hide()
            End If
        Next
    End Sub

    Private Property Search_Text As String
        Get
            ' A single Replace pass halves runs of spaces, so three spaces become two rather than
            ' one; assignments are ignored.
            Return TextBox_Search.Text.Replace("  ", " ")
        End Get
        Set(value As String)
        End Set
    End Property

    Private ReadOnly Property toIgnore As Boolean
        Get
            ' True when the query contains none of the ignored quote characters. In that case they
            ' are stripped from the book text, so a query without quotes can still match words
            ' that contain them.
            Return Search_Text.IndexOfAny(ignoreChars) = -1
        End Get
    End Property

    Private Function GetTotalKeywordMatches() As Integer
        ' Returns 0 for queries shorter than MIN_SEARCH_LEN or while the placeholder is shown;
        ' otherwise it counts matches in the same stripped text that StartSearch uses.
        Return If(Search_Text.Length >= MIN_SEARCH_LEN AndAlso Not Search_Text.Contains("..."),
                FindAllCases(KoranProcessor.Text.DeleteChars(Kuran.Book(Mode), If(toIgnore, ignoreChars, {})), Search_Text, System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline),
                0)
    End Function

    Private Sub StartSearch()
        Dim bookText As String = KoranProcessor.Text.DeleteChars(Kuran.Book(Mode), If(toIgnore, ignoreChars, {}))
        If Search_Text.Length >= MIN_SEARCH_LEN Then
            ' Searches downward from startFrom in the stripped book text using the current Mode.
            Dim index As Integer = FindOnce(startFrom, bookText, Search_Text, SearchNamespace.Direction.Down, System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline)
            SetNewFinding(index, ignoreChars)

            ' The total is counted only once after each edit, because the text-changed handler is
            ' the only place that sets the flag again.
            If _ToSearchTotalKeywords Then
                _ToSearchTotalKeywords = False
                _TotalCases = GetTotalKeywordMatches()
                UpdateTotalCases()
            End If

            ' After an edit, firstSearch is 0, so the first search triggers a second one through
            ' the button; setting it to 1 first stops this from repeating.
            If firstSearch = 0 Then
                firstSearch += 1
                CButton_FindNext.PerformClick()
            End If
        End If
    End Sub

    Private firstSearch As Integer = 1
    Private startFrom As Integer = 0

    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox_Search.KeyPress
        ' Enter starts a search, just like the find-next button.
        If e.KeyChar = ControlChars.Cr Then
            StartSearch()
        End If
    End Sub

    Private Sub FindNext_Click(sender As Object, e As EventArgs) Handles CButton_FindNext.Click
        StartSearch()
    End Sub

    Private ignoreChars As Char() = {ChrW(&H27), ChrW(&H60), ChrW(&H22)}
    Private Sub TextBox_SearchKeyword_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Search.TextChanged
        'New search means new total matches count
        startFrom = 0
        firstSearch = 0
        _TotalCases = 0
        _ToSearchTotalKeywords = True
        Total_Findings.Text = ""
        ' The button is enabled only for a query of at least two characters that is not the
        ' placeholder.
        If Search_Text.Length >= MIN_SEARCH_LEN AndAlso Not Search_Text.Contains("...") Then
            CButton_FindNext.Enabled = True
        Else
            CButton_FindNext.Enabled = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The starting value matches the default combo box selection set in the constructor.
    ''' </summary>
    Dim Mode As KoranProcessor.Text.Translations = KoranProcessor.Text.Translations.Mushaf_English_Transliteration
    ''' <summary>
    ''' Key holds the Translations name used for parsing, and Value is the localized caption
    ''' returned by ToString.
    ''' </summary>
    Private Class ComboBoxItem

        Public Property Key As String
        Public Property Value As String
        Public Overrides Function ToString() As String
            Return Value
        End Function

    End Class

    Private Sub CB1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB1.SelectedIndexChanged
        Dim selected As ComboBoxItem = TryCast(CB1.SelectedItem, ComboBoxItem)
        If selected IsNot Nothing Then
            ' Key must match a Translations member name or Parse throws; changing Mode does not
            ' rerun the current search.
            Mode = CType([Enum].Parse(GetType(KoranProcessor.Text.Translations), selected.Key), KoranProcessor.Text.Translations)
            Dim d() As String = Lang_Global(selected.Key.ToLower, Language).Split("|")
            CB1.DisplayText = String.Format("{1} - {0}", d(0), d(1))
        End If
    End Sub

    Private Const ITEMS As Integer = 2

    Private AllFindings(ITEMS - 1) As ChapterVerse
    Private SearchPreviews(ITEMS - 1) As SearchPreview


    Private Sub Me_SizeChanged(sender As Object, e As EventArgs)
        Const fixed_height As Integer = 160
        ' Space below a fixed 160-pixel header is split evenly; with a client height of 560, each
        ' preview is 200 high, placed at y = 160 and 360.
        Dim previewHeight As Integer = CInt(((Me.ClientSize.Height - fixed_height) / 2))
        For i As Integer = 1 To ITEMS
            SearchPreviews(i - 1).Height = previewHeight
            SearchPreviews(i - 1).Width = Width
            SearchPreviews(i - 1).Location = New Point(0, fixed_height + previewHeight * (i - 1))
        Next
    End Sub

    Private Sub TextBox_Search_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBox_Search.MouseDown
        ' Clicking the box clears the placeholder so typing starts from empty.
        If TextBox_Search.Text.Contains("...") Then TextBox_Search.Text = ""
    End Sub

    Private Sub UpdateTotalCases()
        ' The localized template's "[X]" is replaced with the current match count.
        Total_Findings.Text = Lang_Global("search_count", Language).Replace("[X]", _TotalCases.ToString)
        Total_Findings.Left = TextBox_Search.Right - Total_Findings.Width
    End Sub

    Private _ToSearchTotalKeywords As Boolean = True

    Private _TotalCases As Integer = 0
End Class
