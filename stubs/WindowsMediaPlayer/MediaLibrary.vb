' Stand-in for the Windows Media Player media library: the tracks are the rows of a tab-separated
' catalog whose header row names their attributes (SourceURL, Title, Author, WM/AlbumTitle, ...).
Namespace Global.Microsoft.MediaPlayer.Interop

    Public Class Track
        Implements IWMPMedia

        Private ReadOnly m_Info As Dictionary(Of String, String)

        Public Sub New(ByVal info As Dictionary(Of String, String))
            m_Info = info
        End Sub

        Public ReadOnly Property sourceURL() As String Implements IWMPMedia.sourceURL
            Get
                Return getItemInfo("SourceURL")
            End Get
        End Property

        ''' <summary>
        ''' The catalog's Duration text is returned as written, while the real player formats
        ''' durationString from the media's length.
        ''' </summary>
        Public ReadOnly Property durationString() As String Implements IWMPMedia.durationString
            Get
                Return getItemInfo("Duration")
            End Get
        End Property

        Public Function getItemInfo(ByVal bstrItemName As String) As String Implements IWMPMedia.getItemInfo
            ' "Album" is the same attribute as WM/AlbumTitle
            If bstrItemName = "Album" Then bstrItemName = "WM/AlbumTitle"
            Dim value As String = Nothing
            If m_Info.TryGetValue(bstrItemName, value) Then Return value
            Return String.Empty
        End Function
    End Class

    Public Class Playlist
        Implements IWMPPlaylist

        Private ReadOnly m_Items As List(Of IWMPMedia)

        Public Sub New(ByVal items As IEnumerable(Of IWMPMedia))
            m_Items = New List(Of IWMPMedia)(items)
        End Sub

        Public ReadOnly Property count() As Integer Implements IWMPPlaylist.count
            Get
                Return m_Items.Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal lIndex As Integer) As IWMPMedia Implements IWMPPlaylist.Item
            Get
                ' An index past the end gives Nothing
                If lIndex < 0 Or lIndex >= m_Items.Count Then Return Nothing
                Return m_Items(lIndex)
            End Get
        End Property
    End Class

    Public Class StringCollection
        Implements IWMPStringCollection

        Private ReadOnly m_Values As List(Of String)

        Public Sub New(ByVal values As IEnumerable(Of String))
            m_Values = New List(Of String)(values)
        End Sub

        Public ReadOnly Property count() As Integer Implements IWMPStringCollection.count
            Get
                Return m_Values.Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal lIndex As Integer) As String Implements IWMPStringCollection.Item
            Get
                Return m_Values(lIndex)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The real collection is the user's Windows Media Player library, while this one holds only
    ''' the catalog's rows; FindByURL is an extra member that the real interface lacks.
    ''' </summary>
    Public Class MediaLibrary
        Implements IWMPMediaCollection

        Private ReadOnly m_Tracks As New List(Of Track)

        ' No catalog gives an empty library. A relative SourceURL is taken from the catalog's folder.
        Public Sub New(ByVal catalog As String)
            If String.IsNullOrEmpty(catalog) Then Return
            Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(catalog))
            Dim lines() As String = File.ReadAllLines(catalog)
            Dim names() As String = lines(0).Split(ControlChars.Tab)
            For Each line As String In lines.Skip(1)
                If line.Trim() = String.Empty Then Continue For
                Dim values() As String = line.Split(ControlChars.Tab)
                Dim info As New Dictionary(Of String, String)
                For n As Integer = 0 To Math.Min(names.Length, values.Length) - 1
                    info(names(n)) = values(n)
                Next
                info("SourceURL") = Path.Combine(folder, info("SourceURL"))
                m_Tracks.Add(New Track(info))
            Next
        End Sub

        Public Function getByAttribute(ByVal bstrAttribute As String, ByVal bstrValue As String) As IWMPPlaylist Implements IWMPMediaCollection.getByAttribute
            Return New Playlist(m_Tracks.Where(Function(t) t.getItemInfo(bstrAttribute) = bstrValue))
        End Function

        Public Function getByAlbum(ByVal bstrAlbum As String) As IWMPPlaylist Implements IWMPMediaCollection.getByAlbum
            Return getByAttribute("WM/AlbumTitle", bstrAlbum)
        End Function

        Public Function getByAuthor(ByVal bstrAuthor As String) As IWMPPlaylist Implements IWMPMediaCollection.getByAuthor
            Return getByAttribute("Author", bstrAuthor)
        End Function

        ' Every catalog track is audio.
        Public Function getAttributeStringCollection(ByVal bstrAttribute As String, ByVal bstrMediaType As String) As IWMPStringCollection Implements IWMPMediaCollection.getAttributeStringCollection
            ' The real collection answers other media types, such as video, from its library,
            ' while here any type but audio gives an empty collection.
            If Not String.Equals(bstrMediaType, "audio", StringComparison.OrdinalIgnoreCase) Then Return New StringCollection(New String() {})
            Return New StringCollection(m_Tracks.Select(Function(t) t.getItemInfo(bstrAttribute)).Where(Function(v) v <> String.Empty).Distinct())
        End Function

        Public Function FindByURL(ByVal url As String) As Track
            Return m_Tracks.FirstOrDefault(Function(t) t.sourceURL = url)
        End Function
    End Class

End Namespace
