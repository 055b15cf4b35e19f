' Stand-in for the Windows Media Player ActiveX control (AxWMPLib.AxWindowsMediaPlayer and the WMPLib
' objects it hands out), which does not exist under Mono. Only the members 007's video window calls:
' URL, uiMode, enableContextMenu, OcxState, settings (autoStart, volume), Ctlcontrols (play, pause,
' stop, currentPosition), currentMedia.duration and the PlayStateChange event. It plays nothing: it
' keeps the play state (raising PlayStateChange with the player's values 1 stopped, 2 paused,
' 3 playing, 10 ready when it changes), the position the caller sets and a duration of 0 (no length
' is known without playing), and shows the file name of its URL on black where the video would be.
Imports System.ComponentModel

Namespace AxWMPLib

    Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Private mURL As String = ""
        Private state As Integer = 0

        Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler

        Public Sub New()
            Ctlcontrols = New WMPLib.WMPControls(Me)
        End Sub

        Public Property OcxState As AxHost.State
        Public Property uiMode As String = "full"
        Public Property enableContextMenu As Boolean = True
        Public ReadOnly Property settings As New WMPLib.WMPSettings
        Public ReadOnly Property Ctlcontrols As WMPLib.WMPControls
        Public ReadOnly Property currentMedia As New WMPLib.WMPMedia

        ''' <summary>A new URL is a new media, ready at its start; with autoStart it plays at once.</summary>
        Public Property URL As String
            Get
                Return mURL
            End Get
            Set(value As String)
                mURL = If(value, "")
                Ctlcontrols.currentPosition = 0
                Invalidate()
                SetState(If(mURL = "", 0, 10))
                If settings.autoStart Then Ctlcontrols.play()
            End Set
        End Property

        Friend Sub SetState(ByVal newState As Integer)
            If newState = state Then Exit Sub
            state = newState
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(newState))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(Color.Black)
            TextRenderer.DrawText(e.Graphics, IO.Path.GetFileName(mURL.Replace("\"c, IO.Path.DirectorySeparatorChar)), Font, ClientRectangle, Color.White,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace

Namespace WMPLib

    Public Class WMPSettings
        Public Property autoStart As Boolean = True
        Public Property volume As Integer = 50
    End Class

    Public Class WMPMedia
        Public ReadOnly Property duration As Double
    End Class

    Public Class WMPControls
        Private ReadOnly player As AxWMPLib.AxWindowsMediaPlayer

        Friend Sub New(ByVal player As AxWMPLib.AxWindowsMediaPlayer)
            Me.player = player
        End Sub

        Public Property currentPosition As Double

        Public Sub play()
            If player.URL <> "" Then player.SetState(3)
        End Sub

        Public Sub pause()
            If player.URL <> "" Then player.SetState(2)
        End Sub

        ''' <summary>Stopping rewinds to the start.</summary>
        Public Sub [stop]()
            currentPosition = 0
            If player.URL <> "" Then player.SetState(1)
        End Sub
    End Class

End Namespace
