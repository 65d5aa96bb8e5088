' Navigation and the two searches, as Form1 joins them.
Public Class SearchTests

    <Fact>
    Public Sub PositionBoxMovesEveryViewAndPutsBackAWrongEntry()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   ' Starting from another chapter makes the next entry a change of chapter as
                   ' well as verse.
                   PlayerTests.GoTo_(main, "112:1")
                   PlayerTests.GoTo_(main, "113:5")
                   ' BookIndex is the program's shared position, so one entry through the position
                   ' box has to move it and every view that reads it.
                   Assert.Equal(New ChapterVerse(113, 5), BookIndex)
                   ' The verse list is zero-based, so verse 5 is at index 4.
                   Assert.Equal(4, main.ComboBox_Verses.SelectedIndex)
                   ' The chapter list is zero-based too, so chapter 113 is at index 112 and shows
                   ' its name, not its number.
                   Assert.Equal(112, main.ComboBox_Chapters.SelectedIndex)
                   Assert.Equal("Al-Falaq", main.ComboBox_Chapters.DisplayText)
                   ' Al-Falaq has five verses, so 113:9 names no verse; the label must fall back
                   ' to the last valid position instead of keeping the typed text.
                   PlayerTests.GoTo_(main, "113:9")
                   Assert.Equal("113:5", main.Label_ChapterVerse.Text)
                   ' Text that is no chapter:verse pair at all is put back the same way.
                   PlayerTests.GoTo_(main, "x")
                   Assert.Equal("113:5", main.Label_ChapterVerse.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub QuickSearchPickOpensItsVerseInTheQuranView()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   Dim search = main.SearchSimple1
                   Dim box = search.TextBox_Search
                   box.Text = "Sa"
                   ' Call_ runs the private key handler directly with Enter, as pressing Enter in
                   ' the box would, since no real key reaches the window.
                   Call_(search, "TextBox_Search_KeyDown", box, New KeyEventArgs(Keys.Enter))
                   ' The one item "Sa" gives sets the count that an invalid keyword must leave
                   ' unchanged below.
                   Assert.Equal(1, search.MatchBox.Items.Count)
                   ' A keyword that is no valid pattern finds nothing.
                   box.Text = "Sample ("
                   Call_(search, "TextBox_Search_KeyDown", box, New KeyEventArgs(Keys.Enter))
                   Assert.Equal(1, search.MatchBox.Items.Count)

                   box.Text = "Sample 97"
                   Call_(search, "TextBox_Search_KeyDown", box, New KeyEventArgs(Keys.Enter))
                   ' Item 1 holds the first match, built from the bracketed chapter:verse tag, two
                   ' spaces and the verse text.
                   Assert.Equal("[97:1]  Sample 97:1", search.MatchBox.Items(1))
                   ' The list ends with a "..." item after the matches.
                   Assert.Equal("...", search.MatchBox.Items(search.MatchBox.Items.Count - 1))
                   ' Setting SelectedIndex raises the selection handler just as a click would, and
                   ' the checks that follow show its effects.
                   search.MatchBox.SelectedIndex = 1
                   Assert.Equal(New ChapterVerse(97, 1), BookIndex)
                   ' The pick brings the Quran view into the window's controls even when another
                   ' view was in front.
                   Assert.True(main.Controls.Contains(main.QuranHost))
                   Assert.Equal("97:1", main.Label_ChapterVerse.Text)
               End Sub)
    End Sub
End Class

' The Recital view, the enhanced search, the credits and the export.
Public Class RecitalTests

    <Fact>
    Public Sub RecitalShowsTheVerseAndFollowsTheNextVerse()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   PlayerTests.GoTo_(main, "112:2")
                   main.ToolStrip_Recital.PerformClick()
                   ' Recital1 is private to the window, so it is read by reflection.
                   Dim recital = Private_(Of Recital)(main, "Recital1")
                   ' The window keeps the active view at Controls(0).
                   Assert.Same(recital, main.Controls(0))
                   Assert.Contains("Sample 112:2", recital.RecitalRTB1.Text)
                   ' The handler ignores its sender and arguments here, so Nothing for both is
                   ' enough.
                   Call_(main, "NextVerse_Click", Nothing, Nothing)
                   Assert.Contains("Sample 112:3", recital.RecitalRTB1.Text)
                   ' A short window shrinks the verse only while a font size is left.
                   Dim height = main.Height
                   Try
                       main.Height = 150
                       Assert.Contains("Sample 112:3", recital.RecitalRTB1.Text)
                   Finally
                       main.Height = height
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub EnhancedSearchCountsTheMatchesAndRedirectsToTheRecitalView()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   main.ToolStrip_Search.PerformClick()
                   Dim search = Private_(Of SearchEnhanced)(main, "SearchEnhanced1")
                   ' The search reads the text processor, which loads in the background; searching
                   ' before Loading clears would give counts from a partial text.
                   WaitFor(Function() Not Private_(Of KoranProcessor.Text)(search, "Kuran").Loading)
                   ' A keyword that is no valid pattern finds nothing, and an empty preview copies
                   ' nothing.
                   search.TextBox_Search.Text = "Sample ("
                   ' Enter arrives in KeyPress as a carriage return.
                   Call_(search, "TextBox_KeyPress", search.TextBox_Search, New KeyPressEventArgs(ControlChars.Cr))
                   Assert.Equal("0 found", search.Total_Findings.Text)
                   Dim empty = Private_(Of SearchPreview())(search, "SearchPreviews")(0)
                   empty.RTB.Text = ""
                   ' The test passes only if copying from an empty preview throws nothing.
                   Call_(empty, "CopyButton_Click", Nothing, Nothing)
                   search.TextBox_Search.Text = "Sample 97"
                   Call_(search, "TextBox_KeyPress", search.TextBox_Search, New KeyPressEventArgs(ControlChars.Cr))
                   ' "Sample 97" matches the five verses of chapter 97.
                   Assert.Equal("5 found", search.Total_Findings.Text)
                   ' Enter shows the first two matches, one in each preview.
                   Dim previews = Private_(Of SearchPreview())(search, "SearchPreviews")
                   ' The second preview holds the second match, 97:2.
                   Assert.Equal("97:2", Private_(Of Control)(previews(1), "ChapterVerseButton").Text)
                   Dim preview = previews(0)
                   Assert.Equal("97:1", Private_(Of Control)(preview, "ChapterVerseButton").Text)
                   Assert.Equal("Sample 97:1", preview.RTB.Text)
                   ' Redirect moves the shared position to the preview's verse and brings the
                   ' Recital view to the front.
                   Call_(preview, "RedirectButton_Click", Nothing, Nothing)
                   Assert.Equal(New ChapterVerse(97, 1), BookIndex)
                   Assert.Same(Private_(Of Recital)(main, "Recital1"), main.Controls(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub CreditsBreakLinesAtTheirMarks()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   ' ShowMessageOf clicks the menu item, then reads and closes the box that the
                   ' click opens.
                   Dim message = ShowMessageOf(Sub() main.CreditsToolStripMenuItem.PerformClick())
                   ' The marks in the credits text have become CRLF line breaks by the time the
                   ' box shows it.
                   Assert.StartsWith("Quran reader." & vbCrLf & "Texts:", message)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesEveryVerseToTheDesktop()
        Dim main = Ui.Main
        Dim desktop = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' The desktop folder may not exist on a test machine, and the export writes straight into
        ' it.
        IO.Directory.CreateDirectory(desktop)
        Dim file = IO.Path.Combine(desktop, "mushaf_english_rashad_khalifa.json")
        ' The export ends with a message box, which ShowMessageOf closes so Run can return.
        Ui.Run(Sub() ShowMessageOf(Sub() main.ExportQuranToJson()))
        ' The file is read on the test thread, after Run has waited for the export to finish.
        Dim verses = Text.Json.JsonSerializer.Deserialize(Of Dictionary(Of String, String))(IO.File.ReadAllText(file))
        ' 6236 is the number of verses in the whole Quran, so this checks that the export left no
        ' verse out.
        Assert.Equal(6236, verses.Count)
        ' Keys have the form "[chapter:verse]".
        Assert.Equal("Sample 2:255", verses("[2:255]"))
    End Sub
End Class
