''' <summary>
''' Index of chapters of Quran
''' </summary>
Public Class Index
    Delegate Sub ChapterChangedEventHandler(chapter As Integer)
    Public Event ChapterChanged As ChapterChangedEventHandler

    ''' <summary>
    ''' Holds one button per chapter, indexed by chapter number minus one. Initiate fills it, and
    ''' Relocate and Seek read its entries, so they need Initiate to have run first.
    ''' </summary>
    Dim chapButtons(Chapters - 1) As CustomButton
    ''' <summary>
    ''' Set only after Initiate has created every button. Me_Resize checks it because Relocate would
    ''' otherwise touch array entries that are still Nothing.
    ''' </summary>
    Private Executed As Boolean

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        DoubleBuffered = True ' To reduce flickering while redrawing
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        UpdateStyles()

        ' Add any initialization after the InitializeComponent() call.
        Description.Hide()
        BackColor = Color.FromArgb(246, 246, 246)
    End Sub
    Public Sub RefreshLanguage()
        ' Only buttons whose Name parses as a number from 1 to Chapters get a new caption. The
        ' caption keeps the same "number, two spaces, name" format that Initiate uses.
        For Each t As Windows.Forms.Control In Controls
            If TypeOf (t) Is CustomButton Then
                Dim ChapID As String = (CType(t, CustomButton)).Name
                If IsNumeric(ChapID) AndAlso CInt(ChapID) > 0 AndAlso CInt(ChapID) <= Chapters Then
                    CType(t, CustomButton).Caption = ChapID & "  " & Kuran.NameOfChapter(CInt(ChapID), Language)
                End If
            End If
        Next
    End Sub
    Dim initiated As Boolean
    Public Sub Initiate()


        ' The guard makes a repeated call do nothing, so buttons and event handlers are never
        ' added twice.
        If initiated = False Then
            initiated = True

            For i As Integer = 1 To Chapters
                chapButtons(i - 1) = New CustomButton
                Dim chapButton As CustomButton = chapButtons(i - 1)
                Controls.Add(chapButtons(i - 1))
                chapButton.Caption = CStr(i) & "  " & Kuran.NameOfChapter(i, Language)
                ' The chapter number is stored as text in Name. RefreshLanguage and both event
                ' handlers parse it back, so it must stay numeric.
                chapButton.Name = i.ToString
                chapButton.TextAlign = CustomButton.TextAlignment.Left
                chapButton.Font = New Font("Georgia", 8.5, FontStyle.Regular)
                chapButton.Anchor = AnchorStyles.Top Or AnchorStyles.Left

                ' The loop reduces i to its row within a column of 19, from 1 to 19. For example,
                ' i = 40 becomes 21 and then 2. The blue channel then shades from 252 for row 2
                ' down to 255 - CInt(28.5) = 227 for row 19, because CInt rounds half to even.
                Dim deviation, remainder, row As Integer
                deviation = i
                While deviation > 19
                    deviation -= 19
                End While
                row = deviation
                remainder = deviation Mod 2
                Dim back As Color = SystemColors.Control
                chapButton.BackColor = Color.FromArgb(back.R, back.G, 255 - CInt(row * 1.5))

                chapButton.HoverColor = Color.FromArgb(107, 202, 233)
                chapButton.ForeColor = Color.DarkCyan
                chapButton.BorderColor = SystemColors.ControlDark
                chapButton.BorderStyle = BorderStyle.FixedSingle
                chapButton.Cursor = Cursors.Default
                With chapButton
                    .Curvature = 6
                    .GradientMode = CustomButton.LinearGradientMode.None
                End With

                AddHandler chapButtons(i - 1).MouseDoubleClick, AddressOf chapButtons_MouseDoubleClick
                AddHandler chapButtons(i - 1).MouseHover, AddressOf chapButtons_MouseHover
            Next
            Executed = True
        End If
    End Sub
    Public Sub Seek(index As Integer)
        ' The index is 1-based. Any value outside 1 to Chapters throws when the array is read.
        chapButtons(index - 1).PerformClick()
        chapButtons(index - 1).PerformClick()
    End Sub
    Private Sub chapButtons_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Only a left-button double click reports the chapter and then hides the index.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim ChapterID As Integer = CInt((CType(sender, CustomButton)).Name)
            RaiseEvent ChapterChanged(ChapterID)
            Hide()
        End If
    End Sub
    Private Sub chapButtons_MouseHover(sender As Object, e As System.EventArgs)

        Dim ChapterID As Integer = CInt((CType(sender, CustomButton)).Name)
        Dim ChapterNameShort As String = Kuran.NameOfChapter(ChapterID, Language)
        Dim ChapterNameTranslated As String = Kuran.TranslatedNameOfChapter(ChapterID, Language)
        Dim ChapterNameLong As String = Lang_Global("verse_info", Language) '"[X] ([Y]) is a Mecci chapter. It contains 22 verses. In Mushaf order this chapter is placed in 23. place."

        ChapterNameLong.Replace("[Y]", Kuran.TranslatedNameOfChapter(ChapterID, Language))

        Dim ChapterNameLong0 As String = Lang_Global("contains", Language)
        Dim ChapterNameLong1 As String = Lang_Global("verse_count", Language).Replace("[X]", Kuran(ChapterID).ToString())
        Dim ChapterNameLong2 As String = Lang_Global("chapter_revealed_rank", Language).Replace("[X]", Kuran.RevelationOrder(ChapterID).ToString())

        ' The text is built as: chapter number, short name, the translated name in parentheses,
        ' the "contains" phrase, the verse-count phrase (with [X] replaced by Kuran(ChapterID)),
        ' and the revelation-rank phrase, with a period after each of the last two.
        Description.Text = String.Format("{0} {1} ({2}) {3} {4}. {5}.", ChapterID, ChapterNameShort, ChapterNameTranslated, ChapterNameLong0, ChapterNameLong1, ChapterNameLong2)
        ' Centres the description horizontally. For example, a client width of 800 and a
        ' description width of 300 give Left = 250.
        Description.Left = ClientSize.Width \ 2 - Description.Width \ 2
        Description.Show()
        Description.BringToFront()
    End Sub
    Private Sub Relocate()

        Dim buttonWidth, buttonHeight, horizontal, vertical As Integer
        buttonWidth = 110
        buttonHeight = 20


        ' The layout is six columns of 19 rows inside a 25-pixel margin on every side. Spare space
        ' is shared across 5 column gaps and 18 row gaps. For example, a size of 800 by 500 gives
        ' horizontal = (800 - 710) \ 5 = 18 and vertical = (500 - 430) \ 18 = 3. If the form is
        ' too small, the gaps go negative and buttons overlap.
        horizontal = (ClientSize.Width - (50 + 6 * buttonWidth)) \ ((6 - 1))
        vertical = (ClientSize.Height - (50 + 19 * buttonHeight)) \ ((19 - 1))

        Dim buttonX, buttonY As Integer

        For i As Integer = 1 To Chapters

            chapButtons(i - 1).Size = New Size(buttonWidth, buttonHeight)
            ' Column c (0 to 5) has x = 25 + c * (110 + horizontal). Row r = i - 1 - 19c has y =
            ' 25 + r * (20 + vertical). At 800 pixels wide, i = 40 lands at x = 281 and y = 48.
            ' Any chapter above 114 keeps the previous button's coordinates.
            If i <= 19 Then buttonX = 25 : buttonY = 25 + (i - 1) * buttonHeight + vertical * ((i - 1))
            If i > 19 And i <= 38 Then buttonX = 25 + buttonWidth * 1 + horizontal * 1 : buttonY = 25 + (i - 1 - 19) * buttonHeight + vertical * ((i - 1 - 19))
            If i > 38 And i <= 57 Then buttonX = 25 + buttonWidth * 2 + horizontal * 2 : buttonY = 25 + (i - 1 - 38) * buttonHeight + vertical * ((i - 1 - 38))
            If i > 57 And i <= 76 Then buttonX = 25 + buttonWidth * 3 + horizontal * 3 : buttonY = 25 + (i - 1 - 57) * buttonHeight + vertical * ((i - 1 - 57))
            If i > 76 And i <= 95 Then buttonX = 25 + buttonWidth * 4 + horizontal * 4 : buttonY = 25 + (i - 1 - 76) * buttonHeight + vertical * ((i - 1 - 76))
            If i > 95 And i <= 114 Then buttonX = 25 + buttonWidth * 5 + horizontal * 5 : buttonY = 25 + (i - 1 - 95) * buttonHeight + vertical * ((i - 1 - 95))
            chapButtons(i - 1).Location = New Point(buttonX, buttonY)
            chapButtons(i - 1).Show()
        Next

    End Sub
    Private Sub Me_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If Executed Then
            Relocate()
        End If
    End Sub
    ''' <summary>
    ''' Hovering over the background rather than a button clears the description that a button hover
    ''' showed.
    ''' </summary>
    Private Sub Me_MouseHover(sender As Object, e As System.EventArgs) Handles Me.MouseHover
        Description.Hide()
    End Sub
End Class
