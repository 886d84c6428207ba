// CompassCom and CNmea against the compass stand-in through a pty.
using System;
using System.Diagnostics;
using System.Threading;
using Compass;
using Xunit;

namespace Compass.Tests
{
    /// <summary>
    /// Runs CompassCom and its CNmea parser against a compass process that the PlainCompass fixture
    /// starts once and shares across this class. Each test therefore opens its own CompassCom with
    /// Connect and finishes with SetCommPort(0). The tests cover identification, a parameter round
    /// trip, each queried sentence reaching both its struct and its event, streamed HTM data,
    /// checksum statistics and a command timeout. IMUTests does the same for IMU packets against
    /// the AvCompass fixture.
    /// </summary>
    public class CNmeaTests : IClassFixture<PlainCompass>
    {
        private readonly PlainCompass unit;

        public CNmeaTests(PlainCompass unit)
        {
            this.unit = unit;
        }

        [Fact]
        public void ConnectsAndIdentifies()
        {
            CompassCom cc = unit.Connect();
            // CompassName and FirmwareRev are asserted only after this call, so it has to come
            // first.
            Assert.Equal(eReqStatus.TUNE_SUCCESS, cc.GetFirmwareVersion());
            Assert.Equal("TNT1501", cc.CompassName);
            Assert.Equal(730, cc.FirmwareRev);
            int sn = 0;
            Assert.Equal(eReqStatus.TUNE_SUCCESS, cc.GetCompassParameter(eTNT_ID.ID_wUnitSerialNum, ref sn));
            Assert.Equal(12345, sn);
            cc.SetCommPort(0);
        }

        [Fact]
        public void WritesParameterAndReadsItBack()
        {
            CompassCom cc = unit.Connect();
            int v = 0;
            // A negative value is written so the round trip also shows that the sign survives.
            Assert.Equal(eReqStatus.TUNE_SUCCESS, cc.PutCompassParameter(eTNT_ID.ID_wDeviation, -57));
            Assert.Equal(eReqStatus.TUNE_SUCCESS, cc.GetCompassParameter(eTNT_ID.ID_wDeviation, ref v));
            Assert.Equal(-57, v);
            cc.SetCommPort(0);
        }

        [Theory]
        [InlineData("HDG")]
        [InlineData("HDT")]
        [InlineData("XDR")]
        [InlineData("HTM")]
        [InlineData("CCD")]
        [InlineData("NCD")]
        [InlineData("RCD")]
        [InlineData("BIN")]
        [InlineData("BNR")]
        public void SentenceArrivesInStructAndEvent(string kind)
        {
            CompassCom cc = unit.Connect();
            CNmea n = cc.NmeaObj;
            ManualResetEventSlim fired = new ManualResetEventSlim();
            Func<eReqStatus> query = null;
            Func<int> count = null;
            // Each kind pairs an event handler, a query and a counter. For XDR, CCD, BIN and BNR
            // the counter stays 0 until a field (hasPitch, magTotal > 0, hasAngleData,
            // hasCompassData) shows the struct holds that kind of data, so a count raised by other
            // data does not pass.
            switch (kind)
            {
                case "HDG": n.raise_HDG += p => fired.Set(); query = cc.GetHDG; count = () => cc.mHDG.count; break;
                case "HDT": n.raise_HDT += p => fired.Set(); query = cc.GetHDT; count = () => cc.mHDT.count; break;
                case "XDR": n.raise_XDR += p => fired.Set(); query = cc.GetXDR; count = () => cc.mXDR.hasPitch ? cc.mXDR.count : 0; break;
                case "HTM": n.raise_HTM += p => fired.Set(); query = cc.GetHTM; count = () => cc.mHTM.count; break;
                case "CCD": n.raise_CCD += p => fired.Set(); query = cc.GetCCD; count = () => cc.mCCD.magTotal > 0 ? cc.mCCD.count : 0; break;
                case "NCD": n.raise_NCD += p => fired.Set(); query = cc.GetNCD; count = () => cc.mNCD.count; break;
                case "RCD": n.raise_RCD += p => fired.Set(); query = cc.GetRCD; count = () => cc.mRCD.count; break;
                case "BIN": n.raise_AngleData += p => fired.Set(); query = cc.GetBIN; count = () => cc.mBIN.hasAngleData ? cc.mBIN.count : 0; break;
                case "BNR": n.raise_AV_CompassData += p => fired.Set(); query = cc.GetBNR; count = () => cc.mBNR.hasCompassData ? cc.mBNR.count : 0; break;
            }
            // The count is read before the query, so count() > before shows that the query's own
            // reply updated the struct.
            int before = count();
            Assert.Equal(eReqStatus.TUNE_SUCCESS, query());
            Assert.True(count() > before);
            // The event may fire after the query has returned, so the test waits up to 2 s; Wait
            // returns false on timeout and the assert fails.
            Assert.True(fired.Wait(2000));
            cc.SetCommPort(0);
        }

        [Fact]
        public void OnboardCalibrationSendsCAL()
        {
            CompassCom cc = unit.Connect();
            ManualResetEventSlim fired = new ManualResetEventSlim();
            cc.NmeaObj.raise_CAL += p => fired.Set();
            // Writing 1 to ID_fOnBoardMagCal must bring a CAL sentence within 3 s, with a non-zero
            // calStatus.
            Assert.Equal(eReqStatus.TUNE_SUCCESS, cc.PutCompassParameter(eTNT_ID.ID_fOnBoardMagCal, 1));
            Assert.True(fired.Wait(3000));
            Assert.True(cc.mCAL.count > 0);
            Assert.NotEqual('\0', cc.mCAL.calStatus);
            // Writes 0 back so the shared fixture is not left calibrating for the other tests in
            // this class.
            cc.PutCompassParameter(eTNT_ID.ID_fOnBoardMagCal, 0);
            cc.SetCommPort(0);
        }

        [Fact]
        public void StreamedHTMHeadingChanges()
        {
            CompassCom cc = unit.Connect();
            float first = float.NaN, last = float.NaN;
            int events = 0;
            ManualResetEventSlim two = new ManualResetEventSlim();
            // No query is sent, so these events come only from HTM sentences the compass streams.
            // The first event stores the heading in first; each later one overwrites last and
            // releases the wait.
            cc.NmeaObj.raise_HTM += p =>
            {
                if (++events == 1) first = cc.mHTM.heading;
                else { last = cc.mHTM.heading; two.Set(); }
            };
            Assert.True(two.Wait(5000));
            Assert.NotEqual(first, last);
            Assert.InRange(last, 0f, 360f);
            cc.SetCommPort(0);
        }

        [Fact]
        public void BadChecksumIsCounted()
        {
            CompassCom cc = unit.Connect();
            long good = 0, unknown = 0, bad = 0, orphan = 0;
            // Sends SIGUSR1 to the fixture process. The test then expects exactly one bad-checksum
            // sentence. It polls the counters every 100 ms for up to 30 rounds (about 3 s) and
            // stops as soon as bad is non-zero.
            Process.Start("kill", "-USR1 " + unit.Proc.Id).WaitForExit();
            for (int i = 0; i < 30 && bad == 0; i++)
            {
                Thread.Sleep(100);
                cc.GetNmeaStats(ref good, ref unknown, ref bad, ref orphan);
            }
            Assert.Equal(1, bad);
            cc.SetCommPort(0);
        }

        [Fact]
        public void UnansweredCommandTimesOut()
        {
            CompassCom cc = unit.Connect();
            string reply;
            Stopwatch sw = Stopwatch.StartNew();
            // ZZZ gets no reply, so PutNmeaText must give TUNE_TIMEOUT after 900 to 3000 ms and
            // leave reply null.
            Assert.Equal(eReqStatus.TUNE_TIMEOUT, cc.PutNmeaText("$TNHCQ,ZZZ", out reply));
            Assert.InRange(sw.ElapsedMilliseconds, 900, 3000);
            Assert.Null(reply);
            cc.SetCommPort(0);
        }
    }

    /// <summary>
    /// Uses the AvCompass fixture, a separate compass process on its own port.
    /// </summary>
    public class IMUTests : IClassFixture<AvCompass>
    {
        private readonly AvCompass unit;

        public IMUTests(AvCompass unit)
        {
            this.unit = unit;
        }

        [Fact]
        public void IMUPacketsArriveInArraysAndEvent()
        {
            CompassCom cc = unit.Connect();
            CNmea n = cc.NmeaObj;
            ManualResetEventSlim fired = new ManualResetEventSlim();
            n.raise_IMU += p => fired.Set();
            // ID_NotIMUmode set to 0 turns IMU mode on; it is set back to 1 at the end so the
            // shared fixture leaves IMU mode.
            Assert.Equal(eReqStatus.TUNE_SUCCESS, cc.PutCompassParameter(eTNT_ID.ID_NotIMUmode, 0));
            Assert.True(fired.Wait(3000));
            Assert.True(n.IsIMUmode);
            Assert.True(n.GoodIMUpackets > 0);
            // Checks that raw packet data reaches IMUintData by its first element, 0xA5.
            Assert.Equal(0xA5, n.IMUintData[0]);
            Assert.Equal(eReqStatus.TUNE_SUCCESS, cc.PutCompassParameter(eTNT_ID.ID_NotIMUmode, 1));
            cc.SetCommPort(0);
        }
    }
}
