' Shows one verse at a time in a rich text box pinned near the bottom of the control, using either
' Arabic or a chosen translation. SetIndex is the entry point: Generate writes and styles the
' text, and autoShrink sizes the box, re-centres one-line verses and steps the zoom down until the
' box fits. A floating, draggable menu holds a ListView that allows one checked translation at a
' time. When auto-move is on, a chain of background threads sleeps for a reading time and then
' raises PerformNextVerse. Each thread is stamped with a Guid, so only the newest one may advance.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports QuranAlone.Globals
Imports QuranAlone.KoranProcessor
Public Class Recital

    ''' <summary>
    ''' Each colour setter re-renders the current verse straight away through SetIndex, so a colour
    ''' change shows without any other call.
    ''' </summary>
    Private _TextColor As Color = Color.FromArgb(66, 51, 72)
    Private Property TextColor As Color
        Get
            Return Me._TextColor
        End Get
        Set(value As Color)
            Me._TextColor = value
            SetIndex(BookIndex)
        End Set
    End Property

    Private _ArabicTextColor As Color = Color.FromArgb(0, 74, 127)

    Private Property ArabicTextColor As Color
        Get
            Return Me._ArabicTextColor
        End Get
        Set(value As Color)
            Me._ArabicTextColor = value
            SetIndex(BookIndex)
        End Set
    End Property

    Private _IndexColor As Color = Color.FromKnownColor(KnownColor.DarkGray)

    ''' <summary>
    ''' The translation that Generate renders and that Copy_Link copies; the auto-move thread reads
    ''' this field directly to pick its timing formula.
    ''' </summary>
    Private _translation As KoranProcessor.Text.Translations = KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned
    Private Property SelectedTranslation As KoranProcessor.Text.Translations
        Get
            Return Me._translation
        End Get
        Set(value As KoranProcessor.Text.Translations)
            Me._translation = value
        End Set
    End Property

    ''' <summary>
    ''' The last index passed to SetIndex or to the shrink step, so Copy_Link copies the verse that
    ''' is on screen.
    ''' </summary>
    Private _Index As New ChapterVerse(1, 1)
    Private displayFont As Font

    Private AyahText As String

    Private BUFFER As New Bitmap(10, 10)

    ''' <summary>
    ''' The allowed reading speeds. _Speed must always equal one of these exactly, because the plus
    ''' and minus handlers find the current step by equality.
    ''' </summary>
    Private _Speeds() As Single = {0.5, 0.75, 0.9, 1.0, 1.25, 1.5}
    Private _Speed As Single = 1.0
    Private Property Speed As Single
        Get
            Return Me._Speed
        End Get
        Set(value As Single)
            Me._Speed = value
        End Set
    End Property

    Private _zoom As Single = 1
    ''' <summary>
    ''' Created here rather than by the designer; PopulateListView sets it up and places it inside
    ''' CP_Menu.
    ''' </summary>
    Private WithEvents listView1 As New ListView
    Dim Drag As Boolean = False
    ''' <summary>
    ''' The cursor position at MouseDown, kept both relative to the parent form and relative to
    ''' CP_Menu, so MouseMove can keep the grab point under the cursor.
    ''' </summary>
    Dim CursorX_BetweenForm, CursorY_BetweenForm, CursorX_BetweenCTRL, CursorY_BetweenCTRL As Integer
    ''' <summary>
    ''' Appearance settings read by Layer and GetPath when the styled panel is drawn behind the
    ''' verse.
    ''' </summary>
    Dim _BorderColor As Color = Color.FromArgb(40, Color.FromKnownColor(KnownColor.ControlDarkDark))
    Dim _borderStyle As BorderStyle = BorderStyle.FixedSingle
    Dim _BorderWidth As Integer = 1
    Dim _GradientMode As LinearGradientMode = LinearGradientMode.None
    Dim _BackColor1 As Color = Color.FromArgb(250, 251, 245)
    Dim _BackColor2 As Color = Color.FromArgb(250, 251, 245)
    Dim _CurveMode As CornerCurveMode = CornerCurveMode.All
    Dim _Curvature As Integer = 8
    Public Sub New()

        InitializeComponent()

        ' The background is drawn entirely in OnPaintBackground, so user painting with double
        ' buffering avoids flicker on repaints.
        Me.DoubleBuffered = True
        SetStyle(ControlStyles.UserPaint Or
                      ControlStyles.AllPaintingInWmPaint Or
                      ControlStyles.OptimizedDoubleBuffer, True)
        UpdateStyles()

        LinkLabel_Speed.Text = FormatSpeed(Speed) + "x"
        LinkLabel_Speed_Relocate()
        ' The speed controls stay hidden until auto-move is switched on.
        LinkLabel_SpeedMinus.Hide()
        LinkLabel_SpeedPlus.Hide()
        LinkLabel_Speed.Hide()
    End Sub
    ''' <summary>
    ''' Keeps two decimals for whole numbers and values such as 1.25, and one decimal when tenths
    ''' are enough. For example 1 gives 1.00, 0.5 gives 0.5 and 1.25 gives 1.25; the 0.01 tolerance
    ''' absorbs Single rounding in the tenths test.
    ''' </summary>
    Private Function FormatSpeed(speedValue As Single) As String
        If speedValue = Math.Floor(speedValue) Then
            Return speedValue.ToString("0.00")
        ElseIf Math.Abs(speedValue * 10 - Math.Floor(speedValue * 10)) < 0.01 Then
            Return speedValue.ToString("0.0")
        Else
            Return speedValue.ToString("0.00")
        End If
    End Function
    Private Sub LinkLabel_Speed_Relocate()
        ' Keeps the plus link 4 px to the right of the speed text, so call it after each text
        ' change.
        LinkLabel_SpeedPlus.Left = LinkLabel_Speed.Right + 4
    End Sub

    Private Sub LinkLabel_SpeedMinus_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_SpeedMinus.LinkClicked
        ' The guard on the first entry keeps i - 1 from reaching -1; the loop then steps one entry
        ' down the table.
        If Not Speed = _Speeds(0) Then
            For i = 0 To _Speeds.Length - 1
                If Speed = _Speeds(i) Then
                    Speed = _Speeds(i - 1)
                    LinkLabel_Speed.Text = FormatSpeed(Speed) + "x"
                    LinkLabel_Speed_Relocate()
                    Return
                End If
            Next
        End If

    End Sub

    Private Sub LinkLabel_SpeedPlus_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_SpeedPlus.LinkClicked
        ' The guard on the last entry keeps i + 1 inside the table.
        If Not Speed = _Speeds(_Speeds.Length - 1) Then
            For i = 0 To _Speeds.Length - 1
                If Speed = _Speeds(i) Then
                    Speed = _Speeds(i + 1)
                    LinkLabel_Speed.Text = FormatSpeed(Speed) + "x"
                    LinkLabel_Speed_Relocate()
                    Return
                End If
            Next
        End If

    End Sub

    Private Sub RecitalRTB1_MouseLeave(sender As Object, e As EventArgs) Handles RecitalRTB1.MouseLeave
        ' Clears any selection the reader made and moves focus away, so the box does not keep a
        ' highlighted range or caret.
        RecitalRTB1.DeselectAll()
        LinkLabel1_Options.Focus()
    End Sub
    Public Sub SetLanguage()
        LinkLabel1_Options.Text = Lang_Global("settings_tab", Language)
        Automove.Text = Lang_Global("select_reading", Language)
        Style.Text = Lang_Global("select_style", Language)
        Copy_Link.Text = Lang_Global("verse_copy", Language)
        ' Refreshes the two label columns of each row. The hidden column holds the translation
        ' name, which is lowercased to form the lookup key. The "|" parts go to the same columns
        ' as in PopulateListView, so a language change matches the first fill.
        If Not listView1.Items.Count = 0 Then
            For Each itm As ListViewItem In listView1.Items
                Dim translationKey As String = itm.SubItems(1).Text
                itm.SubItems(2).Text = Lang_Global(translationKey.ToLower, Language).Split("|")(1)
                itm.SubItems(3).Text = Lang_Global(translationKey.ToLower, Language).Split("|")(0)
            Next

            listView1.Refresh()
        End If


    End Sub

    Private Sub RecitalContainer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The order matters. PopulateListView puts listView1 inside CP_Menu, and InstallDrag runs
        ' after it so the list also receives the drag handlers.
        CP_Menu.Hide()
        PopulateListView()
        SetIndex(BookIndex)
        RecitalRTB1.BackColor = Color.FromArgb(246, 246, 246)
        Style.Checked = False
        InstallDrag(CP_Menu)
    End Sub


    ''' <summary>
    ''' Records the index, then renders nothing while Kuran is still loading.
    ''' </summary>
    Public Sub SetIndex(index As ChapterVerse)
        _Index = index
        If Kuran.Loading Then
            Return
        End If

        Generate(SelectedTranslation, index, Zoom)
        ' Auto-move survives only a step to the next one or two verses of the same chapter. For
        ' example, with CurrentVerse 5 in chapter 2, BookIndex 2:6 or 2:7 keeps it on, while 2:9
        ' or 3:1 turns it off. The test reads BookIndex, not the argument.
        If Not CurrentSura = BookIndex.Chapter Or (BookIndex.Verse > CurrentVerse + 2 Or BookIndex.Verse < CurrentVerse + 1) Then
            Automove.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Clears the box and rebuilds it as styled runs. The verse text uses the large size and the
    ''' verse marker a smaller one. With center set, a leading line break pushes the text down one
    ''' line.
    ''' </summary>
    Private Sub Generate(translation As KoranProcessor.Text.Translations, index As ChapterVerse, zooming As Single, Optional center As Boolean = False)

        Dim fontPattern = "?"
        RecitalRTB1.Text = ""

        Select Case translation
            ' Arabic is right-to-left, and the verse marker comes after the text.
            Case KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned, KoranProcessor.Text.Translations.Mushaf_Arabic_Signed
                RecitalRTB1.RightToLeft = RightToLeft.Yes
                If center Then
                    RecitalRTB1.AppendText(vbCrLf)
                End If

                'Add the verse text
                AyahText = Kuran.Verse(index, translation, KoranProcessor.Text.VerseMode.TextOnly) + " "
                RecitalRTB1.AppendText(AyahText)
                ' At zoom 1 the verse is 22 pt and the marker is 22 - 15 = 7 pt; both scale with
                ' the zoom.
                Dim bigSize As Single = 22 * zooming
                displayFont = New Font("Arabic Typesetting", bigSize)

                'Set the font for the entire text
                RecitalRTB1.SelectAll()
                RecitalRTB1.SelectionFont = displayFont
                RecitalRTB1.SelectionColor = ArabicTextColor

                RecitalRTB1.DeselectAll()
                'Add the index with a smaller font just for it
                Dim indx = Kuran.BookMark(index, translation, ".", False)
                RecitalRTB1.AppendText(indx)
                ' The marker starts right after AyahText, which includes the trailing space, so
                ' this selects only the marker run.
                RecitalRTB1.Select(AyahText.Length, indx.Length)
                Dim smallSize As Single = 15 * zooming
                RecitalRTB1.SelectionFont = New Font(displayFont.FontFamily, bigSize - smallSize, displayFont.Style)
                RecitalRTB1.SelectionColor = _IndexColor

                ' Arabic line height is measured from an Arabic-digit glyph instead of "?".
                fontPattern = NumToArabic(1)


                RecitalRTB1.DeselectAll()
            Case Else
                RecitalRTB1.RightToLeft = RightToLeft.No
                Dim faceFont = "Century Gothic"
                ' Calibri is used when it is installed; otherwise Century Gothic.
                If IsFontInstalled("Calibri") Then
                    faceFont = "Calibri"
                End If

                'Add the verse text
                AyahText = Kuran.Verse(index, translation, KoranProcessor.Text.VerseMode.TextOnly)
                Dim verseNumber = index.Verse.ToString + "."
                ' Translations show "N. " before the text, with the number first, so the IndexOf
                ' calls below find the number at the start and the verse text after it.
                RecitalRTB1.AppendText((If(center, vbCrLf, "")) + verseNumber + " " + AyahText)
                Dim bigSize As Single = 18 * zooming
                displayFont = New Font(faceFont, bigSize)

                RecitalRTB1.Select(RecitalRTB1.Text.IndexOf(AyahText), AyahText.Length)
                RecitalRTB1.SelectionFont = displayFont
                RecitalRTB1.SelectionColor = TextColor

                'Add the index with a smaller font just for it
                RecitalRTB1.DeselectAll()
                RecitalRTB1.Select(RecitalRTB1.Text.IndexOf(verseNumber), verseNumber.Length)
                ' At zoom 1 the verse is 18 pt and its number is 18 - 5 = 13 pt.
                Dim smallSize As Single = 5 * zooming
                RecitalRTB1.SelectionFont = New Font(displayFont.FontFamily, bigSize - smallSize, displayFont.Style)
                RecitalRTB1.SelectionColor = TextColor

                fontPattern = "?"


        End Select
        RecitalRTB1.SelectAll()
        ' Alignment is set for the whole text after all runs are added, so the marker and any
        ' leading break are centred too.
        RecitalRTB1.SelectionAlignment = HorizontalAlignment.Center
        autoShrink(translation, index, fontPattern, zooming)
    End Sub
    ''' <summary>
    ''' Sizes the box to a whole number of lines and pins it 20 px above the bottom edge. It can
    ''' call Generate again, either to centre a one-line translation or to render at a smaller zoom.
    ''' </summary>
    Private Sub autoShrink(translation As KoranProcessor.Text.Translations, index As ChapterVerse, fontPattern As String, zooming As Single)
        'Shrink to fit
        Dim lineHeight As Single
        Using measuring As Graphics = CreateGraphics()
            ' One line height comes from measuring the sample character in the current display
            ' font.
            lineHeight = measuring.MeasureString(fontPattern, displayFont).Height
        End Using
        RecitalRTB1.Height = CInt(lineHeight)
        Dim linenumber = 1
        Do While True
            ' GetLineFromCharIndex with Integer.MaxValue returns the last line, so adding 1 gives
            ' the line count. The box grows one line at a time until it holds them all.
            linenumber = RecitalRTB1.GetLineFromCharIndex(Integer.MaxValue) + 1


            If RecitalRTB1.Height >= linenumber * lineHeight Then
                Exit Do
            End If

            RecitalRTB1.Height += CInt(lineHeight)
        Loop

        ' A one-line translation is rendered again with a leading blank line. That second pass has
        ' two lines, so it does not come back here, while Arabic keeps its single line.
        If linenumber = 1 Then
            Select Case translation
                Case KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned, KoranProcessor.Text.Translations.Mushaf_Arabic_Signed
                Case Else
                    Generate(translation, index, zooming, True)
                    Return
            End Select

        End If

        'Pivot to bottom
        RecitalRTB1.Height = linenumber * CInt(lineHeight)
        ' For example, with a control 349 px tall and a 30 px line, three lines give a 90 px box
        ' whose top is at 239.
        RecitalRTB1.Top = Me.Height - 20 - RecitalRTB1.Height

        ' If the bottom-pinned box would rise above y = 100, the verse is redrawn 0.15 smaller.
        ' For example, with a height of 349 this happens once the box is taller than 229 px. Only
        ' this rendering is reduced; the Zoom property keeps the user's value. It stops while a
        ' step would leave no font size, so a short control keeps the smallest rendering.
        If RecitalRTB1.Top < 100 AndAlso zooming > 0.15 Then
            Dim adjustedZoom As Single = zooming - 0.15
            ' The shrink pass uses SelectedTranslation and calls itself through Generate, losing
            ' 0.15 each round. For example, zoom 1 goes to 0.85 and then 0.7 until the box fits.
            _Index = index
            If Not Kuran.Loading Then
                Generate(SelectedTranslation, index, adjustedZoom)
            End If
            Me.Invalidate()
            Return
        End If
        Me.Invalidate()

    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The whole background is painted here, so the base background pass is not needed.
        e.Graphics.Clear(Me.BackColor)
        If Style.Checked Then
            ' The panel is 10 px larger than the box and drawn 5 px up and left, leaving a 5 px
            ' margin on every side.
            Using layerImage As Bitmap = Layer(New Size(RecitalRTB1.Width + 10, RecitalRTB1.Height + 10))
                e.Graphics.DrawImageUnscaled(layerImage, RecitalRTB1.Location.X - 5, RecitalRTB1.Location.Y - 5)
            End Using
        End If
    End Sub

    Private Sub RecitalContainer_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetIndex(BookIndex)
    End Sub

    ''' <summary>
    ''' Width changes the wrapping and height changes where the box is pinned, so both call for a
    ''' re-render.
    ''' </summary>
    Private Sub RecitalContainer_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        RecitalRTB1.Left = 25
        ' The box keeps a 25 px margin on each side.
        RecitalRTB1.Width = ClientSize.Width - 50
        SetIndex(BookIndex)
    End Sub

    Private Shared Function ResizeImage(InputImage As Image, sz As Size) As Image
        Return New Bitmap(InputImage, sz)
    End Function


    Private Sub Copy_Link_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Copy_Link.LinkClicked
        ' Copies the verse text together with its index, in the translation currently on screen.
        My.Computer.Clipboard.SetText(
                 Kuran.Verse(_Index, SelectedTranslation, KoranProcessor.Text.VerseMode.TextAndIndex))
    End Sub

    Private Sub ZoomDecrease_LinkClicked(sender As Object, e As MouseEventArgs) Handles CustomButton1.MouseClick
        ' Steps down by 0.25 with a floor of 0.8, so from the starting zoom of 1 no decrease is
        ' allowed (1 - 0.25 = 0.75).
        Dim step_incr As Single = 0.25
        If Zoom - step_incr >= 0.8 Then
            Zoom -= step_incr
            SetIndex(BookIndex)
        End If
    End Sub

    Private Sub ZoomIncrease_LinkClicked(sender As Object, e As MouseEventArgs) Handles CustomButton2.MouseClick
        ' Steps up by 0.45 with a cap of 3.5. From 1 the steps reach about 3.25, and the next one
        ' (3.7) is refused.
        Dim step_incr As Single = 0.45
        If Zoom + step_incr <= 3.5 Then
            Zoom += step_incr
            SetIndex(BookIndex)
        End If
    End Sub

    Public Property Zoom As Single
        Get
            Return Me._zoom
        End Get
        Set(value As Single)
            Me._zoom = value
        End Set
    End Property
    Private Sub Menu(isVisible As Boolean)
        If isVisible Then
            CP_Menu.Show()
            ' Opens 80 px to the right of the auto-move box, level with the options link.
            ' BringToFront keeps it above the verse box.
            CP_Menu.Location = New Point(Automove.Right + 80, LinkLabel1_Options.Top)
            CP_Menu.BringToFront()
        Else
            CP_Menu.Hide()
        End If
    End Sub

    Private Sub CheckedListBox1_MouseUp(sender As Object, e As MouseEventArgs)

    End Sub
    ''' <summary>
    ''' Clicking the control's own background closes the menu.
    ''' </summary>
    Private Sub MenuHide_Click(Sender As System.Object, e As System.EventArgs) Handles Me.Click
        Menu(False)
    End Sub

    Private Sub LinkLabel1_Options_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1_Options.LinkClicked
        Menu(True)
    End Sub


    ''' <summary>
    ''' Parses the hidden column of each checked row back to the enum and returns the values sorted
    ''' by their numeric order.
    ''' </summary>
    Private Function CheckedTranslations() As KoranProcessor.Text.Translations()
        Dim trans As New List(Of KoranProcessor.Text.Translations)
        For Each li As ListViewItem In listView1.Items
            If li.Checked = True Then
                trans.Add(CType([Enum].Parse(GetType(KoranProcessor.Text.Translations), li.SubItems(1).Text), KoranProcessor.Text.Translations))
            End If
        Next

        Return trans.OrderBy(Function(x) CInt(x)).ToArray()

    End Function
    ''' <summary>
    ''' Matches a row by the text of its hidden column against the enum name.
    ''' </summary>
    Private Function TranslationChecked(translation As KoranProcessor.Text.Translations) As Boolean
        For Each li As ListViewItem In listView1.Items
            If li.SubItems(1).Text = translation.ToString AndAlso li.Checked Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub SetItemChecked(ByRef l As ListView, index As Integer, value As Boolean)
        If value Then
            l.Items.Item(index).Checked = True
        Else
            l.Items(index).Checked = False
        End If
    End Sub
    ''' <summary>
    ''' ItemCheck fires before the state changes. Clearing the other boxes re-enters this handler
    ''' for each of them, but the outer call sets SelectedTranslation last, so the newly checked
    ''' translation is the one displayed.
    ''' </summary>
    Private Sub ListView1_ItemCheck(sender As Object, e As ItemCheckEventArgs)
        ' This ItemCheck handler is attached in PopulateListView, not through Handles, so it can
        ' be detached while the list is filled.
        If e.NewValue = CheckState.Checked Then
            ' Only one translation is checked at a time.
            For Each item As ListViewItem In listView1.Items
                If item.Checked Then
                    item.Checked = False
                End If
            Next
        End If

        ' The translation comes from the hidden column of the row being changed, parsed back to
        ' the enum.
        SelectedTranslation = CType([Enum].Parse(GetType(KoranProcessor.Text.Translations), DirectCast(sender, ListView).Items(e.Index).SubItems(1).Text), KoranProcessor.Text.Translations)
        SetIndex(BookIndex)
    End Sub

    Public Sub PopulateListView()


        listView1.View = View.Details
        listView1.FullRowSelect = True
        listView1.GridLines = True
        listView1.CheckBoxes = True
        listView1.HeaderStyle = ColumnHeaderStyle.None
        listView1.MultiSelect = False
        listView1.BorderStyle = BorderStyle.None

        'Add column header
        listView1.Columns.Add("Checked", 30)
        ' A zero-width column keeps the translation name. Other methods parse it and use it as the
        ' language key.
        listView1.Columns.Add("Hidden", 0)
        listView1.Columns.Add("Author", 110)
        listView1.Columns.Add("Language", 90)

        ' Rows follow the numeric order of the enabled translations.
        Dim arr = EnabledTranslations.OrderBy(Function(x) CInt(x)).ToList
        ' The handler is detached while the list is filled so the initial checks neither change
        ' SelectedTranslation nor redraw.
        RemoveHandler listView1.ItemCheck, AddressOf ListView1_ItemCheck
        For Each item In arr
            Dim transName As String = TranslationToString(item)
            Dim li As New ListViewItem With {
                .Text = String.Empty
            }
            ' Only the unsigned Arabic row starts checked.
            li.Checked = item = KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned
            li.SubItems.Add(transName)
            Dim lang = Lang_Global(item.ToString.ToLower, Language).Split("|")(1)
            li.SubItems.Add(lang)
            Dim auth = Lang_Global(item.ToString.ToLower, Language).Split("|")(0)
            li.SubItems.Add(auth)

            listView1.Items.Add(li)
        Next
        If Not listView1.Items.Count = 0 Then
            ' The first row is checked as well, so a non-empty list always starts with a checked
            ' row.
            listView1.Items(0).Checked = True
        End If
        AddHandler listView1.ItemCheck, AddressOf ListView1_ItemCheck

        CP_Menu.Controls.Add(listView1)
        listView1.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Top
        ' Fills the menu and leaves a 1 px frame for the border drawn in CP_Menu_Paint.
        listView1.Size = New Size(CP_Menu.Width - 2, CP_Menu.Height - 2)
        listView1.Location = New Point(1, 1)
        listView1.Show()
    End Sub



    Private Sub InstallDrag(ByRef StartingContainer As Control)
        ' Make a list of the starting container and its children (two levels deep),
        ' skipping CheckedListBox controls.
        Dim allControls As List(Of Control) = New List(Of Control)()
        allControls.Add(StartingContainer)
        If StartingContainer.HasChildren Then
            For Each cont As Control In StartingContainer.Controls
                If Not TypeOf cont Is CheckedListBox Then
                    allControls.Add(cont)
                    If cont.HasChildren Then
                        For Each cont01 As Control In cont.Controls
                            If Not TypeOf cont01 Is CheckedListBox Then
                                allControls.Add(cont01)
                            End If
                        Next
                    End If
                End If
            Next
        End If
        ' Add MouseEvent handlers to all items in the list.
        For Each ctl As Control In allControls
            ' Every control collected gets the same three handlers, so dragging from any of them
            ' moves CP_Menu and not the control that was clicked.
            AddHandler ctl.MouseDown, New MouseEventHandler(AddressOf MouseDown)
            AddHandler ctl.MouseUp, New MouseEventHandler(AddressOf MouseUp)
            AddHandler ctl.MouseMove, New MouseEventHandler(AddressOf MouseMove)
        Next
    End Sub

    Private Sub MouseDown(sender As Object, e As MouseEventArgs)
        ' Records where inside the menu the cursor grabbed it. Both offsets are in parent-form
        ' coordinates worked out from the screen cursor position.
        If Drag = False Then
            Drag = True
            CursorX_BetweenForm = Windows.Forms.Cursor.Position.X - ParentForm.Left
            CursorY_BetweenForm = Windows.Forms.Cursor.Position.Y - ParentForm.Top
            CursorX_BetweenCTRL = CursorX_BetweenForm - CP_Menu.Left
            CursorY_BetweenCTRL = CursorY_BetweenForm - CP_Menu.Top
        End If
    End Sub

    Private Sub MouseUp(sender As Object, e As MouseEventArgs)
        If Drag = True Then
            Drag = False
        End If
    End Sub

    Private Sub MouseMove(sender As Object, e As MouseEventArgs)
        If Drag Then
            ' The new position is the cursor minus the grab offset. For example, with the cursor
            ' at form x 300, grabbed 40 px into the menu, the new Left is 260.
            Dim formCursorX As Integer = Windows.Forms.Cursor.Position.X - ParentForm.Left
            Dim formCursorY As Integer = Windows.Forms.Cursor.Position.Y - ParentForm.Top

            Dim Left_Moving As Integer = formCursorX - CursorX_BetweenCTRL
            Dim Top_Moving As Integer = formCursorY - CursorY_BetweenCTRL

            If Left_Moving < 0 Then Left_Moving = 0
            ' Keeps the menu inside the parent form. For example, a 200 px wide menu in a 500 px
            ' wide form stops at Left 300.
            If Left_Moving + CP_Menu.Width > ParentForm.Width Then Left_Moving = ParentForm.Width - CP_Menu.Width
            If Top_Moving < 0 Then Top_Moving = 0
            If Top_Moving + CP_Menu.Height > ParentForm.Height Then Top_Moving = ParentForm.Height - CP_Menu.Height

            CP_Menu.Left = Left_Moving
            CP_Menu.Top = Top_Moving
        End If

    End Sub
    Private Sub CP_Menu_Paint(sender As Object, e As PaintEventArgs) Handles CP_Menu.Paint
        ControlPaint.DrawBorder(e.Graphics, CP_Menu.ClientRectangle, Color.Silver, ButtonBorderStyle.Solid)
    End Sub

    ''' <summary>
    ''' Draws the rounded background panel into a new bitmap. The caller owns the bitmap and
    ''' disposes it.
    ''' </summary>
    Private Function Layer(sz As Size) As Bitmap
        Dim B As New Bitmap(sz.Width, sz.Height)

        Using G As Graphics = Graphics.FromImage(B)

            G.SmoothingMode = SmoothingMode.AntiAlias

            ' Path:
            Dim P As GraphicsPath = GetPath(New Rectangle(0, 0, sz.Width, sz.Height))

            ' Gradient brush:
            Dim Gradient As LinearGradientBrush
            If _GradientMode = LinearGradientMode.None Then
                ' With no gradient, both ends use the same mostly transparent colour, which gives
                ' a flat translucent fill.
                Static x As Color = Color.FromArgb(54, 225, 226, 232)
                Gradient = New LinearGradientBrush(New Rectangle(0, 0, sz.Width, sz.Height), x, x, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
            Else
                Gradient = New LinearGradientBrush(New Rectangle(0, 0, sz.Width, sz.Height), _BackColor1, _BackColor2, _GradientMode)
            End If


            ' Draw path:
            G.FillPath(Gradient, P)
            Gradient.Dispose()

            ' Draw border:
            Select Case _borderStyle
                Case BorderStyle.FixedSingle
                    Dim Border As New Pen(_BorderColor, _BorderWidth)
                    G.DrawPath(Border, P)
                    Border.Dispose()
                Case BorderStyle.Fixed3D
                    DrawBorder3D(G, New Rectangle(0, 0, sz.Width, sz.Height))
                Case BorderStyle.None
            End Select

            ' Dispose:
            Gradient.Dispose()
            P.Dispose()

        End Using

        ' Return result:
        Return B
    End Function


    ''' <summary>
    ''' Floors through Decimal, so 4.5 gives 4 and -2.5 gives -3.
    ''' </summary>
    Public Shared Function DoubleToInt(value As Double) As Integer
        Return Decimal.ToInt32(Decimal.Floor(Decimal.Parse(value.ToString)))
    End Function
    ''' <summary>
    ''' Clamps _Curvature to half the width and half the height of this control's client area. For
    ''' example, a curvature of 8 with a client area 12 px tall gives 6. The result is 0 when the
    ''' curve mode is None.
    ''' </summary>
    Private ReadOnly Property adjustedCurve As Integer
        Get
            Dim C As Integer = 0 ' Curve radius.
            If _CurveMode <> CornerCurveMode.None Then
                If _Curvature > Me.ClientRectangle.Width / 2 Then
                    C = DoubleToInt(Me.ClientRectangle.Width / 2)
                Else
                    C = _Curvature
                End If
                If C > Me.ClientRectangle.Height / 2 Then
                    C = DoubleToInt(Me.ClientRectangle.Height / 2)
                End If
            End If
            Return C
        End Get
    End Property
    ' Draw Path:
    Protected Function GetPath(_rect As Rectangle) As GraphicsPath
        Dim P As New GraphicsPath
        If _borderStyle = BorderStyle.Fixed3D Then
            P.AddRectangle(Me.ClientRectangle)
        Else
            Try
                Dim C As Integer = 0 ' Curve radius.

                Dim Offset As Integer = 0
                Select Case _borderStyle
                    Case BorderStyle.FixedSingle
                        ' A wider pen is pulled in by half its width so the stroke stays inside
                        ' the rectangle. A width of 3 gives an offset of 1.
                        If _BorderWidth > 1 Then Offset = DoubleToInt(_BorderWidth / 2)
                        C = adjustedCurve
                    Case BorderStyle.None
                        C = adjustedCurve
                    Case BorderStyle.Fixed3D
                End Select

                If C = 0 Then
                    P.AddRectangle(Rectangle.Inflate(_rect, -Offset, -Offset))
                Else
                    ' The right and bottom edges of the shape, one pixel in from the rectangle and
                    ' pulled in by the border offset.
                    Dim EW As Integer = (_rect.Width - 1 - Offset)
                    Dim EH As Integer = (_rect.Height - 1 - Offset)
                    Dim _ArcWidthHeight As Integer = 1
                    ' Corners are added clockwise from top right. A corner that is not in the
                    ' curve mode gets a 1 px arc, which leaves it square. CloseFigure then joins
                    ' the four arcs with straight edges.
                    If (_CurveMode And CornerCurveMode.TopRight) <> 0 Then _ArcWidthHeight = (C * 2) Else _ArcWidthHeight = 1
                    P.AddArc(EW - _ArcWidthHeight, Offset, _ArcWidthHeight, _ArcWidthHeight, 270.0F, 90.0F) ' TR

                    If (_CurveMode And CornerCurveMode.BottomRight) <> 0 Then _ArcWidthHeight = (C * 2) Else _ArcWidthHeight = 1
                    P.AddArc(EW - _ArcWidthHeight, EH - _ArcWidthHeight, _ArcWidthHeight, _ArcWidthHeight, 0.0F, 90.0F) ' BR

                    If (_CurveMode And CornerCurveMode.BottomLeft) <> 0 Then _ArcWidthHeight = (C * 2) Else _ArcWidthHeight = 1
                    P.AddArc(Offset, EH - _ArcWidthHeight, _ArcWidthHeight, _ArcWidthHeight, 90.0F, 90.0F) ' BL

                    If (_CurveMode And CornerCurveMode.TopLeft) <> 0 Then _ArcWidthHeight = (C * 2) Else _ArcWidthHeight = 1
                    P.AddArc(Offset, Offset, _ArcWidthHeight, _ArcWidthHeight, 180.0F, 90.0F) ' TL

                    P.CloseFigure()

                End If
            Catch ex As Exception
                ' If building the path fails, the whole client rectangle is used instead.
                P.AddRectangle(Me.ClientRectangle)
            End Try
        End If
        Return P
    End Function

    Shared Sub DrawBorder3D(graphics As Graphics, rectangle As Rectangle)
        graphics.SmoothingMode = SmoothingMode.None
        ' Dark lines go on the top and left and light lines on the bottom and right, which gives a
        ' sunken look. The far edges use Width and Height as coordinates, which matches the
        ' zero-origin rectangle that Layer passes.
        graphics.DrawLine(SystemPens.ControlDark, rectangle.X, rectangle.Y, rectangle.Width - 1, rectangle.Y)
        graphics.DrawLine(SystemPens.ControlDark, rectangle.X, rectangle.Y, rectangle.X, rectangle.Height - 1)
        graphics.DrawLine(SystemPens.ControlDarkDark, rectangle.X + 1, rectangle.Y + 1, rectangle.Width - 1, rectangle.Y + 1)
        graphics.DrawLine(SystemPens.ControlDarkDark, rectangle.X + 1, rectangle.Y + 1, rectangle.X + 1, rectangle.Height - 1)
        graphics.DrawLine(SystemPens.ControlLight, rectangle.X + 1, rectangle.Height - 2, rectangle.Width - 2, rectangle.Height - 2)
        graphics.DrawLine(SystemPens.ControlLight, rectangle.Width - 2, rectangle.Y + 1, rectangle.Width - 2, rectangle.Height - 2)
        graphics.DrawLine(SystemPens.ControlLightLight, rectangle.X, rectangle.Height - 1, rectangle.Width - 1, rectangle.Height - 1)
        graphics.DrawLine(SystemPens.ControlLightLight, rectangle.Width - 1, rectangle.Y, rectangle.Width - 1, rectangle.Height - 1)
    End Sub

    Private Sub Style_CheckedChanged(sender As Object, e As EventArgs) Handles Style.CheckedChanged
        ' Repaints at once so the styled panel appears or disappears.
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Raised on the UI thread by MoveNext. Its handlers decide which verse comes next.
    ''' </summary>
    Public Event PerformNextVerse(sender As Object, e As EventArgs)
    ''' <summary>
    ''' The chapter and verse in use when auto-move last stepped. SetIndex compares against them to
    ''' decide whether auto-move stays on.
    ''' </summary>
    Dim CurrentSura As Integer = 1, CurrentVerse As Integer = 1

    Private Delegate Sub _MoveNext()

    ''' <summary>
    ''' Runs on a background thread and reads control state through Invoke. It exits before
    ''' advancing when auto-move is off, the chapter's last verse is reached, a newer thread exists,
    ''' the chapter changed during the sleep, or audio is playing.
    ''' </summary>
    Private Sub Thread_AutoMoveSleep(threadGuid As Guid)
        Dim startChapter = BookIndex.Chapter
        If Invoke(Function() Not Automove.Checked) Then
            Return
        End If
        ' Stops when the verse equals the value Kuran gives for the chapter.
        If BookIndex.Verse = Kuran(BookIndex.Chapter) Then
            Invoke(Sub() Automove.Checked = False)
            Return
        End If
        Dim rtbText As String = Invoke(Function() RecitalRTB1.Text)
        Dim textLength = rtbText.Length
        Dim spaces As Integer = textLength - rtbText.Replace(" ", "").Length
        Dim _SleepLength As Integer
        Select Case _translation
            Case KoranProcessor.Text.Translations.Mushaf_Arabic_Unsigned, KoranProcessor.Text.Translations.Mushaf_Arabic_Signed
                ' The reading time grows with text length and with the number of spaces. For
                ' example, 40 Arabic characters with 8 spaces give 6160 + 128 = 6288 ms, and 100
                ' translation characters with 15 spaces give 6400 + 120 = 6520 ms.
                _SleepLength = textLength * 154 + spaces * 16
            Case Else
                _SleepLength = textLength * 64 + spaces * 8
        End Select


        ' The time is divided by the speed, with a 3000 ms floor. For example, 6520 ms at speed
        ' 1.5 becomes about 4346 ms, and 3000 ms at speed 1.5 would still wait 3000 ms.
        Thread.Sleep(Math.Max(CInt(_SleepLength / Invoke(Function() CSng(Speed))), 3000))

        ' Any newer StartThread, or turning auto-move off, replaces signedGuid, so a sleeper that
        ' has been overtaken returns here without advancing.
        If Invoke(Function() threadGuid <> signedGuid) OrElse Invoke(Function() Not Automove.Checked) Then
            Return
        End If

        If startChapter <> BookIndex.Chapter Then
            Invoke(Sub() Automove.Checked = False)
            Return
        End If
        Dim moveNextCall As _MoveNext = AddressOf MoveNext

        If Invoke(Function() IsPlayingAudio) Then
            Invoke(Sub() Automove.Checked = False)
            Return
        Else
            ' MoveNext runs on the UI thread and starts the next thread, so there is one thread
            ' per verse step.
            Invoke(Sub() moveNextCall.Invoke())
        End If

    End Sub
    Private Sub MoveNext()

        ' CurrentVerse is saved before the event and CurrentSura after it, which gives SetIndex
        ' the values that decide whether auto-move stays on.
        CurrentVerse = BookIndex.Verse
        RaiseEvent PerformNextVerse(Me, New EventArgs)
        CurrentSura = BookIndex.Chapter
        StartThread()
    End Sub
    Dim signedGuid As Guid
    Private Sub StartThread()
        ' Each new thread gets a fresh Guid, so earlier threads fail the signedGuid test when they
        ' wake up.
        signedGuid = Guid.NewGuid
        ' A background thread, so a sleeping cycle does not keep the closing program alive.
        Dim CurrentThread As New Thread(Sub() Thread_AutoMoveSleep(signedGuid)) With {.IsBackground = True}
        CurrentThread.Start()
    End Sub

    Private Sub Automove_CheckedChanged(sender As Object, e As EventArgs) Handles Automove.CheckedChanged
        If Not Automove.Checked Then
            ' Changing the Guid stops a thread that is still asleep from advancing once it wakes.
            signedGuid = Guid.NewGuid
            LinkLabel_SpeedMinus.Hide()
            LinkLabel_SpeedPlus.Hide()
            LinkLabel_Speed.Hide()
            Return
        End If
        If IsPlayingAudio Then
            ' Auto-move cannot start while audio is playing. Unchecking here raises this handler
            ' again with the box unchecked.
            Automove.Checked = False
            LinkLabel_SpeedMinus.Hide()
            LinkLabel_SpeedPlus.Hide()
            LinkLabel_Speed.Hide()
            Return
        End If

        If Automove.Checked Then


            LinkLabel_SpeedMinus.Show()
            LinkLabel_SpeedPlus.Show()
            LinkLabel_Speed.Show()
            CurrentSura = BookIndex.Chapter

            StartThread()
        End If
    End Sub

    Private _IsPlayingAudio As Boolean = False
    Public Property IsPlayingAudio As Boolean
        Get
            Return _IsPlayingAudio
        End Get
        Set(value As Boolean)
            _IsPlayingAudio = value
            ' Starting audio turns auto-move off through its checkbox, which also renews the Guid.
            ' Setting the property to False does not restart auto-move.
            If value Then
                Automove.Checked = False
                LinkLabel_SpeedMinus.Hide()
                LinkLabel_SpeedPlus.Hide()
                LinkLabel_Speed.Hide()
            End If
        End Set
    End Property
End Class
