Imports PPCClient.Information
Imports PPCClient.Navigation
Imports PPCClient.PlayItems

' The host's three services, reached over SOAP on port 9000 through the remote's proxies.
Public Class HostTests
    Private ReadOnly nav As New NavigationalControlsService
    Private ReadOnly info As New MediaInformationService
    Private ReadOnly items As New PlayItemsService

    Public Sub New()
        ' Reading Host runs HostFixture's shared setup, which starts Form1 on its own UI thread
        ' and waits up to 60 seconds for it to be shown, so every service call below finds the
        ' host listening.
        Dim started As NMCSHost.Form1 = HostFixture.Host
    End Sub

    <Fact>
    Public Sub ThreeServicesAnswerOnceTheHostIsShown()
        ' There is one call on each of the three proxies, so each service is shown to answer.
        nav.Play()
        items.PlayAlbum("First")
        Assert.Equal(New String() {"Alpha", "Beta"}, info.GetAuthors())
    End Sub

    <Fact>
    Public Sub NavigationCommandsReachThePlayer()
        ' Alpha's queue starts at One. The stub's MoveBy wraps the index: from index 0 of three
        ' tracks, next gives (0+1+3) Mod 3 = 1, which is Two, and previous gives (1-1+3) Mod 3 =
        ' 0, which is One.
        items.PlayArtist("Alpha")
        nav.MoveNext()
        Assert.Equal("Two", HostFixture.Title())
        nav.MovePrevious()
        Assert.Equal("One", HostFixture.Title())
        nav.Pause()
        Assert.Equal("Paused", HostFixture.Player.playState)
        nav.Play()
        Assert.Equal("Playing", HostFixture.Player.playState)
        nav.StopPlayer()
        Assert.Equal("Stopped", HostFixture.Player.playState)
        ' The checks expect each VolumeUp or VolumeDown to move the level by exactly one from the
        ' value read here.
        Dim volume As Integer = HostFixture.Player.settings.volume
        nav.VolumeUp()
        Assert.Equal(volume + 1, HostFixture.Player.settings.volume)
        nav.VolumeDown()
        Assert.Equal(volume, HostFixture.Player.settings.volume)
        ' Mute toggles, and a second Mute toggles back
        Dim muted As Boolean = HostFixture.Player.settings.mute
        nav.Mute()
        Assert.Equal(Not muted, HostFixture.Player.settings.mute)
        nav.Mute()
        Assert.Equal(muted, HostFixture.Player.settings.mute)
    End Sub

    <Fact>
    Public Sub VolumeStaysWithinZeroAndOneHundred()
        ' The level is set straight on the player, not through a service. The stub stores any
        ' value, so the bounds checked here must come from how the host handles VolumeUp and
        ' VolumeDown.
        HostFixture.Player.settings.volume = 100
        nav.VolumeUp()
        Assert.Equal(100, HostFixture.Player.settings.volume)
        HostFixture.Player.settings.volume = 0
        nav.VolumeDown()
        Assert.Equal(0, HostFixture.Player.settings.volume)
    End Sub

    <Fact>
    Public Sub PlayItemsPlayTheirTracks()
        ' Each starts a stopped player
        nav.StopPlayer()
        ' Content ID 21 is track Three, the one with no art beside it (see ImageErrors).
        items.PlayItem("{00000000-0000-0000-0000-000000000021}")
        Assert.Equal("Three", HostFixture.Title())
        Assert.Equal("Playing", HostFixture.Player.playState)
        nav.StopPlayer()
        items.PlayAlbum("First")
        ' Album First holds two tracks and play starts at its first track, One; artist Alpha holds
        ' three tracks.
        Assert.Equal(2, HostFixture.Player.currentPlaylist.count)
        Assert.Equal("One", HostFixture.Title())
        Assert.Equal("Playing", HostFixture.Player.playState)
        nav.StopPlayer()
        items.PlayArtist("Alpha")
        Assert.Equal(3, HostFixture.Player.currentPlaylist.count)
        Assert.Equal("Alpha", HostFixture.Player.currentMedia.getItemInfo("Author"))
        Assert.Equal("Playing", HostFixture.Player.playState)
    End Sub

    <Fact>
    Public Sub PlayItemOfAnUnknownContentIDPlaysNothing()
        ' Playing album First sets a known current track, One, and stopping sets a known state, so
        ' the asserts show that the unknown ID changed neither.
        items.PlayAlbum("First")
        nav.StopPlayer()
        items.PlayItem("{00000000-0000-0000-0000-000000000099}")
        Assert.Equal("One", HostFixture.Title())
        Assert.Equal("Stopped", HostFixture.Player.playState)
    End Sub

    <Fact>
    Public Sub MediaInformationDescribesTheLibrary()
        Assert.Equal(New String() {"First", "Second", "Zero"}, info.GetAlbums())
        ' Each album is listed once, however many of the artist's tracks it holds
        Assert.Equal(New String() {"First", "Second"}, info.GetAlbumsByArtist("Alpha"))
        ' Song fields are all strings: Duration is compared as the text 02:00 and TrackNumber as
        ' the text 2.
        Dim songs() As Song = info.GetSongsByAlbum("First")
        Assert.Equal(New String() {"One", "Two"}, songs.Select(Function(s) s.Title))
        Assert.Equal("Alpha", songs(1).Authors)
        Assert.Equal("First", songs(1).Album)
        Assert.Equal("{00000000-0000-0000-0000-000000000012}", songs(1).ContentID)
        Assert.Equal("02:00", songs(1).Duration)
        Assert.Equal("2", songs(1).TrackNumber)
        Assert.Equal(New String() {"One", "Two", "Three"}, info.GetSongsByArtist("Alpha").Select(Function(s) s.Title))
        items.PlayItem("{00000000-0000-0000-0000-000000000011}")
        Assert.Equal("One", info.CurrentItem().Title)
        ' GetImage returns the art as base64 text; decoding it into a Bitmap checks that it is a
        ' whole image, 200 pixels wide.
        Dim art As New Bitmap(New IO.MemoryStream(Convert.FromBase64String(info.GetImage("{00000000-0000-0000-0000-000000000011}"))))
        Assert.Equal(200, art.Width)
    End Sub

    <Fact>
    Public Sub TracksWithoutAContentIDComeBackEmpty()
        ' Beta's two tracks have no content ID, and for them the service leaves Title, ContentID
        ' and Album null rather than filling them.
        Dim songs() As Song = info.GetSongsByArtist("Beta")
        Assert.Equal(2, songs.Length)
        For Each s As Song In songs
            Assert.Null(s.Title)
            Assert.Null(s.ContentID)
            Assert.Null(s.Album)
        Next
    End Sub

    <Fact>
    Public Sub NoCurrentItemWhenNothingIsQueued()
        ' No track has this album, so the player is left with no current media and CurrentItem
        ' gives null instead of a Song.
        items.PlayAlbum("No Such Album")
        Assert.Null(info.CurrentItem())
    End Sub

    <Fact>
    Public Sub ImageErrors()
        ' No art file beside the track gives an empty string
        Assert.Equal(String.Empty, info.GetImage("{00000000-0000-0000-0000-000000000021}"))
        ' So does an unknown content ID
        Assert.Equal(String.Empty, info.GetImage("{00000000-0000-0000-0000-000000000099}"))
    End Sub
End Class
