/*
 * Plays one track by its id, then an album, then an artist through the play-items service, in both
 * blocking and Begin/End form. After each call it checks the host player's title or playlist size
 * and that playback started.
 */
using System;
using PPCClient.PlayItems;
using Xunit;

// The play-items library's calls against the host, blocking and Begin/End.
public class PlayItemsLibraryTests {
    readonly PlayItemsService items = new PlayItemsService();

    [Fact]
    public void BlockingCallsPlayTheirTracks() {
        // Stopping first means the Playing check can only pass if the call itself started
        // playback, not because of state left by an earlier call or test.
        Host.Player.Ctlcontrols.stop();
        items.PlayItem("{00000000-0000-0000-0000-000000000021}");
        Assert.Equal("Three", Host.Title());
        Assert.Equal("Playing", Host.Player.playState);
        Host.Player.Ctlcontrols.stop();
        items.PlayAlbum("First");
        // The test catalog holds two tracks on album First and three by Alpha, and these are the
        // playlist sizes the calls must load.
        Assert.Equal(2, Host.Player.currentPlaylist.count);
        Assert.Equal("Playing", Host.Player.playState);
        Host.Player.Ctlcontrols.stop();
        items.PlayArtist("Alpha");
        Assert.Equal(3, Host.Player.currentPlaylist.count);
        Assert.Equal("Playing", Host.Player.playState);
    }

    [Fact]
    public void BeginEndCallsPlayTheirTracks() {
        Host.Player.Ctlcontrols.stop();
        items.EndPlayItem(items.BeginPlayItem("{00000000-0000-0000-0000-000000000021}", null, null));
        Assert.Equal("Three", Host.Title());
        Assert.Equal("Playing", Host.Player.playState);
        Host.Player.Ctlcontrols.stop();
        items.EndPlayAlbum(items.BeginPlayAlbum("First", null, null));
        Assert.Equal(2, Host.Player.currentPlaylist.count);
        Assert.Equal("Playing", Host.Player.playState);
        Host.Player.Ctlcontrols.stop();
        items.EndPlayArtist(items.BeginPlayArtist("Alpha", null, null));
        Assert.Equal(3, Host.Player.currentPlaylist.count);
        Assert.Equal("Playing", Host.Player.playState);
    }
}
