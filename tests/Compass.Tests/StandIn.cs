// Test fixtures: start the compass stand-in (stubs/compass/run-compass.sh) on /dev/ttyS<n> and connect
// CompassCom to it the way the program does (SetCommPort, SetCommBaud).
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using Compass;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Compass.Tests
{
    /// <summary>
    /// Starts run-compass.sh through /bin/sh for one port and kind, and returns once its stderr
    /// names /dev/ttyS&lt;Port&gt; or 10 s have passed. Connect builds a fresh CompassCom on that
    /// port at 19200 baud and asserts that the parser is NMEA_READY. Dispose kills the process.
    /// </summary>
    public abstract class StandIn : IDisposable
    {
        public readonly short Port;
        public readonly Process Proc;

        protected StandIn(short port, string kind)
        {
            string env = Environment.GetEnvironmentVariable("COMPASS_TEST_PORT");
            // COMPASS_TEST_PORT moves both fixtures while keeping their offset from 71: with it
            // set to 80, PlainCompass gets port 80 and AvCompass port 81.
            Port = (short)(env == null ? port : short.Parse(env) + port - 71);
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            // Walks up from the test binaries' directory until a parent holds
            // stubs/compass/run-compass.sh.
            while (!File.Exists(Path.Combine(dir, "stubs", "compass", "run-compass.sh")))
            {
                dir = Path.GetDirectoryName(dir.TrimEnd('/'));
            }
            ProcessStartInfo si = new ProcessStartInfo("/bin/sh",
                Path.Combine(dir, "stubs", "compass", "run-compass.sh") + " --port " + Port + " --kind " + kind);
            si.UseShellExecute = false;
            si.RedirectStandardError = true;
            ManualResetEventSlim up = new ManualResetEventSlim();
            Proc = Process.Start(si);
            Proc.ErrorDataReceived += (s, e) => { if (e.Data != null && e.Data.Contains("/dev/ttyS" + Port)) up.Set(); };
            Proc.BeginErrorReadLine();
            up.Wait(10000);
        }

        public CompassCom Connect()
        {
            CompassCom cc = new CompassCom();
            cc.SetCommPort(Port);
            cc.SetCommBaud(eBaudRates.TNT_BAUD_19200);
            Assert.Equal(eNmeaSts.NMEA_READY, cc.NmeaObj.NmeaSts);
            return cc;
        }

        public void Dispose()
        {
            // kill with no signal option sends SIGTERM; the process then gets up to 3 s to exit.
            Process.Start("kill", Proc.Id.ToString()).WaitForExit();
            Proc.WaitForExit(3000);
        }
    }

    public class PlainCompass : StandIn
    {
        public PlainCompass() : base(71, "plain") { }
    }

    public class AvCompass : StandIn
    {
        public AvCompass() : base(72, "av") { }
    }
}
