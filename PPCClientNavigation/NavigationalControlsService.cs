/*
 * Wraps a remote media-control service as a SOAP client. Each operation covers volume, mute, track
 * navigation or playback, is sent over HTTP to the address held in Url, and carries no arguments
 * and no return value. Every operation comes in three forms that share the base-class machinery: a
 * blocking call through Invoke, and a Begin/End pair through BeginInvoke and EndInvoke. The base
 * protocol class holds the connection settings, so Url, timeouts and credentials set on an
 * instance apply to every later call through it.
 */
namespace PPCClient.Navigation {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    /// <summary>
    /// The debugger steps over these members instead of into them. The designer attribute makes
    /// tools open the class as code rather than as a visual component. The binding attribute gives
    /// the name and namespace that the operations below belong to.
    /// </summary>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="NavigationalControlsBinding", Namespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost/NMCSHost%2C%20Version%3D1.0." +
        "1263.42078%2C%20Culture%3Dneutral%2C%20PublicKeyToken%3Dnull")]
    public class NavigationalControlsService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Only sets the default endpoint. Callers may assign Url afterwards to reach a different
        /// host, as long as they do so before the first call that should use it.
        /// </summary>
        public NavigationalControlsService() {
            this.Url = "http://media-host.example:9000/NMCSNavigation.soap";
        }
        
        /// <summary>
        /// RPC style names the request element after the operation, inside the request namespace.
        /// The string passed to Invoke must match this method's name, because the base class looks
        /// the method up by that name to find this attribute.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost" +
            "#VolumeUp", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")]
        public void VolumeUp() {
            // An empty array, not null, stands for the empty parameter list. A SOAP fault from the
            // server surfaces here as a SoapException, and a transport failure as a WebException.
            this.Invoke("VolumeUp", new object[0]);
        }
        
        /// <summary>
        /// Starts the request without blocking and returns at once. The callback, if given, runs
        /// when the reply arrives, and asyncState comes back through the result's AsyncState.
        /// </summary>
        public System.IAsyncResult BeginVolumeUp(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("VolumeUp", new object[0], callback, asyncState);
        }
        
        /// <summary>
        /// Must receive the IAsyncResult from the matching Begin call. It waits if the request is
        /// still running and rethrows any fault or transport error from it.
        /// </summary>
        public void EndVolumeUp(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <summary>
        /// Follows the same pattern as VolumeUp: the action suffix, the method name and the Invoke
        /// string all have to agree, or the call is sent under the wrong operation.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost" +
            "#VolumeDown", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")]
        public void VolumeDown() {
            this.Invoke("VolumeDown", new object[0]);
        }
        
        public System.IAsyncResult BeginVolumeDown(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("VolumeDown", new object[0], callback, asyncState);
        }
        
        public void EndVolumeDown(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost" +
            "#Mute", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")]
        public void Mute() {
            this.Invoke("Mute", new object[0]);
        }
        
        public System.IAsyncResult BeginMute(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Mute", new object[0], callback, asyncState);
        }
        
        public void EndMute(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <summary>
        /// Sends no position or index, so this client keeps no navigation state of its own between
        /// calls.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost" +
            "#MoveNext", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")]
        public void MoveNext() {
            this.Invoke("MoveNext", new object[0]);
        }
        
        public System.IAsyncResult BeginMoveNext(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("MoveNext", new object[0], callback, asyncState);
        }
        
        public void EndMoveNext(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost" +
            "#MovePrevious", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")]
        public void MovePrevious() {
            this.Invoke("MovePrevious", new object[0]);
        }
        
        public System.IAsyncResult BeginMovePrevious(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("MovePrevious", new object[0], callback, asyncState);
        }
        
        public void EndMovePrevious(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        /// <summary>
        /// Play, Pause and StopPlayer return nothing. The only confirmation the client gets is that
        /// the call finished without a fault.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost" +
            "#Play", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")]
        public void Play() {
            this.Invoke("Play", new object[0]);
        }
        
        public System.IAsyncResult BeginPlay(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Play", new object[0], callback, asyncState);
        }
        
        public void EndPlay(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost" +
            "#Pause", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")]
        public void Pause() {
            this.Invoke("Pause", new object[0]);
        }
        
        public System.IAsyncResult BeginPause(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Pause", new object[0], callback, asyncState);
        }
        
        public void EndPause(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
        
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost" +
            "#StopPlayer", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.NavigationalControls/NMCSHost")]
        public void StopPlayer() {
            this.Invoke("StopPlayer", new object[0]);
        }
        
        public System.IAsyncResult BeginStopPlayer(System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("StopPlayer", new object[0], callback, asyncState);
        }
        
        /// <summary>
        /// Nothing is returned, but calling this is still how a failed stop is detected, because
        /// errors from the asynchronous request are raised only here.
        /// </summary>
        public void EndStopPlayer(System.IAsyncResult asyncResult) {
            this.EndInvoke(asyncResult);
        }
    }
}
