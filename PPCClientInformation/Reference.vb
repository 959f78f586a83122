' Calls a remote media-information service over SOAP on HTTP and maps its replies to .NET types.
' Each remote operation comes three ways: a blocking call and a Begin/End pair for asynchronous
' use. Every call passes the operation name and an argument array to the base protocol class. The
' base class builds an RPC-encoded request from them, and the method casts the first element of
' the reply array to the declared return type. Song is the record type that song lists and the
' current item are deserialized into.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' The binding name and namespace go into every SOAP message and must match those the service
''' publishes, or the server will not recognise the requests.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="MediaInformationBinding", [Namespace]:="http://schemas.microsoft.com/clr/nsassem/NMCSHost/NMCSHost%2C%20Version%3D1.0.1263.42078%2C%20Culture%3Dneutral%2C%20PublicKeyToken%3Dnull")>  _
Public Class MediaInformationService
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Sets only the default endpoint. Callers may assign Url after construction to point the same
    ''' proxy at another host before making any call.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.Url = "http://mediahost.example:9000/NMCSInformation.soap"
    End Sub
    
    ''' <summary>
    ''' The SOAP action is one string split across lines by concatenation. Together with the request
    ''' and response namespaces, it must match the server's method exactly. The return value is read
    ''' from an element named "return".
    ''' </summary>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetAutho"& _ 
        "rs", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
    Public Function GetAuthors() As <System.Xml.Serialization.SoapElementAttribute("return")> String()
        ' New Object(-1) {} is a zero-length array, because -1 is its upper bound. It sends an
        ' operation with no parameters. The name string must equal this method's name, because
        ' Invoke finds the SOAP attributes above by looking the method up by that name.
        Dim results() As Object = Me.Invoke("GetAuthors", New Object(-1) {})
        ' The reply array holds the return value at index 0. CType raises InvalidCastException if
        ' the server sends some other type. A missing value comes back as Nothing.
        Return CType(results(0),String())
    End Function
    
    ''' <summary>
    ''' Returns at once without waiting for the reply. The callback runs when the call completes,
    ''' and asyncState is handed back through the result's AsyncState.
    ''' </summary>
    Public Function BeginGetAuthors(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetAuthors", New Object(-1) {}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Must receive the IAsyncResult from BeginGetAuthors. EndInvoke blocks until the reply arrives
    ''' and rethrows any SOAP fault or transport error raised during the call.
    ''' </summary>
    Public Function EndGetAuthors(ByVal asyncResult As System.IAsyncResult) As String()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String())
    End Function
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetAlbum"& _ 
        "s", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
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
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetAlbum"& _ 
        "sByArtist", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
    Public Function GetAlbumsByArtist(ByVal ArtistName As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String()
        ' Array elements map to parameters by position. ArtistName is sent under its own parameter
        ' name, so renaming the parameter changes the request element.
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
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetSongs"& _ 
        "ByAlbum", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
    Public Function GetSongsByAlbum(ByVal AlbumName As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Song()
        ' The serializer builds each Song from the reply using the SOAP type mapping declared on
        ' the Song class.
        Dim results() As Object = Me.Invoke("GetSongsByAlbum", New Object() {AlbumName})
        Return CType(results(0),Song())
    End Function
    
    Public Function BeginGetSongsByAlbum(ByVal AlbumName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetSongsByAlbum", New Object() {AlbumName}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Like the other End methods, this one rethrows call failures, so a fault from GetSongsByAlbum
    ''' surfaces here and not in the Begin call.
    ''' </summary>
    Public Function EndGetSongsByAlbum(ByVal asyncResult As System.IAsyncResult) As Song()
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Song())
    End Function
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetSongs"& _ 
        "ByArtist", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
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
    ''' Unlike the list operations, this returns a single Song and takes no arguments.
    ''' </summary>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#CurrentIt"& _ 
        "em", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
    Public Function CurrentItem() As <System.Xml.Serialization.SoapElementAttribute("return")> Song
        ' Takes no arguments, so the request carries an empty parameter array.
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
    
    ''' <summary>
    ''' The trailing empty string makes the action end in "#GetImage"; it adds nothing else.
    ''' </summary>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost#GetImage"& _ 
        "", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.MediaInformation/NMCSHost")>  _
    Public Function GetImage(ByVal ContentID As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
        Dim results() As Object = Me.Invoke("GetImage", New Object() {ContentID})
        ' The result is returned as a plain String, and no further conversion is done here.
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
''' The type name and namespace here must match those in the server's replies, or the Song elements
''' will not deserialize into this class.
''' </summary>
<System.Xml.Serialization.SoapTypeAttribute("Song", "http://schemas.microsoft.com/clr/nsassem/NMCSHost/NMCSHost%2C%20Version%3D1.0.1263.420"& _ 
    "78%2C%20Culture%3Dneutral%2C%20PublicKeyToken%3Dnull")>  _
Public Class Song
    
    ''' <summary>
    ''' Public fields are what the serializer fills. Each field name must match the element name in
    ''' the reply, or that field stays Nothing.
    ''' </summary>
    Public Authors As String
    
    Public Title As String
    
    ''' <summary>
    ''' Duration is delivered as text, as are all other fields, so callers must parse it before
    ''' doing any arithmetic.
    ''' </summary>
    Public Duration As String
    
    Public Album As String
    
    ''' <summary>
    ''' Shares its name with the parameter that GetImage takes.
    ''' </summary>
    Public ContentID As String
    
    Public CollectionID As String
    
    ''' <summary>
    ''' Also arrives as a string. Sorting by it compares text, so "10" orders before "2".
    ''' </summary>
    Public TrackNumber As String
End Class
