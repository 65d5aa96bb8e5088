' A search box control. Pressing Enter in TextBox_Search runs Do_Search, which scans the text of
' each enabled translation for the query. Matching verses are collected as "[chapter:verse]  text"
' strings and listed in the MatchBox drop-down. Choosing an entry parses the bracketed reference
' back and raises SearchValueChanged. DisplayText is a localized placeholder shown while the box
' is empty: the key and mouse handlers clear it before input, and LostFocus puts it back.
Imports System.Text.RegularExpressions

Public Class SearchSimple
    Public Event SearchValueChanged(index As Globals.ChapterVerse)

    Private _DisplayText As String
    ''' <summary>
    ''' The setter writes into the text box only when the control lacks focus, so a language change
    ''' does not overwrite what the user is typing.
    ''' </summary>
    Private Property DisplayText As String
        Get
            Return _DisplayText
        End Get
        Set(value As String)
            _DisplayText = value
            If Not Me.ContainsFocus Then
                TextBox_Search.Text = value
            End If
        End Set
    End Property
    Private _borderColor As New Pen(BackColor)
    Public Property BorderColor() As Color
        Get
            Return _borderColor.Color
        End Get
        Set(ByVal value As Color)
            _borderColor.Color = value
            Invalidate()
        End Set
    End Property
    Private Property Search_Text As String
        Get
            ' Replace works on non-overlapping pairs, so two spaces become one but three spaces
            ' ("a   b") still leave two ("a  b").
            Return TextBox_Search.Text.Replace("  ", " ")
        End Get
        Set(value As String)
        End Set
    End Property
    Private ignoreChars() As Char = {"'"c, "`"c, """"c}
    Private ReadOnly Property toIgnore As Boolean
        Get
            ' This is True when the query contains none of the quote characters in ignoreChars;
            ' Do_Search then strips those characters from the text it searches.
            Return (Search_Text.IndexOfAny(ignoreChars) = -1)
        End Get
    End Property

    Public Sub SetLanguage()
        DisplayText = Lang_Global("search_box", Language)
    End Sub

    Private Sub SearchBox_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub TextBox_Search_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Do_Search()
        ' The blank first item stays in place, so a list holding only it means no results; the
        ' Count > 1 check below relies on this.
        MatchBox.Items.Clear()
        MatchBox.Items.Add("")

        ' Queries shorter than three characters skip the search, leaving only the blank item, so
        ' the drop-down closes.
        If Search_Text.Length >= 3 Then
            Dim foundByText As New Dictionary(Of KoranProcessor.Text.Translations, List(Of String))
            Dim searchLimit = 19
            For Each translation In EnabledTranslations
                ' Search in text and create list of matches
                Dim txt = KoranProcessor.Text.DeleteChars(Kuran.Book(translation), If(toIgnore, ignoreChars, Array.Empty(Of Char)))
                foundByText.Add(translation, New List(Of String))
                Dim indexOfStart As Integer = 0
                ' Each translation gets at most searchLimit (19) FindOnce calls, and calls that
                ' find nothing still use up an iteration.
                For i = 1 To searchLimit
                    Dim charIndex = SearchNamespace.FindOnce(indexOfStart, txt, Search_Text, SearchNamespace.Direction.Down, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
                    Dim verseIndex = Kuran.IndexFromCharPosition(charIndex, translation, If(toIgnore, ignoreChars, Array.Empty(Of Char)))

                    ' IndexFromCharPosition returns chapter 0 when the position maps to no verse.
                    If verseIndex.Chapter = 0 Then
                        'Not found
                        Continue For
                    End If

                    Dim verse = Kuran.Verse(verseIndex, translation, KoranProcessor.Text.VerseMode.TextOnly)
                    Dim verseToDisplay = $"[{verseIndex.Chapter.ToString}:{verseIndex.Verse.ToString}] " & " " & verse

                    ' A hit is kept only if the verse's own text, lowercased with the same
                    ' characters removed, contains the lowercased query.
                    If Not KoranProcessor.Text.DeleteChars(verse.ToLower, If(toIgnore, ignoreChars, Array.Empty(Of Char))).Contains(Search_Text.ToLower) Then
                        Continue For
                    End If

                    Dim textMatches = foundByText.Item(translation)
                    If Not textMatches.Contains(verseToDisplay) Then ' Skip duplicates
                        textMatches.Add(verseToDisplay)
                    End If
                Next
            Next

            ' Set the matches
            For Each translation In EnabledTranslations
                ' Each translation's list is added whole, so the total can pass the limit; the
                ' trim below handles the overflow.
                If MatchBox.Items.Count >= searchLimit Then
                    Exit For
                End If

                Dim textMatches = foundByText.Item(translation)
                MatchBox.Items.AddRange(textMatches.ToArray)
            Next

            ' Count includes the blank item, so 20 items means 19 results; for example, 25 items
            ' are cut to 20 and then "..." is appended.
            Dim moreAvailable = MatchBox.Items.Count > searchLimit + 1
            While MatchBox.Items.Count > searchLimit + 1
                MatchBox.Items.RemoveAt(MatchBox.Items.Count - 1)
            End While

            If moreAvailable Then
                MatchBox.Items.Add("...")
            End If
        End If

        If MatchBox.Items.Count > 1 Then
            ' Both size properties are set so that every item shows without a scrollbar.
            MatchBox.MaxDropDownItems = MatchBox.Items.Count + 1
            MatchBox.DropDownHeight = MatchBox.ItemHeight * (MatchBox.Items.Count + 1)
            MatchBox.DroppedDown = False ' This needed in order to restart drop-down properly
            MatchBox.DroppedDown = True
        Else
            MatchBox.DroppedDown = False
        End If
    End Sub

    Private Sub MatchBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles MatchBox.SelectedValueChanged
        Try
            ' The blank entry fails this test; "..." passes, but it has no "[" so element 1 does
            ' not exist, and the Catch swallows the error.
            If MatchBox.SelectedItem.ToString <> "" Or MatchBox.SelectedItem.ToString = "..." Then
                'Convert selected string
                Dim ChapterVerseString = MatchBox.SelectedItem.ToString.Split("["c, "]"c)(1)
                Dim Chapter As Integer = ChapterVerseString.Split(":")(0)
                Dim Verse As Integer = ChapterVerseString.Split(":")(1)
                RaiseEvent SearchValueChanged(New Globals.ChapterVerse(Chapter, Verse))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Me_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Subtracting 1 from width and height keeps the right and bottom edges of the frame inside
        ' the client area.
        e.Graphics.DrawRectangle(_borderColor, New Rectangle(0, 0, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1))
    End Sub

    Private Sub TextBox_Search_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TextBox_Search.MouseDoubleClick
        If MatchBox.Items.Count > 1 Then
            MatchBox.DroppedDown = True
        End If
    End Sub

    Private Sub TextBox_Search_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_Search.KeyDown
        ' The first key pressed while the placeholder is shown only clears it and returns, so that
        ' key is never tested for Enter.
        If TextBox_Search.Text = DisplayText Then
            TextBox_Search.Text = ""
            Return
        End If

        If e.KeyData = Keys.Enter Then
            Do_Search()
        End If
    End Sub

    Private Sub SearchBox_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        ' The placeholder is restored only when the box is left empty, so typed text survives a
        ' loss of focus.
        If TextBox_Search.Text.Length = 0 Then
            TextBox_Search.Text = DisplayText
        End If
    End Sub

    Private Sub TextBox_Search_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBox_Search.MouseDown
        If TextBox_Search.Text = DisplayText Then
            TextBox_Search.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The child controls follow the control's background colour.
    ''' </summary>
    Private Sub SearchBox_BackColorChanged(sender As Object, e As EventArgs) Handles MyBase.BackColorChanged
        TextBox_Search.BackColor = BackColor
        MatchBox.BackColor = BackColor
    End Sub
End Class
