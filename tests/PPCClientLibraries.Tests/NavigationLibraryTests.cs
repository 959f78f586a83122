/*
 * Drives the navigation service's blocking calls and their Begin/End pairs against the shared host
 * player, reading the player through Host after each call to check that it took effect. Both tests
 * walk the same sequence of calls.
 */
using System;
using PPCClient.Navigation;
using Xunit;

// The navigation library's calls against the host, blocking and Begin/End.
public class NavigationLibraryTests {
    readonly NavigationalControlsService nav = new NavigationalControlsService();

    public NavigationLibraryTests() {
        // xUnit builds a new instance for each test, so this reloads the Alpha tracks before every
        // test, and the title checks after MoveNext and MovePrevious rely on that playlist's
        // order.
        Host.Player.currentPlaylist = Host.Player.mediaCollection.getByAuthor("Alpha");
    }

    [Fact]
    public void BlockingCallsReachThePlayer() {
        nav.MoveNext();
        Assert.Equal("Two", Host.Title());
        nav.MovePrevious();
        Assert.Equal("One", Host.Title());
        nav.Play();
        Assert.Equal("Playing", Host.Player.playState);
        nav.Pause();
        Assert.Equal("Paused", Host.Player.playState);
        nav.StopPlayer();
        Assert.Equal("Stopped", Host.Player.playState);
        // Volume and mute are checked against the values read just before, so these checks hold
        // for any starting level: volume steps by one each way and Mute flips the flag.
        int volume = Host.Player.settings.volume;
        nav.VolumeUp();
        Assert.Equal(volume + 1, Host.Player.settings.volume);
        nav.VolumeDown();
        Assert.Equal(volume, Host.Player.settings.volume);
        bool muted = Host.Player.settings.mute;
        nav.Mute();
        Assert.Equal(!muted, Host.Player.settings.mute);
    }

    [Fact]
    public void BeginEndCallsReachThePlayer() {
        // The callback and state are null, and End waits for the call to finish, so the assertion
        // sees its effect.
        nav.EndMoveNext(nav.BeginMoveNext(null, null));
        Assert.Equal("Two", Host.Title());
        nav.EndMovePrevious(nav.BeginMovePrevious(null, null));
        Assert.Equal("One", Host.Title());
        nav.EndPlay(nav.BeginPlay(null, null));
        Assert.Equal("Playing", Host.Player.playState);
        nav.EndPause(nav.BeginPause(null, null));
        Assert.Equal("Paused", Host.Player.playState);
        nav.EndStopPlayer(nav.BeginStopPlayer(null, null));
        Assert.Equal("Stopped", Host.Player.playState);
        int volume = Host.Player.settings.volume;
        nav.EndVolumeUp(nav.BeginVolumeUp(null, null));
        Assert.Equal(volume + 1, Host.Player.settings.volume);
        nav.EndVolumeDown(nav.BeginVolumeDown(null, null));
        Assert.Equal(volume, Host.Player.settings.volume);
        bool muted = Host.Player.settings.mute;
        nav.EndMute(nav.BeginMute(null, null));
        Assert.Equal(!muted, Host.Player.settings.mute);
    }
}
