''' <summary>
''' Holds the application-wide state and the lookup of text-file settings: the shared text object,
''' the enabled translations, the reading position and the UI language. GetLanguagesList must run
''' before Language or AppLanguages are read. It loads data/languages.txt and picks the default
''' language, and setting Language writes that choice back to the file and raises LanguageChanged.
''' The Lang_ functions read files under data/{language}/ and pull out values with
''' GetPropertyFromBuffer, which parses entries written as $decl['name'] = [value];.
''' </summary>
Public Module Globals
    Public ReadOnly Property DATA_CONFIG_PATH As String
        Get
            ' Under a debugger the data folder is found by four GetParent steps up from the build
            ' output directory. Otherwise the empty prefix makes every data/ path relative to the
            ' current working directory.
            If Debugger.IsAttached Then
                Return IO.Directory.GetParent(IO.Directory.GetParent(IO.Directory.GetParent(IO.Directory.GetParent(AppDomain.CurrentDomain.BaseDirectory).FullName).FullName).FullName).FullName & "\" & "\"
            End If
            Return String.Empty
        End Get
    End Property

    Public Const Chapters As Integer = 114
    Private _Kuran As KoranProcessor.Text = New KoranProcessor.Text()
    Public ReadOnly Property Kuran As KoranProcessor.Text
        Get
            Return _Kuran
        End Get
    End Property
    Public EnabledTranslations As KoranProcessor.Text.Translations() = {
        KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned,
        KoranProcessor.Text.Translations.Mushaf_Arabic_Signed,
        KoranProcessor.Text.Translations.Mushaf_English_Transliteration,
        KoranProcessor.Text.Translations.Mushaf_English_Rashad_Khalifa,
        KoranProcessor.Text.Translations.Mushaf_Albanian_Sherif_Ahmeti,
        KoranProcessor.Text.Translations.Mushaf_German_Abu_Rida
        }
    Public BookIndex As ChapterVerse = New Globals.ChapterVerse() With {.Chapter = 1, .Verse = 1}

    Private _Language As String
    Public Property Language As String
        Get
            Return _Language
        End Get
        Set(value As String)
            ' Every assignment writes languages.txt and raises LanguageChanged, even when the
            ' value is unchanged. GetLanguagesList writes _Language directly, so startup does
            ' neither.
            _Language = value
            SaveDefaultLanguage()
            RaiseEvent LanguageChanged(value)
        End Set
    End Property
    Public Event LanguageChanged(language As String)
    Private _AppLanguages As New List(Of String)
    Public ReadOnly Property AppLanguages As String()
        Get
            Return _AppLanguages.ToArray()
        End Get
    End Property

    Public Sub SaveDefaultLanguage()
        Try
            ' Replaces each line that holds the default key, in the format GetPropertyFromBuffer
            ' parses. Errors are swallowed, so Language still changes in memory when the file is
            ' not written.
            Dim file = $"{DATA_CONFIG_PATH}data/languages.txt"
            Dim lines = IO.File.ReadAllLines(file)
            Dim newLines = (From line In lines
                            Select If(line.Contains("$decl['default']"), $"$decl['default'] = [{Language}];", line)).ToArray()

            IO.File.WriteAllLines(file, newLines)
        Catch ex As Exception
            If Debugger.IsAttached Then
            End If
        End Try
    End Sub
    Public Sub GetLanguagesList()
        Dim data = IO.File.ReadAllText($"{DATA_CONFIG_PATH}data/languages.txt")
        ' Any failure here reaches the caller, because this read is outside the Try. Spaces are
        ' removed before the split, so "en, de" gives en and de. Each call appends to the list
        ' again.
        Dim languagesString As String = GetPropertyFromBuffer("languages", data).Replace(" ", "")
        Dim languages As String() = languagesString.Split(",")
        _AppLanguages.AddRange(languages.ToArray())
        Try
            ' If the default is missing or not in the list, the first configured language is used.
            Dim selectedLanguage = GetPropertyFromBuffer("default", data)
            If _AppLanguages.Contains(selectedLanguage) Then
                _Language = selectedLanguage
            Else
                Throw New ArgumentException($"{selectedLanguage} is not configured correctly.")
            End If
        Catch ex As Exception
            _Language = _AppLanguages(0)
        End Try
    End Sub
    Public Function LanguageFlag(language As String) As Bitmap
        Return Image.FromFile($"{DATA_CONFIG_PATH}data/{language}/{language}.png")
    End Function
    ''' <summary>
    ''' Caches each file by its full path, so it is read from disk only once per run and later edits
    ''' to it are not seen.
    ''' </summary>
    Private Data As Dictionary(Of String, String) = New Dictionary(Of String, String)

    Friend Function Lang_Global(propertyName As String, language As String) As String
        Dim file As String = $"{DATA_CONFIG_PATH}data/{language}/app.txt"
        If Not Data.ContainsKey(file) Then Data.Add(file, IO.File.ReadAllText(file))
        Dim buffer As String = Data(file)
        Return GetPropertyFromBuffer(propertyName, buffer)
    End Function

    Friend Function Lang_Chapters(propertyName As String, language As String) As String
        Dim file As String = $"{DATA_CONFIG_PATH}data/{language}/chapters.txt"
        If Not Data.ContainsKey(file) Then Data.Add(file, IO.File.ReadAllText(file))
        Dim buffer As String = Data(file)
        Return GetPropertyFromBuffer(propertyName, buffer)
    End Function

    Friend Function Lang_Reciters(propertyName As String, language As String) As String
        Dim file As String = $"{DATA_CONFIG_PATH}data/{language}/reciters.txt"
        If Not Data.ContainsKey(file) Then Data.Add(file, IO.File.ReadAllText(file))
        Dim buffer As String = Data(file)
        Return GetPropertyFromBuffer(propertyName, buffer)
    End Function
    Friend Function Lang_ABC(propertyName As String, language As String) As String
        Dim file As String = $"{DATA_CONFIG_PATH}data/{language}/abc.txt"
        If Not Data.ContainsKey(file) Then Data.Add(file, IO.File.ReadAllText(file))
        Dim buffer As String = Data(file)
        Return GetPropertyFromBuffer(propertyName, buffer)
    End Function
    Public Function GetPropertyFromBuffer(propertyName As String, data As String) As String
        ' For $decl['default'] = [en]; the first occurrence of the key is found. The span runs to
        ' the next "];", and the +2 keeps those characters. The text after "=" trims to "[en];",
        ' and removing "[" and "];" returns "en".
        Dim propertyIndex = data.IndexOf($"$decl['{propertyName}']")
        Dim propertyEndIndex = propertyIndex + data.Remove(0, propertyIndex).IndexOf("];") + 2

        Dim propertyValue As String = data.Substring(propertyIndex, propertyEndIndex - propertyIndex).Trim()
        Dim eq = propertyValue.IndexOf("=")
        propertyValue = propertyValue.Substring(eq + 1, propertyValue.Length - eq - 1).Trim().Remove(0, 1)
        propertyValue = propertyValue.Remove(propertyValue.Length - 2, 2)
        Return propertyValue
    End Function

    Public Function IsFontInstalled(FontName As String) As Boolean
        ' When the family is absent, GDI+ substitutes another family, so a name mismatch means the
        ' font is not installed.
        Using testFont As Font = New Font(FontName, 10)
            Return String.Compare(FontName, testFont.Name, StringComparison.InvariantCultureIgnoreCase) = 0
        End Using
    End Function
    Public Function CapitalizeWords(input As String) As String
        If String.IsNullOrWhiteSpace(input) Then
            Return input
        End If
        ' Lower-casing comes first because ToTitleCase leaves all-capital words as they are, so
        ' "hELLO WORLD" becomes "Hello World".
        Return Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(input.ToLower())
    End Function
    Public Structure ChapterVerse
        Public Chapter As Integer
        Public Verse As Integer
        Public Sub New(chapter As Integer, verse As Integer)
            Me.Chapter = chapter
            Me.Verse = verse
        End Sub
    End Structure
End Module
