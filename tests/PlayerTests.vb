' The player, the MCI stand-in behind it, and autoplay as Form1 joins them.
Public Class PlayerTests

    ' The cache file Player plays for a verse, as the program names it under MONO_IOMAP.
    Friend Shared Function Cached(folder As String, file As String) As String
        ' Builds the temp-folder path under "Quran Alone". For example, Cached("Ghamadi_40kbps",
        ' "113005.mp3") gives Temp\Quran Alone\Ghamadi_40kbps\113005.mp3.
        Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Quran Alone", folder, file)
    End Function

    Friend Shared Sub GoTo_(main As Form1, position As String)
        ' The text is set before the KeyUp handler runs with an Enter key, so navigation acts as
        ' if the user typed the position and pressed Enter.
        main.Label_ChapterVerse.Text = position
        Call_(main, "Label_ChapterVerse_KeyUp", main.Label_ChapterVerse, New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub PlayPauseAndStopReachTheDeviceWithTheCachedFile()
        Dim main = Ui.Main
        Dim file = Cached("Ghamadi_40kbps", "113005.mp3")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        ' The three bytes are not real audio. The assertions only check the state and the Url that
        ' the player reports.
        IO.File.WriteAllBytes(file, {1, 2, 3})
        Try
            Ui.Run(Sub()
                       GoTo_(main, "113:5")
                       Dim mci = main.Player1.MPlayer
                       Dim player = main.Player1
                       ' Each PlayOrPause click toggles the device, so three clicks give Playing,
                       ' Paused, Playing.
                       Call_(player, "PlayOrPause_Click", Nothing, Nothing)
                       Assert.Equal(MCIAudioPlayer.PlayStates.Playing, mci.PlayState)
                       Assert.Equal(MCIAudioPlayer.PlayStates.Playing, mci.Status)
                       ' The expected Url ends in a double quote, so the path is stored wrapped in
                       ' quotes.
                       Assert.EndsWith("Ghamadi_40kbps\113005.mp3""", mci.Url)
                       Call_(player, "PlayOrPause_Click", Nothing, Nothing)
                       Assert.Equal(MCIAudioPlayer.PlayStates.Paused, mci.Status)
                       Call_(player, "PlayOrPause_Click", Nothing, Nothing)
                       Assert.Equal(MCIAudioPlayer.PlayStates.Playing, mci.Status)
                       Call_(main.Player1, "Stop_Click", Nothing, Nothing)
                       Assert.Equal(MCIAudioPlayer.PlayStates.Stopped, mci.Status)
                   End Sub)
        Finally
            ' Deleting in Finally keeps the cached file away from other tests even when an
            ' assertion fails.
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub AutoplayMovesTheWindowToTheNextVerseWhenOneEnds()
        Dim main = Ui.Main
        ' Both consecutive verses are cached, so the second one can play as soon as the first
        ' ends.
        Dim files = {Cached("Ghamadi_40kbps", "001001.mp3"), Cached("Ghamadi_40kbps", "001002.mp3")}
        For Each file In files
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
            IO.File.WriteAllBytes(file, {1, 2, 3})
        Next
        Try
            Ui.Run(Sub()
                       GoTo_(main, "1:1")
                       Call_(main.Player1, "Autoplay_Click", Nothing, Nothing)
                       Dim mci = main.Player1.MPlayer
                       Assert.Equal(MCIAudioPlayer.PlayStates.Playing, mci.Status)
                       ' The end-of-play notice MCI would post.
                       mci.PlayState = MCIAudioPlayer.PlayStates.MediaEnded
                       ' Setting MediaEnded is enough for the window to move to the next verse.
                       ' The label, BookIndex.Verse and the device Url must all agree on 1:2.
                       Assert.Equal("1:2", main.Label_ChapterVerse.Text)
                       Assert.Equal(2, BookIndex.Verse)
                       Assert.EndsWith("001002.mp3""", mci.Url)
                       ' Stopping leaves the device idle for the tests that follow.
                       Call_(main.Player1, "Stop_Click", Nothing, Nothing)
                   End Sub)
        Finally
            Array.ForEach(files, AddressOf IO.File.Delete)
        End Try
    End Sub
End Class

' A verse whose download is still awaited, as for a reciter the archive does not hold.
Public Class PendingTests

    <Fact>
    Public Sub RepeatPlaysTheNewVerseWhenTheOldWaitIsCancelled()
        Dim main = Ui.Main
        Dim file = PlayerTests.Cached("Minshawy_Mujawwad_64kbps", "001002.mp3")
        Try
            Ui.Run(Sub()
                       Dim player = main.Player1
                       ' Subtracting 1 from the enum value gives the combo box index, so the
                       ' Reciter values are treated as 1-based.
                       player.CB_Recitors.SelectedIndex = KoranProcessor.Audio.Reciter.Minshawi - 1
                       PlayerTests.GoTo_(main, "1:1")
                       Call_(player, "Repeat_Click", Nothing, Nothing)
                       ' With no cached file for 1:1, Repeat leaves the pending thread alive and
                       ' waiting.
                       Assert.True(Private_(Of Threading.Thread)(player, "thr_Pending").IsAlive)
                       PlayerTests.GoTo_(main, "1:2")
                       IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
                       ' The file for 1:2 appears only after the move. If playback then reports
                       ' 001002, the old wait for 1:1 did not play its verse.
                       IO.File.WriteAllBytes(file, {1, 2, 3})
                       WaitFor(Function() player.MPlayer.Status = MCIAudioPlayer.PlayStates.Playing)
                       Assert.EndsWith("001002.mp3""", player.MPlayer.Url)
                       Call_(player, "Stop_Click", Nothing, Nothing)
                       ' The reciter is reset to index 0 so later tests start from the first
                       ' entry.
                       player.CB_Recitors.SelectedIndex = 0
                   End Sub)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub
End Class

' The two servers: the app-info file (update check, contact) and the audio archive.
Public Class ServerTests

    <Fact>
    Public Sub UpdateButtonAppearsForTheNewerServedVersion()
        Dim main = Ui.Main
        Ui.Run(Sub() WaitFor(Function() main.ToolStripButton_Update.Visible))
    End Sub

    ''' <summary>
    ''' The cases bracket the local version: 7.7.25 counts as newer while 6.7.25 does not. 1.1.26
    ''' beats 30.6.25 and 31.12.24 loses to it, because the year is compared before the month and
    ''' the day.
    ''' </summary>
    <Theory>
    <InlineData("1.8.25", True)>
    <InlineData("1.1.26", True)>
    <InlineData("7.7.25", True)>
    <InlineData("6.7.25", False)>
    <InlineData("5.7.25", False)>
    <InlineData("30.6.25", False)>
    <InlineData("31.12.24", False)>
    Public Sub VersionIsNewerByYearThenMonthThenDay(remote As String, newer As Boolean)
        Assert.Equal(newer, Ui.Main.IsNewerVersion(Form1.APP_VERSION_COMBINED, remote))
    End Sub

    <Fact>
    Public Sub ContactShowsTheServedAddresses()
        Dim main = Ui.Main
        Ui.Run(Sub()
                   Dim message = ShowMessageOf(Sub() main.ToolStrip_Contact.PerformClick())
                   ' The message is compared exactly, including the blank line between the two
                   ' entries.
                   Assert.Equal("E-mail: contact@quran-reader.example" & vbCrLf & vbCrLf & "Website: https://quran-reader.example", message)
               End Sub)
    End Sub

    <Fact>
    Public Sub PlayDownloadsTheVerseAndAReciterChangeRestartsItInTheNewFolder()
        Dim main = Ui.Main
        Dim first = PlayerTests.Cached("Ghamadi_40kbps", "001001.mp3")
        Dim second = PlayerTests.Cached("Alafasy_64kbps", "001001.mp3")
        For Each file In {first, second}
            ' Removing both files first means playback cannot start until the verse has been
            ' fetched.
            If IO.File.Exists(file) Then IO.File.Delete(file)
        Next
        Try
            Ui.Run(Sub()
                       PlayerTests.GoTo_(main, "1:1")
                       Dim player = main.Player1
                       Dim mci = player.MPlayer
                       Call_(player, "PlayOrPause_Click", Nothing, Nothing)
                       WaitFor(Function() mci.Status = MCIAudioPlayer.PlayStates.Playing)
                       Assert.EndsWith("Ghamadi_40kbps\001001.mp3""", mci.Url)
                       ' The fetched cache file must match the server's copy byte for byte.
                       Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(ServerFolder, "data/Ghamadi_40kbps/001001.mp3")), IO.File.ReadAllBytes(first))
    
                       ' Only the selection changes, with no click. Playback is expected to
                       ' restart by itself from the new reciter's folder.
                       player.CB_Recitors.SelectedIndex = KoranProcessor.Audio.Reciter.Afasy - 1
                       WaitFor(Function() mci.Url.EndsWith("Alafasy_64kbps\001001.mp3""") AndAlso mci.Status = MCIAudioPlayer.PlayStates.Playing)
                       Assert.True(IO.File.Exists(second))
                       Call_(player, "Stop_Click", Nothing, Nothing)
                       player.CB_Recitors.SelectedIndex = 0
                   End Sub)
        Finally
            ' Both files are removed even on failure, so the next run downloads them again.
            IO.File.Delete(first)
            IO.File.Delete(second)
        End Try
    End Sub
End Class
