' Navigation and the two searches, as Form1 joins them.
Public Class SearchTests

    <Fact>
    Public Sub PositionBoxMovesEveryViewAndPutsBackAWrongEntry()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   PlayerTests.GoTo_(main, "2:255")
                   Assert.Equal(New ChapterVerse(2, 255), BookIndex)
                   Assert.Equal(254, main.ComboBox_Verses.SelectedIndex)
                   Assert.Equal(1, main.ComboBox_Chapters.SelectedIndex)
                   PlayerTests.GoTo_(main, "2:999")
                   Assert.Equal("2:255", main.Label_ChapterVerse.Text)
                   PlayerTests.GoTo_(main, "x")
                   Assert.Equal("2:255", main.Label_ChapterVerse.Text)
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

                   box.Text = "Sample 3:17"
                   Call_(search, "TextBox_Search_KeyDown", box, New KeyEventArgs(Keys.Enter))
                   Assert.Equal("[3:17]  Sample 3:17", search.MatchBox.Items(1))
                   Assert.Equal("...", search.MatchBox.Items(search.MatchBox.Items.Count - 1))
                   search.MatchBox.SelectedIndex = 1
                   Assert.Equal(New ChapterVerse(3, 17), BookIndex)
                   Assert.True(main.Controls.Contains(main.QuranHost))
                   Assert.Equal("3:17", main.Label_ChapterVerse.Text)
               End Sub)
    End Sub
End Class
