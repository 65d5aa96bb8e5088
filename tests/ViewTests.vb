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
        Ui.Run(Sub()
                   Dim index = Private_(Of Index)(main, "Index1")
                   Assert.True(main.Controls.Contains(index))
                   Assert.Equal(114, index.Controls.OfType(Of CustomButton)().Count())
                   Assert.Equal("Al-Fatihah - " & Form1.APP_TITLE, main.Text)
               End Sub)
    End Sub
End Class
