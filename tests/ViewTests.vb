Imports System.Text.RegularExpressions
Imports QuranAlone.KoranProcessor

' The chapter table, the start and the views Form1 joins.
Public Class ViewTests

    <Fact>
    Public Sub ChapterTableGivesEachChapterItsOwnRow()
        Kuran.InitializeQuranStructure()
        Assert.Equal(7, Kuran(1))
        Assert.Equal(286, Kuran(2))
        Assert.Equal(87, Kuran.RevelationOrder(2))
        Assert.Equal(Text.Place.Madina, Kuran.RevelationPlace(2))
        Assert.Equal(Text.Place.Mecca, Kuran.RevelationPlace(1))
        Assert.Equal(6, Kuran(114))
    End Sub

    <Fact>
    Public Sub StartShowsTheIndexWithEveryChapter()
        Dim main = Ui.Main
        Dim index = Private_(Of Index)(main, "Index1")
        Assert.Same(index, StartView)
        Assert.Equal(114, index.Controls.OfType(Of CustomButton)().Count())
        Assert.Equal("Al-Fatihah - " & Form1.APP_TITLE, StartTitle)
    End Sub

    <Fact>
    Public Sub IndexDescribesAChapterAndOpensItInTheQuranView()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   PlayerTests.GoTo_(main, "1:1")
                   main.ToolStrip_Index.PerformClick()
                   Dim index = Private_(Of Index)(main, "Index1")
                   Dim button = index.Controls.OfType(Of CustomButton)().First(Function(b) b.Name = "2")
                   Call_(index, "chapButtons_MouseHover", button, EventArgs.Empty)
                   Assert.Contains("286", Private_(Of Label)(index, "Description").Text)

                   Call_(index, "chapButtons_MouseDoubleClick", button, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                   Assert.True(main.Controls.Contains(main.QuranHost))
                   Dim box = main.Quran1.RTb_QURAN
                   WaitFor(Function() Not Private_(Of Boolean)(main.Quran1, "isUpdating"), 120)
                   Assert.Equal(286, Regex.Matches(box.Text, "Sample 2:\d+").Count)
                   Assert.Equal("2:1", main.Label_ChapterVerse.Text)
                   ' Each enabled translation is listed once in the Options list, however many verses were appended.
                   Assert.Equal(EnabledTranslations.Length, Private_(Of ListView)(main.Quran1, "listView1").Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub MergeJoinsALongChapterIntoOneParagraphAndHighlightsTheVerse()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   PlayerTests.GoTo_(main, "1:1")
                   main.ToolStrip_Quran.PerformClick()
                   Dim quran = main.Quran1
                   Try
                       quran.Merge.Checked = True
                       PlayerTests.GoTo_(main, "2:5")
                       WaitFor(Function() Not Private_(Of Boolean)(quran, "isUpdating"), 120)
                       Assert.Equal(286, Regex.Matches(quran.RTb_QURAN.Text, "Sample 2:\d+").Count)
                       Assert.Single(quran.RTb_QURAN.Lines)
                       Assert.Equal(5, Private_(Of Integer)(quran, "CurrentlyHighlightedVerse"))
                   Finally
                       quran.Merge.Checked = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub LanguageChoiceRelabelsTheViewsAndIsSaved()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   Try
                       main.ToolStrip_Options.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "de").PerformClick()
                       Assert.Equal("Sure >", main.NextChapter.Text)
                       Assert.Equal("Koran", main.ToolStrip_Quran.Text)
                       Assert.Equal("Zusammenfügen", main.Quran1.Merge.Text)
                       Assert.Contains("$decl['default'] = [de];", IO.File.ReadAllText("data/languages.txt"))
                   Finally
                       main.ToolStrip_Options.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "en").PerformClick()
                   End Try
                   Assert.Equal("Chapter >", main.NextChapter.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub LearnWindowShowsTheFirstLettersForms()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   main.ToolStripButton_Learn.PerformClick()
                   Dim learn = Application.OpenForms.Cast(Of Form)().OfType(Of Learn)().Single()
                   WaitFor(Function() learn.Label_Letter.Text = "ا")
                   Assert.Equal("ا", learn.Label1_Begin.Text)
                   Assert.Equal("ـا", learn.Label1_Final.Text)
                   Assert.Equal("A, AA", learn.Label_Prononciation.Text)
                   Assert.Equal("Learn the Arabic alphabet", learn.Text)
                   learn.Close()
               End Sub)
    End Sub
End Class
