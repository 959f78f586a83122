/*
 * A SOAP client proxy for a remote play-items service with three RPC-style operations, each taking
 * one string and returning nothing. Each operation has a blocking form and a Begin/End
 * asynchronous pair. Every call goes through the base class's Invoke, BeginInvoke or EndInvoke,
 * which turns the named method and its argument array into an RPC-encoded SOAP request posted to
 * Url. One instance holds the endpoint and connection settings that all of its calls share.
 */
namespace PPCClient.PlayItems {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.Web.Services.WebServiceBindingAttribute(Name="PlayItemsBinding", Namespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost/NMCSHost%2C%20Version%3D1.0.1263." +
        "42078%2C%20Culture%3Dneutral%2C%20PublicKeyToken%3Dnull")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PlayItemsService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public PlayItemsService() {
            // The default endpoint is fixed here, so callers aiming at another host must set Url
            // before making any call.
            this.Url = "http://media-host.example:9000/NMCSPlayItems.soap";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost#PlayItem", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost")]
        public void PlayItem(string ContentID) {
            // The name string must match the method carrying the SoapRpcMethod attribute so the
            // base class finds its action and namespaces. The one-element array maps by position
            // onto ContentID, and a SOAP fault returned by the server is thrown from this call.
            this.Invoke("PlayItem", new object[] {
                        ContentID});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginPlayItem(string ContentID, System.AsyncCallback callback, object asyncState) {
            // Returns at once, and callback runs when the reply arrives. asyncState comes back
            // through IAsyncResult.AsyncState.
            return this.BeginInvoke("PlayItem", new object[] {
                        ContentID}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndPlayItem(System.IAsyncResult asyncResult) {
            // Takes the result returned by BeginPlayItem, blocks until the call finishes, and
            // rethrows any fault from it.
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost#PlayAlbum", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost")]
        public void PlayAlbum(string AlbumName) {
            // Same pattern as PlayItem, with AlbumName as the only argument.
            this.Invoke("PlayAlbum", new object[] {
                        AlbumName});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginPlayAlbum(string AlbumName, System.AsyncCallback callback, object asyncState) {
            // Pair this with EndPlayAlbum to finish the call and see any fault.
            return this.BeginInvoke("PlayAlbum", new object[] {
                        AlbumName}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndPlayAlbum(System.IAsyncResult asyncResult) {
            // Blocks until the album request completes.
            this.EndInvoke(asyncResult);
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost#PlayArtist", RequestNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost", ResponseNamespace="http://schemas.microsoft.com/clr/nsassem/NMCSHost.PlayItems/NMCSHost")]
        public void PlayArtist(string ArtistName) {
            // Sends ArtistName as the only argument, and faults are thrown here.
            this.Invoke("PlayArtist", new object[] {
                        ArtistName});
        }
        
        /// <remarks/>
        public System.IAsyncResult BeginPlayArtist(string ArtistName, System.AsyncCallback callback, object asyncState) {
            // Pair this with EndPlayArtist.
            return this.BeginInvoke("PlayArtist", new object[] {
                        ArtistName}, callback, asyncState);
        }
        
        /// <remarks/>
        public void EndPlayArtist(System.IAsyncResult asyncResult) {
            // Blocks until the artist request completes and rethrows any fault.
            this.EndInvoke(asyncResult);
        }
    }
}
