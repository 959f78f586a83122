' Remote-control proxy for playback on the media host: each call sends a parameterless RPC-encoded
' SOAP request to a fixed navigation endpoint and expects no return value. Volume, mute, track
' movement, play, pause and stop each have a blocking Sub plus a BeginX/EndX pair. The blocking
' form still waits for the server's reply, so a fault or network error surfaces as an exception
' even though nothing is returned. The class keeps no playback state between commands.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Navigation
    
    ''' <summary>
    ''' DesignerCategory("code") makes the designer open this class as code rather than as a
    ''' component surface; DebuggerStepThrough makes the debugger step over these wrappers.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NavigationalControlsBinding", Namespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost/NMCSHost%2C%20Version%3D1.0.126" & _
        "3.42078%2C%20Culture%3Dneutral%2C%20PublicKeyToken%3Dnull"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class NavigationalControlsService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Same host and port as the other two proxies, differing only in path; change Url to send
        ''' commands elsewhere.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://mediahost.example:9000/NMCSNavigation.soap"
        End Sub
        
        ''' <summary>
        ''' Every request body is empty, so the SOAP action and the RPC element name, both taken
        ''' from the method, are all that tell the server which command to run.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost#VolumeUp", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")>  _
        Public Sub VolumeUp()
            ' The result array from Invoke is dropped because there is no return value, yet the
            ' call still blocks until the reply arrives.
            Me.Invoke("VolumeUp", New Object(-1) {})
        End Sub
        
        ''' <summary>
        ''' Pass the returned IAsyncResult to EndVolumeUp to learn whether the request failed;
        ''' without that call, errors are never raised to the caller.
        ''' </summary>
        Public Function BeginVolumeUp(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("VolumeUp", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndVolumeUp(ByVal asyncResult As System.IAsyncResult)
            ' EndInvoke blocks until completion and rethrows any fault; with no value to return,
            ' it only confirms a successful reply.
            Me.EndInvoke(asyncResult)
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost#VolumeDown", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")>  _
        Public Sub VolumeDown()
            Me.Invoke("VolumeDown", New Object(-1) {})
        End Sub
        
        Public Function BeginVolumeDown(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("VolumeDown", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndVolumeDown(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' The request carries no argument, so repeated calls send identical requests and any
        ''' difference in effect comes from state on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost#Mute", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")>  _
        Public Sub Mute()
            Me.Invoke("Mute", New Object(-1) {})
        End Sub
        
        Public Function BeginMute(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Mute", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndMute(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' No position or item identifier is sent, so the client cannot tell which item became
        ''' current without a separate query such as CurrentItem on the information proxy.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost#MoveNext", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")>  _
        Public Sub MoveNext()
            Me.Invoke("MoveNext", New Object(-1) {})
        End Sub
        
        Public Function BeginMoveNext(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MoveNext", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndMoveNext(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost#MovePrevious", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")>  _
        Public Sub MovePrevious()
            Me.Invoke("MovePrevious", New Object(-1) {})
        End Sub
        
        Public Function BeginMovePrevious(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MovePrevious", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndMovePrevious(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Play carries no item; starting a particular item, album or artist goes through the
        ''' separate play-items proxy.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost#Play", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")>  _
        Public Sub Play()
            Me.Invoke("Play", New Object(-1) {})
        End Sub
        
        Public Function BeginPlay(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Play", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndPlay(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost#Pause", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")>  _
        Public Sub Pause()
            Me.Invoke("Pause", New Object(-1) {})
        End Sub
        
        Public Function BeginPause(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Pause", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndPause(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Invoke, BeginInvoke and the SOAP action all use the string StopPlayer; renaming the Sub
        ''' without those strings breaks the lookup Invoke performs by method name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost#StopPlayer", RequestNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace:="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")>  _
        Public Sub StopPlayer()
            Me.Invoke("StopPlayer", New Object(-1) {})
        End Sub
        
        Public Function BeginStopPlayer(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("StopPlayer", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndStopPlayer(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
    End Class
End Namespace
