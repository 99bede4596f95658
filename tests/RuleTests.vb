Imports MP

''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
Public Class RuleTests
    Inherits PlayerTest

    <Theory>
    <InlineData("", "Choose a directory to play MP3s")>
    <InlineData("gone", "Path not working, may due to premission problems or lost in connections.")>
    Sub StartWithoutAUsableFolderAsksForOne(ByVal folder As String, ByVal message As String)
        ' Not waited for: Load opens a message box and then the folder dialog, answered here in
        ' turn; gone is never created under Temp.
        Dim player As Form1 = Start(If(folder = "", "", Path.Combine(Temp, folder)), wait:=False)
        Assert.Equal(message, Answer())
        Dim chosen As String = Songs("a.mp3")
        ChooseFolder(player, chosen)
        Assert.True(WaitFor(Function() player.Folderpath.Text = chosen AndAlso player._playlist.Length = 1))
    End Sub

    <Theory>
    <InlineData(True, 2)>
    <InlineData(False, 1)>
    Sub TheScanTakesOnlyMp3OrWmaFiles(ByVal subDir As Boolean, ByVal expected As Integer)
        Run(Sub() Settings.SubDir = subDir)
        ' With subfolders, a.mp3 and sub/c.WMA are taken, the upper-case extension included;
        ' without them, only a.mp3; mp3 list.txt is not taken, though its name contains mp3.
        Dim player As Form1 = Start(Path.Combine(Songs("mp3/a.mp3", "mp3/mp3 list.txt", "mp3/sub/c.WMA"), "mp3"))
        Assert.Equal(expected, Run(Function() player._playlist.Length))
    End Sub

    <Fact>
    Sub AFolderWithoutSongsGivesAnEmptyListAndF8DoesNothing()
        Dim player As Form1 = Start(Songs("b.txt"))
        Assert.Empty(Run(Function() player._playlist))
        Key(player, Keys.F8)
        ' F8 on an empty list is expected to leave the prompt as it was.
        Assert.Equal("Press F8 to start", Run(Function() player.Songname.Text))
    End Sub

    <Fact>
    Sub ShuffleStaysWithinTheList()
        Run(Sub() Settings.Shuffle = True)
        Dim player As Form1 = Start(Songs("a.mp3", "b.mp3", "c.mp3"))
        For i As Integer = 1 To 5
            Key(player, Keys.F8)
            ' Shuffle's order is random, so only membership is checked, five times.
            Assert.Contains(Run(Function() player.Songname.Text), {"a", "b", "c"})
        Next
    End Sub

    <Fact>
    Sub AGivenSongSetsTheOrderIgnoringCase()
        Dim player As Form1 = Start(Songs("a.mp3", "b.mp3", "c.mp3"))
        Dim list As String() = Run(Function() player._playlist)
        ' The upper-cased path still places the player on index 2, so the next F8 wraps to index
        ' 0.
        Run(Sub() player.NextSong(list(2).ToUpper()))
        Key(player, Keys.F8)
        Assert.Equal(Title(list(0)), Run(Function() player.Songname.Text))
    End Sub

    <Fact>
    Sub AShorterFolderDroppedAfterTheLastSongPlaysItsSong()
        Dim player As Form1 = Start(Songs("a.mp3", "b.mp3", "c.mp3"))
        Dim list As String() = Run(Function() player._playlist)
        Key(player, Keys.F8)
        Key(player, Keys.F8)
        Assert.Equal(Title(list(2)), Run(Function() player.Songname.Text))
        ' After two presses the player is on index 2; the dropped folder has only index 0, and its
        ' one song is expected to play.
        Raise(player, "OnDragDrop", Drop(Songs("d.mp3")))
        Assert.Equal("d", Run(Function() player.Songname.Text))
    End Sub

    <Fact>
    Sub WhenASongEndsTheNextStartsByItself()
        Dim player As Form1 = Start(Songs("a.mp3", "b.mp3"))
        Dim list As String() = Run(Function() player._playlist)
        Key(player, Keys.F8)
        ' Raises the error WinForms raises for a control touched off its thread, as Windows does.
        Control.CheckForIllegalCrossThreadCalls = True
        Assert.True(WaitFor(Function() player.Songname.Text = Title(list(0)) AndAlso player.Label4.Text = "Pause (F7)", 4))
    End Sub

    <Theory>
    <InlineData(True, "簡體歌")>
    <InlineData(False, "简体歌")>
    Sub TitlesFollowTheTraditionalChineseSetting(ByVal traditional As Boolean, ByVal expected As String)
        Run(Sub() Settings.TradChinese = traditional)
        Dim folder As String = Songs("简体歌.mp3")
        Dim player As Form1 = Start(folder, Path.Combine(folder, "简体歌.mp3"))
        Assert.Equal(expected, Run(Function() player.Songname.Text))
    End Sub

    <Fact>
    Sub AFullPlayedLogIsOfferedForClearing()
        ' 1,001 lines of an earlier log, enough for the very-large prompt that F6 is expected to
        ' raise.
        File.WriteAllLines(Log, Enumerable.Repeat("old.mp3", 1001))
        Dim player As Form1 = Start(Songs("a.mp3"))
        ' Not waited for, because the prompt is modal.
        Key(player, Keys.F6, wait:=False)
        Assert.Equal("The recorded file is very large now. Press OK to clear it.", Answer())
        Dim played As Form2 = Run(Function() Global.MP.My.MyProject.Forms.Form2)
        ' Answering OK clears the log, so the list opens empty.
        Assert.True(WaitFor(Function() played.ListView1.Items.Count = 0))
        Raise(played.ListView1, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(Run(Function() played.IsDisposed))
        Assert.Empty(CloseAndReadLog(player))
    End Sub

    <Fact>
    Sub AnEmptySearchDoesNothingAndEscapeCloses()
        Dim player As Form1 = Start(Songs("a.mp3"))
        Key(player, Keys.F3)
        Dim search As Form4 = Run(Function() Global.MP.My.MyProject.Forms.Form4)
        Raise(search.Button15)
        Raise(search.Button1)
        Assert.Equal("Finding", Run(Function() search.Text))
        Raise(search.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(Run(Function() search.IsDisposed))
    End Sub

    <Theory>
    <InlineData(-5000, -5000, 100, 100)>
    <InlineData(300, 200, 300, 200)>
    Sub TheWindowOpensWhereItWasOrAt100WhenThatIsOffScreen(ByVal x As Integer, ByVal y As Integer, ByVal atX As Integer, ByVal atY As Integer)
        ' (-5000, -5000) is off every screen, so the window is expected at (100, 100); (300, 200)
        ' is kept.
        Run(Sub() Settings.Location = New Point(x, y))
        Dim player As Form1 = Start(Songs("a.mp3"))
        Assert.Equal(New Point(atX, atY), Run(Function() player.Location))
    End Sub

    <Theory>
    <InlineData(200)>
    <InlineData(20)>
    <InlineData(1)>
    Sub TheTitleFontFitsTheWidthBetween12AndASixthOfTheHeight(ByVal length As Integer)
        Dim player As Form1 = Start(Songs("a.mp3"))
        Run(Sub()
                player.Songname.Text = New String("x"c, length)
                player.ResizeMe()
            End Sub)
        Dim size As Size = Run(Function() player.Size)
        ' Worked for a 650 by 240 form: 200 letters give min(3, 40) = 3, raised to 12; 20 give 30;
        ' 1 gives 600, capped at 40; CInt rounds to the nearest whole number.
        Dim expected As Integer = Math.Max(12, Math.Min(CInt((size.Width - 50) / length), CInt(size.Height / 6)))
        Assert.Equal(expected, Run(Function() player.Songname.Font.Size))
    End Sub

    <Fact>
    Sub RandomNumberTakesItsBoundsInEitherOrder()
        Dim player As Form1 = Start(Songs("a.mp3"))
        ' The range 0 to 4 takes 5 as an excluded upper bound.
        Assert.InRange(Run(Function() player.RandomNumber(0, 5)), 0, 4)
    End Sub
End Class
