' A handheld Windows Forms remote that drives a media player through three web service proxies:
' one for navigation commands, one for media information and one for play requests. The form polls
' the current song at startup, on each timer tick, and after track changes and play requests. It
' redraws the title, artist and album art only when the song's content ID differs from the one
' shown. The second tab holds a two-level library tree: artists at the root, loaded when the tab
' is opened with an empty tree, and albums fetched when an artist is selected. Every service call
' is wrapped so that an exception only shows a network error picture, which the next successful
' poll hides.
Imports System.IO
Imports System.Web.Services
Imports PPCClient.PlayItems
Imports PPCClient.Information
Imports PPCClient.Navigation
Imports System.Drawing.Imaging

Public Class frmRemote

    ''' <summary>
    ''' These two proxies are created once with the form and shared by the handlers, while
    ''' UpdateNowPlaying and mnuPlay_Click build their own service objects on each call.
    ''' </summary>
    Private nav As New NavigationalControlsService
    Private info As New MediaInformationService
    ''' <summary>
    ''' Set only when a different content ID is seen, and set before the labels and art are
    ''' replaced.
    ''' </summary>
    Private shownContentID As String

    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmRemote)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Leaving the tree empty is what tells remoteTab_SelectedIndexChanged to load the artists;
        ' one poll runs before the timer starts.
        mediaLibraryTree.Nodes.Clear()
        UpdateNowPlaying()
        trmUpdate.Enabled = True
        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub trmUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trmUpdate.Tick
        ' Stopping the timer during the poll keeps ticks from piling up behind a slow service
        ' call. UpdateNowPlaying catches its own errors, so the timer is always restarted and
        ' polling resumes after a failure.
        trmUpdate.Enabled = False
        UpdateNowPlaying()
        trmUpdate.Enabled = True
    End Sub

    Private Sub UpdateNowPlaying()
        Try
            Dim currentSong As Song
            Dim mis As New MediaInformationService
            currentSong = mis.CurrentItem()
            ' The picture is hidden as soon as CurrentItem returns, so a working connection clears
            ' an earlier error. A Nothing song leaves the labels as they are.
            pbNetworkError.Visible = False
            If Not currentSong Is Nothing Then
                ' A change of song, told by its content ID, refreshes title, artist and album art;
                ' the old art is cleared first, so a failed fetch leaves no stale image.
                If (Not shownContentID = currentSong.ContentID) Then
                    shownContentID = currentSong.ContentID
                    lblCurrentSong.Text = currentSong.Title
                    lblCurrentArtist.Text = currentSong.Authors
                    If Not pbAlbum.Image Is Nothing Then pbAlbum.Image.Dispose()
                    pbAlbum.Image = Nothing

                    ' The art arrives as a Base64 string and is decoded into an Image through a
                    ' MemoryStream. If any step throws, shownContentID is already set, so the same
                    ' song is not retried and the box stays empty.
                    Dim s As String = mis.GetImage(currentSong.ContentID)
                    Dim b As Byte() = Convert.FromBase64String(s)
                    pbAlbum.Image = Image.FromStream(New MemoryStream(b))
                End If
            End If
        Catch ex As Exception
            ' Any failure here, a bad image included, only shows the error picture and is not
            ' rethrown.
            NetworkError()
        End Try
    End Sub

    Private Sub btnMute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMute.Click
        Try
            ' Mute, Pause, Play, Stop and the volume buttons do not poll; the display catches up
            ' on the next tick.
            nav.Mute()
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Try
            nav.MovePrevious()
            ' Previous and Next poll at once because they change the song.
            UpdateNowPlaying()
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub

    Private Sub NetworkError()
        pbNetworkError.Visible = True
    End Sub

    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        Try
            nav.Pause()
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub

    Private Sub btnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay.Click
        Try
            nav.Play()
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Try
            nav.StopPlayer()
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            nav.MoveNext()
            UpdateNowPlaying()
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub

    Private Sub btnVolUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVolUp.Click
        Try
            nav.VolumeUp()
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub

    Private Sub btnVolDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVolDown.Click
        Try
            nav.VolumeDown()
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub

    Private Sub remoteTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles remoteTab.SelectedIndexChanged
        ' Index 1 is the library tab. The tree keeps what was fetched across tab switches; if
        ' GetAuthors throws before any node is added, the next visit retries.
        If (remoteTab.SelectedIndex = 1) Then
            If (mediaLibraryTree.Nodes.Count = 0) Then
                Me.LoadMediaInfo()
            End If
        End If
    End Sub

    Private Sub mediaLibraryTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles mediaLibraryTree.AfterSelect
        Try
            ' Only root artist nodes are expanded. An artist's albums are fetched only while it
            ' has no children, so each artist is asked once, and Nothing or empty names are
            ' skipped.
            If (e.Node.Parent Is Nothing) Then
                If (e.Node.Nodes.Count() = 0) Then
                    For Each s As String In info.GetAlbumsByArtist(e.Node.Text)
                        If Not s Is Nothing Then
                            If Not s = String.Empty Then
                                Dim newNode As TreeNode = e.Node.Nodes.Add(s)
                                newNode.SelectedImageIndex = 0
                                ' Image index 0 marks an album and 1 marks an artist.
                                newNode.ImageIndex = 0
                            End If
                        End If
                    Next
                    e.Node.Expand()
                End If
            End If
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub

    Private Sub LoadMediaInfo()
        Try
            With mediaLibraryTree
                .Nodes.Clear()
                ' Artist names are added as returned, without the Nothing or empty filter used for
                ' albums.
                For Each s As String In info.GetAuthors()
                    Dim newNode As TreeNode = .Nodes.Add(s)
                    newNode.SelectedImageIndex = 1
                    newNode.ImageIndex = 1
                Next
            End With
        Catch ex As Exception
            NetworkError()
        End Try

    End Sub

    Private Sub mnuPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlay.Click
        Try
            If Not mediaLibraryTree.SelectedNode() Is Nothing Then
                Dim pi As PlayItemsService
                Dim n As TreeNode = mediaLibraryTree.SelectedNode
                pi = New PlayItemsService
                ' The node's level picks the request: a root node plays by artist name, and a
                ' child plays by its album name alone.
                If (n.Parent Is Nothing) Then
                    pi.PlayArtist(n.Text)
                Else
                    pi.PlayAlbum(n.Text)
                End If
                UpdateNowPlaying()
            End If
        Catch ex As Exception
            NetworkError()
        End Try
    End Sub
End Class
