' Stand-in for the Windows Media Player ActiveX control (AxMicrosoft.MediaPlayer.Interop). It plays
' no sound: it keeps the player's state, reads its library from the catalog named by WMP_LIBRARY,
' and shows the current title, play state, volume and mute on its face.
Namespace Global.AxMicrosoft.MediaPlayer.Interop

    ''' <summary>
    ''' Unlike the real control, which derives from AxHost and wraps the ActiveX player, this class
    ''' derives from Control and only paints its state as text.
    ''' </summary>
    Public Class AxWindowsMediaPlayer
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize, IWMPControls, IWMPSettings

        Private ReadOnly m_Library As New MediaLibrary(Environment.GetEnvironmentVariable("WMP_LIBRARY"))
        Private m_Playlist As IWMPPlaylist = New Playlist(New IWMPMedia() {})
        Private m_Current As IWMPMedia
        Private m_PlayState As String = "Stopped"
        Private m_Volume As Integer = 50
        Private m_Mute As Boolean

        Public Sub New()
            BackColor = Color.Black
            ForeColor = Color.White
            ResizeRedraw = True
        End Sub

        Public Property OcxState() As System.Windows.Forms.AxHost.State

        ''' <summary>
        ''' BeginInit and EndInit do nothing here, and OcxState is only kept, while AxHost uses them
        ''' to create the ActiveX object from its saved state.
        ''' </summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property mediaCollection() As IWMPMediaCollection
            Get
                Return m_Library
            End Get
        End Property

        Public ReadOnly Property Ctlcontrols() As IWMPControls
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property settings() As IWMPSettings
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' The real control's playState is a WMPPlayState enumeration value, while this one is the
        ''' text Stopped, Playing or Paused.
        ''' </summary>
        Public ReadOnly Property playState() As String
            Get
                Return m_PlayState
            End Get
        End Property

        ' A track from outside the current playlist becomes a playlist of its own.
        Public Property currentMedia() As IWMPMedia
            Get
                Return m_Current
            End Get
            Set(ByVal Value As IWMPMedia)
                If IndexOfCurrent(Value) < 0 Then m_Playlist = New Playlist(New IWMPMedia() {Value})
                m_Current = Value
                ShowState()
            End Set
        End Property

        Public Property currentPlaylist() As IWMPPlaylist
            Get
                Return m_Playlist
            End Get
            Set(ByVal Value As IWMPPlaylist)
                m_Playlist = Value
                m_Current = Value.Item(0)
                ShowState()
            End Set
        End Property

        Public Function newMedia(ByVal bstrURL As String) As IWMPMedia
            Dim media As IWMPMedia = m_Library.FindByURL(bstrURL)
            If media Is Nothing Then
                Dim info As New Dictionary(Of String, String)
                info("SourceURL") = bstrURL
                media = New Track(info)
            End If
            Return media
        End Function

        Private Sub play() Implements IWMPControls.play
            SetPlayState("Playing")
        End Sub

        Private Sub pause() Implements IWMPControls.pause
            SetPlayState("Paused")
        End Sub

        Private Sub [stop]() Implements IWMPControls.stop
            SetPlayState("Stopped")
        End Sub

        Private Sub [next]() Implements IWMPControls.next
            MoveBy(1)
        End Sub

        Private Sub previous() Implements IWMPControls.previous
            MoveBy(-1)
        End Sub

        Private Property volume() As Integer Implements IWMPSettings.volume
            Get
                Return m_Volume
            End Get
            Set(ByVal Value As Integer)
                m_Volume = Value
                ShowState()
            End Set
        End Property

        Private Property mute() As Boolean Implements IWMPSettings.mute
            Get
                Return m_Mute
            End Get
            Set(ByVal Value As Boolean)
                m_Mute = Value
                ShowState()
            End Set
        End Property

        Private Function IndexOfCurrent(ByVal media As IWMPMedia) As Integer
            For n As Integer = 0 To m_Playlist.count - 1
                If m_Playlist.Item(n) Is media Then Return n
            Next
            Return -1
        End Function

        ' Steps through the current playlist, wrapping round at either end.
        Private Sub MoveBy(ByVal offset As Integer)
            If m_Playlist.count = 0 Then Return
            m_Current = m_Playlist.Item((IndexOfCurrent(m_Current) + offset + m_Playlist.count) Mod m_Playlist.count)
            ShowState()
        End Sub

        Private Sub SetPlayState(ByVal state As String)
            m_PlayState = state
            ShowState()
        End Sub

        ' Commands arrive on the remoting threads, so the face is redrawn on the UI thread.
        Private Sub ShowState()
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Invalidate))
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim title As String = "(no media)"
            If m_Current IsNot Nothing Then title = m_Current.getItemInfo("Title")
            Dim face As String = String.Format("{0}{1}{1}{2}{1}Volume: {3}{1}Mute: {4}", title, Environment.NewLine, m_PlayState, m_Volume, If(m_Mute, "On", "Off"))
            Using brush As New SolidBrush(ForeColor)
                e.Graphics.DrawString(face, Font, brush, 8, 8)
            End Using
        End Sub
    End Class

End Namespace
