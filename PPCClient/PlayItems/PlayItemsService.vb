' Proxy that asks the media host to start playing a chosen item, album or artist, each selected by
' one string argument sent in an RPC-encoded SOAP request to the play-items endpoint. Each
' operation has a blocking Sub that waits for the server's empty reply and a BeginX/EndX pair
' whose EndX rethrows any failure.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlayItems
    
    <System.Web.Services.WebServiceBindingAttribute(Name:="PlayItemsBinding", Namespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost/NMCSHost%2C%20Version%3D1.0.1263.4" & _
        "2078%2C%20Culture%3Dneutral%2C%20PublicKeyToken%3Dnull"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class PlayItemsService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Fixed endpoint; assign Url after construction to use another host.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://mediahost.example:9000/NMCSPlayItems.soap"
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost#PlayItem", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost")>  _
        Public Sub PlayItem(ByVal ContentID As String)
            ' ContentID goes unchanged as the only RPC parameter; nothing checks its format here,
            ' so a bad ID shows up only as a fault from the server.
            Me.Invoke("PlayItem", New Object() {ContentID})
        End Sub
        
        Public Function BeginPlayItem(ByVal ContentID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PlayItem", New Object() {ContentID}, callback, asyncState)
        End Function
        
        Public Sub EndPlayItem(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost#PlayAlbum", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost")>  _
        Public Sub PlayAlbum(ByVal AlbumName As String)
            ' Albums are chosen by name rather than by an ID; the string is sent as-is, with no
            ' trimming or case change.
            Me.Invoke("PlayAlbum", New Object() {AlbumName})
        End Sub
        
        Public Function BeginPlayAlbum(ByVal AlbumName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PlayAlbum", New Object() {AlbumName}, callback, asyncState)
        End Function
        
        Public Sub EndPlayAlbum(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost#PlayArtist", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost")>  _
        Public Sub PlayArtist(ByVal ArtistName As String)
            Me.Invoke("PlayArtist", New Object() {ArtistName})
        End Sub
        
        Public Function BeginPlayArtist(ByVal ArtistName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' ArtistName is copied into the argument array at this call, so changing the caller's
            ' variable afterward does not change the request.
            Return Me.BeginInvoke("PlayArtist", New Object() {ArtistName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult from BeginPlayArtist; EndInvoke blocks until the reply and
        ''' rethrows any SOAP fault or network error.
        ''' </summary>
        Public Sub EndPlayArtist(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
    End Class
End Namespace
