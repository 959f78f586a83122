''' <summary>
''' Exposes one shared Windows Media Player control to remote clients. SharedMediaPlayer keeps the
''' player in a shared field. PlayItems, NavigationalControls and MediaInformation are
''' MarshalByRefObject services that read that field on every call and hold no state of their own.
''' MediaInformation turns library queries into serializable Song records, string arrays and base64
''' album art for callers.
''' </summary>
<Serializable()> _
Public Class Song
    Public Authors As String
    Public Title As String
    Public Duration As String
    Public Album As String
    Public ContentID As String
    Public CollectionID As String
    Public TrackNumber As String
End Class
Public Class SharedMediaPlayer
    ''' <summary>
    ''' Shared by every service instance and Nothing until the form assigns it, so any member used
    ''' before then throws on dereference.
    ''' </summary>
    Private Shared m_Player As AxMicrosoft.MediaPlayer.Interop.AxWindowsMediaPlayer
    Public Shared Property Player() As AxMicrosoft.MediaPlayer.Interop.AxWindowsMediaPlayer
        Get
            Return m_Player
        End Get
        Set(ByVal Value As AxMicrosoft.MediaPlayer.Interop.AxWindowsMediaPlayer)
            m_Player = Value
        End Set
    End Property
End Class
Public Class PlayItems
    Inherits MarshalByRefObject

    Public Sub PlayItem(ByVal ContentID As String)
        Dim playlist As Microsoft.MediaPlayer.Interop.IWMPPlaylist, media As Microsoft.MediaPlayer.Interop.IWMPMedia
        ' Matches library items on the content ID attribute, and only the first match is used.
        playlist = SharedMediaPlayer.Player.mediaCollection.getByAttribute("WM/WMContentID", ContentID)
        If playlist IsNot Nothing AndAlso playlist.count > 0 Then
            media = playlist.Item(0)
            If media IsNot Nothing Then
                ' Builds a new media object from the match's source URL and makes it current
                ' before starting playback.
                SharedMediaPlayer.Player.currentMedia = SharedMediaPlayer.Player.newMedia(media.sourceURL)
                SharedMediaPlayer.Player.Ctlcontrols.play()
            End If
        End If
    End Sub
    Public Sub PlayAlbum(ByVal AlbumName As String)
        Dim pl As Microsoft.MediaPlayer.Interop.IWMPPlaylist
        pl = SharedMediaPlayer.Player.mediaCollection.getByAlbum(AlbumName)
        ' The album's whole playlist becomes current, so MoveNext and MovePrevious then step
        ' within it.
        SharedMediaPlayer.Player.currentPlaylist = pl
        SharedMediaPlayer.Player.Ctlcontrols.play()
    End Sub
    Public Sub PlayArtist(ByVal ArtistName As String)
        Dim pl As Microsoft.MediaPlayer.Interop.IWMPPlaylist
        pl = SharedMediaPlayer.Player.mediaCollection.getByAuthor(ArtistName)
        SharedMediaPlayer.Player.currentPlaylist = pl
        SharedMediaPlayer.Player.Ctlcontrols.play()
    End Sub
End Class

Public Class NavigationalControls
    Inherits MarshalByRefObject
    Public Sub VolumeUp()
        ' Changes the volume by one unit per call, capped at 100. At 100 nothing changes, and
        ' VolumeDown mirrors this with a floor of 0.
        If (SharedMediaPlayer.Player.settings.volume < 100) Then
            SharedMediaPlayer.Player.settings.volume += 1
        End If
    End Sub
    Public Sub VolumeDown()
        If (SharedMediaPlayer.Player.settings.volume > 0) Then
            SharedMediaPlayer.Player.settings.volume -= 1
        End If
    End Sub
    Public Sub Mute()
        ' Toggles the setting, so two calls restore the original state.
        SharedMediaPlayer.Player.settings.mute = Not SharedMediaPlayer.Player.settings.mute
    End Sub
    Public Sub MoveNext()
        SharedMediaPlayer.Player.Ctlcontrols.next()
    End Sub
    Public Sub MovePrevious()
        SharedMediaPlayer.Player.Ctlcontrols.previous()
    End Sub
    Public Sub Play()
        SharedMediaPlayer.Player.Ctlcontrols.play()
    End Sub
    Public Sub Pause()
        SharedMediaPlayer.Player.Ctlcontrols.pause()
    End Sub
    Public Sub StopPlayer()
        SharedMediaPlayer.Player.Ctlcontrols.stop()
    End Sub
End Class

Public Class MediaInformation
    Inherits MarshalByRefObject

    Public Function GetAuthors() As String()
        Dim col As Microsoft.MediaPlayer.Interop.IWMPStringCollection, mc As Microsoft.MediaPlayer.Interop.IWMPMediaCollection
        Dim ar As System.Collections.ArrayList
        mc = SharedMediaPlayer.Player.mediaCollection
        ' Collects distinct author strings for audio items, then copies them into an ArrayList so
        ' a plain String array can be returned to remote callers.
        col = mc.getAttributeStringCollection("Author", "AUDIO")
        ar = New System.Collections.ArrayList()
        For n As Integer = 0 To col.count - 1
            ar.Add(col.Item(n))
        Next
        Return ar.ToArray(GetType(String))
    End Function
    Public Function GetAlbums() As String()
        Dim col As Microsoft.MediaPlayer.Interop.IWMPStringCollection, mc As Microsoft.MediaPlayer.Interop.IWMPMediaCollection
        Dim ar As System.Collections.ArrayList
        mc = SharedMediaPlayer.Player.mediaCollection
        col = mc.getAttributeStringCollection("Album", "AUDIO")
        ar = New System.Collections.ArrayList()
        For n As Integer = 0 To col.count - 1
            ar.Add(col.Item(n))
        Next
        Return ar.ToArray(GetType(String))
    End Function
    Public Function GetAlbumsByArtist(ByVal ArtistName As String) As String()
        Dim retval As New System.Collections.ArrayList
        For Each track As Song In GetSongsByArtist(ArtistName)
            ' Removes duplicates with a linear Contains, so each album appears once in first-seen
            ' order. Nothing entries from failed conversions are skipped, while a Song whose Album
            ' was never filled adds Nothing once.
            If Not track Is Nothing AndAlso Not (retval.Contains(track.Album)) Then
                retval.Add(track.Album)
            End If
        Next
        Return retval.ToArray(GetType(String))
    End Function

    Public Function GetSongsByAlbum(ByVal AlbumName As String) As Song()
        Dim pl As Microsoft.MediaPlayer.Interop.IWMPPlaylist
        pl = SharedMediaPlayer.Player.mediaCollection.getByAlbum(AlbumName)
        Return ConvertPlaylistToSongs(pl)
    End Function
    Public Function GetSongsByArtist(ByVal ArtistName As String) As Song()
        Dim pl As Microsoft.MediaPlayer.Interop.IWMPPlaylist
        pl = SharedMediaPlayer.Player.mediaCollection.getByAuthor(ArtistName)
        Return ConvertPlaylistToSongs(pl)
    End Function

    Private Function ConvertPlaylistToSongs(ByVal pl As Microsoft.MediaPlayer.Interop.IWMPPlaylist) As Song()
        ' Capacity equals the playlist count, and each item maps to exactly one slot. A failed
        ' conversion therefore leaves a Nothing entry in the returned array.
        Dim ar As New System.Collections.ArrayList(pl.count())
        For n As Integer = 0 To pl.count() - 1
            ar.Add(GetItemAsSong(pl.Item(n)))
        Next
        Return ar.ToArray(GetType(Song))
    End Function

    Public Function CurrentItem() As Song
        ' Returns Nothing when no media is loaded, rather than an empty Song.
        If SharedMediaPlayer.Player.currentMedia Is Nothing Then Return Nothing
        Return GetItemAsSong(SharedMediaPlayer.Player.currentMedia)
    End Function

    Private Function GetItemAsSong(ByVal md As Microsoft.MediaPlayer.Interop.IWMPMedia) As Song
        Try
            Dim s As New Song
            With s
                ' Fields are filled only when the content ID differs from both values compared
                ' here. Otherwise the Song comes back with every field Nothing, and CollectionID
                ' is left unset in either case.
                If (md.getItemInfo("WM/WMContentID") <> "{00000000-0000-0000-0000-000000000000}" And md.getItemInfo("WM/WMContentID") <> String.Empty) Then
                    .Album = md.getItemInfo("WM/AlbumTitle")
                    .Authors = md.getItemInfo("Author")
                    .ContentID = md.getItemInfo("WM/WMContentID")
                    .Duration = md.durationString
                    .Title = md.getItemInfo("Title")
                    .TrackNumber = md.getItemInfo("WM/TrackNumber")
                End If
            End With
            Return s
        Catch ex As Exception
            ' The message box appears on the host machine, not the client, and the caller receives
            ' Nothing for this item.
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function GetImage(ByVal ContentID As String) As String
        Dim md As Microsoft.MediaPlayer.Interop.IWMPMedia, pl As Microsoft.MediaPlayer.Interop.IWMPPlaylist
        pl = SharedMediaPlayer.Player.mediaCollection.getByAttribute("WM/WMContentID", ContentID)
        ' An unknown content ID gives an empty string, the same result as a missing art file, so
        ' callers cannot tell the two apart.
        If pl.count = 0 Then Return String.Empty
        md = pl.Item(0)
        'Added format as it will be displayed in a webpage
        Dim fn As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(md.sourceURL), String.Format("AlbumArt_{0}_Large.jpg", md.getItemInfo("WM/WMCollectionID")))
        If (System.IO.File.Exists(fn)) Then
            Dim ms As New System.IO.MemoryStream
            Dim img As System.Drawing.Image
            img = New System.Drawing.Bitmap(fn)
            ' Re-encodes the image as BMP into memory and disposes the Bitmap before returning,
            ' which releases the file that GDI+ holds open while the Bitmap exists. The bytes
            ' travel back as base64 text.
            img.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            img.Dispose()
            Return Convert.ToBase64String(ms.ToArray())
        Else
            Return String.Empty
        End If
    End Function
End Class
