''' <summary>
''' Hosts the media player control and publishes it to remote clients over .NET Remoting. On load,
''' the form's player is placed in the shared SharedMediaPlayer holder, then three SOAP endpoints
''' are registered in SingleCall mode and an HTTP channel opens on port 9000. SingleCall builds a
''' new service object for each call, so all state lives in the one shared player.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Must come before SetUpRemoting, because every remote call reads this shared player, and
        ' one arriving earlier would find it still Nothing.
        SharedMediaPlayer.Player = wmp
        Me.SetUpRemoting()
    End Sub

    Private Sub SetUpRemoting()
        ' Set Up The Various Classes
        System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownServiceType( _
            GetType(NMCSHost.NavigationalControls), _
            "NMCSNavigation.soap", _
            System.Runtime.Remoting.WellKnownObjectMode.SingleCall)
        System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownServiceType( _
           GetType(NMCSHost.MediaInformation), _
           "NMCSInformation.soap", _
           System.Runtime.Remoting.WellKnownObjectMode.SingleCall)
        System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownServiceType( _
            GetType(NMCSHost.PlayItems), _
            "NMCSPlayItems.soap", _
            System.Runtime.Remoting.WellKnownObjectMode.SingleCall)
        ' Set Up Everything On The SOAP Channel
        Dim c As New System.Runtime.Remoting.Channels.Http.HttpChannel(9000)
        System.Runtime.Remoting.Channels.ChannelServices.RegisterChannel(c)
    End Sub

End Class
