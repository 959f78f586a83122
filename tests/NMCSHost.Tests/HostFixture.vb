Imports System.Threading

' One host serves the whole test process: port 9000 can be taken once. The tests share its
' player, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class HostFixture
    ' The real Form1, shown on a UI thread of its own so that its OnLoad sets the player and the
    ' remoting up; the player reads the test catalog.
    Public Shared ReadOnly Host As NMCSHost.Form1 = Start()

    Private Shared Function Start() As NMCSHost.Form1
        OpenDisplay()
        Environment.SetEnvironmentVariable("WMP_LIBRARY", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "catalog.tsv"))
        Dim form As NMCSHost.Form1 = Nothing
        Dim shown As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 form = New NMCSHost.Form1
                                 AddHandler form.Shown, Sub() shown.Set()
                                 Application.Run(form)
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not shown.WaitOne(60000) Then Throw New TimeoutException("The host did not start")
        Return form
    End Function

    ' WinForms opens the X display once a process, and here that failed now and then when the
    ' host's UI thread opened it; opening it first, on this thread and with retries, keeps it open.
    Private Shared Sub OpenDisplay()
        Dim x11 As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        For tries As Integer = 1 To 20
            Try
                x11.GetMethod("GetInstance", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(Nothing, Nothing)
                Return
            Catch ex As Reflection.TargetInvocationException
                Thread.Sleep(250)
            End Try
        Next
    End Sub

    Public Shared ReadOnly Property Player() As AxMicrosoft.MediaPlayer.Interop.AxWindowsMediaPlayer
        Get
            Return NMCSHost.SharedMediaPlayer.Player
        End Get
    End Property

    Public Shared Function Title() As String
        Return Player.currentMedia.getItemInfo("Title")
    End Function

    ' Runs the action on the host's UI thread, where the remote's forms live too.
    Public Shared Sub OnUI(ByVal action As Action)
        Host.Invoke(action)
    End Sub
End Class
