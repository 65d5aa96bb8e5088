' Sets up the Learn form's letter-writing tab and fills the form's captions and labels with text
' looked up by key for the current language. Panel1's paint handler lays a faint checkerboard
' under letterPath, and DrawSchemes builds a path of three strings placed right, centre and left
' across Panel1. RelocateLabels lines the initial, medial and final captions up against Canvas1 in
' that same right-to-left order. Learn_Shown positions the labels, then attaches the size handler,
' then calls SetLanguage. SetLanguage selects the first letter on its first run and only refreshes
' the pronunciation label on later runs.
Imports QuranAlone.PaintModule

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Partial Public Class Learn
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a checkerboard of 20-pixel squares, then letterPath on top. Odd columns start at y 0
    ''' and even ones at -20, each stepping 40 down, so squares alternate. For example, column 0
    ''' fills y -20, 20, 60 and column 1 fills 0, 40, 80. columnLeft holds the x offset of the
    ''' current column.
    ''' </summary>
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' Alpha 50 keeps the grid faint, and alpha 170 lets it show through the letter; both
        ' brushes are disposed when the Using block ends.
        Using gridBrush As New SolidBrush(Color.FromArgb(50, Color.FromKnownColor(KnownColor.ActiveCaption))), letterBrush As New SolidBrush(Color.FromArgb(170, Color.FromKnownColor(KnownColor.DodgerBlue)))
            ' Every square goes into one path, so the whole grid is drawn with a single FillPath
            ' call.
            Using gp As New GraphicsPath

                Dim rectH As Integer = 20
                Dim Ystart As Integer
                Dim column As Integer = 0, columnLeft As Integer = 0
                Do
                    Ystart = If(column Mod 2 > 0, 0, -rectH)
                    Do
                        gp.AddRectangle(New Rectangle(columnLeft, Ystart, rectH, rectH))
                        Ystart += rectH + rectH
                    Loop While Ystart < Me.Panel1.Height
                    column += 1
                    columnLeft += rectH
                Loop While columnLeft < Me.Panel1.Width
                ' Clears first because the grid only covers every other square and would otherwise
                ' leave old pixels between them.
                e.Graphics.Clear(Panel1.BackColor)
                e.Graphics.FillPath(gridBrush, gp)
                ' Filled last so the letter sits above the grid.
                e.Graphics.FillPath(letterBrush, letterPath)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Not bound with Handles; Learn_Shown attaches it, so labels are not moved before the form
    ''' first appears.
    ''' </summary>
    Private Sub Learn_SizeChanged(sender As Object, e As EventArgs)
        RelocateLabels()
    End Sub

    Private Sub RelocateLabels()
        ' The initial-form labels sit 5 pixels inside Canvas1's right edge, the medial ones are
        ' centred, and the final ones sit 5 pixels from its left. This matches where DrawSchemes
        ' places the three forms.
        Label1_Begin.Left = Canvas1.Right - Label1_Begin.Width - 5
        Label_Begin2.Left = Canvas1.Right - Label_Begin2.Width - 5

        Label1_Medial.Left = Canvas1.Left + Canvas1.Width \ 2 - Label1_Medial.Width \ 2
        ' Centred on Label1_Medial's centre. With Canvas1 at Left 10 and Width 300, and widths of
        ' 41 and 60, Label1_Medial goes to 140 (centre 160) and Label_Medial2 goes to 130.
        Label_Medial2.Left = Label1_Medial.Left + Label1_Medial.Width \ 2 - Label_Medial2.Width \ 2
        Label1_Final.Left = Canvas1.Left + 5
        Label_Final2.Left = Canvas1.Left + 5
    End Sub
    ''' <summary>
    ''' Returns a new path that the caller owns. Each non-empty string is drawn at em size 140:
    ''' begin flush with Panel1's right edge, medial centred, and final at x 0. All three are
    ''' centred vertically and then moved 20 pixels down.
    ''' </summary>
    Private Function DrawSchemes(ByVal begin As String, ByVal medial As String, ByVal final As String) As GraphicsPath
        Dim gp As New GraphicsPath
        With gp
            .FillMode = FillMode.Winding
            Dim format As StringFormat = StringFormat.GenericDefault
            Dim em_size As Integer = 140
            ' The Graphics from CreateGraphics is used only to measure, and the Using block
            ' disposes it with the font.
            Using font1 As New Font(Me.Font.FontFamily, em_size, FontStyle.Bold), measuring As Graphics = Me.CreateGraphics()
            Dim strSize As Size = measuring.MeasureString(begin, font1).ToSize
            ' With Panel1 at 500×300 and a string measuring 120×200, the location is (380, 70).
            Dim strlocation As New Point(Panel1.Width - strSize.Width, (Panel1.Height - strSize.Height) \ 2 + 20)
            ' Nothing for an Integer is 0, so a string that measures zero in width or height adds
            ' nothing to the path.
            If Not (strSize.Width = Nothing Or strSize.Height = Nothing) Then Call .AddString(begin, font1.FontFamily, font1.Style, em_size, strlocation, format)

            strSize = measuring.MeasureString(medial, font1).ToSize
            strlocation = New Point((Panel1.Width - strSize.Width) \ 2, (Panel1.Height - strSize.Height) \ 2 + 20)
            If Not (strSize.Width = Nothing Or strSize.Height = Nothing) Then Call .AddString(medial, font1.FontFamily, font1.Style, em_size, strlocation, format)

            strSize = measuring.MeasureString(final, font1).ToSize
            strlocation = New Point(0, (Panel1.Height - strSize.Height) \ 2 + 20)
            If Not (strSize.Width = Nothing Or strSize.Height = Nothing) Then
                Call .AddString(final, font1.FontFamily, font1.Style, em_size, strlocation, format)
            End If
            End Using
            ' Flatten turns the glyph curves into straight segments before the path is returned.
            .Flatten()
        End With
        Return gp
    End Function
    ''' <summary>
    ''' Labels are placed before the resize handler is attached, so any later size change re-places
    ''' them.
    ''' </summary>
    Private Sub Learn_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        RelocateLabels()
        AddHandler SizeChanged, AddressOf Learn_SizeChanged

        SetLanguage()
    End Sub

    ''' <summary>
    ''' Public so it can be called again when the language changes. Each call re-runs
    ''' DrawAlphabetTab and DrawLearnAlphabet and reloads every caption.
    ''' </summary>
    Public Sub SetLanguage()

        Dim lang As String = Globals.Language

        Text = Globals.Lang_ABC("title", lang)
        DrawAlphabetTab()
        DrawLearnAlphabet()
        TabPage1.Text = Globals.Lang_ABC("welcome_tab", lang)
        RichTextBox1.Text = Globals.Lang_ABC("welcome_tab_content", lang)

        TabPage9.Text = Globals.Lang_ABC("alphabet_tab", lang)
        Label67.Text = Globals.Lang_ABC("alphabet_tab_intro", lang)
        TabPage10.Text = Globals.Lang_ABC("numbers_tab", lang)
        Label68.Text = Globals.Lang_ABC("numbers_tab_intro", lang)

        ' The value is a comma-separated list that needs at least ten entries, or indexing throws.
        ' Entries go to the labels in the order written, so Label84 gets entry 2 and Label83 gets
        ' entry 3.
        Label81.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(0)
        Label82.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(1)
        Label84.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(2)
        Label83.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(3)
        Label85.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(4)
        Label86.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(5)
        Label87.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(6)
        Label88.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(7)
        Label89.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(8)
        Label90.Text = Globals.Lang_ABC("numbers_tab_transliterations", lang).Split(",")(9)

        Label91.Text = Globals.Lang_ABC("numbers_tab_example_1", lang)
        Label92.Text = Globals.Lang_ABC("numbers_tab_example_2", lang)

        'hamza
        TabPage3.Text = Globals.Lang_ABC("hamza_tab", lang)
        Label1.Text = Globals.Lang_ABC("hamza_tab_intro", lang)

        Dim spelling As String

        ' Each hamza caption is its description, then a line break, then " = " and its spelling.
        Label8.Text = Globals.Lang_ABC("hamza_tab_above_alif", lang)
        Label8.Text += vbCrLf + " = " + Globals.Lang_ABC("hamza_tab_above_alif_spelling", lang)
        ' Keeps only the text before the first line break and adds the example after it. Calling
        ' SetLanguage again therefore replaces the example instead of stacking a new one.
        spelling = Label10.Text.Split(vbCrLf)(0)
        Label10.Text = spelling + vbCrLf + Globals.Lang_ABC("hamza_tab_above_alif_example1", lang)

        Label11.Text = Globals.Lang_ABC("hamza_tab_below_alif", lang)
        Label11.Text += vbCrLf + " = " + Globals.Lang_ABC("hamza_tab_below_alif_spelling", lang)
        spelling = Label27.Text.Split(vbCrLf)(0)
        Label27.Text = spelling + vbCrLf + Globals.Lang_ABC("hamza_tab_below_alif_example1", lang)

        Label12.Text = Globals.Lang_ABC("hamza_tab_with_waw", lang)
        Label12.Text += vbCrLf + " = " + Globals.Lang_ABC("hamza_tab_with_waw_spelling", lang)
        spelling = Label28.Text.Split(vbCrLf)(0)
        Label28.Text = spelling + vbCrLf + Globals.Lang_ABC("hamza_tab_with_waw_example1", lang)
        ' The waw case has a second example label, handled the same way.
        Dim spelling1 As String = Label29.Text.Split(vbCrLf)(0)
        Label29.Text = spelling1 + vbCrLf + Globals.Lang_ABC("hamza_tab_with_waw_example2", lang)

        Label13.Text = Globals.Lang_ABC("hamza_tab_with_ye", lang)
        Label13.Text += vbCrLf + " = " + Globals.Lang_ABC("hamza_tab_with_ye_spelling", lang)
        spelling = Label30.Text.Split(vbCrLf)(0)
        Label30.Text = spelling + vbCrLf + Globals.Lang_ABC("hamza_tab_with_ye_example1", lang)

        TabPage4.Text = Globals.Lang_ABC("tashkeel_tab", lang)
        Label23.Text = Globals.Lang_ABC("tashkeel_tab_intro", lang)

        Label17.Text = Globals.Lang_ABC("tashkeel_tab_fatha", lang)
        Label22.Text = Globals.Lang_ABC("tashkeel_tab_fatha_example1", lang) + vbCrLf + Globals.Lang_ABC("tashkeel_tab_fatha_example1_spelling", lang)
        Label16.Text = Globals.Lang_ABC("tashkeel_tab_kasra", lang)
        Label24.Text = Globals.Lang_ABC("tashkeel_tab_kasra_example1", lang) + vbCrLf + Globals.Lang_ABC("tashkeel_tab_kasra_example1_spelling", lang)
        Label15.Text = Globals.Lang_ABC("tashkeel_tab_damma", lang)
        Label26.Text = Globals.Lang_ABC("tashkeel_tab_damma_example1", lang) + vbCrLf + Globals.Lang_ABC("tashkeel_tab_damma_example1_spelling", lang)
        Label14.Text = Globals.Lang_ABC("tashkeel_tab_sukoon", lang)
        Label25.Text = Globals.Lang_ABC("tashkeel_tab_sukoon_example1", lang) + vbCrLf + Globals.Lang_ABC("tashkeel_tab_sukoon_example1_spelling", lang)

        TabPage5.Text = Globals.Lang_ABC("maddah_tab", lang)
        Label32.Text = Globals.Lang_ABC("maddah_tab_intro", lang)
        Label37.Text = Globals.Lang_ABC("maddah_tab_hamza_alif", lang)
        Label35.Text = Globals.Lang_ABC("maddah_tab_hamza_alif_example1", lang)
        Label36.Text = Globals.Lang_ABC("maddah_tab_hamza_alif_example1_spelling", lang)
        Label38.Text = Globals.Lang_ABC("maddah_tab_alif_maddah", lang)
        Label33.Text = Globals.Lang_ABC("maddah_tab_alif_maddah_example1", lang)
        Label34.Text = Globals.Lang_ABC("maddah_tab_alif_maddah_example1_spelling", lang)

        TabPage6.Text = Globals.Lang_ABC("dagger_alif_tab", lang)
        Label45.Text = Globals.Lang_ABC("dagger_alif_tab_intro", lang)
        Label43.Text = Globals.Lang_ABC("dagger_alif_tab_example1", lang)
        Label41.Text = Globals.Lang_ABC("dagger_alif_tab_example2", lang)

        TabPage8.Text = Globals.Lang_ABC("tanween_tab", lang)
        Label39.Text = Globals.Lang_ABC("tanween_tab_intro", lang)

        Label50.Text = Globals.Lang_ABC("tanween_tab_fatha", lang)
        Label56.Text = Globals.Lang_ABC("tanween_tab_fatha_example1", lang)
        Label57.Text = Globals.Lang_ABC("tanween_tab_fatha_example1_spelling", lang)

        Label49.Text = Globals.Lang_ABC("tanween_tab_kasra", lang)
        Label47.Text = Globals.Lang_ABC("tanween_tab_kasra_example1", lang)
        Label51.Text = Globals.Lang_ABC("tanween_tab_kasra_example1_spelling", lang)

        Label48.Text = Globals.Lang_ABC("tanween_tab_damma", lang)
        Label55.Text = Globals.Lang_ABC("tanween_tab_damma_example1", lang)
        Label40.Text = Globals.Lang_ABC("tanween_tab_damma_example1_spelling", lang)

        TabPage7.Text = Globals.Lang_ABC("tashdeed_tab", lang)
        Label59.Text = Globals.Lang_ABC("tashdeed_tab_intro", lang)
        Label62.Text = Globals.Lang_ABC("tashdeed_tab_doubled", lang)
        Label63.Text = Globals.Lang_ABC("tashdeed_tab_doubled_example1", lang)
        Label66.Text = Globals.Lang_ABC("tashdeed_tab_elongated", lang)
        Label61.Text = Globals.Lang_ABC("tashdeed_tab_elongated_example1", lang)

        ' Re-centred under Label64 after its text is set, since new text can change its width.
        Label62.Left = Label64.Left + Label64.Width \ 2 - Label62.Width \ 2

        TabPage2.Text = Globals.Lang_ABC("learn_writing_tab", lang)

        _Clear.Text = Globals.Lang_ABC("writing_tab_clear_drafts", lang)
        Label_Begin2.Text = Globals.Lang_ABC("writing_tab_initial", lang)
        Label_Medial2.Text = Globals.Lang_ABC("writing_tab_medial", lang)
        Label_Final2.Text = Globals.Lang_ABC("writing_tab_final", lang)
        ' 0 means no letter has been chosen yet.
        If LastLetterSelected = 0 Then
            LastLetterSelected = 1
            ' The first "|"-separated field of letter 1's LETTER info is used as a button name.
            ' Find searches only Panel_Letters' direct children, and (0) throws if no match
            ' exists.
            Dim result = GetInfoFromAlphabet(LastLetterSelected, Script.LETTER).Split("|"c)(0)
            Dim FirstLetterButton As Button = Panel_Letters.Controls.Find(result, False)(0)

            ' Passes Nothing as the event args and lets the click handler do the selection work.
            Letter_Clicked(FirstLetterButton, Nothing)
        Else
            ' On later runs only the pronunciation is refreshed. It is the second "|" field of the
            ' TRANSLITERATION info with "/" shown as ", ", so "ba/be" becomes "BA, BE".
            Dim pronunciation As String = GetInfoFromAlphabet(LastLetterSelected, Script.TRANSLITERATION).Split("|")(1).Replace("/", ", ")

            Label_Prononciation.Text = pronunciation.ToUpper
        End If
    End Sub

    ''' <summary>
    ''' Chooses which kind of information GetInfoFromAlphabet returns for a letter.
    ''' </summary>
    Private Enum Script
        ARABICPRONOUNCIATION = 0
        TRANSLITERATION = 1
        LETTER = 2
        BEGIN_LETTER = 3
        MEDIAL_LETTER = 4
        FINAL_LETTER = 5
    End Enum

End Class
