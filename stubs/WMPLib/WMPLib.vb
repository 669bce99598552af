' Stand-in for the Windows Media Player control (AxWMPLib/WMPLib), which is COM and absent here.
' It plays nothing: a play walks through Transitioning, Playing and MediaEnded/Stopped over a
' short nominal duration on a WinForms timer, raising PlayStateChange, so screens that wait for a
' clip's end go on. Only the members that jalremex calls are here.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace WMPLib

    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
        wmppsReady = 10
    End Enum

    Public Class IWMPSettings
        Public Property volume As Integer = 100
        Public Property rate As Double = 1.0
        Public Property autoStart As Boolean = True
    End Class

    Public Class IWMPMedia
        Public Property duration As Double
    End Class

    Public Class IWMPControls
        Private ReadOnly player As AxWMPLib.AxWindowsMediaPlayer
        Friend Sub New(ByVal player As AxWMPLib.AxWindowsMediaPlayer)
            Me.player = player
        End Sub
        Public Sub play()
            player.StartPlay()
        End Sub
        Public Sub [stop]()
            player.StopPlay(WMPPlayState.wmppsStopped)
        End Sub
        Public Sub pause()
            player.StopPlay(WMPPlayState.wmppsPaused)
        End Sub
        Public Property currentPosition As Double
            Get
                Return player.Position
            End Get
            Set(ByVal value As Double)
                player.Position = value
            End Set
        End Property
    End Class

End Namespace

Namespace AxWMPLib

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>Seconds that every clip lasts; the files themselves are never read.</summary>
        Public Shared NominalDuration As Double = 1.0

        Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler

        Private ReadOnly clock As New Timer With {.Interval = 50}
        Private startedAt As DateTime
        Private startPosition As Double
        Private state As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined
        Private mediaUrl As String = ""

        Public ReadOnly Property Ctlcontrols As WMPLib.IWMPControls
        Public ReadOnly Property settings As New WMPLib.IWMPSettings
        Public ReadOnly Property currentMedia As New WMPLib.IWMPMedia
        ''' <summary>
        ''' Stored only, and the stub draws nothing in any mode, whereas Windows Media Player shows
        ''' or hides its playback controls according to uiMode.
        ''' </summary>
        Public Property uiMode As String = "full"
        ''' <summary>
        ''' Kept but never applied, unlike AxHost, which restores the control's saved settings from
        ''' this state when the control is created.
        ''' </summary>
        Public Property OcxState As AxHost.State

        Public Sub New()
            Ctlcontrols = New WMPLib.IWMPControls(Me)
            AddHandler clock.Tick, AddressOf OnClock
        End Sub

        Public Property URL As String
            Get
                Return mediaUrl
            End Get
            Set(ByVal value As String)
                StopPlay(WMPLib.WMPPlayState.wmppsStopped)
                mediaUrl = If(value, "")
                currentMedia.duration = If(mediaUrl = "", 0, NominalDuration)
                startPosition = 0
                If mediaUrl <> "" Then
                    If settings.autoStart Then StartPlay() Else SetState(WMPLib.WMPPlayState.wmppsReady)
                End If
            End Set
        End Property

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Return state
            End Get
        End Property

        Friend Property Position As Double
            Get
                If state = WMPLib.WMPPlayState.wmppsPlaying Then
                    Return Math.Min(currentMedia.duration, startPosition + (DateTime.Now - startedAt).TotalSeconds * settings.rate)
                End If
                Return startPosition
            End Get
            Set(ByVal value As Double)
                startPosition = Math.Max(0, value)
                startedAt = DateTime.Now
            End Set
        End Property

        Friend Sub StartPlay()
            If mediaUrl = "" OrElse state = WMPLib.WMPPlayState.wmppsPlaying Then Exit Sub
            If startPosition >= currentMedia.duration Then startPosition = 0
            SetState(WMPLib.WMPPlayState.wmppsTransitioning)
            clock.Start()
        End Sub

        Friend Sub StopPlay(ByVal newState As WMPLib.WMPPlayState)
            If state <> WMPLib.WMPPlayState.wmppsPlaying AndAlso state <> WMPLib.WMPPlayState.wmppsTransitioning Then
                If newState = WMPLib.WMPPlayState.wmppsStopped Then startPosition = 0
                Exit Sub
            End If
            startPosition = If(newState = WMPLib.WMPPlayState.wmppsStopped, 0, Position)
            clock.Stop()
            SetState(newState)
        End Sub

        Private Sub OnClock(ByVal sender As Object, ByVal e As EventArgs)
            If state = WMPLib.WMPPlayState.wmppsTransitioning Then
                startedAt = DateTime.Now
                SetState(WMPLib.WMPPlayState.wmppsPlaying)
            ElseIf state = WMPLib.WMPPlayState.wmppsPlaying AndAlso Position >= currentMedia.duration Then
                clock.Stop()
                startPosition = 0
                SetState(WMPLib.WMPPlayState.wmppsMediaEnded)
                If state = WMPLib.WMPPlayState.wmppsMediaEnded Then SetState(WMPLib.WMPPlayState.wmppsStopped)
            End If
        End Sub

        Private Sub SetState(ByVal newState As WMPLib.WMPPlayState)
            state = newState
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(CInt(newState)))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then clock.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
