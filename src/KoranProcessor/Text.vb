' Loads verse text for each enabled translation from embedded JSON resources on a background
' worker, and answers verse, chapter, bookmark and chapter-metadata queries over that text.
' Install must run first: it builds the Kitabs table, then starts Do_Work, which fills DictTrVerse
' with "[chapter:verse]" keys and gives each matching Kitab one ordered text with a "[c:v] text"
' line per verse. Verse reads DictTrVerse directly, while Book, Chapter, VerseFromBook and
' IndexFromCharPosition all search the Kitab text, and Book refuses to answer until loading ends.
' Verses, RevelationPlace and RevelationOrder read per-chapter data that InitializeQuranStructure
' parses from QStructure, so it must be called before them.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Text.Json
Imports System.Text.RegularExpressions

Namespace KoranProcessor
Public Class Text
    Public Sub New()
        ' Stays empty until Do_Work stores each translation, so Verse reports "not loaded" for any
        ' translation it has not reached or found.
        DictTrVerse = New Dictionary(Of Translations, Dictionary(Of String, String))
    End Sub

    '//Translations in the resources.
    Public Enum Translations
        ''' <summary>
        ''' The numeric values double as the Kitabs keys, through CInt in SetupKitabs. The member
        ''' names are also how Do_Work finds resources: Mushaf_German_Abu_Rida matches any resource
        ''' name ending in "mushaf_german_abu_rida.json", ignoring case.
        ''' </summary>
        Mushaf_Arabic_Unsigned = 20
        Mushaf_Arabic_Signed = 21
        Mushaf_English_Transliteration = 22
        Mushaf_English_Rashad_Khalifa = 23
        Mushaf_Albanian_Sherif_Ahmeti = 24
        Mushaf_German_Abu_Rida = 25
    End Enum

    ''' <summary>
    ''' Used by Clean. TextOnly drops the "[c:v] " marker, and TextAndIndex replaces it with the
    ''' BookMark form.
    ''' </summary>
    Public Enum VerseMode
        TextOnly = 1
        TextAndIndex = 2
    End Enum
    Public Enum Mushaf
        Unsigned = 1
        Signed = 2
        Other = 3
    End Enum
    ''' <summary>
    ''' RevelationPlace fills this with Enum.Parse on the third field of QStructure, so the names
    ''' must be spelled exactly as there.
    ''' </summary>
    Public Enum Place
        Mecca = 1
        Madina = 2
    End Enum
    Public Enum IsTransliteration
        Yes = 1
        No = 2
    End Enum
    '//Constants
    Public Const PhysicalVerses As Integer = 6236 'All verses.

    '//Arrays
    Public Shared ArabicNumbers() As Char = {"٠"c, "١"c, "٢"c, "٣"c, "٤"c, "٥"c, "٦"c, "٧"c, "٨"c, "٩"c}
    ''' <summary>
    ''' The ornate parenthesis code points. BookMark places Right_Parenthesis before the digits and
    ''' Left_Parenthesis after them.
    ''' </summary>
    Public Shared Left_Parenthesis As String = Char.ConvertFromUtf32(&HFD3E)
    Public Shared Right_Parenthesis As String = Char.ConvertFromUtf32(&HFD3F)

    '//Public Attributes
    Public Kitabs As Dictionary(Of Integer, Kitab)
    ''' <summary>
    ''' Outer key is the translation; inner keys are exactly "[chapter:verse]", for example
    ''' "[2:255]", as read from the JSON.
    ''' </summary>
    Public DictTrVerse As Dictionary(Of Translations, Dictionary(Of String, String))

    '//Private Attributes
    Private QuranStructure1 As QuranStructure

    '//Loading control.
    Private _Loading As Boolean = True

    Private WithEvents _BackgroundWorker As BackgroundWorker
    ''' <summary>
    ''' SetupKitabs must come before the worker starts, because Do_Work looks up each translation's
    ''' Kitab in Kitabs to store its text.
    ''' </summary>
    Public Sub Install()

        SetupKitabs()

        _BackgroundWorker = New BackgroundWorker()
        ' Do_Work runs on a thread-pool thread, so Install returns at once and Loading stays True
        ' until every enabled translation has been processed.
        _BackgroundWorker.RunWorkerAsync()

    End Sub

    ReadOnly Property Loading As Boolean
        Get
            Return _Loading
        End Get
    End Property

    ''' <summary>
    ''' An exception anywhere in this loop ends the method before _Loading is cleared, so Loading
    ''' then stays True and Book keeps throwing.
    ''' </summary>
    Private Sub Do_Work(sender As Object, e As DoWorkEventArgs) Handles _BackgroundWorker.DoWork

        Dim thisExe = System.Reflection.Assembly.GetExecutingAssembly()

        ' Gives Nothing when no Kitab has this definition; the text is then kept only in
        ' DictTrVerse.
        Dim getKitabFromTranslation As Func(Of Translations, Kitab) =
            Function(tr)
                Return (From k In Kitabs.Values Where k._Definition = tr).FirstOrDefault
            End Function

        For Each translation In Globals.EnabledTranslations

            ' First resource whose lower-cased name ends with the lower-cased enum name plus
            ' ".json". If there is none, the translation is skipped: DictTrVerse gets no entry and
            ' its Kitab keeps an empty _Content.
            Dim resourceName = thisExe.GetManifestResourceNames.
                Where(Function(n) n.ToLower.EndsWith(translation.ToString.ToLower + ".json")).FirstOrDefault()

            If Not String.IsNullOrEmpty(resourceName) Then

                Using stream As Stream = thisExe.GetManifestResourceStream(resourceName)
                    Using reader As New StreamReader(stream, System.Text.Encoding.UTF8)

                        Dim jsonString As String = reader.ReadToEnd()
                        Dim dict As Dictionary(Of String, String)
                        Try
                            ' Expects one flat JSON object of string to string. A JsonException is
                            ' rethrown unchanged, which stops loading for this and every later
                            ' translation.
                            dict = JsonSerializer.Deserialize(Of Dictionary(Of String, String))(jsonString)
                        Catch ex As JsonException
                            Throw
                        End Try

                        ' Indexer assignment, so loading the same translation twice replaces the
                        ' earlier dictionary.
                        DictTrVerse(translation) = dict

                        ' Each line reads "key text", e.g. "[2:255] ...". Lines follow the chapter
                        ' and verse numbers, so 2:255 comes before 10:1 and chapters stay whole.
                        Dim buffer As String =
                            String.Join(vbCrLf,
                            From kvp In dict
                            Let cv = kvp.Key.Trim("["c, "]"c).Split(":"c)
                            Order By CInt(cv(0)), CInt(cv(1))
                            Select $"{kvp.Key} {kvp.Value}")

                        ' The CRLF-joined "[c:v] text" lines are the format that Chapter,
                        ' VerseFromBook and IndexFromCharPosition search. A key that is not
                        ' "[number:number]" would already have failed in CInt during the ordering
                        ' above.
                        Dim kitab = getKitabFromTranslation(translation)
                        If kitab IsNot Nothing Then
                            kitab._Content = buffer
                        End If

                    End Using
                End Using
            End If

        Next

        _Loading = False

    End Sub

    ''' <summary>
    ''' Maps each decimal digit through ArabicNumbers, so 255 gives the three Arabic-Indic digits
    ''' for 2, 5, 5. Only non-negative values work: a minus sign has numeric value -1, and indexing
    ''' the array with it throws.
    ''' </summary>
    Shared Function NumToArabic(ByVal globalNumber As Integer) As String

        Dim localBuffer As String = Convert.ToString(globalNumber)

        Dim MyStringBuilder As New System.Text.StringBuilder

        For Each digit As Char In localBuffer
            MyStringBuilder.Append(ArabicNumbers(CInt(System.Char.GetNumericValue(digit))))
        Next

        Dim localString = MyStringBuilder.ToString

        MyStringBuilder = Nothing

        Return localString

    End Function

    Public Shared Function TranslationToString(ByVal translation As Text.Translations) As String

        Return [Enum].GetName(GetType(Translations), translation)
    End Function

    ''' <summary>
    ''' Return collections of the available translations.
    ''' </summary>
    Public Shared Function GetTranslations() As Translations()

        ' Enum.GetValues returns the members sorted by value, so the array runs from 20 to 25.
        Return DirectCast([Enum].GetValues(GetType(Translations)), Translations())

    End Function

    ''' <summary>
    ''' Creates one Kitab for each of the six Translations members, keyed by enum value.
    ''' Dictionary.Add throws on a repeated key, so every Definition must be distinct. Content
    ''' starts empty and only Do_Work fills it.
    ''' </summary>
    Public Sub SetupKitabs()

        Kitabs = New Dictionary(Of Integer, Kitab)

        Dim k As Kitab

        '//Setting up book
        k = New Kitab()
        k._Mushaf = Text.Mushaf.Unsigned
        k._IsTransliteration = Text.IsTransliteration.No
        k._Definition = Translations.Mushaf_Arabic_Unsigned
        k._Index = CInt(k._Definition)
        k._Content = String.Empty
        Kitabs.Add(k._Index, k)
        '//End Setting up book

        k = New Kitab()
        k._Mushaf = Text.Mushaf.Signed
        k._IsTransliteration = Text.IsTransliteration.No
        k._Definition = Translations.Mushaf_Arabic_Signed
        k._Index = CInt(k._Definition)
        k._Content = String.Empty
        Kitabs.Add(k._Index, k)

        '//Setting up book
        k = New Kitab()
        k._Mushaf = Text.Mushaf.Other
        k._IsTransliteration = Text.IsTransliteration.Yes
        k._Definition = Translations.Mushaf_English_Transliteration
        k._Index = CInt(k._Definition)
        k._Content = String.Empty
        Kitabs.Add(k._Index, k)
        '//End Setting up book

        '//Setting up book
        k = New Kitab()
        k._Mushaf = Text.Mushaf.Other
        k._IsTransliteration = Text.IsTransliteration.No
        k._Definition = Translations.Mushaf_English_Rashad_Khalifa
        k._Index = CInt(k._Definition)
        k._Content = String.Empty
        Kitabs.Add(k._Index, k)
        '//End Setting up book

        '//Setting up book
        k = New Kitab()
        k._Mushaf = Text.Mushaf.Other
        k._IsTransliteration = Text.IsTransliteration.No
        k._Definition = Translations.Mushaf_German_Abu_Rida
        k._Index = CInt(k._Definition)
        k._Content = String.Empty
        Kitabs.Add(k._Index, k)
        '//End Setting up book

        '//Setting up book
        k = New Kitab()
        k._Mushaf = Text.Mushaf.Other
        k._IsTransliteration = Text.IsTransliteration.No
        k._Definition = Translations.Mushaf_Albanian_Sherif_Ahmeti
        k._Index = CInt(k._Definition)
        k._Content = String.Empty
        Kitabs.Add(k._Index, k)
        '//End Setting up book



    End Sub

    Public Class Kitab
        Public Property _Index As Integer
        Public Property _Mushaf As Text.Mushaf
        Public Property _IsTransliteration As Text.IsTransliteration
        Public Property _Definition As Translations
        Public Property _Content As String
    End Class

    ''' <summary>
    ''' For the two Arabic texts, only the verse number is used: it is written in Arabic-Indic
    ''' digits inside ornate parentheses, and splitter and brackets are ignored. For the others,
    ''' chapter 2 verse 255 gives "2.255", or "[2.255]" with brackets.
    ''' </summary>
    Public Function BookMark(index As Globals.ChapterVerse,
                             translation As Translations,
                             Optional splitter As String = ".",
                             Optional brackets As Boolean = False) As String

        Select Case translation

            Case Translations.Mushaf_Arabic_Unsigned,
                Translations.Mushaf_Arabic_Signed

                Return Right_Parenthesis & NumToArabic(index.Verse) & Left_Parenthesis

            Case Else
                If brackets Then
                    Return "[" & index.Chapter.ToString & splitter & index.Verse.ToString & "]"
                Else
                    Return index.Chapter.ToString & splitter & index.Verse.ToString
                End If

        End Select

    End Function

    Public Function NameOfChapter(chapter As Integer, lang As String) As String

        ' The key is the chapter padded to three digits, so 7 becomes "007". The name is the part
        ' of the looked-up value before the first "/".
        Return Globals.Lang_Chapters(chapter.ToString("D3"), lang).Split("/"c)(0)

    End Function

    Public Function TranslatedNameOfChapter(chapter As Integer, lang As String) As String

        ' Same lookup as NameOfChapter, but takes the part after the first "/"; a value without
        ' "/" makes index 1 throw.
        Return Globals.Lang_Chapters(chapter.ToString("D3"), lang).Split("/"c)(1)

    End Function

    Public Sub InitializeQuranStructure()

        QuranStructure1 = New QuranStructure

        QuranStructure1.Data = New Dictionary(Of Integer, String)

        ' Splits on both CRLF and LF, so the parse holds whichever line ending the literal was
        ' saved with.
        Dim lines = Text.QStructure.Split({vbCrLf, vbLf}, StringSplitOptions.None)

        For c = 1 To Globals.Chapters

            ' Finds the first line containing, for example, $txt['002'], takes the text after "=",
            ' and strips ";" and quotes: "$txt['002'] = '286/087/Madina';" becomes
            ' "286/087/Madina". If a chapter up to Globals.Chapters has no line, First throws.
            Dim qstr = (From s In lines Where s.Contains($"$txt['{c.ToString("D3")}']")).First.
                Split("="c).ElementAt(1).Replace(";", "").Replace("'", "").Trim()

            QuranStructure1.Data.Add(c, qstr)

        Next

    End Sub

    ''' <summary>
    ''' First slash field, the verse count: chapter 2 gives 286. Data is Nothing until
    ''' InitializeQuranStructure has run, so this and the other metadata lookups fail before it.
    ''' </summary>
    Default Public ReadOnly Property Verses(chapter As Integer) As Integer
        Get
            Return CInt(QuranStructure1.Data(chapter).Split("/"c)(0))
        End Get
    End Property

    ''' <summary>
    ''' Translates the parsed Place into a localized word through Globals.Lang_Global with the
    ''' "mecca" or "madina" key.
    ''' </summary>
    Public Function RevelationPlace(chapter As Integer, lang As String) As String
        If RevelationPlace(chapter) = Place.Mecca Then
            Return Globals.Lang_Global("mecca", lang)
        ElseIf RevelationPlace(chapter) = Place.Madina Then
            Return Globals.Lang_Global("madina", lang)
        End If
        Throw New Exception("RevelationPlace method argument error.")
    End Function

    Public Function RevelationPlace(chapter As Integer) As Place

        ' Third slash field; "Madina" parses to Place.Madina. Enum.Parse here is case-sensitive
        ' and throws on any other name.
        Dim buffer = QuranStructure1.Data(chapter).Split("/"c)(2)

        Return CType([Enum].Parse(GetType(Place), buffer), Place)

    End Function

    Public Function RevelationOrder(chapter As Integer) As Integer
        ' Second slash field, the revelation order: chapter 96 has "001", giving 1.
        Return CInt(QuranStructure1.Data(chapter).Split("/"c)(1))
    End Function

    Private Structure QuranStructure
        ''' <summary>
        ''' Maps a chapter number to its "verses/order/place" string.
        ''' </summary>
        Public Data As Dictionary(Of Integer, String)
    End Structure

    ''' <summary>
    ''' Returns the chapter and verse whose marker comes at or before a character position. The
    ''' position is counted in the book text after removeChars are deleted. removeChars must not
    ''' contain "[", "]", ":" or digits, or the markers can no longer be parsed.
    ''' </summary>
    Public Function IndexFromCharPosition(index As Integer, translation As Text.Translations, removeChars As Char()) As Globals.ChapterVerse

        Try

            Dim delta As Integer = 0

            Dim buffer1 = DeleteChars(Book(translation), removeChars)

            Do

                ' The backward scan reached the start of the text without finding "[", so the
                ' method falls through to ChapterVerse(0, 0).
                If index - delta = -1 Then
                    Exit Do
                End If

                If buffer1.Substring(index - delta, 1) = "[" Then

                    ' Takes ten characters from the "[" and reads what lies between the brackets:
                    ' "[2:255] te" splits into "", "2:255", " te", and element 1 is the index.
                    Dim ci = buffer1.Substring(index - delta, 10).Split("["c, "]"c)(1)

                    Return New Globals.ChapterVerse(CInt(ci.Split(":"c)(0)), CInt(ci.Split(":"c)(1)))

                End If

                delta += 1

            Loop

        Catch ex As InvalidOperationException
            ' Only InvalidOperationException is caught and rethrown, such as Book's refusal while
            ' loading; other exceptions pass through unchanged.
            Throw ex
        End Try

        Return New Globals.ChapterVerse(0, 0)

    End Function

    ''' <summary>
    ''' Returns the whole ordered text of a translation, or an empty string if its resource was not
    ''' found.
    ''' </summary>
    Public Function Book(translation As Text.Translations) As String

        If Loading Then
            Throw New InvalidOperationException("[Loading].")
        End If

        If [Enum].IsDefined(GetType(Translations), translation) Then
            ' Every defined member has a Kitab after SetupKitabs. If SetupKitabs had not run,
            ' Kitabs would be Nothing and this would fail.
            Return (From k In Kitabs.Values Where k._Definition = translation).FirstOrDefault._Content
        Else
            Throw New ArgumentOutOfRangeException($"Book: {translation}, was not found.")
        End If

    End Function

    Public Function Chapter(index As Integer, book As Text.Translations) As String

        Dim wholeBook As String = Me.Book(book)

        ' For chapter 2 the pattern is "\[2(.)1]", which matches the "[2:1]" marker; "(.)" accepts
        ' any separator.
        Dim bc = Regex.Match(wholeBook, "\[" & index & "(.)" & 1 & "]",
                             RegexOptions.Singleline Or RegexOptions.IgnoreCase)

        If bc.Success Then

            If index < Globals.Chapters Then

                ' The slice ends where the next chapter's first verse marker begins, so it keeps
                ' the trailing line break. If that marker is missing, control falls through to the
                ' exception below.
                Dim bcn = Regex.Match(wholeBook, "\[" & index + 1 & "(.)" & 1 & "]",
                                      RegexOptions.Singleline Or RegexOptions.IgnoreCase)

                If bcn.Success Then
                    Return wholeBook.Substring(bc.Index, bcn.Index - bc.Index)
                End If

            ElseIf index = Globals.Chapters Then

                ' The last chapter has no successor marker, so the slice runs to the end of the
                ' book.
                Return wholeBook.Substring(bc.Index, wholeBook.Length - bc.Index)

            End If

        End If

        Throw New Exception("Chapter method error.")

    End Function

    ''' <summary>
    ''' Reads the verse straight from the loaded dictionary, without the Loading check that Book
    ''' makes. It can therefore answer for translations already stored while others are still
    ''' loading.
    ''' </summary>
    Public Function Verse(index As Globals.ChapterVerse, tr As Translations, Optional mode As VerseMode = VerseMode.TextAndIndex) As String

        If Not DictTrVerse.ContainsKey(tr) Then
            Throw New Exception($"Translation '{tr}' not loaded.")
        End If

        Dim buffer = $"[{index.Chapter}:{index.Verse}]"

        If Not DictTrVerse(tr).ContainsKey(buffer) Then
            Throw New Exception($"Verse '{buffer}' not found in translation '{tr}'.")
        End If

        Dim rawText = DictTrVerse(tr).Item(buffer)

        If String.IsNullOrWhiteSpace(rawText) Then
            Throw New Exception($"Verse '{buffer}' is empty in translation '{tr}'.")
        End If

        ' If the stored value has no "[c:v] " marker, Clean's removal has nothing to replace and
        ' only the whitespace changes and the optional bookmark apply.
        Return Clean(rawText, index, tr, mode)

    End Function

    ''' <summary>
    ''' Verses(index.Chapter) is read here, so InitializeQuranStructure must have run, on top of
    ''' loading having finished for Chapter.
    ''' </summary>
    Public Function VerseFromBook(index As Globals.ChapterVerse, translation As Text.Translations, Optional mode As VerseMode = VerseMode.TextAndIndex) As String

        Dim ch = Chapter(index.Chapter, translation)

        Dim bc = Regex.Match(ch, "\[" & index.Chapter.ToString & "(.)" & index.Verse.ToString & "]",
                             RegexOptions.ExplicitCapture Or RegexOptions.Singleline)

        If bc.Success Then

            ' When a following verse exists, the slice ends at its marker, for example "[2:256]"
            ' for 2:255. Otherwise, as the last verse, it runs to the chapter end. An index beyond
            ' the chapter fails to match and reaches the exception.
            If Verses(index.Chapter) >= index.Verse + 1 Then

                Dim sc As String

                Dim bcn = Regex.Match(ch, "\[" & index.Chapter.ToString & "(.)" & index.Verse + 1 & "]",
                                      RegexOptions.ExplicitCapture Or RegexOptions.Singleline)

                If bcn.Success Then

                    sc = ch.Substring(bc.Index, bcn.Index - bc.Index)
                    sc = Clean(sc, index, translation, mode)
                    Return sc

                End If

            Else

                Dim sc = ch.Substring(bc.Index, ch.Length - bc.Index)
                sc = Clean(sc, index, translation, mode)
                Return sc

            End If

        End If

        Throw New Exception("Verse method error.")

    End Function

    ''' <summary>
    ''' Strips line breaks and tabs, then applies VerseMode. Both branches do the same string work;
    ''' the Arabic and non-Arabic difference comes only from BookMark.
    ''' </summary>
    Private Function Clean(buffer As String, index As Globals.ChapterVerse, translation As Text.Translations, Optional mode As VerseMode = VerseMode.TextAndIndex) As String

        Dim cleaning = buffer

        cleaning = cleaning.Replace(vbLf, "")
        cleaning = cleaning.Replace(vbCr, "")
        cleaning = cleaning.Replace(vbCrLf, "")
        cleaning = cleaning.Replace(vbTab, "")
        ' Double spaces are collapsed, so "a  b" becomes "a b".
        cleaning = cleaning.Replace("  ", " ")

        Select Case translation

            Case Translations.Mushaf_Arabic_Unsigned,
            Translations.Mushaf_Arabic_Signed

                If mode = VerseMode.TextOnly Then

                    cleaning = cleaning.Replace("[" & index.Chapter & ":" & index.Verse & "] ", "")

                ElseIf mode = VerseMode.TextAndIndex Then

                    ' For 2:255 in TextAndIndex mode, "[2:255] text" becomes BookMark's ornate
                    ' Arabic verse number, a space, then "text". Removal needs the exact "[c:v] "
                    ' marker with its trailing space.
                    cleaning = BookMark(index, translation) & " " & cleaning.Replace("[" & index.Chapter & ":" & index.Verse & "] ", "")

                End If

            Case Else

                If mode = VerseMode.TextOnly Then

                    cleaning = cleaning.Replace("[" & index.Chapter & ":" & index.Verse & "] ", "")

                ElseIf mode = VerseMode.TextAndIndex Then

                    ' For English, "[2:255] text" becomes "2.255 text" with BookMark's default
                    ' splitter.
                    cleaning = BookMark(index, translation) & " " & cleaning.Replace("[" & index.Chapter & ":" & index.Verse & "] ", "")

                End If

        End Select

        Return cleaning

    End Function

    ''' <summary>
    ''' Deletes every occurrence of each listed character: "a-b.c" with "-" and "." gives "abc". An
    ''' empty array returns the text unchanged.
    ''' </summary>
    Public Shared Function DeleteChars(buffer As String, deletingChars As Char()) As String

        Dim wb As String

        If deletingChars.Length = 0 Then

            wb = buffer

        Else

            For c = 0 To deletingChars.Length - 1

                buffer = buffer.Replace(CStr(deletingChars(c)), "")

            Next

            wb = buffer

        End If

        Return wb

    End Function

    ''' <summary>
    ''' One line per chapter holding verse count, revelation order and place, separated by "/". The
    ''' Verses, RevelationOrder and RevelationPlace fields are read from these lines after
    ''' InitializeQuranStructure parses them.
    ''' </summary>
    Public Shared ReadOnly Property QStructure As String
        Get
            Return "
$txt['001'] = '7/005/Mecca';
$txt['002'] = '286/087/Madina';
$txt['003'] = '200/089/Madina';
$txt['004'] = '176/092/Madina';
$txt['005'] = '120/112/Madina';
$txt['006'] = '165/055/Mecca';
$txt['007'] = '206/039/Mecca';
$txt['008'] = '75/088/Madina';
$txt['009'] = '129/113/Madina';
$txt['010'] = '109/051/Mecca';
$txt['011'] = '123/052/Mecca';
$txt['012'] = '111/053/Mecca';
$txt['013'] = '43/096/Mecca';
$txt['014'] = '52/072/Mecca';
$txt['015'] = '99/054/Mecca';
$txt['016'] = '128/070/Mecca';
$txt['017'] = '111/050/Mecca';
$txt['018'] = '110/069/Mecca';
$txt['019'] = '98/044/Mecca';
$txt['020'] = '135/045/Mecca';
$txt['021'] = '112/073/Mecca';
$txt['022'] = '78/103/Mecca';
$txt['023'] = '118/074/Mecca';
$txt['024'] = '64/102/Madina';
$txt['025'] = '77/042/Mecca';
$txt['026'] = '227/047/Mecca';
$txt['027'] = '93/048/Mecca';
$txt['028'] = '88/049/Mecca';
$txt['029'] = '69/085/Mecca';
$txt['030'] = '60/084/Mecca';
$txt['031'] = '34/057/Mecca';
$txt['032'] = '30/075/Mecca';
$txt['033'] = '73/090/Madina';
$txt['034'] = '54/058/Mecca';
$txt['035'] = '45/043/Mecca';
$txt['036'] = '83/041/Mecca';
$txt['037'] = '182/056/Mecca';
$txt['038'] = '88/038/Mecca';
$txt['039'] = '75/059/Mecca';
$txt['040'] = '85/060/Mecca';
$txt['041'] = '54/061/Mecca';
$txt['042'] = '53/062/Mecca';
$txt['043'] = '89/063/Mecca';
$txt['044'] = '59/064/Mecca';
$txt['045'] = '37/065/Mecca';
$txt['046'] = '35/066/Mecca';
$txt['047'] = '38/095/Madina';
$txt['048'] = '29/111/Madina';
$txt['049'] = '18/106/Mecca';
$txt['050'] = '45/034/Mecca';
$txt['051'] = '60/067/Mecca';
$txt['052'] = '49/076/Mecca';
$txt['053'] = '62/023/Mecca';
$txt['054'] = '55/037/Mecca';
$txt['055'] = '78/097/Mecca';
$txt['056'] = '96/046/Mecca';
$txt['057'] = '29/094/Madina';
$txt['058'] = '22/105/Madina';
$txt['059'] = '24/101/Madina';
$txt['060'] = '13/091/Madina';
$txt['061'] = '14/109/Madina';
$txt['062'] = '11/110/Madina';
$txt['063'] = '11/104/Madina';
$txt['064'] = '18/108/Madina';
$txt['065'] = '12/099/Madina';
$txt['066'] = '12/107/Madina';
$txt['067'] = '30/077/Mecca';
$txt['068'] = '52/002/Mecca';
$txt['069'] = '52/078/Mecca';
$txt['070'] = '44/079/Mecca';
$txt['071'] = '28/071/Mecca';
$txt['072'] = '28/040/Mecca';
$txt['073'] = '20/003/Mecca';
$txt['074'] = '56/004/Mecca';
$txt['075'] = '40/031/Mecca';
$txt['076'] = '31/098/Mecca';
$txt['077'] = '50/033/Mecca';
$txt['078'] = '40/080/Mecca';
$txt['079'] = '46/081/Mecca';
$txt['080'] = '42/024/Mecca';
$txt['081'] = '29/007/Mecca';
$txt['082'] = '19/082/Mecca';
$txt['083'] = '36/086/Mecca';
$txt['084'] = '25/083/Mecca';
$txt['085'] = '22/027/Mecca';
$txt['086'] = '17/036/Mecca';
$txt['087'] = '19/008/Mecca';
$txt['088'] = '26/068/Mecca';
$txt['089'] = '30/010/Mecca';
$txt['090'] = '20/035/Mecca';
$txt['091'] = '15/026/Mecca';
$txt['092'] = '21/009/Mecca';
$txt['093'] = '11/011/Mecca';
$txt['094'] = '8/012/Mecca';
$txt['095'] = '8/028/Mecca';
$txt['096'] = '19/001/Mecca';
$txt['097'] = '5/025/Mecca';
$txt['098'] = '8/100/Madina';
$txt['099'] = '8/093/Mecca';
$txt['100'] = '11/014/Mecca';
$txt['101'] = '11/030/Mecca';
$txt['102'] = '8/016/Mecca';
$txt['103'] = '3/013/Mecca';
$txt['104'] = '9/032/Mecca';
$txt['105'] = '5/019/Mecca';
$txt['106'] = '4/029/Mecca';
$txt['107'] = '7/017/Mecca';
$txt['108'] = '3/015/Mecca';
$txt['109'] = '6/018/Mecca';
$txt['110'] = '3/114/Madina';
$txt['111'] = '5/006/Mecca';
$txt['112'] = '4/022/Mecca';
$txt['113'] = '5/020/Madina';
$txt['114'] = '6/021/Madina';
"

        End Get
    End Property

End Class
End Namespace
