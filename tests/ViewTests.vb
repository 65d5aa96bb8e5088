Imports System.Text.RegularExpressions
Imports QuranAlone.KoranProcessor

' The chapter table, the start and the views Form1 joins.
Public Class ViewTests

    <Fact>
    Public Sub ChapterTableGivesEachChapterItsOwnRow()
        ' The table is built here because this test does not go through Ui.Main; Kuran(n) then
        ' gives the verse count of chapter n.
        Kuran.InitializeQuranStructure()
        Assert.Equal(7, Kuran(1))
        Assert.Equal(286, Kuran(2))
        ' Al-Baqarah is 87th in revelation order.
        Assert.Equal(87, Kuran.RevelationOrder(2))
        ' Chapter 2 is Medinan and chapter 1 Meccan, so the two rows prove the places differ from
        ' row to row.
        Assert.Equal(Text.Place.Madina, Kuran.RevelationPlace(2))
        Assert.Equal(Text.Place.Mecca, Kuran.RevelationPlace(1))
        Assert.Equal(6, Kuran(114))
    End Sub

    <Fact>
    Public Sub StartShowsTheIndexWithEveryChapter()
        Dim main = Ui.Main
        Dim index = Private_(Of Index)(main, "Index1")
        ' StartView was captured when Ui.Main first opened the window, so this checks the first
        ' view whatever other tests have shown since.
        Assert.Same(index, StartView)
        ' One button per chapter, 114 in all.
        Assert.Equal(114, index.Controls.OfType(Of CustomButton)().Count())
        ' The title is the current chapter's name, a dash and the application title.
        Assert.Equal("Al-Fatihah - " & Form1.APP_TITLE, StartTitle)
    End Sub

    <Fact>
    Public Sub IndexDescribesAChapterAndOpensItInTheQuranView()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   PlayerTests.GoTo_(main, "1:1")
                   main.ToolStrip_Index.PerformClick()
                   Dim index = Private_(Of Index)(main, "Index1")
                   ' Each chapter button's Name is its chapter number as text.
                   Dim button = index.Controls.OfType(Of CustomButton)().First(Function(b) b.Name = "2")
                   Call_(index, "chapButtons_MouseHover", button, EventArgs.Empty)
                   ' Hovering fills the description, and chapter 2's verse count appears in it.
                   Assert.Contains("286", Private_(Of Label)(index, "Description").Text)

                   ' The double click is replayed with a click count of 2.
                   Call_(index, "chapButtons_MouseDoubleClick", button, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                   Assert.True(main.Controls.Contains(main.QuranHost))
                   Dim box = main.Quran1.RTb_QURAN
                   ' Chapter 2 loads in steps while isUpdating is set, so the wait is longer than
                   ' the 20-second default.
                   WaitFor(Function() Not Private_(Of Boolean)(main.Quran1, "isUpdating"), 120)
                   ' Every one of chapter 2's 286 verses has to be in the box once loading ends.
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
                   ' Starting at 1:1 makes the move to 2:5 a chapter change, which reloads the
                   ' text.
                   PlayerTests.GoTo_(main, "1:1")
                   main.ToolStrip_Quran.PerformClick()
                   Dim quran = main.Quran1
                   Try
                       ' With Merge checked the whole chapter is loaded into a single paragraph.
                       quran.Merge.Checked = True
                       PlayerTests.GoTo_(main, "2:5")
                       WaitFor(Function() Not Private_(Of Boolean)(quran, "isUpdating"), 120)
                       Assert.Equal(286, Regex.Matches(quran.RTb_QURAN.Text, "Sample 2:\d+").Count)
                       ' Lines has a single entry because merging left no line breaks between the
                       ' verses.
                       Assert.Single(quran.RTb_QURAN.Lines)
                       ' The highlight follows the position, verse 5.
                       Assert.Equal(5, Private_(Of Integer)(quran, "CurrentlyHighlightedVerse"))

                       ' A quick-search pick in a shorter chapter keeps 2:255 as the target; the
                       ' load still finishes, with no verse highlighted.
                       PlayerTests.GoTo_(main, "2:255")
                       ' Chapter 97 is shorter than the 255 verses of the target, so the highlight
                       ' cannot land on the target verse.
                       main.SearchSimple1.TextBox_Search.Text = "Sample 97"
                       Call_(main.SearchSimple1, "TextBox_Search_KeyDown", main.SearchSimple1.TextBox_Search, New KeyEventArgs(Keys.Enter))
                       ' Index 1 is the first match, 97:1.
                       main.SearchSimple1.MatchBox.SelectedIndex = 1
                       WaitFor(Function() Not Private_(Of Boolean)(quran, "isUpdating"))
                       ' DoEvents lets any timer tick still queued run before the timer is
                       ' checked.
                       Application.DoEvents()
                       Assert.False(Private_(Of Timer)(quran, "AppendAllTimer").Enabled)
                       ' -1 stands for no verse highlighted.
                       Assert.Equal(-1, Private_(Of Integer)(quran, "CurrentlyHighlightedVerse"))
                   Finally
                       ' Merge is shared by later tests through the one window, so it is unchecked
                       ' in Finally.
                       quran.Merge.Checked = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub TextDataReadsEntriesAndVersesInBookOrder()
        ' The parser pulls the bracketed value of the named entry out of a declaration line, with
        ' its leading line break and spaces.
        Assert.Equal("en", GetPropertyFromBuffer("default", vbCrLf & "  $decl['default'] = [en];"))
        ' The window is made once the texts are loaded.
        Dim main = Ui.Main
        Dim english = Text.Translations.Mushaf_English_Rashad_Khalifa
        Dim chapter9 = Kuran.Chapter(9, english)
        ' Chapter text tags each verse with its bracketed chapter:verse before the verse itself.
        Assert.StartsWith("[9:1] Sample 9:1", chapter9)
        ' Chapter 9 has 129 verses, each with its own tag.
        Assert.Equal(129, Regex.Matches(chapter9, "\[9:\d+\]").Count)
        ' TextOnly gives the bare verse, without the tag.
        Assert.Equal("Sample 2:1", Kuran.VerseFromBook(New ChapterVerse(2, 1), english, Text.VerseMode.TextOnly))
        ' The dictionary is the one the program reads verses from, so editing it changes what
        ' Verse returns.
        Dim verses = Kuran.DictTrVerse(english)
        Dim kept = verses("[1:1]")
        Try
            verses("[1:1]") = "In  the name"
            ' Verse collapses the doubled space to one.
            Assert.Equal("In the name", Kuran.Verse(New ChapterVerse(1, 1), english, Text.VerseMode.TextOnly))
        Finally
            ' The original entry is put back so that later tests read the real verse.
            verses("[1:1]") = kept
        End Try
    End Sub

    <Fact>
    Public Sub LanguageChoiceRelabelsTheViewsAndIsSaved()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   Try
                       ' Options lists each language by its code.
                       main.ToolStrip_Options.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "de").PerformClick()
                       Assert.Equal("Sure >", main.NextChapter.Text)
                       Assert.Equal("Koran", main.ToolStrip_Quran.Text)
                       Assert.Equal("Zusammenfügen", main.Quran1.Merge.Text)
                       ' The choice is written into data/languages.txt under the folder Ui.Main
                       ' made current.
                       Assert.Contains("$decl['default'] = [de];", IO.File.ReadAllText("data/languages.txt"))
                   Finally
                       ' English is restored in Finally because every later test expects English
                       ' labels.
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
                   ' The first letter is shown after the window has loaded, so the test waits for
                   ' it.
                   WaitFor(Function() learn.Label_Letter.Text = "ا")
                   Assert.Equal("ا", learn.Label1_Begin.Text)
                   ' The final form is the letter with a joining stroke before it.
                   Assert.Equal("ـا", learn.Label1_Final.Text)
                   Assert.Equal("A, AA", learn.Label_Prononciation.Text)
                   Assert.Equal("Learn the Arabic alphabet", learn.Text)

                   ' The airbrush sprays a dot for each of its random offsets.
                   Dim canvas = learn.Canvas1
                   canvas.BrushMode = PaintModule.CANVAS.BrushModes.AirBrush
                   Call_(canvas, "Me_MouseDown", canvas, New MouseEventArgs(MouseButtons.Left, 1, 60, 60, 0))
                   Dim dot As New Drawing2D.GraphicsPath
                   dot.AddEllipse(0, 0, 2, 2)
                   ' One airbrush press adds 25 small ellipses to the path, so the path holds 25
                   ' times the points of one ellipse.
                   Assert.Equal(dot.PointCount * 25, Private_(Of Drawing2D.GraphicsPath)(canvas, "GraphicsPath1").PointCount)
                   ' The mouse-up ends the stroke so the canvas is not left mid-spray when the
                   ' window closes.
                   Call_(canvas, "Me_MouseUp", canvas, New MouseEventArgs(MouseButtons.Left, 1, 60, 60, 0))
                   ' A canvas squeezed to no width keeps working.
                   learn.Panel1.Width = 0
                   ' A bitmap cannot be zero wide, so a canvas of no width gives a bitmap one
                   ' pixel wide.
                   Assert.Equal(1, canvas.GetBitmap().Width)
                   ' The Learn window is closed so that no other test finds it among the open
                   ' forms.
                   learn.Close()
               End Sub)
    End Sub
End Class

' The shared controls: the rounded button, the see-through panel and the scroller beside a text box.
Public Class ControlTests

    <Fact>
    Public Sub ControlsKeepTheirBorderAndDefaultOpacity()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   Using button As New CustomButton With {.BorderStyle = BorderStyle.FixedSingle, .Size = New Size(40, 20)}
                       Dim bounds = CType(Call_(button, "GetPath"), Drawing2D.GraphicsPath).GetBounds()
                       ' The path is one pixel smaller than the 40 by 20 button, so its outline
                       ' stays inside the button's area.
                       Assert.Equal(New RectangleF(0, 0, 39, 19), bounds)
                   End Using
                   Using panel As New Mod_Panel
                       ' A new panel is half transparent by default, with alpha 127.
                       Assert.Equal(127, panel.BackColor.A)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ScrollerFollowsTheTextAndStepsItByALine()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   Using form As New Form With {.ClientSize = New Size(300, 200)}
                       Dim box As New RichTextBox With {.Bounds = New Rectangle(0, 0, 250, 200), .ScrollBars = RichTextBoxScrollBars.None}
                       Dim scroller As New Scroller With {.Bounds = New Rectangle(250, 0, 30, 200)}
                       form.Controls.AddRange({box, scroller})
                       ' The form is shown so that both controls have handles and the text box can
                       ' scroll.
                       form.Show()
                       ' With no text the thumb fills the track below the upper arrow, and dragging it
                       ' keeps the value.
                       Dim sync As New RichTextBoxScrollSync(box, scroller)
                       ' CalculateRectangleFromValue(0) puts the thumb's top just below the upper
                       ' arrow.
                       Assert.Equal(scroller.UpperHeight, scroller.CalculateRectangleFromValue(0).Y)
                       scroller.CalculateDraggerRect()
                       Assert.Equal(0, scroller.Value)

                       ' Fifty short lines are more than the 200-pixel box can show at once, so
                       ' there is something to scroll.
                       box.Text = String.Join(vbLf, Enumerable.Range(1, 50).Select(Function(n) $"line {n}"))
                       box.SelectionStart = box.TextLength
                       box.ScrollToCaret()
                       Application.DoEvents()
                       ' At the end of the text the thumb is at the end of its track.
                       Dim last = box.GetLineFromCharIndex(box.GetCharIndexFromPosition(New Point(0, 0)))
                       Assert.Equal(last, scroller.Value)
                       ' When scrolled to the end, the value equals Maximum.
                       Assert.Equal(scroller.Maximum, scroller.Value)

                       ' The text box scrolled by itself moves the thumb with it.
                       scroller.Value = 3
                       ' OnVScroll is replayed as the box's own scroll would raise it, and the
                       ' sync sets the value back from the text's top line.
                       Call_(box, "OnVScroll", EventArgs.Empty)
                       Assert.Equal(last, scroller.Value)

                       ' The lower arrow steps the text and the thumb one line.
                       scroller.Value = 0
                       Call_(sync, "Scroller_Scrolls", scroller, EventArgs.Empty)
                       ' A point two pixels inside the lower arrow's rectangle is sure to hit the
                       ' arrow.
                       Dim arrow = scroller.LowerRect.Location + New Size(2, 2)
                       Call_(scroller, "Me_MouseDown", scroller, New MouseEventArgs(MouseButtons.Left, 1, arrow.X, arrow.Y, 0))
                       Call_(scroller, "Me_MouseUp", scroller, New MouseEventArgs(MouseButtons.Left, 1, arrow.X, arrow.Y, 0))
                       Assert.Equal(1, scroller.Value)
                       ' The box's top line follows the thumb, moving down by exactly one line.
                       Assert.Equal(1, box.GetLineFromCharIndex(box.GetCharIndexFromPosition(New Point(0, 0))))
                   End Using
               End Sub)
    End Sub
End Class
