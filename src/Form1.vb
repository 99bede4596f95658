' Runs a music player form built around a Windows Media Player control: it scans a chosen folder
' into an MP3 and WMA playlist, plays it in order or shuffled, and shows the title, elapsed time
' and a seekable progress bar. Control comes from label clicks, dragged files and folders, the
' tray icon, the command line, and a low-level keyboard hook that maps F3 and F6 to F12 to player
' actions from any window. NextSong is the hub: it picks a path, plays it, appends it to
' PlayedSongs.txt and hands layout to ResizeMe, which calls CheckPlayState. The playlist array,
' LastIndex and My.Settings (folder, shuffle, window placement) are shared by these paths. me_Load
' must run before playback, because it builds the playlist, opens the log writer and installs the
' hook.
Imports System.IO, System.Drawing.Color
Imports System.Runtime.InteropServices



Public Class Form1

    ''' <summary>
    ''' Four 32-bit margins at byte offsets 0, 4, 8 and 12, in the native MARGINS order of left,
    ''' right, top and bottom that DwmExtendFrameIntoClientArea expects.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit)> _
    Public Structure MARGINS
        <FieldOffset(0)> _
        Public LeftWidth As Integer
        <FieldOffset(4)> _
        Public RightWidth As Integer
        <FieldOffset(8)> _
        Public TopHeight As Integer
        <FieldOffset(12)> _
        Public BottomHeight As Integer

    End Structure
    ''' <summary>
    ''' Signature of the low-level keyboard callback: wParam carries the message, such as
    ''' WM_KEYDOWN, and lParam points at the key data.
    ''' </summary>
    Public Delegate Function KeyboardHookProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    ''' <summary>
    ''' Installs a Windows hook; the returned handle is what UnhookWindowsHookEx and CallNextHookEx
    ''' take.
    ''' </summary>
    Declare Auto Function SetWindowsHookEx Lib "user32.dll" _
    Alias "SetWindowsHookEx" (ByVal idHook As Integer, _
    ByVal lpfn As KeyboardHookProc, ByVal hMod As IntPtr, ByVal dwThreadId As UInteger) As IntPtr

    <DllImport("user32.dll", EntryPoint:="UnhookWindowsHookEx", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function UnhookWindowsHookEx(ByVal hhk As System.IntPtr) As System.IntPtr
    End Function
    <DllImport("user32.dll", EntryPoint:="CallNextHookEx", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function CallNextHookEx(ByVal hhk As System.IntPtr, _
       ByVal nCode As Integer, ByVal wParam As System.IntPtr, _
           ByVal lParam As System.IntPtr) As System.IntPtr
    End Function

    ''' <summary>
    ''' The field keeps the delegate alive as long as the form lives; a delegate handed only to
    ''' native code could be garbage-collected while Windows still calls it.
    ''' </summary>
    Private _hookProc As KeyboardHookProc = AddressOf selfassigncommands
    Const WM_KEYDOWN As Int32 = &H100
    ''' <summary>
    ''' Hook handle from me_Load, released in FormClosed and in Label7_Click.
    ''' </summary>
    Dim _hookID As IntPtr = IntPtr.Zero
    Public IP As String = ""     'Global IP string
    Dim cs As New Net.Sockets.TcpClient
    Dim ns As Net.Sockets.NetworkStream
    Dim lastfile As String
    Dim FileCount As String
    Dim r2 As String
    ''' <summary>
    ''' Set at the end of me_Load; until then ResizeMe returns at once.
    ''' </summary>
    Dim Loaded As Boolean = False
    ''' <summary>
    ''' Playlist position of the current song. NextSong advances it or moves it to a dragged file's
    ''' position, and shuffle overwrites it with a random index.
    ''' </summary>
    Dim LastIndex As Integer = 0
    ''' <summary>
    ''' Records whether the window was maximized when RestoreMe last minimized it, so the next
    ''' RestoreMe returns to that state.
    ''' </summary>
    Dim LastIsMax As Boolean = False
    Dim _color As Color = Color.Red
    Public Declare Function DwmExtendFrameIntoClientArea Lib "dwmapi.dll" ( _
        ByVal hWnd As IntPtr, ByRef pMarinset As MARGINS) As Integer

    ''' <summary>
    ''' Turns the whole client area into glass, because a negative margin makes DWM extend the frame
    ''' over the entire window. me_Load repeats this with a fallback background.
    ''' </summary>
    Public Sub GlassEffect()

        Dim margin As New MARGINS
        margin.LeftWidth = -1

        Try
            DwmExtendFrameIntoClientArea(Me.Handle, margin)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' On each key-down with a non-negative code, the first 32-bit field at lParam is read as the
    ''' virtual-key code and matched against the function keys below. Every key, handled or not, is
    ''' then passed to the next hook, so other programs still receive it.
    ''' </summary>
    Public Function selfassigncommands(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

        Try
            ' A negative nCode goes straight to the next hook. Only WM_KEYDOWN is matched, so
            ' key-ups and keys pressed with Alt held (sent as system key-down) trigger nothing
            ' here.
            If nCode >= 0 And wParam = WM_KEYDOWN Then
                ' Read structure KeyboardHookStruct at lParam pointer.
                Dim VKey As Integer = Marshal.ReadInt32(lParam)

                Select Case VKey
                    Case Keys.F8
                        NextSong()
                    Case Keys.F7
                        playsong()
                    Case Keys.F6
                        Form2.Show()
                        Form2.BringToFront()
                        Form2.Focus()
                        Application.DoEvents()
                    Case Keys.F3
                        showForm4()
                    Case Keys.F10
                        ' Volume moves one step per press. The title shows the new level until
                        ' Timer1 fires and puts the song name back.
                        AxWindowsMediaPlayer1.settings.volume = AxWindowsMediaPlayer1.settings.volume + 1
                        Songname.Text = "VOL: " & AxWindowsMediaPlayer1.settings.volume
                        Timer1.Enabled = True
                        Application.DoEvents()
                    Case Keys.F9
                        AxWindowsMediaPlayer1.settings.volume = AxWindowsMediaPlayer1.settings.volume - 1
                        Songname.Text = "VOL: " & AxWindowsMediaPlayer1.settings.volume
                        Timer1.Enabled = True
                        Application.DoEvents()
                    Case Keys.F11
                        ' Unmuting only clears the flag. Muting also writes Muted in the title,
                        ' shows a two-second balloon while minimized, and arms Timer1 to restore
                        ' the title.
                        If AxWindowsMediaPlayer1.settings.mute Then
                            AxWindowsMediaPlayer1.settings.mute = False
                        Else
                            AxWindowsMediaPlayer1.settings.mute = True
                            Songname.Text = "Muted"
                            ShowTooTip("Muted", " ", 2)
                            Application.DoEvents()
                            Timer1.Enabled = True
                        End If
                    Case Keys.F12
                        RestoreMe()
                End Select
            End If
            'next call it call the next hook in chain
            Return CallNextHookEx(IntPtr.Zero, nCode, wParam, lParam)
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Toggles between minimized and the last visible state. Restoring uses LastIsMax, and
    ''' minimizing first records whether the window was maximized.
    ''' </summary>
    Public Sub RestoreMe()
        'If minimized, Restore window to top
        If WindowState = FormWindowState.Minimized Then
            If LastIsMax = True Then
                WindowState = FormWindowState.Maximized
            Else
                WindowState = FormWindowState.Normal
            End If
        Else
            If WindowState = FormWindowState.Maximized Then
                LastIsMax = True
            Else
                LastIsMax = False
            End If
            WindowState = FormWindowState.Minimized
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Closing the writer flushes the played-song log to disk. Placement is saved only for a window
    ''' that is not maximized; a maximized one stores 0,0 as a marker that me_Load reads as
    ''' maximize, and the saved size is left untouched.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            _playedWriter.Close()
        Catch ex As Exception

        End Try

        If WindowState <> FormWindowState.Maximized Then
            My.Settings.Location = Me.Location
            My.Settings.size = Me.Size
        Else
            My.Settings.Location = New Point(0, 0)
        End If
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Only the first dropped path is used. A folder replaces the playlist and starts it, while a
    ''' file is played directly through NextSong(file).
    ''' </summary>
    Private Sub Me_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim filePaths As Array = DirectCast(e.Data.GetData(DataFormats.FileDrop), Array)
        If filePaths Is Nothing Then Exit Sub
        Dim file As String = filePaths.GetValue(0).ToString
        Dim IsDirectory As Boolean = (IO.File.GetAttributes(file) And IO.FileAttributes.Directory) = IO.FileAttributes.Directory
        If IsDirectory Then

            ' The new folder is saved before scanning because InitalizeDirectory reads it from the
            ' settings. It is put back and rescanned if no MP3 or WMA is found.
            Dim LastFolder As String = My.Settings.dirlink
            My.Settings.dirlink = file
            My.Settings.Save()
            InitalizeDirectory()

            If _playlist.Length = 0 Then
                MsgBox("Your path contains no MP3 or WMA files.")
                My.Settings.dirlink = LastFolder
                Try
                    Folderpath.Text = LastFolder
                Catch ex As Exception

                End Try
                My.Settings.Save()
                InitalizeDirectory()
            Else
                ' Playback starts from the new list, with LastIndex carried over from the old one.
                NextSong()
            End If

        Else
            NextSong(file)
        End If


    End Sub

    ''' <summary>
    ''' Bitmap data is accepted here too, but DragDrop reads only a file list and exits when none is
    ''' present.
    ''' </summary>
    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If (e.Data.GetDataPresent(DataFormats.Bitmap) Or e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Dim Bright As Boolean

    ''' <summary>
    ''' Judges the DWM colorization color. A brightness below 0.4 counts as dark, except exactly 0,
    ''' which counts as bright, as does any failure to read or convert the value; for example, a
    ''' brightness of 0.3 sets Bright to False.
    ''' </summary>
    Sub InitalCheck()
        Try

            Dim AU As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\DWM", "ColorizationColor", "00000000")


            Dim ColorizationColor As Integer = CInt(AU)


            Dim col As System.Drawing.Color = System.Drawing.Color.FromArgb(ColorizationColor)
            Dim br As Double = col.GetBrightness
            If br < 0.4 And br <> 0 Then
                Bright = False
            Else
                Bright = True
            End If


        Catch ex As Exception
            Bright = True
        End Try
    End Sub

    ''' <summary>
    ''' Gives a label the stretched highlight image and black text. me_Load applies this to every
    ''' label, and Label10 and Label12 use the same image to show that an option is on.
    ''' </summary>
    Sub MakeNewLabel(ByVal l As Label)
        l.BackgroundImageLayout = ImageLayout.Stretch
        l.BackgroundImage = My.Resources.te7_1
        l.ForeColor = Color.Black

    End Sub


    ''' <summary>
    ''' Centers a control horizontally in its parent, and also vertically unless SetVertical is
    ''' False; late binding lets any object with Width, Height and Location be passed. The halves
    ''' are rounded when the Point is built, so a parent 400 wide and a control 101 wide give 149.5,
    ''' placed at 150.
    ''' </summary>
    Public Sub PutObjectAtCenter( _
             ByRef PositionThisControl As Object, _
             ByRef ParentForm As Object, _
                    Optional ByVal SetVertical As Boolean = True)
        Dim xPos As Object = (ParentForm.Width - PositionThisControl.Width) / 2
        Dim yPos As Object = (ParentForm.Height - PositionThisControl.Height) / 2

        If SetVertical = True Then
            'set both vertical and horizontal position 
            PositionThisControl.Location = New Point(xPos, yPos)
        Else
            'keep vertical position and set horizontal position 
            PositionThisControl.Location = New Point(xPos, PositionThisControl.location.y)
        End If
    End Sub

    Dim x As Integer
    Dim y As Integer
    Dim dragging As Boolean
    Dim lastptx As Integer
    Dim lastpty As Integer

    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        dragging = True
        ' x and y hold the cursor's offset inside the form at the moment of the press; MouseMove
        ' subtracts them from the screen cursor, so the grabbed point stays under the pointer.
        x = Me.PointToClient(Control.MousePosition).X
        y = Me.PointToClient(Control.MousePosition).Y
        lastptx = e.X
        lastpty = e.Y
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The form moves only while the left button is down and a press on the form started the
        ' drag. It goes to the screen cursor minus the grab offset, so a cursor at 500,300 with an
        ' offset of 40,10 places it at 460,290.
        If Control.MouseButtons = Windows.Forms.MouseButtons.Left Then
            If dragging Then
                Me.Location = New Point(Control.MousePosition.X - x, Control.MousePosition.Y - y)
            End If
        End If
    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        dragging = False
    End Sub

    ''' <summary>
    ''' Shows the shuffle setting on Label12: the highlight image when it is on, no image when it is
    ''' off.
    ''' </summary>
    Public Sub CheckShuffle()
        If My.Settings.Shuffle Then
            Label12.BackgroundImage = My.Resources.te7_1
        Else
            Label12.BackgroundImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds the whole running state: label styling, window placement, glass, the hook, the
    ''' played-song log and the playlist, then an optional file from the command line. Label7_Click
    ''' calls it again after a folder change.
    ''' </summary>
    Private Sub me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each c As Control In Me.Controls
            Try
                If TypeOf c Is Label Then
                    MakeNewLabel(c)


                End If
            Catch ex As Exception

            End Try
        Next
        For Each c As Control In Panel1.Controls
            Try
                If TypeOf c Is Label Then
                    MakeNewLabel(c)
                End If
            Catch ex As Exception

            End Try
        Next

        CheckShuffle()

        Try


            With My.Settings
                ' The saved rectangle is reused only if it overlaps some screen by more than 10
                ' pixels in height; otherwise the window falls back to 100,100. Because the loop
                ' goes on, a later screen that does overlap still overrides that fallback.
                Dim MainWindow As New Rectangle(.Location.X, .Location.Y, .size.X, .size.Y)
                For Each scrn As Screen In Screen.AllScreens
                    If Rectangle.Intersect(MainWindow, scrn.Bounds).Height > 10 Then
                        ' 0,0 is the marker FormClosing writes for a maximized window.
                        If My.Settings.Location = New Point(0, 0) Then
                            Me.WindowState = FormWindowState.Maximized
                            Exit For
                        Else
                            Me.Location = My.Settings.Location
                            Me.Size = My.Settings.size
                            Exit For

                        End If
                    Else
                        Me.Location = New Point(100, 100)
                    End If
                Next
            End With

        Catch ex As Exception

        End Try


        AllowDrop = True

        ' Turned off, as in the other forms; Form1 touches its controls on the UI thread only.
        Control.CheckForIllegalCrossThreadCalls = False

        OldTime = DateTime.Now


        Dim margin As New MARGINS
        margin.LeftWidth = -1
        Try
            DwmExtendFrameIntoClientArea(Me.Handle, margin)
        Catch ex As Exception

            ' Only a thrown exception, such as dwmapi.dll being absent, falls back to the
            ' background image. An error HRESULT returned leaves the plain black background.
            Me.BackgroundImageLayout = ImageLayout.Stretch
            Me.BackgroundImage = My.Resources.bg7
        End Try


        ' 13 is WH_KEYBOARD_LL. With no module and thread 0, the hook sees key presses for the
        ' whole desktop, so the function keys work while other windows have focus. The handle is
        ' released in FormClosed, and in Label7_Click before it loads the form again.
        _hookID = SetWindowsHookEx(13, _hookProc, IntPtr.Zero, 0)

        Opacity = 1
        ' Either way the writer stays open until FormClosing or Label7_Click closes it. An
        ' existing log is appended to, so it grows across runs.
        If Not File.Exists(Application.StartupPath & "\PlayedSongs.txt") Then
            _playedWriter = New StreamWriter(Application.StartupPath & "\PlayedSongs.txt", False)
        Else
            _playedWriter = New StreamWriter(Application.StartupPath & "\PlayedSongs.txt", True)
        End If
        InitalizeDirectory()

        Try
            Dim file As String = ""


            ' A path given on the command line plays at once, with its quotes stripped; otherwise
            ' the title prompts for F8.
            If Command() <> Nothing Then
                file = Command().Replace(Chr(34), "")
                NextSong(file)

                Exit Try
            Else
                Songname.Text = "Press F8 to start"
                ResizeMe()
            End If

        Catch ex As Exception

        End Try

        ' From here on, ResizeMe lays out the form.
        Loaded = True
    End Sub
    ''' <summary>
    ''' Fills _playlist with the MP3 and WMA paths in the chosen folder, including subfolders when
    ''' SubDir is on, and stores their count in FileCount. Any failure, such as a missing folder,
    ''' goes to the Catch, which prompts for a folder unless a file came on the command line.
    ''' </summary>
    Sub InitalizeDirectory()
        Try
            If Not Directory.Exists(My.Settings.dirlink) Then
                Throw New Exception
            End If

            Dim Files() As String

            Try
                If My.Settings.SubDir Then
                    Files = Directory.GetFiles(My.Settings.dirlink, "*", SearchOption.AllDirectories)
                Else
                    Files = Directory.GetFiles(My.Settings.dirlink, "*")
                End If
            Catch ex As Exception
                ' If a recursive listing fails, for example on an unreadable subfolder, only the
                ' top folder is read.
                Files = Directory.GetFiles(My.Settings.dirlink, "*")
            End Try


            ' Holds one slot more than there are files, so every index i used below is in range.
            ReDim _playlist(Files.Length)
            Dim a As Integer = 0

            For i = 0 To Files.Length - 1

                ' The test looks at the lowercased extension only, so a folder named mp3 adds no
                ' other files.
                If Files(i).ToLower.EndsWith(".mp3") Or Files(i).ToLower.EndsWith(".wma") Then
                    _playlist(a) = Files(i)
                    a = a + 1
                Else
                    ' a never exceeds i, so this Nothing lands at or past the next free slot. Any
                    ' slot a later match needs is overwritten by that match, so the kept slots all
                    ' hold matched paths.
                    _playlist(i) = Nothing
                End If

            Next


            ' a is now the match count, and trimming to a - 1 keeps exactly those paths. With 5
            ' files and 3 matches, a ends at 3 and the array keeps indexes 0 to 2; with no
            ' matches, ReDim to -1 leaves an empty array, which DragDrop checks for.
            a = a - 1
            ReDim Preserve _playlist(a)
            FileCount = _playlist.Length

        Catch ex As Exception

            If Command() = Nothing Then
                If My.Settings.dirlink = "" Then
                    MsgBox("Choose a directory to play MP3s")
                Else
                    MsgBox("Path not working, may due to premission problems or lost in connections.")
                End If
                ' Label7_Click reloads the form when a folder is chosen, so me_Load can run again
                ' from within itself.
                Label7_Click(Me, EventArgs.Empty)
            End If
        End Try

        Try
            Folderpath.Text = My.Settings.dirlink
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the global hook so the callback is no longer called once the form is gone.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        UnhookWindowsHookEx(_hookID)
    End Sub

    Private OldTime As DateTime
    ''' <summary>
    ''' Returns a value from MinNumber up to but not including MaxNumber, swapping the two if given
    ''' in reverse. Each call seeds a new Random with the milliseconds since OldTime, which me_Load
    ''' sets. RandomNumber(4) gives 0 to 3, and RandomNumber(0) gives 0.
    ''' </summary>
    Function RandomNumber(ByVal MaxNumber As Integer, Optional ByVal MinNumber As Integer = 0) As Integer
        Dim tspTemp As TimeSpan = Date.Now.Subtract(OldTime)
        Dim oRandomClass As New Random(tspTemp.TotalMilliseconds)
        Dim intTemp As Integer
        If MinNumber > MaxNumber Then
            intTemp = MinNumber
            MinNumber = MaxNumber
            MaxNumber = intTemp
        End If
        RandomNumber = oRandomClass.Next(MinNumber, MaxNumber)
    End Function

    ''' <summary>
    ''' Setting URL loads the file into the player.
    ''' </summary>
    Private Sub playMediaFile(ByVal mediaFileName As String)
        With AxWindowsMediaPlayer1
            .URL = mediaFileName
        End With
    End Sub


    Dim Showed As Boolean = False
    Public _playlist() As String


    ''' <summary>
    ''' Stops playback, then updates the label and progress bar for the stopped state.
    ''' </summary>
    Sub stopsong()
        AxWindowsMediaPlayer1.Ctlcontrols.stop()
        CheckPlayState()
    End Sub
    Public _playedWriter As StreamWriter



    ''' <summary>
    ''' Plays the given file, or with none the next playlist entry, in order or at random according
    ''' to the Shuffle setting. The path is logged, the title set, the progress bar scaled and
    ''' Timer2 started. A given file found in the playlist becomes LastIndex, so the next F8
    ''' continues after it.
    ''' </summary>
    Sub NextSong(Optional ByVal file As String = Nothing)

        Try
            Dim s As String

            If file = Nothing Then

                If My.Settings.Shuffle Then
                    ' Any index from 0 to Length - 1 can come up, including the current song
                    ' again.
                    LastIndex = RandomNumber(_playlist.Length)

                    s = _playlist(LastIndex)
                Else
                    ' Advanced before use and wrapped to 0 on reaching or passing Length; with 4 songs, index
                    ' 3 goes to 0. An empty playlist throws on the read below and the Catch
                    ' swallows it, so nothing plays.
                    LastIndex = LastIndex + 1
                    If LastIndex >= _playlist.Length Then LastIndex = 0

                    s = _playlist(LastIndex)

                End If
            Else
                s = file
            End If

            playMediaFile(s)
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            ' Each played path goes to PlayedSongs.txt, one per line.
            _playedWriter.WriteLine(s)
            If My.Settings.TradChinese Then
                Songname.Text = StrConv(Path.GetFileNameWithoutExtension(s), VbStrConv.TraditionalChinese)
            Else
                Songname.Text = Path.GetFileNameWithoutExtension(s)
            End If

        Catch ex As Exception

        End Try
        Try
            ' The bar counts tenths of a second, plus one second of headroom: a 215.4 s song
            ' rounds to 215 and gives a maximum of 2160. Timer2 repeats this calculation on each
            ' tick.
            ProgressBar1.Maximum = (CInt(AxWindowsMediaPlayer1.currentMedia.duration) + 1) * 10


        Catch ex As Exception

        End Try
        Timer2.Enabled = True
        ResizeMe()

        ' The comparison ignores case; a file outside the playlist leaves LastIndex unchanged.
        If file <> Nothing And _playlist IsNot Nothing Then
            For i = 0 To _playlist.Length - 1
                If _playlist(i).ToLower.Equals(file.ToLower) Then
                    LastIndex = i
                    Exit For
                End If
            Next

        End If

    End Sub


    ''' <summary>
    ''' F7 and Label4 toggle playback: a playing song pauses, and any other state calls play, which
    ''' resumes from a pause or starts after a stop.
    ''' </summary>
    Sub playsong()

        With AxWindowsMediaPlayer1
            If .playState = WMPLib.WMPPlayState.wmppsPlaying Then
                .Ctlcontrols.pause()
            Else
                .Ctlcontrols.play()
            End If
        End With

    End Sub

    Sub backsong()


    End Sub
    ''' <summary>
    ''' Puts the path on the clipboard as a file-drop list, so pasting in a file manager copies the
    ''' file itself. Always returns True.
    ''' </summary>
    Function ClipboardCopyFiles(ByVal File As String) As Boolean
        Dim Temp As New DataObject
        Dim lstData As String() = {File}
        Temp.SetData(DataFormats.FileDrop, False, lstData)

        'Flush the file/folder structure into the clipboard
        Clipboard.SetDataObject(Temp)

        Return True
    End Function
    ''' <summary>
    ''' Copies the file the player currently has loaded.
    ''' </summary>
    Private Sub Songname_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Songname.Click  'Used to copy
        Try
            ClipboardCopyFiles(AxWindowsMediaPlayer1.URL.ToString)
            MsgBox("File copied to Clipboard")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Cancelling the dialog changes nothing. On OK, the log writer is closed and the hook removed
    ''' before me_Load runs, because me_Load opens and installs them anew.
    ''' </summary>
    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        FolderBrowserDialog1.SelectedPath = My.Settings.dirlink
        FolderBrowserDialog1.Description = "Select desired folder for playing songs"
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.dirlink = FolderBrowserDialog1.SelectedPath
            Try
                _playedWriter.Close()
            Catch ex As Exception

            End Try
            UnhookWindowsHookEx(_hookID)

            My.Settings.Save()
            ' Reloading rescans the folder, reopens the log writer and installs again the hook
            ' released above.
            me_Load(Me, EventArgs.Empty)
        End If

    End Sub


    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        playsong()
    End Sub


    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        NextSong()
    End Sub
    Sub Nextsongtoplay()
        NextSong()
    End Sub

    ''' <summary>
    ''' Mirrors the player state on Label4 and the progress bar. States other than stopped, paused
    ''' and playing, such as buffering, leave both as they are. Label4 is re-centered each time
    ''' because its text width changes.
    ''' </summary>
    Sub CheckPlayState()
        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsStopped Then
            ProgressBar1.State = wyDay.Controls.ProgressBarState.Error

            Label4.Text = "Play (F7)"

            PutObjectAtCenter(Label4, Panel1, False)

        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
            Label4.Text = "Play (F7)"
            PutObjectAtCenter(Label4, Panel1, False)
            ProgressBar1.Style = ProgressBarStyle.Continuous

            ProgressBar1.State = wyDay.Controls.ProgressBarState.Pause
        ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            Label4.Text = "Pause (F7)"
            PutObjectAtCenter(Label4, Panel1, False)
            ProgressBar1.Style = ProgressBarStyle.Continuous

            ProgressBar1.State = wyDay.Controls.ProgressBarState.Normal

        End If
    End Sub


    ''' <summary>
    ''' Runs on every player status change, so the label and bar follow play, pause and stop from
    ''' any source.
    ''' </summary>
    Private Sub AxWindowsMediaPlayer1_StatusChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxWindowsMediaPlayer1.StatusChange
        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsMediaEnded Then

            ' The next song is started on the UI thread once this event handler has returned.
            BeginInvoke(New MethodInvoker(AddressOf Nextsongtoplay))
        End If

        CheckPlayState()

    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        Try
            Form2.Show()
            Form2.BringToFront()
            Form2.Focus()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Opens the current folder through the shell; if the path is missing, Process.Start throws and
    ''' the error is ignored.
    ''' </summary>
    Private Sub Folderpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Folderpath.Click

        Try
            Process.Start(Folderpath.Text)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking the form toggles between maximized and normal.
    ''' </summary>
    Private Sub Form1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        If WindowState = FormWindowState.Maximized Then
            WindowState = FormWindowState.Normal

        Else
            WindowState = FormWindowState.Maximized

        End If
        ResizeMe()
    End Sub
    ''' <summary>
    ''' Scales the title font to fit the width, then centers the panel and the title, with the
    ''' progress bar directly beneath the title and as wide as it. The font size is (width - 50) /
    ''' characters, kept between 12 and a sixth of the height: 650 wide, 20 characters and 300 high
    ''' give 30. An empty title makes the size conversion fail, and the Catch leaves the font as it
    ''' was.
    ''' </summary>
    Sub ResizeMe()
        Try
            If Not Loaded Then
                Exit Sub
            End If
            Dim FontSize As Integer = (Me.Size.Width - 50) / Songname.Text.Length
            If FontSize < 12 Then
                FontSize = 12
            ElseIf FontSize > CInt(Me.Size.Height / 6) Then
                FontSize = CInt(Me.Size.Height / 6)
            End If
            Songname.Font = New Font(Songname.Font.FontFamily, FontSize, FontStyle.Regular, GraphicsUnit.Pixel)
        Catch ex As Exception

        End Try
        PutObjectAtCenter(Panel1, Me, False)
        PutObjectAtCenter(Songname, Me, True)
        ProgressBar1.Width = Songname.Width
        ProgressBar1.Location = New Point(Songname.Location.X, Songname.Location.Y + Songname.Height)
        CheckPlayState()


        ' The balloon appears only while the window is minimized (see ShowTooTip) and lasts half a
        ' second.
        ShowTooTip(Songname.Text, "is now playing", 0.5)
    End Sub
    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ResizeMe()
    End Sub

    Private Sub States_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles States.Click
        stopsong()
    End Sub

    ''' <summary>
    ''' Shows a help box listing the key bindings and the number of songs found by the last folder
    ''' scan.
    ''' </summary>
    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        Dim s As String

        s = "RalneVio MP3 Player is a simple MP3 Player which drives your music experience in a more rational way; " & vbLf & vbLf & "Useful keys: "
        s = s & vbLf & "F3 : Search"
        s = s & vbLf & "F6 : Stop"
        s = s & vbLf & "F7 : Play/Pause"
        s = s & vbLf & "F8 : Next"
        s = s & vbLf & "F9 : Voice down"
        s = s & vbLf & "F10 : Voice up"
        s = s & vbLf & "F11 : Mute"
        s = s & vbLf & "F12 : Hide"
        s = s & vbLf & "Click the song title : Copy it to Clipboard"
        s = s & vbLf & "Drag a directory to play all the songs inside"
        s = s & vbLf & "Drag a song to play it."


        s = s & vbLf & vbLf & "Your current path contains " & FileCount & " files"
        s = s & vbLf & "RalneVio Music Player - Version " & My.Application.Info.Version.ToString
        MsgBox(s)

    End Sub

    ''' <summary>
    ''' Refreshes the elapsed time and the bar position in tenths of a second, matching the maximum
    ''' set in NextSong. The maximum is recomputed each tick so it follows the reported duration. A
    ''' position past the maximum throws, and that tick is skipped.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick


        Try
            ProgressBar1.Maximum = (CInt(AxWindowsMediaPlayer1.currentMedia.duration) + 1) * 10


            Label2.Text = AxWindowsMediaPlayer1.Ctlcontrols.currentPositionString & "/" & AxWindowsMediaPlayer1.currentMedia.durationString
            ProgressBar1.Value = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition * 10
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Brings Form4 up from F3 or Label3, restoring it if it is minimized.
    ''' </summary>
    Sub showForm4()
        Form4.Show()
        Form4.BringToFront()
        Form4.WindowState = FormWindowState.Normal
        Form4.Activate()
    End Sub
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        showForm4()
    End Sub

    ''' <summary>
    ''' Ctrl+W closes the window. = binds tighter than And, so the test is Control And (KeyCode =
    ''' W).
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control And e.KeyCode = Keys.W Then   'Label8 to collapse
            Me.Close()
        End If
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Seeks to the clicked fraction of the song and resumes play: a click at x = 100 on a 400-wide
    ''' bar during a 240 s song goes to 60 s.
    ''' </summary>
    Private Sub ProgressBar1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProgressBar1.MouseClick
        Try


            Dim ww As Integer = ProgressBar1.Width

            Dim x As Integer = e.X

            Dim p As Double = x / ww
            Dim r As Double = p * AxWindowsMediaPlayer1.currentMedia.duration

            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = CInt(r)
            AxWindowsMediaPlayer1.Ctlcontrols.play()


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' The bar grows to 20 pixels under the pointer, which makes seeking easier, and shrinks back
    ''' to 5 when the pointer leaves.
    ''' </summary>
    Private Sub ProgressBar1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgressBar1.MouseEnter
        ProgressBar1.Height = 20
    End Sub

    Private Sub ProgressBar1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgressBar1.MouseLeave
        ProgressBar1.Height = 5
    End Sub

    Private Sub FolderBrowserDialog1_HelpRequest(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderBrowserDialog1.HelpRequest
        MsgBox("Select desired folders")
    End Sub

    ''' <summary>
    ''' Toggles always-on-top, showing the highlight image on Label10 while it is on.
    ''' </summary>
    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        If TopMost Then
            TopMost = False
            Label10.BackgroundImage = Nothing
        Else
            TopMost = True
            MakeNewLabel(Label10)


        End If
    End Sub

    ''' <summary>
    ''' Works as a one-shot: after a volume or mute message it puts the current song's name back,
    ''' then disables itself. If reading the media fails, the Catch skips the disable and the timer
    ''' tries again on the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If My.Settings.TradChinese Then
                Songname.Text = StrConv(System.IO.Path.GetFileNameWithoutExtension(AxWindowsMediaPlayer1.currentMedia.sourceURL), VbStrConv.TraditionalChinese)
            Else
                Songname.Text = System.IO.Path.GetFileNameWithoutExtension(AxWindowsMediaPlayer1.currentMedia.sourceURL)
            End If
            ResizeMe()
            Timer1.Enabled = False
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Flips Shuffle, saves it at once and updates Label12.
    ''' </summary>
    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        If My.Settings.Shuffle Then
            My.Settings.Shuffle = False

        Else
            My.Settings.Shuffle = True
        End If
        My.Settings.Save()
        CheckShuffle()
    End Sub
    ''' <summary>
    ''' time is given in seconds and converted to milliseconds, so 2 gives 2000. Nothing shows
    ''' unless the window is minimized and the ToolTips setting is on.
    ''' </summary>
    Sub ShowTooTip(ByVal Main As String, ByVal small As String, ByVal time As Double)
        If WindowState = FormWindowState.Minimized And My.Settings.ToolTips Then
            NotifyIcon1.ShowBalloonTip(time * 1000, Main, small, ToolTipIcon.None)
        End If

    End Sub
    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click
        Settings.Show()
    End Sub

    ''' <summary>
    ''' A tray click minimizes or restores the window through RestoreMe.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        RestoreMe()
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

    End Sub
End Class
