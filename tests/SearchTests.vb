' Navigation and the two searches, as Form1 joins them.
Public Class SearchTests

    <Fact>
    Public Sub PositionBoxMovesEveryViewAndPutsBackAWrongEntry()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   PlayerTests.GoTo_(main, "113:5")
                   Assert.Equal(New ChapterVerse(113, 5), BookIndex)
                   Assert.Equal(4, main.ComboBox_Verses.SelectedIndex)
                   Assert.Equal(112, main.ComboBox_Chapters.SelectedIndex)
                   PlayerTests.GoTo_(main, "113:9")
                   Assert.Equal("113:5", main.Label_ChapterVerse.Text)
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
                   Call_(search, "TextBox_Search_KeyDown", box, New KeyEventArgs(Keys.Enter))
                   Assert.Equal(1, search.MatchBox.Items.Count)

                   box.Text = "Sample 97"
                   Call_(search, "TextBox_Search_KeyDown", box, New KeyEventArgs(Keys.Enter))
                   Assert.Equal("[97:1]  Sample 97:1", search.MatchBox.Items(1))
                   Assert.Equal("...", search.MatchBox.Items(search.MatchBox.Items.Count - 1))
                   search.MatchBox.SelectedIndex = 1
                   Assert.Equal(New ChapterVerse(97, 1), BookIndex)
                   Assert.True(main.Controls.Contains(main.QuranHost))
                   Assert.Equal("97:1", main.Label_ChapterVerse.Text)
               End Sub)
    End Sub
End Class
