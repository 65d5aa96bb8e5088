''' <summary>
''' Shows one verse in RTB, with buttons to copy it or jump to it. Seek writes the reference into
''' ChapterVerseButton as "chapter:verse", and RedirectButton reads that text back to raise
''' Redirect, so Seek must run before a redirect can work.
''' </summary>
Public Class SearchPreview
    Public Event Redirect(index As Globals.ChapterVerse)

    Public Sub SetLanguage()
        CopyButton.Text = Lang_Global("verse_copy", Language)
        RedirectButton.Text = Lang_Global("search_redirect", Language)
    End Sub

    Private Sub CopyButton_Click(sender As Object, e As EventArgs) Handles CopyButton.Click
        ' Clipboard.SetText refuses an empty string, so an empty preview copies nothing.
        If RTB.Text <> "" Then Clipboard.SetText(RTB.Text)
    End Sub

    Private Sub RedirectButton_Click(sender As Object, e As EventArgs) Handles RedirectButton.Click
        ' Splitting on ":" turns "7:12" into chapter 7 and verse 12; text without a colon has no
        ' element 1 and throws.
        Dim result As New Globals.ChapterVerse() With {
            .Chapter = ChapterVerseButton.Text.Split(":")(0),
            .Verse = ChapterVerseButton.Text.Split(":")(1)
        }
        RaiseEvent Redirect(result)
    End Sub

    Public Sub Seek(index As Globals.ChapterVerse)
        ChapterVerseButton.Text = $"{index.Chapter.ToString}:{index.Verse.ToString}"
    End Sub

    Private Sub Me_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        RTB.BackColor = Me.BackColor
    End Sub
End Class
