' Builds the alphabet screens of this learning form from a table of 28 letter rows, each holding a
' name, a transliteration key and the isolated, initial, medial and final shapes, where "|"
' separates alternative forms. DrawLearnAlphabet lays out one button per letter in two
' right-to-left rows of 14 and presses the first one. Letter_Clicked matches the clicked button's
' text against each row, fills the detail labels, rebuilds letterPath and clears the canvas.
' DrawAlphabetTab lays out a grid of letter and transliteration labels the same way, and every
' lookup goes through GetInfoFromAlphabet.
Imports System.Drawing.Drawing2D

Partial Public Class Learn
    Inherits System.Windows.Forms.Form

#Region "Letters"
    Private gp As New GraphicsPath

    ''' <summary>
    ''' Columns are read by Script value: name, transliteration key, isolated, initial, medial,
    ''' final; ta's final column "ـت|ـة" holds two alternatives.
    ''' </summary>
    Dim alif() As String = {"أَلِف", "alif", "ا", "ا", "ـا", "ـا"}
    Dim ba() As String = {"بَاء", "ba", "ب", "بـ", "ـبـ", "ـب"}
    Dim ta() As String = {"تَاء", "ta", "ت", "تـ", "ـتـ", "ـت|ـة"}
    Dim tha() As String = {"ثَاء", "tha", "ث", "ثـ", "ـثـ", "ـث"}
    Dim jim() As String = {"جِيم", "jim", "ج", "جـ", "ـجـ", "ـج"}
    Dim ha() As String = {"حَاء", "ha", "ح", "حـ", "ـحـ", "ـح"}
    Dim kha() As String = {"خَاء", "kha", "خ", "خـ", "ـخـ", "ـخ"}
    Dim dal() As String = {"دَال", "dal", "د", "د", "ـد", "ـد"}  'letter without parts (begin begin,final) or with 4 shapes !
    Dim dhal() As String = {"ذَال", "dhal", "ذ", "ذ", "ـذ", "ـذ"}
    Dim ra() As String = {"رَاء", "ra", "ر", "ر", "ـر", "ـر"}
    Dim zay() As String = {"زَاي", "zay", "ز", "ز", "ـز", "ـز"}
    Dim sin() As String = {"سِين", "sin", "س", "سـ", "ـسـ", "ـس"}
    Dim shin() As String = {"شِين", "shin", "ش", "شـ", "ـشـ", "ـش"}
    Dim sad() As String = {"صَاد", "sad", "ص", "صـ", "ـصـ", "ـص"}
    Dim dad() As String = {"ضَاد", "dad", "ض", "ضـ", "ـضـ", "ـض"}
    Dim taa() As String = {"طَاء", "taa", "ط", "طـ", "ـطـ", "ـط"}
    Dim dhaa() As String = {"ظَاء", "dhaa", "ظ", "ظـ", "ـظـ", "ـظ"}
    Dim ain() As String = {"عَينٍ", "ain", "ع", "عـ", "ـعـ", "ـع"}
    Dim ghain() As String = {"غَين", "ghain", "غ", "غـ", "ـغـ", "ـغ"}
    Dim fa() As String = {"فَاء", "fa", "ف", "فـ", "ـفـ", "ـف"}
    Dim qaf() As String = {"قَاف", "qaf", "ق", "قـ", "ـقـ", "ـق"}
    Dim kaf() As String = {"كَاف", "kaf", "ك", "كـ", "ـكـ", "ـك"}
    Dim lam() As String = {"لاَم", "lam", "ل", "لـ", "ـلـ", "ـل"}
    Dim mim() As String = {"مِيم", "mim", "م", "مـ", "ـمـ", "ـم"}
    Dim nun() As String = {"نُون", "nun", "ن", "نـ", "ـنـ", "ـن"}
    Dim haa() As String = {"هَاء", "haa", "ه|هـ", "هـ", "ـهـ", "ـه"}
    Dim waw() As String = {"وَاو", "waw", "و", "ـو", "ـو", "ـو"}
    Dim ya() As String = {"يَاء", "ya", "ي", "يـ", "ـيـ", "ـي"}
    Dim hamzah() As String = {"هَمزَة", "hamzah", "ء|أُ|إِ|أَ", "أ| ؤ", "ـئـ", "ئ"}
    ''' <summary>
    ''' A letter's 1-based order is its position here plus one, which is why the loops below run 1
    ''' To 28.
    ''' </summary>
    Dim alphabet()() As String = {alif, ba, ta, tha, jim, ha, kha, dal, dhal, ra, zay, sin, shin, sad, dad, taa, dhaa, ain, ghain, fa, qaf, kaf, lam, mim, nun, haa, waw, ya}

#End Region

    ''' <summary>
    ''' Holds the path returned by DrawSchemes for the selected letter and is replaced on each
    ''' selection.
    ''' </summary>
    Private letterPath As New GraphicsPath

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.DoubleBuffered = True
        ' Together with DoubleBuffered, painting goes through an off-screen buffer; UpdateStyles
        ' applies the new styles to the existing window.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        UpdateStyles()
    End Sub

    Private Sub DrawLearnAlphabet()

        ' A copy is walked, since disposing a button removes it from the panel.
        For Each c As Control In Me.Panel_Letters.Controls.Cast(Of Control).ToArray()
            If TypeOf c Is Button Then
                Dim btn As Button = CType(c, Button)
                AddHandler c.MouseClick, AddressOf Letter_Clicked
                AddHandler c.Paint, AddressOf LetterPaint

                btn.Dispose()

            End If
        Next
        ' Clear also removes any non-button controls that the loop left in place.
        Me.Panel_Letters.Controls.Clear()
        Dim LetterName As String = String.Empty

        Me.Panel_Letters.Width = 650
        Me.Panel_Letters.Left = 5
        Me.Panel_Letters.BackColor = Color.Transparent
        For i = 1 To 28
            Dim btn As New Button
            With btn
                ' The name is the first alternative of the isolated shape, so the Find call after
                ' the loop can locate alif's button by the name "ا".
                .Name = GetInfoFromAlphabet(i, Script.LETTER).Split("|"c)(0)

                If i = 1 Then
                    LetterName = .Name
                End If
                .Text = GetInfoFromAlphabet(i, Script.LETTER).Split("|"c)(0)
                ' Half the panel height minus 10 lets two rows fit, with 5-pixel top margins.
                .Size = New Size(40, (Me.Panel_Letters.Height \ 2) - 10)

                .Font = New Font(.Font.FontFamily, 17, FontStyle.Bold)
                .Anchor = AnchorStyles.Top Or AnchorStyles.Right
                If i > 14 Then
                    ' Buttons run right to left with a 46-pixel step; with a width of 650, i = 1
                    ' lands at x = 604, i = 14 at x = 6, and i = 15 starts the second row again at
                    ' x = 604.
                    .Location = New Point((Me.Panel_Letters.Width - ((i - 14) * (6 + .Width))), Me.Panel_Letters.Height \ 2 + 5)
                Else
                    .Location = New Point((Me.Panel_Letters.Width - (i * (6 + .Width))), 5)
                End If


            End With
            AddHandler btn.MouseClick, AddressOf Letter_Clicked
            AddHandler btn.Paint, AddressOf LetterPaint
            Me.Panel_Letters.Controls.Add(btn)
        Next
        ' Presses the first letter's button, found by the name given in the loop.
        CType(Me.Panel_Letters.Controls.Find(LetterName, True)(0), Button).PerformClick()
        Me.Panel_Letters.AutoScroll = True
    End Sub
    Private Sub DrawAlphabetTab()
        For Each c As Control In Me.PanelALPHABET.Controls.Cast(Of Control).ToArray()
            If TypeOf c Is Label Then
                Dim Labl As Label = CType(c, Label)

                Labl.Dispose()

            End If
        Next
        Me.PanelALPHABET.Controls.Clear()

        ' Labels are 55 wide with a 61-pixel step, so i = 1 sits at x = 799 and i = 14 at x = 6.
        ' Letters use y = 5 and 155, with their transliterations 50 pixels below.
        Me.PanelALPHABET.Width = 860
        Me.PanelALPHABET.Height = 260
        Me.PanelALPHABET.BackColor = Color.Transparent
        Me.PanelALPHABET.Left = 5
        For i = 1 To 28
            Dim Label_ARABE As New Label
            Dim Label_PHONETIC As New Label
            With Label_ARABE

                .Text = GetInfoFromAlphabet(i, Script.LETTER).Split("|"c)(0)
                .Size = New Size(55, 50)

                .Font = New Font(.Font.FontFamily, 17, FontStyle.Bold)
                .Anchor = AnchorStyles.Top Or AnchorStyles.Right
                .BackColor = Color.Transparent
                If i > 14 Then
                    .Location = New Point((Me.PanelALPHABET.Width - ((i - 14) * (6 + .Width))), 155)
                Else
                    .Location = New Point((Me.PanelALPHABET.Width - (i * (6 + .Width))), 5)
                End If
            End With
            Me.PanelALPHABET.Controls.Add(Label_ARABE)

            With Label_PHONETIC
                ' Only the part before "|" of the transliteration field is shown here; the buttons
                ' and the pronunciation label use the part after it.
                .Text = GetInfoFromAlphabet(i, Script.TRANSLITERATION).Split("|"c)(0).Split("|")(0)

                .Size = New Size(55, 50)

                .Font = New Font(.Font.FontFamily, 12, FontStyle.Bold)
                .Anchor = AnchorStyles.Top Or AnchorStyles.Right
                Label_PHONETIC.ForeColor = Color.FromKnownColor(KnownColor.ActiveCaption)
                .BackColor = Color.Transparent
                If i > 14 Then
                    .Location = New Point((Me.PanelALPHABET.Width - ((i - 14) * (6 + .Width))), 205)
                Else
                    .Location = New Point((Me.PanelALPHABET.Width - (i * (6 + .Width))), 55)
                End If
            End With
            Me.PanelALPHABET.Controls.Add(Label_PHONETIC)

        Next
        Me.PanelALPHABET.AutoScroll = True
    End Sub

    ''' <summary>
    ''' Searches the table for the row whose first isolated alternative equals the button text. It
    ''' then draws that row's pronunciation in the button's top-left corner on every repaint.
    ''' </summary>
    Private Sub LetterPaint(sender As Object, e As PaintEventArgs)
            Dim btn As Button = CType(sender, Button)
            For i = 1 To 28
                If GetInfoFromAlphabet(i, Script.LETTER).Split("|"c)(0) = btn.Text Then
                    ' The second "|" part is upper-cased and each "/" becomes ", ", so a field
                    ' "x|a/b" draws "A, B".
                    Dim LetterPhonetics As String = GetInfoFromAlphabet(i, Script.TRANSLITERATION).Split("|")(1).ToUpper.Replace("/", ", ")
                    Using Efont As New Drawing.Font("Century Gothic", 8)
                        e.Graphics.DrawString(LetterPhonetics, Efont, Brushes.DarkGray, 1, 0)
                    End Using
                    Exit For
                End If
            Next
    End Sub

    ''' <summary>
    ''' Finds the clicked letter's row, records its order and shows each shape. When a shape has
    ''' alternatives, they are rejoined around "=". It then hands the initial, medial and final
    ''' forms to DrawSchemes.
    ''' </summary>
    Private Sub Letter_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        For i = 1 To 28
            If GetInfoFromAlphabet(i, Script.LETTER).Split("|"c)(0) = CType(sender, Button).Text Then
                LastLetterSelected = i

                Dim letter As String = GetInfoFromAlphabet(i, Script.LETTER)
                If letter.Contains("|") Then
                    ' Only the first two alternatives are kept; "=" goes where the "|" was. For
                    ' ta's final "ـت|ـة" the "|" is at index 2, the joined text is "ـتـة", and the
                    ' result is "ـت=ـة".
                    letter = (letter.Split("|")(0) & letter.Split("|")(1)).Insert(GetInfoFromAlphabet(i, Script.LETTER).IndexOf("|"), "=")
                End If
                Label_Letter.Text = letter

                Dim TransliterationLetter As String = GetInfoFromAlphabet(i, Script.TRANSLITERATION).Split("|")(1)

                Label_Prononciation.Text = TransliterationLetter.ToUpper.Replace("/", ", ")

                ' The "=" forms, not the raw table values, are what DrawSchemes receives.
                Dim letterbegin As String = GetInfoFromAlphabet(i, Script.BEGIN_LETTER)
                If letterbegin.Contains("|") Then
                    letterbegin = (letterbegin.Split("|")(0) & letterbegin.Split("|")(1)).Insert(GetInfoFromAlphabet(i, Script.BEGIN_LETTER).IndexOf("|"), "=")
                End If
                Label1_Begin.Text = letterbegin

                Dim lettermedi As String = GetInfoFromAlphabet(i, Script.MEDIAL_LETTER)
                If lettermedi.Contains("|") Then
                    lettermedi = (lettermedi.Split("|")(0) & lettermedi.Split("|")(1)).Insert(GetInfoFromAlphabet(i, Script.MEDIAL_LETTER).IndexOf("|"), "=")
                End If
                Label1_Medial.Text = lettermedi

                Dim letterfina As String = GetInfoFromAlphabet(i, Script.FINAL_LETTER)
                If letterfina.Contains("|") Then
                    letterfina = (letterfina.Split("|")(0) & letterfina.Split("|")(1)).Insert(GetInfoFromAlphabet(i, Script.FINAL_LETTER).IndexOf("|"), "=")
                End If
                Label1_Final.Text = letterfina

                ' Reset clears the old path before the field is pointed at the new one from
                ' DrawSchemes.
                letterPath.Reset()
                letterPath = DrawSchemes(letterbegin, lettermedi, letterfina)

                Exit For
            End If
        Next
        ' The pronunciation label sits 70 pixels right of the letters panel, and the letter label
        ' is centred over it.
        Label_Prononciation.Left = Me.Panel_Letters.Right + 70
        Label_Letter.Left = Label_Prononciation.Left + (Label_Prononciation.Width \ 2) - (Label_Letter.Width \ 2)
        RelocateLabels()
        ' Runs _Clear_Click so the drawing canvas is emptied for the new letter, then Panel1 is
        ' asked to repaint.
        Me._Clear.PerformClick()
        Me.Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' The 1-based order of the last clicked letter, or 0 before any click.
    ''' </summary>
    Private Property LastLetterSelected As Integer
    Private Sub _Clear_Click(sender As Object, e As EventArgs) Handles _Clear.Click
        Canvas1.ClearCanvas(Canvas1.BackColor)
        Canvas1.Invalidate()
    End Sub
    ''' <summary>
    ''' INFO is used directly as the column index, so Script values must follow the column order.
    ''' For example, (2, Script.LETTER) returns "ب". An order outside 1 to 28 raises an index error.
    ''' For TRANSLITERATION, the row's key goes with Language to Lang_ABC, and the second
    ''' comma-separated field of the result is returned with double quotes removed and trimmed.
    ''' </summary>
    Private Function GetInfoFromAlphabet(ByVal LETTER_BY_ORDER As Integer, ByVal INFO As Script) As String

        If INFO = Script.TRANSLITERATION Then

            Return Lang_ABC(alphabet(LETTER_BY_ORDER - 1)(INFO), Language).Split(",")(1).Replace(Chr(34), "").Trim
        Else
            Return alphabet(LETTER_BY_ORDER - 1)(INFO)
        End If
    End Function
End Class
