using System;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using AxMicrosoft.MediaPlayer.Interop;

// One host serves the whole test process: port 9000 can be taken once. The tests share its
// player, so they run one at a time.
[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

static class Host {
    // The real Form1, shown on a UI thread of its own so that its OnLoad sets the player and the
    // remoting up; the player reads the test catalog.
    static Host() {
        OpenDisplay();
        Environment.SetEnvironmentVariable("WMP_LIBRARY", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "catalog.tsv"));
        ManualResetEvent shown = new ManualResetEvent(false);
        Thread ui = new Thread(() => {
            NMCSHost.Form1 form = new NMCSHost.Form1();
            form.Shown += (sender, e) => shown.Set();
            Application.Run(form);
        });
        ui.IsBackground = true;
        ui.SetApartmentState(ApartmentState.STA);
        ui.Start();
        if (!shown.WaitOne(60000)) throw new TimeoutException("The host did not start");
    }

    // WinForms opens the X display once a process, and here that failed now and then when the
    // host's UI thread opened it; opening it first, on this thread and with retries, keeps it open.
    static void OpenDisplay() {
        Type x11 = typeof(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11");
        for (int tries = 1; tries <= 20; tries++) {
            try {
                x11.GetMethod("GetInstance", BindingFlags.Static | BindingFlags.NonPublic | BindingFlags.Public).Invoke(null, null);
                return;
            } catch (TargetInvocationException) {
                Thread.Sleep(250);
            }
        }
    }

    public static AxWindowsMediaPlayer Player {
        get { return NMCSHost.SharedMediaPlayer.Player; }
    }

    public static string Title() {
        return Player.currentMedia.getItemInfo("Title");
    }
}
