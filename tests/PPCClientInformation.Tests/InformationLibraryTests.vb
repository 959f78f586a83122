Imports PPCClient.Information

' The information library's calls against the host, blocking and Begin/End.
Public Class InformationLibraryTests
    Private ReadOnly info As New MediaInformationService

    Public Sub New()
        ' Sets the queue straight on the player, with no service call. The stub's currentPlaylist
        ' setter makes the first track, One, current, so CurrentItem reads One whatever earlier
        ' tests left playing.
        HostFixture.Player.currentPlaylist = HostFixture.Player.mediaCollection.getByAlbum("First")
    End Sub

    <Fact>
    Public Sub BlockingCallsAnswer()
        Assert.Equal(New String() {"Alpha", "Beta"}, info.GetAuthors())
        Assert.Equal(New String() {"First", "Second", "Zero"}, info.GetAlbums())
        Assert.Equal(New String() {"First", "Second"}, info.GetAlbumsByArtist("Alpha"))
        Assert.Equal("Two", info.GetSongsByAlbum("First")(1).Title)
        Assert.Equal("Three", info.GetSongsByArtist("Alpha")(2).Title)
        Assert.Equal("One", info.CurrentItem().Title)
        ' NotEmpty only checks that some art text came back; HostTests checks its content.
        Assert.NotEmpty(info.GetImage("{00000000-0000-0000-0000-000000000011}"))
    End Sub

    <Fact>
    Public Sub BeginEndCallsAnswer()
        ' Nothing is passed as callback and state, and each End call waits for its Begin to
        ' finish, so these expect the same answers as the blocking calls.
        Assert.Equal(New String() {"Alpha", "Beta"}, info.EndGetAuthors(info.BeginGetAuthors(Nothing, Nothing)))
        Assert.Equal(New String() {"First", "Second", "Zero"}, info.EndGetAlbums(info.BeginGetAlbums(Nothing, Nothing)))
        Assert.Equal(New String() {"First", "Second"}, info.EndGetAlbumsByArtist(info.BeginGetAlbumsByArtist("Alpha", Nothing, Nothing)))
        Assert.Equal("Two", info.EndGetSongsByAlbum(info.BeginGetSongsByAlbum("First", Nothing, Nothing))(1).Title)
        Assert.Equal("Three", info.EndGetSongsByArtist(info.BeginGetSongsByArtist("Alpha", Nothing, Nothing))(2).Title)
        Assert.Equal("One", info.EndCurrentItem(info.BeginCurrentItem(Nothing, Nothing)).Title)
        Assert.NotEmpty(info.EndGetImage(info.BeginGetImage("{00000000-0000-0000-0000-000000000011}", Nothing, Nothing)))
    End Sub
End Class
