' Stand-in for the Windows Media Player interop types (Microsoft.MediaPlayer.Interop): only the
' members that the host calls.
Namespace Global.Microsoft.MediaPlayer.Interop

    Public Interface IWMPMedia
        ReadOnly Property sourceURL() As String
        ReadOnly Property durationString() As String
        Function getItemInfo(ByVal bstrItemName As String) As String
    End Interface

    Public Interface IWMPPlaylist
        ReadOnly Property count() As Integer
        ReadOnly Property Item(ByVal lIndex As Integer) As IWMPMedia
    End Interface

    Public Interface IWMPStringCollection
        ReadOnly Property count() As Integer
        ReadOnly Property Item(ByVal lIndex As Integer) As String
    End Interface

    Public Interface IWMPMediaCollection
        Function getByAttribute(ByVal bstrAttribute As String, ByVal bstrValue As String) As IWMPPlaylist
        Function getByAlbum(ByVal bstrAlbum As String) As IWMPPlaylist
        Function getByAuthor(ByVal bstrAuthor As String) As IWMPPlaylist
        Function getAttributeStringCollection(ByVal bstrAttribute As String, ByVal bstrMediaType As String) As IWMPStringCollection
    End Interface

    Public Interface IWMPControls
        Sub play()
        Sub pause()
        Sub [stop]()
        Sub [next]()
        Sub previous()
    End Interface

    Public Interface IWMPSettings
        Property volume() As Integer
        Property mute() As Boolean
    End Interface

End Namespace
