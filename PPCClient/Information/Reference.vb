' Client-side SOAP proxies for a media host's catalog queries: MediaInformationService sends
' RPC-encoded requests over HTTP and turns each response into string arrays, Song arrays, a single
' Song or a single string. Song is the record type those responses are deserialized into. Every
' operation has three forms: a blocking call, and a BeginX/EndX pair where EndX must receive the
' IAsyncResult that its BeginX returned. Each method passes its own name as a string to the base
' class's Invoke or BeginInvoke, which uses it to find that method's SOAP attribute, so the string
' and the method name must stay identical.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Information
    
    ''' <summary>
    ''' Names the SOAP binding this proxy implements; the encoded namespace is compared as an exact
    ''' string, so it has to stay byte-for-byte as it is.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="MediaInformationBinding", Namespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost/NMCSHost%2C%20Version%3D1.0.1263.4" & _
        "2078%2C%20Culture%3Dneutral%2C%20PublicKeyToken%3Dnull"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MediaInformationService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Every instance starts pointed at one fixed endpoint; assign Url after construction to
        ''' reach a different host, since nothing else here chooses the address.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://mediahost.example:9000/NMCSInformation.soap"
        End Sub
        
        ''' <summary>
        ''' The action string is sent as the SOAPAction header and the two namespaces qualify the
        ''' request and response elements, so all three must agree with what the server expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetAuthors", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
        Public Function GetAuthors() As <System.Xml.Serialization.SoapElementAttribute("return")> String()
            ' New Object(-1) {} is an empty argument array (upper bound -1 gives zero elements),
            ' matching the parameterless signature; Invoke blocks until the reply and throws on a
            ' SOAP fault or HTTP failure.
            Dim results() As Object = Me.Invoke("GetAuthors", New Object(-1) {})
            ' Invoke puts the return value at index 0 of its result array; CType yields Nothing if
            ' the server sent a null array and throws InvalidCastException if the payload
            ' deserialized to another type.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking; callback runs when the reply arrives, and
        ''' asyncState comes back through the IAsyncResult.
        ''' </summary>
        Public Function BeginGetAuthors(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAuthors", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetAuthors(ByVal asyncResult As System.IAsyncResult) As String()
            ' EndInvoke waits if the call is still running and rethrows any error from it, so
            ' faults from BeginGetAuthors surface here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetAlbums", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
        Public Function GetAlbums() As <System.Xml.Serialization.SoapElementAttribute("return")> String()
            Dim results() As Object = Me.Invoke("GetAlbums", New Object(-1) {})
            Return CType(results(0),String())
        End Function
        
        Public Function BeginGetAlbums(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAlbums", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetAlbums(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetAlbumsByArti" & _
            "st", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
        Public Function GetAlbumsByArtist(ByVal ArtistName As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String()
            ' ArtistName is serialized as the single RPC parameter, its element name taken from
            ' this method's parameter, so renaming the parameter changes the request sent.
            Dim results() As Object = Me.Invoke("GetAlbumsByArtist", New Object() {ArtistName})
            Return CType(results(0),String())
        End Function
        
        Public Function BeginGetAlbumsByArtist(ByVal ArtistName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAlbumsByArtist", New Object() {ArtistName}, callback, asyncState)
        End Function
        
        Public Function EndGetAlbumsByArtist(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' The action is split across a concatenation whose second piece is empty; only the joined
        ''' string matters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetSongsByAlbum" & _
            "", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
        Public Function GetSongsByAlbum(ByVal AlbumName As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Song()
            ' Response elements become Song objects through the SoapType attribute on Song, giving
            ' one Song per element the server returns.
            Dim results() As Object = Me.Invoke("GetSongsByAlbum", New Object() {AlbumName})
            Return CType(results(0),Song())
        End Function
        
        Public Function BeginGetSongsByAlbum(ByVal AlbumName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSongsByAlbum", New Object() {AlbumName}, callback, asyncState)
        End Function
        
        Public Function EndGetSongsByAlbum(ByVal asyncResult As System.IAsyncResult) As Song()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Song())
        End Function
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetSongsByArtis" & _
            "t", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
        Public Function GetSongsByArtist(ByVal ArtistName As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Song()
            Dim results() As Object = Me.Invoke("GetSongsByArtist", New Object() {ArtistName})
            Return CType(results(0),Song())
        End Function
        
        Public Function BeginGetSongsByArtist(ByVal ArtistName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSongsByArtist", New Object() {ArtistName}, callback, asyncState)
        End Function
        
        Public Function EndGetSongsByArtist(ByVal asyncResult As System.IAsyncResult) As Song()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Song())
        End Function
        
        ''' <summary>
        ''' Unlike the other queries this returns one Song rather than an array; the result is
        ''' Nothing if the reply carried no item.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#CurrentItem", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
        Public Function CurrentItem() As <System.Xml.Serialization.SoapElementAttribute("return")> Song
            Dim results() As Object = Me.Invoke("CurrentItem", New Object(-1) {})
            Return CType(results(0),Song)
        End Function
        
        Public Function BeginCurrentItem(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CurrentItem", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndCurrentItem(ByVal asyncResult As System.IAsyncResult) As Song
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Song)
        End Function
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetImage", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
        Public Function GetImage(ByVal ContentID As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The image comes back as one string and is passed through unparsed, so decoding it is
            ' left to the caller.
            Dim results() As Object = Me.Invoke("GetImage", New Object() {ContentID})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetImage(ByVal ContentID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetImage", New Object() {ContentID}, callback, asyncState)
        End Function
        
        Public Function EndGetImage(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
    End Class
    
    ''' <summary>
    ''' The SOAP type name and namespace here let the serializer recognize Song values in responses
    ''' and fill this class from them.
    ''' </summary>
    <System.Xml.Serialization.SoapTypeAttribute("Song", "http://schemas.microsoft.com/clr/nsassem/NMCSHost/NMCSHost%2C%20Version%3D1.0.1263.4" & _
        "2078%2C%20Culture%3Dneutral%2C%20PublicKeyToken%3Dnull")>  _
    Public Class Song
        
        ''' <summary>
        ''' Every field is a public String, Duration and TrackNumber included, so numbers arrive as
        ''' text the caller must parse; fields absent from a response stay Nothing.
        ''' </summary>
        Public Authors As String
        
        Public Title As String
        
        Public Duration As String
        
        Public Album As String
        
        Public ContentID As String
        
        Public CollectionID As String
        
        Public TrackNumber As String
    End Class
End Namespace
