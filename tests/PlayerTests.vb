' The player, the MCI stand-in behind it, and autoplay as Form1 joins them.
Public Class PlayerTests

    ' The cache file Player plays for a verse, as the program names it under MONO_IOMAP.
    Friend Shared Function Cached(folder As String, file As String) As String
        Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Quran Alone", folder, file)
    End Function

    Friend Shared Sub GoTo_(main As Form1, position As String)
        main.Label_ChapterVerse.Text = position
        Call_(main, "Label_ChapterVerse_KeyUp", main.Label_ChapterVerse, New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub PlayPauseAndStopReachTheDeviceWithTheCachedFile()
        Dim main = Ui.Main
        Dim file = Cached("Ghamadi_40kbps", "002255.mp3")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        IO.File.WriteAllBytes(file, {1, 2, 3})
        Ui.Run(Sub()
                   GoTo_(main, "2:255")
                   Dim mci = main.Player1.MPlayer
                   Dim player = main.Player1
                   Call_(player, "PlayOrPause_Click", Nothing, Nothing)
                   Assert.Equal(MCIAudioPlayer.PlayStates.Playing, mci.PlayState)
                   Assert.Equal(MCIAudioPlayer.PlayStates.Playing, mci.Status)
                   Assert.EndsWith("Ghamadi_40kbps\002255.mp3""", mci.Url)
                   Call_(player, "PlayOrPause_Click", Nothing, Nothing)
                   Assert.Equal(MCIAudioPlayer.PlayStates.Paused, mci.Status)
                   Call_(player, "PlayOrPause_Click", Nothing, Nothing)
                   Assert.Equal(MCIAudioPlayer.PlayStates.Playing, mci.Status)
                   Call_(main.Player1, "Stop_Click", Nothing, Nothing)
                   Assert.Equal(MCIAudioPlayer.PlayStates.Stopped, mci.Status)
               End Sub)
    End Sub

    <Fact>
    Public Sub AutoplayMovesTheWindowToTheNextVerseWhenOneEnds()
        Dim main = Ui.Main
        For Each verse In {"001001.mp3", "001002.mp3"}
            Dim file = Cached("Ghamadi_40kbps", verse)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
            IO.File.WriteAllBytes(file, {1, 2, 3})
        Next
        Ui.Run(Sub()
                   GoTo_(main, "1:1")
                   Call_(main.Player1, "Autoplay_Click", Nothing, Nothing)
                   Dim mci = main.Player1.MPlayer
                   Assert.Equal(MCIAudioPlayer.PlayStates.Playing, mci.Status)
                   ' The end-of-play notice MCI would post.
                   mci.PlayState = MCIAudioPlayer.PlayStates.MediaEnded
                   Assert.Equal("1:2", main.Label_ChapterVerse.Text)
                   Assert.Equal(2, BookIndex.Verse)
                   Assert.EndsWith("001002.mp3""", mci.Url)
                   Call_(main.Player1, "Stop_Click", Nothing, Nothing)
               End Sub)
    End Sub
End Class
