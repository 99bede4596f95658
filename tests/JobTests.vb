Imports MP
Imports wyDay.Controls

''' <summary>One test a job of shared/JOBS.md, through Form1 as the program starts it.</summary>
Public Class JobTests
    Inherits PlayerTest

    <Fact>
    Sub StartScansTheSavedFolderAndShowsIt()
        Dim folder As String = Songs("a.mp3", "b.mp3", "notes.txt")
        Dim player As Form1 = Start(folder)
        ' Three files are made but two are expected, so the .txt file has to be left out of the
        ' playlist.
        Assert.Equal(2, Run(Function() player._playlist.Length))
        Assert.Equal(folder, Run(Function() player.Folderpath.Text))
        Assert.Equal("Press F8 to start", Run(Function() player.Songname.Text))
    End Sub

    <Fact>
    Sub ChooseDirSavesAndRescansTheFolder()
        Dim player As Form1 = Start(Songs("a.mp3"))
        Dim chosen As String = Songs("c.mp3", "d.wma")
        ' Not waited for: the click opens the modal folder dialog, which would hold the UI thread
        ' inside Run until ChooseFolder answers it.
        Raise(player.Label7, wait:=False)
        ChooseFolder(player, chosen)
        ' Polled, because the click handler only resumes, and rescans, once the modal loop has
        ' finished the Invoke that pressed OK.
        Assert.True(WaitFor(Function() player._playlist.Length = 2 AndAlso player.Folderpath.Text = chosen))
        ' Saved reloads the settings first, so this checks the folder that was written out.
        Assert.Equal(chosen, Saved(Function(s) s.dirlink))
        ' A real F8 through the hook, once its keys are grabbed again, plays the second song once.
        Threading.Thread.Sleep(1000)
        Xdotool("key F8")
        Assert.True(WaitFor(Function() player.Songname.Text <> "Press F8 to start"))
        ' The first F8 after a start is expected on index 1, not 0, as in
        ' NextPlaysInOrderWrapsAndLogsEachSong.
        Assert.Equal(Title(Run(Function() player._playlist(1))), Run(Function() player.Songname.Text))
        Assert.Equal(Run(Function() player._playlist(1)), CloseAndReadLog(player).Last())
    End Sub

    <Fact>
    Sub PlayPauseTogglesWithTheLabelAndF7()
        Dim folder As String = Songs("a.mp3")
        ' With the song on the command line it is expected to be playing after Load, so the label
        ' offers Pause.
        Dim player As Form1 = Start(folder, Path.Combine(folder, "a.mp3"))
        Assert.True(WaitFor(Function() player.Label4.Text = "Pause (F7)" AndAlso player.ProgressBar1.State = ProgressBarState.Normal))
        Raise(player.Label4)
        Assert.True(WaitFor(Function() player.Label4.Text = "Play (F7)" AndAlso player.ProgressBar1.State = ProgressBarState.Pause))
        Key(player, Keys.F7)
        Assert.True(WaitFor(Function() player.Label4.Text = "Pause (F7)"))
    End Sub

    <Fact>
    Sub NextPlaysInOrderWrapsAndLogsEachSong()
        Dim player As Form1 = Start(Songs("a.mp3", "b.mp3"))
        Dim list As String() = Run(Function() player._playlist)
        ' Index 1 first; Label5 then wraps past the end of this two-song list back to index 0.
        Key(player, Keys.F8)
        Assert.Equal(Title(list(1)), Run(Function() player.Songname.Text))
        Raise(player.Label5)
        Assert.Equal(Title(list(0)), Run(Function() player.Songname.Text))
        ' This keeps the last two log lines in order: a log x, list(1), list(0) reverses to
        ' list(0), list(1), x, takes list(0), list(1), and reverses to list(1), list(0).
        Assert.Equal({list(1), list(0)}, CloseAndReadLog(player).Reverse().Take(2).Reverse())
    End Sub

    <Fact>
    Sub StopLabelStopsAndRewinds()
        Dim folder As String = Songs("a.mp3")
        Dim player As Form1 = Start(folder, Path.Combine(folder, "a.mp3"))
        Raise(player.States)
        ' A stop is expected to show the bar in its Error state, told apart from the Pause state
        ' of a pause.
        Assert.True(WaitFor(Function() player.Label4.Text = "Play (F7)" AndAlso player.ProgressBar1.State = ProgressBarState.Error))
        Assert.Equal(0.0, Run(Function() player.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition))
    End Sub

    <Fact>
    Sub ProgressFollowsThePositionAndAClickSeeks()
        Dim folder As String = Songs()
        Directory.CreateDirectory(folder)
        Dim song As String = Path.Combine(folder, "long.mp3")
        File.WriteAllBytes(song, New Byte(159999) {})
        Dim player As Form1 = Start(folder, song)
        Dim bar As Point = Run(Function() player.ProgressBar1.PointToScreen(New Point(player.ProgressBar1.Width \ 2, 2)))
        ' park False leaves the real pointer over the bar, where the bar should grow to 20 pixels;
        ' parking it next shrinks it back to 5.
        Xdotool(String.Format("mousemove {0} {1}", bar.X, bar.Y), park:=False)
        Assert.True(WaitFor(Function() player.ProgressBar1.Height = 20))
        Xdotool("")
        Assert.True(WaitFor(Function() player.ProgressBar1.Height = 5))
        ' TimeText floors the seconds, so any position from 1.0 up to just under 2.0 seconds reads
        ' 0:01.
        Assert.True(WaitFor(Function() player.Label2.Text = "0:01/0:10"))
        Assert.Equal(110, Run(Function() player.ProgressBar1.Maximum))
        Raise(player.Label4)
        ' A click at half the width seeks to half of 10 seconds; the 5.5 bound leaves room for
        ' playing time added after the seek, as the label shows playing again.
        Raise(player.ProgressBar1, "OnMouseClick", Mouse(Run(Function() player.ProgressBar1.Width) \ 2))
        Assert.InRange(Run(Function() player.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition), 5.0, 5.5)
        Assert.True(WaitFor(Function() player.Label4.Text = "Pause (F7)"))
    End Sub

    <Fact>
    Sub F10AndF9ChangeTheVolumeThenTheTitleReturns()
        Dim folder As String = Songs("a.mp3")
        Dim player As Form1 = Start(folder, Path.Combine(folder, "a.mp3"))
        ' From 50, each F10 is expected to add one and each F9 to take one away: 50 + 1 = 51, then
        ' 51 - 2 = 49.
        Key(player, Keys.F10)
        Assert.Equal("VOL: 51", Run(Function() player.Songname.Text))
        Key(player, Keys.F9)
        Key(player, Keys.F9)
        Assert.Equal("VOL: 49", Run(Function() player.Songname.Text))
        Assert.True(WaitFor(Function() player.Songname.Text = "a", 4))
    End Sub

    <Fact>
    Sub F11MutesAndUnmutes()
        Dim player As Form1 = Start(Songs("a.mp3"))
        Key(player, Keys.F11)
        Assert.Equal("Muted", Run(Function() player.Songname.Text))
        Assert.True(Run(Function() player.AxWindowsMediaPlayer1.settings.mute))
        Key(player, Keys.F11)
        Assert.False(Run(Function() player.AxWindowsMediaPlayer1.settings.mute))
    End Sub

    <Fact>
    Sub F12TheTrayIconAndTheUnderscoreHideAndRestore()
        Dim player As Form1 = Start(Songs("a.mp3"))
        Key(player, Keys.F12)
        Assert.True(WaitFor(Function() player.WindowState = FormWindowState.Minimized))
        Key(player, Keys.F12)
        Assert.True(WaitFor(Function() player.WindowState = FormWindowState.Normal))
        Raise(player.Label11)
        Assert.True(WaitFor(Function() player.WindowState = FormWindowState.Minimized))
        Raise(player.NotifyIcon1, "OnMouseClick", Mouse())
        Assert.True(WaitFor(Function() player.WindowState = FormWindowState.Normal))
    End Sub

    <Fact>
    Sub ShuffleLabelTogglesAndSavesIt()
        Dim player As Form1 = Start(Songs("a.mp3"))
        Raise(player.Label12)
        ' Saved reloads the settings, so the shuffle choice must have been saved, not just changed
        ' in memory.
        Assert.True(Saved(Function(s) s.Shuffle))
        Assert.NotNull(Run(Function() player.Label12.BackgroundImage))
        Raise(player.Label12)
        Assert.Null(Run(Function() player.Label12.BackgroundImage))
    End Sub

    <Fact>
    Sub TopmostLabelToggles()
        Dim player As Form1 = Start(Songs("a.mp3"))
        Raise(player.Label10)
        Assert.False(Run(Function() player.TopMost))
        Raise(player.Label10)
        Assert.True(Run(Function() player.TopMost))
    End Sub

    <Fact>
    Sub SettingsLabelsToggleTheOptionsAndEscapeSaves()
        Dim player As Form1 = Start(Songs("a.mp3"))
        Raise(player.Label13)
        Dim dialog As MP.Settings = Run(Function() Global.MP.My.MyProject.Forms.Settings)
        Raise(dialog.Tooltips)
        Raise(dialog.subdir)
        Raise(dialog.TradChinese)
        Assert.Null(Run(Function() dialog.TradChinese.BackgroundImage))
        Raise(dialog, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(Run(Function() dialog.IsDisposed))
        ' PlayerTest starts ToolTips off and the other two at their defaults, so one click each
        ' gives True for ToolTips and False for SubDir and TradChinese, which are therefore on by
        ' default.
        Assert.Equal({True, False, False}, Saved(Function(s) {s.ToolTips, s.SubDir, s.TradChinese}))
    End Sub

    <Fact>
    Sub PlayedListShowsNewestFirstPlaysAndClears()
        Dim player As Form1 = Start(Songs("a.mp3", "b.mp3"))
        Dim list As String() = Run(Function() player._playlist)
        Key(player, Keys.F8)
        ' Two presses play index 1, then wrap to index 0, so the played list, newest first, reads
        ' list(0), list(1).
        Key(player, Keys.F8)
        Raise(player.Label6)
        Dim played As Form2 = Run(Function() Global.MP.My.MyProject.Forms.Form2)
        Assert.Equal({list(0), list(1)}, Run(Function() played.ListView1.Items.Cast(Of ListViewItem).Take(2).Select(Function(i) i.Text.Trim()).ToArray()))
        Raise(played.ListView1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal(Title(list(1)), Run(Function() player.Songname.Text))
        Assert.True(Run(Function() played.IsDisposed))
        Key(player, Keys.F6)
        played = Run(Function() Global.MP.My.MyProject.Forms.Form2)
        Raise(played.Button1)
        Assert.Equal(0, Run(Function() played.ListView1.Items.Count))
        ' Clearing empties the log, including the song Enter played before it.
        Assert.Empty(CloseAndReadLog(player))
    End Sub

    <Fact>
    Sub SearchMatchesAsTypedOrAsBothChineseFormsAndPlays()
        Dim player As Form1 = Start(Songs("Alpha.mp3", "简体歌.mp3", "簡單.mp3", "Ab單.mp3"))
        Key(player, Keys.F3)
        Dim search As Form4 = Run(Function() Global.MP.My.MyProject.Forms.Form4)
        ' Joins the listed titles with |, so a check of the whole string also fails on any extra
        ' match.
        Dim found As Func(Of String) = Function() Run(Function() String.Join("|", search.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) Title(i.Text))))
        Run(Sub() search.TextBox1.Text = "alpha")
        ' Button15 is expected to match as typed, ignoring case: alpha finds Alpha only.
        Raise(search.Button15)
        Assert.Equal("Alpha", found())
        Assert.Equal("Found 1 Files", Run(Function() search.Text))
        Run(Sub() search.TextBox1.Text = "體")
        ' With Button1 the traditional 體 finds the simplified 简体歌, so this search also tries the
        ' other Chinese form.
        Raise(search.Button1)
        Assert.Equal("简体歌", found())
        Run(Sub() search.TextBox1.Text = "AB单")
        ' Enter in the box also matches across case and Chinese form: AB单 finds Ab單, while 簡單 is
        ' left out for lacking AB.
        Raise(search.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("Ab單", found())
        Run(Sub() search.TextBox1.Text = "简")
        Raise(search.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        ' Contains, not Equal: 简 can match 简体歌 as typed as well as 簡單 in its traditional form.
        Assert.Contains("簡單", found())
        Run(Sub() search.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text.Contains("簡單")).Selected = True)
        Raise(search.ListView1, "OnMouseDoubleClick", Mouse())
        Assert.Equal("簡單", Run(Function() player.Songname.Text))
        Assert.True(WaitFor(Function() search.WindowState = FormWindowState.Minimized))
    End Sub

    <Fact>
    Sub DroppingAFolderOrAFilePlaysIt()
        Dim old As String = Songs("a.mp3")
        Dim player As Form1 = Start(old)
        ' Not waited for: a folder without songs brings up a message box, which Answer closes.
        Raise(player, "OnDragDrop", Drop(Songs("notes.txt")), wait:=False)
        Assert.Equal("Your path contains no MP3 or WMA files.", Answer())
        ' Settings.dirlink is read here without a reload, so the rejected drop must leave even the
        ' in-memory folder unchanged.
        Assert.True(WaitFor(Function() player.Folderpath.Text = old AndAlso Settings.dirlink = old))
        Key(player, Keys.F8)
        Assert.Equal("a", Run(Function() player.Songname.Text))
        Dim dropped As String = Songs("c.mp3")
        Raise(player, "OnDragDrop", Drop(dropped))
        ' A dropped folder becomes the saved folder, and its song plays at once.
        Assert.Equal(dropped, Saved(Function(s) s.dirlink))
        Assert.Equal("c", Run(Function() player.Songname.Text))
        Raise(player, "OnDragDrop", Drop(Path.Combine(old, "a.mp3")))
        Assert.Equal("a", Run(Function() player.Songname.Text))
    End Sub

    <Fact>
    Sub ClickOnTheTitleCopiesTheSong()
        Dim folder As String = Songs("a.mp3")
        Dim player As Form1 = Start(folder, Path.Combine(folder, "a.mp3"))
        ' Not waited for, since the copy is followed by a modal message box.
        Raise(player.Songname, wait:=False)
        Assert.Equal("File copied to Clipboard", Answer())
        Assert.Equal({Path.Combine(folder, "a.mp3")}, Run(Function() Clipboard.GetDataObject().GetData(DataFormats.FileDrop)))
    End Sub

    <Fact>
    Sub HelpShowsTheKeysTheCountAndTheVersion()
        Dim player As Form1 = Start(Songs("a.mp3", "b.mp3"))
        Raise(player.Label9, wait:=False)
        Dim help As String = Answer()
        Assert.Contains("F8 : Next", help)
        Assert.Contains("Your current path contains 2 files", help)
        Assert.Matches("Version \d+\.\d+", help)
    End Sub

    <Fact>
    Sub CloseSavesThePlaceAndFlushesTheLog()
        Dim folder As String = Songs("a.mp3")
        Dim player As Form1 = Start(folder, Path.Combine(folder, "a.mp3"))
        Run(Sub() player.Size = New Size(640, 300))
        Raise(player.Label8)
        Assert.True(Run(Function() player.IsDisposed))
        Assert.Equal(Path.Combine(folder, "a.mp3"), File.ReadAllLines(Log).Last())
        Assert.Equal(New Point(640, 300), Saved(Function(s) s.size))
        player = Start(folder)
        Raise(player, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.W))
        Assert.True(Run(Function() player.IsDisposed))
    End Sub

    <Fact>
    Sub DraggingTheBackgroundMovesTheWindow()
        Dim player As Form1 = Start(Songs("a.mp3"))
        Dim before As Point = Run(Function() player.Location)
        Dim p As Point = Run(Function() player.PointToScreen(New Point(5, 150)))
        ' A real drag: press at (5, 150) inside the form, then move by (10, 10) and then to (40,
        ' 30), pausing so each move reaches the form.
        Xdotool(String.Format("mousemove {0} {1} mousedown 1 mousemove {2} {3} sleep 0.2 mousemove {4} {5} sleep 0.2 mouseup 1", p.X, p.Y, p.X + 10, p.Y + 10, p.X + 40, p.Y + 30))
        ' The bounds, 20 and 10, are looser than the 40 and 30 dragged, allowing for movement lost
        ' before the drag took hold.
        Assert.True(WaitFor(Function() player.Location.X > before.X + 20 AndAlso player.Location.Y > before.Y + 10))
    End Sub
End Class
