Imports PPCClient.PlayItems
Imports System.Runtime.Remoting.Channels

' The real frmRemote against the host, driven as a user drives it, on the host's UI thread.
Public Class RemoteTests
    ''' <summary>
    ''' This proxy sets the host's track or queue over SOAP before a remote is opened.
    ''' </summary>
    Private ReadOnly items As New PlayItemsService

    Public Sub New()
        ' Reading Host starts the host if no earlier test has, as in HostTests.
        Dim started As NMCSHost.Form1 = HostFixture.Host
    End Sub

    ''' <summary>
    ''' Builds a fresh frmRemote on the host's UI thread and runs the checks inside the same call.
    ''' Control.Invoke is synchronous and passes an exception thrown by the action back to the test
    ''' thread, so a failed assert fails the test.
    ''' </summary>
    Private Sub WithRemote(ByVal use As Action(Of PPCClient.frmRemote))
        HostFixture.OnUI(Sub()
                             Dim remote As New PPCClient.frmRemote
                             ' Show comes before the checks so that the form's Load handling has
                             ' run. While the action runs, the UI thread is busy, so no trmUpdate
                             ' tick can refresh the form in between.
                             remote.Show()
                             Try
                                 use(remote)
                             Finally
                                 ' Hidden, not disposed: the remotes share the images that the resources hand out
                                 remote.trmUpdate.Enabled = False
                                 remote.Hide()
                             End Try
                         End Sub)
    End Sub

    <Fact>
    Public Sub NowPlayingShowsTheHostsItem()
        items.PlayItem("{00000000-0000-0000-0000-000000000012}")
        WithRemote(Sub(remote)
                       ' The item was set before the remote opened, and no timer tick runs inside
                       ' this call, so these labels were filled while the form was being shown.
                       Assert.Equal("Two", remote.lblCurrentSong.Text)
                       Assert.Equal("Alpha", remote.lblCurrentArtist.Text)
                       Assert.Equal(200, remote.pbAlbum.Image.Width)
                       ' The error icon stays hidden because the host answered.
                       Assert.False(remote.pbNetworkError.Visible)
                   End Sub)
        ' A track with no art leaves the picture empty
        items.PlayItem("{00000000-0000-0000-0000-000000000021}")
        WithRemote(Sub(remote)
                       Assert.Equal("Three", remote.lblCurrentSong.Text)
                       Assert.Null(remote.pbAlbum.Image)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ErrorIconShowsWhenTheHostCannotBeReached()
        ' This is the host's HTTP remoting channel: stopping its listening makes the host
        ' unreachable without closing the form, and starting it again makes it reachable.
        Dim channel As IChannelReceiver = CType(ChannelServices.GetChannel("http"), IChannelReceiver)
        WithRemote(Sub(remote)
                       ' Clears the icon and makes the host unreachable only while the action
                       ' runs. Listening restarts in Finally so later steps and tests reach the
                       ' host even if the action throws. The icon is checked after listening
                       ' resumes, back on tab 0, so it shows that the remote kept the failure.
                       Dim unreachable As Action(Of Action) = Sub(use)
                                                                  remote.pbNetworkError.Visible = False
                                                                  channel.StopListening(Nothing)
                                                                  Try
                                                                      use()
                                                                  Finally
                                                                      channel.StartListening(Nothing)
                                                                  End Try
                                                                  remote.remoteTab.SelectedIndex = 0
                                                                  Assert.True(remote.pbNetworkError.Visible)
                                                              End Sub
                       unreachable(Sub() remote.btnPlay.PerformClick())
                       ' The Media Library's tab, artist and Play menu show it too, on Now Playing
                       unreachable(Sub() remote.remoteTab.SelectedIndex = 1)
                       ' Each unreachable call ends on tab 0, so setting tab 1 inside the next
                       ' call is a real change. This artist node, added by hand, gives the remote
                       ' an artist whose albums it tries to load while the host is down.
                       Dim artist As TreeNode = remote.mediaLibraryTree.Nodes.Add("Alpha")
                       unreachable(Sub()
                                       remote.remoteTab.SelectedIndex = 1
                                       remote.mediaLibraryTree.SelectedNode = artist
                                   End Sub)
                       unreachable(Sub()
                                       remote.remoteTab.SelectedIndex = 1
                                       remote.mnuPlay.PerformClick()
                                   End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub TransportButtonsActOnTheHost()
        ' Alpha's three tracks start at One, so Next gives Two and Previous gives One.
        items.PlayArtist("Alpha")
        WithRemote(Sub(remote)
                       remote.btnNext.PerformClick()
                       Assert.Equal("Two", HostFixture.Title())
                       ' The label changes within the same call, before any timer tick could run,
                       ' so the click itself refreshes Now Playing.
                       Assert.Equal("Two", remote.lblCurrentSong.Text)
                       remote.btnPrevious.PerformClick()
                       Assert.Equal("One", HostFixture.Title())
                       remote.btnPause.PerformClick()
                       Assert.Equal("Paused", HostFixture.Player.playState)
                       remote.btnPlay.PerformClick()
                       Assert.Equal("Playing", HostFixture.Player.playState)
                       remote.btnStop.PerformClick()
                       Assert.Equal("Stopped", HostFixture.Player.playState)
                       Dim volume As Integer = HostFixture.Player.settings.volume
                       remote.btnVolUp.PerformClick()
                       Assert.Equal(volume + 1, HostFixture.Player.settings.volume)
                       remote.btnVolDown.PerformClick()
                       Assert.Equal(volume, HostFixture.Player.settings.volume)
                       Dim muted As Boolean = HostFixture.Player.settings.mute
                       remote.btnMute.PerformClick()
                       Assert.Equal(Not muted, HostFixture.Player.settings.mute)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MediaLibraryListsAndPlaysArtistsAndAlbums()
        WithRemote(Sub(remote)
                       ' Switching to the Media Library tab fills the empty tree with the artists.
                       remote.remoteTab.SelectedIndex = 1
                       Dim artists As TreeNodeCollection = remote.mediaLibraryTree.Nodes
                       Assert.Equal(New String() {"Alpha", "Beta"}, artists.Cast(Of TreeNode).Select(Function(n) n.Text))
                       remote.mediaLibraryTree.SelectedNode = artists(0)
                       Assert.Equal(New String() {"First", "Second"}, artists(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                       ' With the artist selected, Play queues all three of Alpha's tracks.
                       remote.mnuPlay.PerformClick()
                       Assert.Equal(3, HostFixture.Player.currentPlaylist.count)
                       Assert.Equal("Playing", HostFixture.Player.playState)
                       ' Alpha's album Second holds only Three, so playing it gives a one-track
                       ' queue.
                       remote.mediaLibraryTree.SelectedNode = artists(0).Nodes(1)
                       remote.mnuPlay.PerformClick()
                       Assert.Equal("Three", HostFixture.Title())
                       Assert.Equal(1, HostFixture.Player.currentPlaylist.count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MediaLibraryLoadsOnlyWhatItLacks()
        WithRemote(Sub(remote)
                       remote.remoteTab.SelectedIndex = 1
                       Dim artists As TreeNodeCollection = remote.mediaLibraryTree.Nodes
                       ' Artists load only while the tree is empty
                       artists.RemoveAt(1)
                       ' Going to tab 0 and back raises a tab change; setting tab 1 again would
                       ' not, because the index would not change. The tree still holds one artist,
                       ' so nothing reloads.
                       remote.remoteTab.SelectedIndex = 0
                       remote.remoteTab.SelectedIndex = 1
                       Assert.Equal(1, artists.Count)
                       ' An artist's albums load only once
                       remote.mediaLibraryTree.SelectedNode = artists(0)
                       remote.mediaLibraryTree.SelectedNode = artists(0).Nodes(0)
                       remote.mediaLibraryTree.SelectedNode = artists(0)
                       ' Two albums, not four, remain after the artist is selected a second time.
                       Assert.Equal(2, artists(0).Nodes.Count)
                       ' Empty album names are skipped
                       artists.Add("Beta")
                       remote.mediaLibraryTree.SelectedNode = artists(1)
                       Assert.Equal(0, artists(1).Nodes.Count)
                   End Sub)
    End Sub
End Class
