Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading
Imports MP

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the player's forms on one UI thread with a message loop, as the program does; settings go
''' to a temporary folder, and the dialogs that block are answered here.
''' </summary>
Friend Module Ui
    ' Mono's embedding API, exported by the mono executable: sets the command line Command() reads.
    <DllImport("__Internal")>
    Private Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv As String()) As Integer
    End Function

    Public ReadOnly Temp As String = Path.Combine(Path.GetTempPath(), "mp-tests-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Log As String = Application.StartupPath & "/PlayedSongs.txt"
    Private _invoker As Control
    Private _player As Form1

    Sub New()
        Directory.CreateDirectory(Temp)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Temp)
        Dim ready As New ManualResetEvent(False)
        Dim invoker As Control = Nothing
        Dim loopThread As New Thread(Sub()
                                         invoker = New Control()
                                         invoker.CreateControl()
                                         ready.Set()
                                         Application.Run()
                                     End Sub) With {.IsBackground = True}
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
        ready.WaitOne()
        _invoker = invoker
        Xdotool("")
    End Sub

    Public ReadOnly Property Settings As Global.MP.My.MySettings
        Get
            Return Global.MP.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Reads a setting as saved, on the UI thread, where the player uses the settings.</summary>
    Public Function Saved(Of T)(ByVal read As Func(Of Global.MP.My.MySettings, T)) As T
        Return Run(Function()
                       Settings.Reload()
                       Return read(Settings)
                   End Function)
    End Function

    Public Function Run(Of T)(ByVal work As Func(Of T)) As T
        Return DirectCast(_invoker.Invoke(work), T)
    End Function

    Public Sub Run(ByVal work As Action)
        _invoker.Invoke(work)
    End Sub

    ''' <summary>Starts work that opens a modal dialog, without waiting for it.</summary>
    Public Sub Post(ByVal work As Action)
        _invoker.BeginInvoke(work)
    End Sub

    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 5) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do
            If Run(condition) Then Return True
            Thread.Sleep(50)
        Loop While DateTime.Now < deadline
        Return False
    End Function

    ''' <summary>Waits for a form of the given type (a message box by default) and returns it.</summary>
    Public Function Dialog(Optional ByVal typeName As String = "MessageBoxForm") As Form
        Dim found As Form = Nothing
        WaitFor(Function()
                    found = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
                    Return found IsNot Nothing
                End Function, 30)
        Return found
    End Function

    ''' <summary>Answers the open message box with OK and returns its text.</summary>
    Public Function Answer() As String
        Dim box As Form = Dialog()
        Return Run(Function()
                       box.DialogResult = DialogResult.OK
                       Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                   End Function)
    End Function

    ''' <summary>Makes a folder of songs, each 32,000 bytes (two seconds to the stand-in player) a name.</summary>
    Public Function Songs(ByVal ParamArray names As String()) As String
        Dim folder As String = Path.Combine(Temp, Guid.NewGuid().ToString("N"))
        For Each name As String In names
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(folder, name)))
            File.WriteAllBytes(Path.Combine(folder, name), New Byte(31999) {})
        Next
        Return folder
    End Function

    ''' <summary>Answers the open folder dialog with OK on folder.</summary>
    Public Sub ChooseFolder(ByVal player As Form1, ByVal folder As String)
        Dialog("DialogForm")
        Run(Sub()
                player.FolderBrowserDialog1.SelectedPath = folder
                CType(Field(player.FolderBrowserDialog1, "okButton"), Button).PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Closes the running player and starts a new one on folder with the given command line, as
    ''' "mono MP.exe [song]" does; Load runs on the UI thread. With wait False, Load may open dialogs.
    ''' </summary>
    Public Function Start(ByVal folder As String, Optional ByVal song As String = Nothing, Optional ByVal wait As Boolean = True) As Form1
        CloseAll()
        Run(Sub() Settings.dirlink = folder)
        Dim args As New List(Of String) From {"MP.exe"}
        If song IsNot Nothing Then args.Add(song)
        mono_runtime_set_main_args(args.Count, args.ToArray())
        Dim show As Action = Sub()
                                 _player = Global.MP.My.MyProject.Forms.Form1
                                 _player.Show()
                             End Sub
        If wait Then Run(show) Else Post(show)
        WaitFor(Function() _player IsNot Nothing AndAlso Not _player.IsDisposed)
        Return _player
    End Function

    Public Sub CloseAll()
        Run(Sub()
                For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                    open.Close()
                Next
            End Sub)
    End Sub

    ''' <summary>Calls the player's keyboard hook as the hook stand-in does for a key press.</summary>
    Public Sub Key(ByVal player As Form1, ByVal key As Keys, Optional ByVal wait As Boolean = True)
        Dim press As Action = Sub()
                                  Dim lParam As IntPtr = Marshal.AllocHGlobal(24)
                                  Marshal.WriteInt32(lParam, key)
                                  player.selfassigncommands(0, New IntPtr(&H100), lParam)
                                  Marshal.FreeHGlobal(lParam)
                              End Sub
        If wait Then Run(press) Else Post(press)
    End Sub

    ''' <summary>Raises a control's event the way WinForms does, through its protected On method.</summary>
    Public Sub Raise(ByVal control As Object, Optional ByVal method As String = "OnClick", Optional ByVal e As EventArgs = Nothing, Optional ByVal wait As Boolean = True)
        Dim raiseIt As Action = Sub() control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {If(e, EventArgs.Empty)})
        If wait Then Run(raiseIt) Else Post(raiseIt)
    End Sub

    ''' <summary>A drop of one file or folder, as a file manager hands it over.</summary>
    Public Function Drop(ByVal item As String) As DragEventArgs
        Return New DragEventArgs(New DataObject(DataFormats.FileDrop, {item}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
    End Function

    Public Function Mouse(Optional ByVal x As Integer = 0) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, 0, 0)
    End Function

    Public Function Title(ByVal song As String) As String
        Return Path.GetFileNameWithoutExtension(song)
    End Function

    ''' <summary>Closes the player as its X label does; the played log is flushed then.</summary>
    Public Function CloseAndReadLog(ByVal player As Form1) As String()
        Run(Sub() player.Close())
        Return File.ReadAllLines(Log)
    End Function

    ''' <summary>Drives the real pointer, then parks it in the corner, away from the forms.</summary>
    Public Sub Xdotool(ByVal actions As String, Optional ByVal park As Boolean = True)
        Process.Start("xdotool", actions & If(park, " mousemove 0 0", "")).WaitForExit()
    End Sub

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function
End Module

''' <summary>
''' Each test starts with no form open and from the default settings, but with Shuffle off so the
''' order is known, and ToolTips off so no balloon is left open.
''' </summary>
<Collection("Player")>
Public MustInherit Class PlayerTest
    Sub New()
        CloseAll()
        Run(Sub()
                Settings.Reset()
                Settings.Shuffle = False
                Settings.ToolTips = False
            End Sub)
    End Sub
End Class

''' <summary>
''' Closes every form at the end, and finalizes what is left while the display is still open: a
''' tray icon finalized at exit fails on the closed X connection.
''' </summary>
<CollectionDefinition("Player")>
Public Class PlayerCollection
    Implements ICollectionFixture(Of PlayerCollection), IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Threading.Thread.Sleep(1000)
        Directory.Delete(Temp, True)
    End Sub
End Class
