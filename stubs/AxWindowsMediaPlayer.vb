' Stand-in for the Windows Media Player ActiveX control (AxWMPLib/WMPLib interop), which needs COM
' and Windows. It plays no sound: it keeps the members Form1 calls and moves through the player's
' states in real time. A file's duration is worked out from its size at 128 kbit/s. Ctlcontrols,
' settings and currentMedia are this control itself, which carries their members.
Imports System.ComponentModel
Imports System.IO

Namespace WMPLib
    Public Enum WMPPlayState
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
    End Enum
End Namespace

Namespace AxWMPLib
    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Private Const BytesPerSecond As Double = 16000
        Private _url As String
        Private _state As WMPLib.WMPPlayState
        Private _volume As Integer = 50
        Private _offset As Double
        Private _since As DateTime
        Private _changes As Integer
        ' Raises each state change after the call that made it, and ends a song at its duration.
        Private WithEvents _clock As New Timer With {.Interval = 50, .Enabled = True}

        Public Event StatusChange As EventHandler
        Public Property OcxState As AxHost.State
        Public Property mute As Boolean
        Public ReadOnly Property duration As Double

        Public ReadOnly Property Ctlcontrols As AxWindowsMediaPlayer
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property settings As AxWindowsMediaPlayer
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property currentMedia As AxWindowsMediaPlayer
            Get
                Return If(_url Is Nothing, Nothing, Me)
            End Get
        End Property

        Public Property URL As String
            Get
                Return _url
            End Get
            Set(ByVal value As String)
                ' Setting URL in this stub only measures the file and rewinds to 0, leaving the
                ' play state as it was, unlike Windows Media Player, whose settings.autoStart is
                ' true by default, so a newly set URL starts playing.
                _duration = New FileInfo(value).Length / BytesPerSecond
                _url = value
                currentPosition = 0
            End Set
        End Property

        Public ReadOnly Property sourceURL As String
            Get
                Return _url
            End Get
        End Property

        Public ReadOnly Property durationString As String
            Get
                Return TimeText(duration)
            End Get
        End Property

        Public Property volume As Integer
            Get
                Return _volume
            End Get
            Set(ByVal value As Integer)
                _volume = Math.Max(0, Math.Min(100, value))
            End Set
        End Property

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Return _state
            End Get
        End Property

        Public Property currentPosition As Double
            Get
                If _state <> WMPLib.WMPPlayState.wmppsPlaying Then Return _offset
                Return Math.Min(duration, _offset + (DateTime.Now - _since).TotalSeconds)
            End Get
            Set(ByVal value As Double)
                _offset = value
                _since = DateTime.Now
            End Set
        End Property

        Public ReadOnly Property currentPositionString As String
            Get
                Return TimeText(currentPosition)
            End Get
        End Property

        Public Sub play()
            currentPosition = currentPosition
            SetState(WMPLib.WMPPlayState.wmppsPlaying)
        End Sub

        Public Sub pause()
            currentPosition = currentPosition
            SetState(WMPLib.WMPPlayState.wmppsPaused)
        End Sub

        Public Sub [stop]()
            SetState(WMPLib.WMPPlayState.wmppsStopped)
            currentPosition = 0
        End Sub

        Private Sub SetState(ByVal state As WMPLib.WMPPlayState)
            If _state = state Then Return
            _state = state
            _changes += 1
        End Sub

        Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _clock.Tick
            If _state = WMPLib.WMPPlayState.wmppsPlaying AndAlso currentPosition >= duration Then
                currentPosition = duration
                ' A song that reaches its end stays at wmppsMediaEnded in this stub, whereas
                ' Windows Media Player goes on from wmppsMediaEnded to wmppsStopped.
                SetState(WMPLib.WMPPlayState.wmppsMediaEnded)
            End If
            Do While _changes > 0
                _changes -= 1
                RaiseEvent StatusChange(Me, EventArgs.Empty)
            Loop
        End Sub

        Private Shared Function TimeText(ByVal seconds As Double) As String
            Dim whole As Integer = CInt(Math.Floor(seconds))
            Return String.Format("{0}:{1:00}", whole \ 60, whole Mod 60)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then _clock.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
