// CNmea: serial link to the compass. Owns the port, runs the reader thread, parses the sentences
// into the CompassCom structs, executes commands and raises the events on a dispatcher thread.
using System;
using System.Collections.Concurrent;
using System.Globalization;
using System.IO;
using System.IO.Ports;
using System.Text;
using System.Threading;

namespace Compass
{
    /// <summary>
    /// The first member is fixed at 4 and the rest follow in sequence: ACCEL_X=4, MAG_X=7,
    /// GYRO_X=10 and TEMP=13.
    /// </summary>
    public enum CALIBRATED_SENSOR_TYPE
    {
        ACCEL_X = 4, ACCEL_Y, ACCEL_Z, MAG_X, MAG_Y, MAG_Z, GYRO_X, GYRO_Y, GYRO_Z, TEMP
    };

    public class CNmea
    {
        /// <summary>
        /// Each handler gets the ComPort value read when the event is dispatched, which may differ
        /// from the port the data arrived on if setCommHandle ran in between.
        /// </summary>
        public delegate void HDGHandler(short iPort);
        public delegate void HDTHandler(short iPort);
        public delegate void XDRHandler(short iPort);
        public delegate void HTMHandler(short iPort);
        public delegate void CCDHandler(short iPort);
        public delegate void NCDHandler(short iPort);
        public delegate void RCDHandler(short iPort);
        public delegate void CALHandler(short iPort);
        public delegate void AngleDataHandler(short iPort);
        public delegate void NormMagDataHandler(short iPort);
        public delegate void NormTiltDataHandler(short iPort);
        public delegate void RawAccelDataHandler(short iPort);
        public delegate void RawGyroDataHandler(short iPort);
        public delegate void RawMagDataHandler(short iPort);
        public delegate void RawTiltDataHandler(short iPort);
        public delegate void AV_CompassDataHandler(short iPort);
        public delegate void AV_IMUdataHandler(short iPort);
        public delegate void AV_NormMagDataHandler(short iPort);
        public delegate void AV_NormTiltDataHandler(short iPort);
        public delegate void AV_MixDataHandler(short iPort);
        public delegate void AV_RawMagDataHandler(short iPort);
        public delegate void AV_RawAccelDataHandler(short iPort);
        public delegate void AV_RawGyroDataHandler(short iPort);
        public delegate void IMUHandler(short iPort);
        public delegate void WasResetHandler(short iPort);
        /// <summary>
        /// code carries the low byte of the ERR sentence flags; the Stats nmeaType carries the
        /// eNmeaType whose averaging run just completed.
        /// </summary>
        public delegate void SerialAlertHandler(short iPort, short code);
        public delegate void StatsHandler(short iPort, int nmeaType);

        /// <summary>
        /// These events are raised only from Dispatch: on the captured UI context when one existed
        /// at the first open, otherwise on the dispatcher thread.
        /// </summary>
        public event HDGHandler raise_HDG;
        public event HDTHandler raise_HDT;
        public event XDRHandler raise_XDR;
        public event HTMHandler raise_HTM;
        public event CCDHandler raise_CCD;
        public event NCDHandler raise_NCD;
        public event RCDHandler raise_RCD;
        public event CALHandler raise_CAL;
        public event AngleDataHandler raise_AngleData;
        public event NormMagDataHandler raise_NormMagData;
        public event NormTiltDataHandler raise_NormTiltData;
        public event RawAccelDataHandler raise_RawAccelData;
        public event RawGyroDataHandler raise_RawGyroData;
        public event RawMagDataHandler raise_RawMagData;
        public event RawTiltDataHandler raise_RawTiltData;
        public event AV_CompassDataHandler raise_AV_CompassData;
        public event AV_IMUdataHandler raise_AV_IMUdata;
        public event AV_NormMagDataHandler raise_AV_NormMagData;
        public event AV_NormTiltDataHandler raise_AV_NormTiltData;
        public event AV_MixDataHandler raise_AV_MixData;
        public event AV_RawMagDataHandler raise_AV_RawMagData;
        public event AV_RawAccelDataHandler raise_AV_RawAccelData;
        public event AV_RawGyroDataHandler raise_AV_RawGyroData;
        public event IMUHandler raise_IMU;
        public event WasResetHandler raise_WasReset;
        public event SerialAlertHandler raise_SerialAlert;
        public event StatsHandler raise_Stats;

        /// <summary>
        /// Stays NMEA_TERMINATED until a port opens; processCommand compares it with
        /// NMEA_THREAD_INITING to decide whether a command may run.
        /// </summary>
        public eNmeaSts NmeaSts = eNmeaSts.NMEA_TERMINATED;
        /// <summary>
        /// While a command waits, this holds the pending status, such as GET_HDG or TUNE_READ, and
        /// QueryDone matches incoming sentences against it; afterwards it holds the outcome.
        /// </summary>
        public eReqStatus NmeaResult = eReqStatus.TUNE_SUCCESS;
        /// <summary>
        /// Indexed by eTNT_ID. READ_DATA replies land in compassGetVal and WRITE_DATA sends
        /// compassPutVal; compassDataAdr is filled from the embedded table.
        /// </summary>
        public int[] compassGetVal = new int[(int)eTNT_ID.NUM_COMPASS_DATA_ID];
        public int[] compassPutVal = new int[(int)eTNT_ID.NUM_COMPASS_DATA_ID];
        public int[] compassDataAdr = new int[(int)eTNT_ID.NUM_COMPASS_DATA_ID];
        /// <summary>
        /// Set by READ_DATA before sending so Reply knows which compassGetVal slot gets the value.
        /// </summary>
        public eTNT_ID idIndex = eTNT_ID.ID_DataNotKnown;
        /// <summary>
        /// When true, Angle divides every parsed angle field by 10.
        /// </summary>
        public bool AnglesX10 = true;
        public bool LogAll;
        /// <summary>
        /// Each flag suppresses its event unless the sentence answers a pending query; CAL, ERR and
        /// IMU data have no such flag.
        /// </summary>
        public bool NoHDGevent, NoHDTevent, NoXDRevent, NoHTMevent, NoCCDevent, NoRCDevent, NoNCDevent, NoBINevent, NoBNRevent;
        /// <summary>
        /// Reset to zero each time setCommHandle opens a port; written only by the reader thread.
        /// </summary>
        public long NmeaGoodSentences, NmeaBadSentences, NmeaBadCheckSum, NmeaOrphanedChars;
        public string NmeaTextOut;
        public string NmeaTextIn;
        public MagCal CalObj;
        /// <summary>
        /// Replaced with the full frame, checksum and CR LF included, each time processCommand
        /// sends a framed command.
        /// </summary>
        public char[] OutBuf = new char[CompassCom.MAX_NMEA_TEXT_LENGTH + 8];
        public short ComPort;
        public int GPSsentenceCount;
        private int gpsErrors;
        public int GPSerrorCount { get { return gpsErrors; } }
        public bool GPSportValid;
        public bool IsIMUmode;
        /// <summary>
        /// IMUintData holds the sync bytes, the length byte, one unsigned word, ten signed words
        /// and the checksum byte; IMUdblData holds the ten words after scaling, in slots 4 to 13.
        /// </summary>
        public int[] IMUintData = new int[15];
        public double[] IMUdblData = new double[15];
        public int GoodIMUpackets, DroppedIMUbytes, IMUcheckSumErrors, MaxInputlength;
        /// <summary>
        /// Upper limit on IMU events per second; 20 means at most one every 50 ms, and 0 or less
        /// stops IMU events.
        /// </summary>
        public int DisplayUpdateRate = 20;

        /// <summary>
        /// REPLY_TIMEOUT bounds both a command's wait for its answer and each port write; READ_POLL
        /// is the read timeout that lets the reader loops check stopReader.
        /// </summary>
        private const int REPLY_TIMEOUT = 1000;
        private const int READ_POLL = 50;
        /// <summary>
        /// Longest text line kept before the receive state machine or GPS loop discards it.
        /// </summary>
        private const int MAX_LINE = 250;
        /// <summary>
        /// Embedded CSV with rows of id, type character, decimal address and an optional bit
        /// number.
        /// </summary>
        private const string TABLE_RESOURCE = "Compass.compassDataAdr.csv";

        /// <summary>
        /// Queued from the reader thread to the dispatcher: which event to raise, plus a flag or
        /// code argument.
        /// </summary>
        private struct FireMsg
        {
            public eFireMsgType type;
            public int arg;
            public FireMsg(eFireMsgType t, int a) { type = t; arg = a; }
        }

        private CompassCom comObj;
        /// <summary>
        /// dataType holds '\0' for ids with no table row, which makes READ_DATA and WRITE_DATA
        /// return TUNE_TYPE_BAD; dataBit holds -1 when a row has no bit column.
        /// </summary>
        private char[] dataType = new char[(int)eTNT_ID.NUM_COMPASS_DATA_ID];
        private int[] dataBit = new int[(int)eTNT_ID.NUM_COMPASS_DATA_ID];

        private SerialPort port;
        private Thread reader;
        /// <summary>
        /// Shared by the compass and GPS reader loops; CloseLink sets it to stop both.
        /// </summary>
        private volatile bool stopReader;
        /// <summary>
        /// cmdLock serializes commands with port open and close; writeLock keeps writes from
        /// interleaving; replyLock guards the pending-command state and is the monitor a command
        /// waits on; logLock guards logText.
        /// </summary>
        private readonly object cmdLock = new object();
        private readonly object writeLock = new object();
        private readonly object replyLock = new object();
        private readonly object logLock = new object();
        private StringBuilder logText = new StringBuilder();

        /// <summary>
        /// pendingCmd, rawPending and replyDone form the handshake between a waiting command and
        /// the reader thread. They are changed only under replyLock.
        /// </summary>
        private eNmeaCmd pendingCmd = eNmeaCmd.NMEA_NO_CMD;
        private bool replyDone;
        /// <summary>
        /// While true, ReadLoop treats any received bytes as the reply and does not parse them;
        /// used for Ctrl-C and the talk-to-compass string.
        /// </summary>
        private bool rawPending;

        /// <summary>
        /// Parsers add to this queue on the reader thread, and DispatchLoop takes from it, so
        /// handlers never run on the reader thread.
        /// </summary>
        private BlockingCollection<FireMsg> fireQueue = new BlockingCollection<FireMsg>();
        private Thread dispatcher;
        /// <summary>
        /// Captured from the thread that first opens a port; stays null when that thread has no
        /// SynchronizationContext.
        /// </summary>
        private SynchronizationContext uiContext;

        private SerialPort gpsPort;
        private Thread gpsReader;
        /// <summary>
        /// Last checksum-valid $GPRMC line; NMEA_FORWARD_GPRMC resends it.
        /// </summary>
        private string lastRMC;

        // receive state
        private enum eRx { IDLE, TEXT, BIN_FLAGS, BIN_LEN, BIN_DATA, BIN_CK, IMU_SYNC, IMU_DATA }
        /// <summary>
        /// Touched only by RxByte on the reader thread, and reset by setCommHandle before a new
        /// reader starts.
        /// </summary>
        private eRx rxState = eRx.IDLE;
        private StringBuilder rxLine = new StringBuilder();
        /// <summary>
        /// The binary length arrives in one byte, so at most 255 data bytes; 300 leaves room.
        /// </summary>
        private byte[] binBuf = new byte[300];
        private int binFlags, binLen, binPos;
        private bool binIsBNR;
        /// <summary>
        /// Caps an IMU packet at 64 bytes; a larger length byte discards the packet.
        /// </summary>
        private byte[] imuBuf = new byte[64];
        private int imuPos;
        private DateTime lastIMUfire = DateTime.MinValue;

        // statistics
        private eNmeaType statType = eNmeaType.DATA_UNKNOWN;
        private int statCount, statN;
        /// <summary>
        /// Also the lock object that keeps initStatData and Accumulate from interleaving.
        /// </summary>
        private sAvgAccum[] accum = new sAvgAccum[CompassCom.MAX_ACCUM_VARS];

        /// <summary>
        /// Registers itself as comObj.NmeaObj and loads the address table before any port opens, so
        /// commands issued right after the open can already resolve addresses.
        /// </summary>
        public CNmea(CompassCom comObj)
        {
            this.comObj = comObj;
            comObj.NmeaObj = this;
            LoadAddressTable();
            // The port opens at construction only if a nonzero port is set and either a baud rate
            // is set or FreeWave is in use, because FreeWave supplies its own rate.
            if (comObj.CommPortSet && comObj.CommPort != 0 && (comObj.CommBaudSet || comObj.UsingFreeWave))
            {
                setCommHandle(comObj.CommPort, comObj.CommBaud);
            }
        }

        /// <summary>
        /// Fills dataType, compassDataAdr and dataBit from the embedded CSV; every slot is first
        /// set to "no bit".
        /// </summary>
        private void LoadAddressTable()
        {
            for (int i = 0; i < dataBit.Length; i++)
            {
                dataBit[i] = -1;
            }
            Stream s = typeof(CNmea).Assembly.GetManifestResourceStream(TABLE_RESOURCE);
            // Without the resource every dataType stays '\0', so all register reads and writes
            // fail with TUNE_TYPE_BAD.
            if (s == null)
            {
                return;
            }
            using (StreamReader rd = new StreamReader(s))
            {
                string line;
                while ((line = rd.ReadLine()) != null)
                {
                    line = line.Trim();
                    // Blank lines and lines starting with '#' are skipped.
                    if (line.Length == 0 || line[0] == '#')
                    {
                        continue;
                    }
                    string[] f = line.Split(',');
                    eTNT_ID id;
                    // Rows with fewer than three fields, an unknown id name or an id outside the
                    // arrays are skipped.
                    if (f.Length < 3 || !Enum.TryParse(f[0], out id) || (int)id >= (int)eTNT_ID.NUM_COMPASS_DATA_ID)
                    {
                        continue;
                    }
                    // Only the first character of the type field is kept; it becomes the letter
                    // after '@' in commands.
                    dataType[(int)id] = f[1][0];
                    compassDataAdr[(int)id] = int.Parse(f[2], CultureInfo.InvariantCulture);
                    if (f.Length > 3)
                    {
                        dataBit[(int)id] = int.Parse(f[3], CultureInfo.InvariantCulture);
                    }
                }
            }
        }

        // ---------------------------------------------------------------- port handling

        public void setCommHandle(short port, eBaudRates baud)
        {
            // Holding cmdLock keeps commands from running during close and reopen. Because C#
            // locks are reentrant, the FreeWave processCommand calls below can take it again on
            // this thread.
            lock (cmdLock)
            {
                // Closes any earlier compass and GPS port and stops their readers before anything
                // is replaced.
                CloseLink();
                ComPort = port;
                // Port 0 means close only.
                if (port == 0)
                {
                    NmeaSts = eNmeaSts.NMEA_TERMINATED;
                    return;
                }
                NmeaSts = eNmeaSts.NMEA_THREAD_INITING;
                // With FreeWave the baud argument is ignored and FreeWaveBaudRate is used.
                int rate = comObj.UsingFreeWave ? (int)comObj.FreeWaveBaudRate : (int)baud;
                string name = PortName(port);
                try
                {
                    this.port = new SerialPort(name, rate, Parity.None, 8, StopBits.One);
                    // The short read timeout makes ReadLoop wake every 50 ms to check stopReader;
                    // the write timeout caps a blocked write at REPLY_TIMEOUT.
                    this.port.ReadTimeout = READ_POLL;
                    this.port.WriteTimeout = REPLY_TIMEOUT;
                    this.port.Open();
                }
                catch (UnauthorizedAccessException)
                {
                    this.port = null;
                    NmeaSts = eNmeaSts.NMEA_PORT_ACCESS_DENIED;
                    Log(eNmeaLog.LOG_NMEA_ERROR, "Port " + name + " access denied");
                    return;
                }
                catch (Exception e)
                {
                    this.port = null;
                    NmeaSts = eNmeaSts.NMEA_PORT_SETUP_ERROR;
                    Log(eNmeaLog.LOG_NMEA_ERROR, "Port " + name + " setup error: " + e.Message);
                    return;
                }

                // Counters and receive state start fresh for each new port, so nothing from a
                // previous link is mixed in.
                NmeaGoodSentences = NmeaBadSentences = NmeaBadCheckSum = NmeaOrphanedChars = 0;
                rxState = eRx.IDLE;
                IsIMUmode = false;
                // The dispatcher thread is created once and survives later reopens; uiContext is
                // taken only at that moment.
                if (dispatcher == null)
                {
                    uiContext = SynchronizationContext.Current;
                    dispatcher = new Thread(DispatchLoop);
                    dispatcher.IsBackground = true;
                    dispatcher.Name = "CNmea dispatcher";
                    dispatcher.Start();
                }
                stopReader = false;
                reader = new Thread(ReadLoop);
                reader.IsBackground = true;
                reader.Name = "CNmea reader";
                reader.Start();
                // READY has to be set before the FreeWave commands below, because processCommand
                // refuses to run while the status is at or past NMEA_THREAD_INITING.
                NmeaSts = eNmeaSts.NMEA_READY;
                Log(eNmeaLog.LOG_NMEA_START, "Port " + name + " opened at " + rate);

                // FreeWave start-up sends Ctrl-C and, only if something answers, the
                // talk-to-compass string.
                if (comObj.UsingFreeWave)
                {
                    if (processCommand(eNmeaCmd.NMEA_SEND_CONTROL_C, eTNT_ID.ID_DataNotKnown) == eReqStatus.TUNE_SUCCESS)
                    {
                        processCommand(eNmeaCmd.NMEA_TALK_TO_COMPASS, eTNT_ID.ID_DataNotKnown);
                    }
                }
                if (comObj.WantGPSinput && comObj.GPSPortNum != 0)
                {
                    OpenGPS();
                }
            }
        }

        /// <summary>
        /// Looks up the OS port name whose trailing number equals number, refreshing comObj's port
        /// list once on a miss, and falls back to "COM" + number.
        /// </summary>
        private string PortName(int number)
        {
            string name = FindPort(number);
            if (name == null)
            {
                comObj.GetPortList();
                name = FindPort(number);
            }
            return name ?? "COM" + number;
        }

        /// <summary>
        /// Takes the trailing digits of each listed name, so "COM12" matches 12 and "/dev/ttyUSB3"
        /// matches 3; names without trailing digits never match.
        /// </summary>
        private string FindPort(int number)
        {
            if (comObj.PortNameList == null)
            {
                return null;
            }
            foreach (string s in comObj.PortNameList)
            {
                int i = s.Length;
                while (i > 0 && char.IsDigit(s[i - 1]))
                {
                    i--;
                }
                int n;
                if (i < s.Length && int.TryParse(s.Substring(i), out n) && n == number)
                {
                    return s;
                }
            }
            return null;
        }

        private void CloseLink()
        {
            stopReader = true;
            // Skips the join when called from the reader thread, which cannot wait for itself;
            // otherwise waits up to 2 s for ReadLoop to see stopReader.
            if (reader != null && reader != Thread.CurrentThread)
            {
                reader.Join(2000);
            }
            reader = null;
            if (port != null)
            {
                if (comObj.UsingFreeWave)
                {
                    // With FreeWave, waits FreeWaveStartDelay ms before closing the port.
                    Thread.Sleep(comObj.FreeWaveStartDelay);
                }
                try
                {
                    port.Close();
                }
                catch (Exception)
                {
                }
                port = null;
                Log(eNmeaLog.LOG_NMEA_END, "Port closed");
            }
            // The GPS reader stops on the same stopReader flag; after closing, GPSportValid is
            // cleared.
            if (gpsPort != null)
            {
                if (gpsReader != null)
                {
                    gpsReader.Join(2000);
                }
                try
                {
                    gpsPort.Close();
                }
                catch (Exception)
                {
                }
                gpsPort = null;
                gpsReader = null;
                GPSportValid = false;
            }
        }

        // ---------------------------------------------------------------- commands

        public eReqStatus processCommand(eNmeaCmd cmd, eTNT_ID id)
        {
            // Runs one command at a time under cmdLock. It builds the request text, registers what
            // reply is expected, sends it, then blocks on replyLock until the reader thread
            // completes it or the timeout ends, and returns the resulting status, which is also
            // left in NmeaResult.
            lock (cmdLock)
            {
                // EXIT_THREAD is accepted even when no port is open: it closes everything and
                // reports success.
                if (cmd == eNmeaCmd.NMEA_EXIT_THREAD)
                {
                    CloseLink();
                    NmeaSts = eNmeaSts.NMEA_TERMINATED;
                    return NmeaResult = eReqStatus.TUNE_SUCCESS;
                }
                // Any other command needs an open port and a status ordered before
                // NMEA_THREAD_INITING.
                if (port == null || NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
                {
                    return NmeaResult = eReqStatus.TUNE_THREAD_EXIT_ERROR;
                }

                string text;
                eReqStatus pending;
                bool raw = false;
                int timeout = REPLY_TIMEOUT;
                switch (cmd)
                {
                    // These two commands send nothing and succeed at once.
                    case eNmeaCmd.NMEA_NO_CMD:
                    case eNmeaCmd.NMEA_COPY_COMM_STRING:
                        return NmeaResult = eReqStatus.TUNE_SUCCESS;
                    case eNmeaCmd.NMEA_READ_ID:
                        text = "@X?";
                        pending = eReqStatus.TUNE_X;
                        break;
                    case eNmeaCmd.NMEA_READ_DATA:
                    case eNmeaCmd.NMEA_WRITE_DATA:
                        // Register access needs an id inside the arrays and a table row for it.
                        if ((int)id < 0 || (int)id >= (int)eTNT_ID.NUM_COMPASS_DATA_ID)
                        {
                            return NmeaResult = eReqStatus.TUNE_BAD_ID;
                        }
                        if (dataType[(int)id] == '\0')
                        {
                            return NmeaResult = eReqStatus.TUNE_TYPE_BAD;
                        }
                        // Address in hex, then an optional ".bit": a row with type P, address 26
                        // and bit 3 gives "@P1A.3", and a read then appends "?T".
                        text = "@" + dataType[(int)id] + compassDataAdr[(int)id].ToString("X");
                        if (dataBit[(int)id] >= 0)
                        {
                            text += "." + dataBit[(int)id];
                        }
                        if (cmd == eNmeaCmd.NMEA_READ_DATA)
                        {
                            idIndex = id;
                            text += "?T";
                            pending = eReqStatus.TUNE_READ;
                        }
                        else
                        {
                            // P-type values go out as 16-bit hex, so -1 is written "FFFF"; other
                            // types are written in decimal.
                            text += "=" + (dataType[(int)id] == 'P' ? ((short)compassPutVal[(int)id]).ToString("X") :
                                compassPutVal[(int)id].ToString(CultureInfo.InvariantCulture));
                            pending = eReqStatus.TUNE_WRITE;
                        }
                        break;
                    case eNmeaCmd.NMEA_WRITE_TEXT:
                        // Sends NmeaTextOut as given; the next '@' reply is stored in NmeaTextIn.
                        text = NmeaTextOut ?? "";
                        pending = eReqStatus.GET_TEXT;
                        break;
                    // Each query asks for one sentence type; the matching parser finishes the
                    // command through QueryDone when that sentence arrives.
                    case eNmeaCmd.NMEA_QUERY_HDG: text = "$TNHCQ,HDG"; pending = eReqStatus.GET_HDG; break;
                    case eNmeaCmd.NMEA_QUERY_HDT: text = "$TNHCQ,HDT"; pending = eReqStatus.GET_HDT; break;
                    case eNmeaCmd.NMEA_QUERY_XDR: text = "$TNHCQ,XDR"; pending = eReqStatus.GET_XDR; break;
                    case eNmeaCmd.NMEA_QUERY_HTM: text = "$TNHCQ,HTM"; pending = eReqStatus.GET_HTM; break;
                    case eNmeaCmd.NMEA_QUERY_CCD: text = "$TNHCQ,CCD"; pending = eReqStatus.GET_CCD; break;
                    case eNmeaCmd.NMEA_QUERY_NCD: text = "$TNHCQ,NCD"; pending = eReqStatus.GET_NCD; break;
                    case eNmeaCmd.NMEA_QUERY_RCD: text = "$TNHCQ,RCD"; pending = eReqStatus.GET_RCD; break;
                    case eNmeaCmd.NMEA_QUERY_BIN: text = "$TNHCQ,BIN"; pending = eReqStatus.GET_BIN; break;
                    case eNmeaCmd.NMEA_QUERY_BNR: text = "$TNHCQ,BNR"; pending = eReqStatus.GET_BNR; break;
                    // Ctrl-C runs its own retry loop and skips the common send-and-wait path
                    // below.
                    case eNmeaCmd.NMEA_SEND_CONTROL_C:
                        return NmeaResult = SendControlC();
                    // Sends FreeWaveTalkToCompass unframed; any bytes received count as the
                    // answer, within FreeWaveResponseTimeOut.
                    case eNmeaCmd.NMEA_TALK_TO_COMPASS:
                        text = null;
                        raw = true;
                        pending = eReqStatus.GET_TEXT;
                        timeout = comObj.FreeWaveResponseTimeOut;
                        break;
                    // Resends the last $GPRMC unchanged; with none stored it succeeds without
                    // sending.
                    case eNmeaCmd.NMEA_FORWARD_GPRMC:
                        if (lastRMC != null)
                        {
                            return NmeaResult = SendRaw(lastRMC + "\r\n") ? eReqStatus.TUNE_SUCCESS : eReqStatus.TUNE_SEND_ERR;
                        }
                        return NmeaResult = eReqStatus.TUNE_SUCCESS;
                    default:
                        return NmeaResult = eReqStatus.TUNE_CMD_BAD;
                }

                // Limit on the unframed text; checksum and line end are added after this check.
                if (text != null && text.Length > CompassCom.MAX_NMEA_TEXT_LENGTH)
                {
                    return NmeaResult = eReqStatus.TUNE_LEN_BAD;
                }

                // BUSY marks a command in progress until the wait below ends.
                NmeaSts = eNmeaSts.NMEA_BUSY;
                // The pending state is set before sending so that a reply arriving immediately is
                // matched and not dropped as unexpected.
                lock (replyLock)
                {
                    pendingCmd = cmd;
                    rawPending = raw;
                    replyDone = false;
                    NmeaResult = pending;
                }

                bool sent;
                if (raw)
                {
                    sent = SendRaw(comObj.FreeWaveTalkToCompass);
                }
                else
                {
                    // Frame is text, '*', two hex checksum digits and CR LF: "@X?" becomes
                    // "@X?*67\r\n", since 'X' (0x58) XOR '?' (0x3F) is 0x67.
                    string frame = text + "*" + Checksum(text).ToString("X2") + "\r\n";
                    OutBuf = frame.ToCharArray();
                    Log(eNmeaLog.LOG_NMEA_SEND, text + "*" + Checksum(text).ToString("X2"));
                    sent = SendRaw(frame);
                }

                lock (replyLock)
                {
                    if (!sent)
                    {
                        NmeaResult = eReqStatus.TUNE_SEND_ERR;
                    }
                    else
                    {
                        // Monitor.Wait can return early on any PulseAll, so the remaining time is
                        // recomputed from a fixed deadline on each pass; a false return means the
                        // time ran out.
                        DateTime end = DateTime.Now.AddMilliseconds(timeout);
                        while (!replyDone)
                        {
                            int left = (int)(end - DateTime.Now).TotalMilliseconds;
                            if (left <= 0 || !Monitor.Wait(replyLock, left))
                            {
                                break;
                            }
                        }
                        // No reply in time: the pending status is replaced by TUNE_TIMEOUT; a
                        // reply arriving later is dropped by Reply because pendingCmd is reset
                        // below.
                        if (!replyDone)
                        {
                            NmeaResult = eReqStatus.TUNE_TIMEOUT;
                            Log(eNmeaLog.LOG_NMEA_TIMEOUT, "No reply to " + (text ?? "talk"));
                        }
                    }
                    pendingCmd = eNmeaCmd.NMEA_NO_CMD;
                    rawPending = false;
                }
                // Only a BUSY status goes back to READY, so an error status set by the reader
                // meanwhile stays visible.
                if (NmeaSts == eNmeaSts.NMEA_BUSY)
                {
                    NmeaSts = eNmeaSts.NMEA_READY;
                }
                return NmeaResult;
            }
        }

        /// <summary>
        /// Sends one Ctrl-C byte per round and waits FreeWaveResponseTimeOut for any reply, then
        /// sleeps out the rest of FreeWaveWaitBetweenControlC. With a 1000 ms interval and a 300 ms
        /// response time, each round waits 300 ms and sleeps 700 ms, for up to 5 s in total.
        /// </summary>
        private eReqStatus SendControlC()
        {
            DateTime end = DateTime.Now.AddMilliseconds(5 * comObj.FreeWaveWaitBetweenControlC);
            while (DateTime.Now < end)
            {
                lock (replyLock)
                {
                    rawPending = true;
                    replyDone = false;
                }
                lock (writeLock)
                {
                    try
                    {
                        port.Write(new byte[] { 3 }, 0, 1);
                    }
                    catch (Exception)
                    {
                        return eReqStatus.TUNE_SEND_ERR;
                    }
                }
                Log(eNmeaLog.LOG_NMEA_SEND, "Ctrl-C");
                lock (replyLock)
                {
                    if (!replyDone)
                    {
                        // Any received bytes count as the answer, because rawPending makes
                        // ReadLoop call Complete on the first data.
                        Monitor.Wait(replyLock, comObj.FreeWaveResponseTimeOut);
                    }
                    if (replyDone)
                    {
                        rawPending = false;
                        return eReqStatus.TUNE_SUCCESS;
                    }
                }
                Thread.Sleep(Math.Max(0, comObj.FreeWaveWaitBetweenControlC - comObj.FreeWaveResponseTimeOut));
            }
            lock (replyLock)
            {
                rawPending = false;
            }
            Log(eNmeaLog.LOG_NMEA_TIMEOUT, "No reply to Ctrl-C");
            return eReqStatus.TUNE_TIMEOUT;
        }

        /// <summary>
        /// Writes a frame as ASCII; returns false when no port is open, when the FreeWave line
        /// checks fail or when the write throws.
        /// </summary>
        private bool SendRaw(string frame)
        {
            // Takes the port field once so the null check and the write use the same object.
            SerialPort p = port;
            if (p == null)
            {
                return false;
            }
            lock (writeLock)
            {
                try
                {
                    // The FreeWave carrier and clear-to-send lines are stored in comObj and must
                    // both be up; each character then goes out alone, after FreeWaveTimeBeforeSend
                    // and with FreeWaveTimeBetweenOutChars between characters.
                    if (comObj.UsingFreeWave)
                    {
                        comObj.FreeWaveCarrierGood = p.CDHolding;
                        comObj.FreeWaveClearToSend = p.CtsHolding;
                        if (!comObj.FreeWaveCarrierGood)
                        {
                            Log(eNmeaLog.LOG_NMEA_ERROR, "Wireless Carrier Lost");
                            return false;
                        }
                        if (!comObj.FreeWaveClearToSend)
                        {
                            Log(eNmeaLog.LOG_NMEA_ERROR, "Not Clear to Send");
                            return false;
                        }
                        Thread.Sleep(comObj.FreeWaveTimeBeforeSend);
                        foreach (char c in frame)
                        {
                            p.Write(new byte[] { (byte)c }, 0, 1);
                            Thread.Sleep(comObj.FreeWaveTimeBetweenOutChars);
                        }
                    }
                    else
                    {
                        byte[] b = Encoding.ASCII.GetBytes(frame);
                        p.Write(b, 0, b.Length);
                    }
                    return true;
                }
                catch (Exception e)
                {
                    Log(eNmeaLog.LOG_NMEA_ERROR, "Send failed: " + e.Message);
                    return false;
                }
            }
        }

        /// <summary>
        /// XOR of every character after the first, so the leading '$' or '@' is left out: "$AB"
        /// gives 0x41 XOR 0x42 = 0x03. The low 8 bits are returned.
        /// </summary>
        private static int Checksum(string s)
        {
            int ck = 0;
            for (int i = 1; i < s.Length; i++)
            {
                ck ^= s[i];
            }
            return ck & 0xFF;
        }

        /// <summary>
        /// Finishes the pending command with result and wakes every thread waiting on replyLock.
        /// </summary>
        private void Complete(eReqStatus result)
        {
            lock (replyLock)
            {
                NmeaResult = result;
                replyDone = true;
                Monitor.PulseAll(replyLock);
            }
        }

        // ---------------------------------------------------------------- reader thread

        private void ReadLoop()
        {
            // Reader thread: reads in chunks of up to 1024 bytes and feeds each byte to RxByte
            // until stopReader is set or a read fails. Timeouts only keep the loop checking the
            // flag.
            byte[] buf = new byte[1024];
            // Keeps the port it started with, so a port swapped by setCommHandle is never read by
            // an old loop.
            SerialPort p = port;
            while (!stopReader)
            {
                int n;
                try
                {
                    n = p.Read(buf, 0, buf.Length);
                }
                catch (TimeoutException)
                {
                    continue;
                }
                catch (Exception e)
                {
                    // A read failure during shutdown is expected and not reported; otherwise the
                    // status becomes NMEA_TERMINATED_ON_WAIT_ERROR and the loop ends.
                    if (!stopReader)
                    {
                        NmeaSts = eNmeaSts.NMEA_TERMINATED_ON_WAIT_ERROR;
                        Log(eNmeaLog.LOG_NMEA_ERROR, "Read failed: " + e.Message);
                    }
                    break;
                }
                if (n > MaxInputlength)
                {
                    MaxInputlength = n;
                }
                // In raw mode the whole chunk is logged as the reply and is not parsed, so
                // sentences in that chunk are lost.
                if (n > 0 && rawPending)
                {
                    Log(eNmeaLog.LOG_NMEA_RECV, Encoding.ASCII.GetString(buf, 0, n).Trim());
                    Complete(eReqStatus.TUNE_SUCCESS);
                    continue;
                }
                for (int i = 0; i < n; i++)
                {
                    RxByte(buf[i]);
                }
            }
        }

        /// <summary>
        /// Byte-level receive state machine. '$' or '@' starts a text line; a "$PTNTBIN," or
        /// "$PTNTBNR," start switches to binary (flags byte, length byte, data, '*', two hex
        /// digits); the pair 0xA5 0x5A starts an IMU packet.
        /// </summary>
        private void RxByte(byte b)
        {
            switch (rxState)
            {
                case eRx.IDLE:
                    if (b == '$' || b == '@')
                    {
                        rxLine.Length = 0;
                        rxLine.Append((char)b);
                        rxState = eRx.TEXT;
                    }
                    else if (b == 0xA5)
                    {
                        imuBuf[0] = b;
                        rxState = eRx.IMU_SYNC;
                    }
                    else if (b != '\r' && b != '\n')
                    {
                        // Bytes outside any frame, other than CR and LF, count as orphans.
                        Orphan(1);
                    }
                    break;
                case eRx.TEXT:
                    // CR or LF ends the line and it goes to TextLine for checksum and parsing.
                    if (b == '\r' || b == '\n')
                    {
                        rxState = eRx.IDLE;
                        TextLine(rxLine.ToString());
                    }
                    else if (b == '$' || b == '@')
                    {
                        // A new '$' or '@' inside a line drops the partial line as orphans and
                        // starts over.
                        Orphan(rxLine.Length);
                        rxLine.Length = 0;
                        rxLine.Append((char)b);
                    }
                    else
                    {
                        rxLine.Append((char)b);
                        if (rxLine.Length == 9 && (rxLine.ToString() == "$PTNTBIN," || rxLine.ToString() == "$PTNTBNR,"))
                        {
                            // Index 7 is the letter that differs: 'R' in "$PTNTBNR," and 'N' in
                            // "$PTNTBIN,".
                            binIsBNR = rxLine[7] == 'R';
                            rxState = eRx.BIN_FLAGS;
                        }
                        else if (rxLine.Length > MAX_LINE)
                        {
                            // Lines longer than MAX_LINE are dropped as orphans.
                            Orphan(rxLine.Length);
                            rxState = eRx.IDLE;
                        }
                    }
                    break;
                case eRx.BIN_FLAGS:
                    // One byte each for flags and length, so a binary body holds 0 to 255 bytes.
                    binFlags = b;
                    rxState = eRx.BIN_LEN;
                    break;
                case eRx.BIN_LEN:
                    binLen = b;
                    binPos = 0;
                    rxState = eRx.BIN_DATA;
                    break;
                case eRx.BIN_DATA:
                    if (binPos < binLen)
                    {
                        binBuf[binPos++] = b;
                        break;
                    }
                    if (b != '*')
                    {
                        // After binLen data bytes a '*' must follow; otherwise the whole frame, 9
                        // header bytes plus flags, length and data, is dropped as orphans.
                        Orphan(11 + binLen);
                        rxState = eRx.IDLE;
                        break;
                    }
                    // rxLine is reused to collect the two checksum characters.
                    rxLine.Length = 0;
                    rxState = eRx.BIN_CK;
                    break;
                case eRx.BIN_CK:
                    rxLine.Append((char)b);
                    if (rxLine.Length == 2)
                    {
                        rxState = eRx.IDLE;
                        BinFrame(rxLine.ToString());
                    }
                    break;
                case eRx.IMU_SYNC:
                    // Any other second byte drops the 0xA5 and reprocesses this byte from IDLE, so
                    // a '$' that follows is not lost.
                    if (b == 0x5A)
                    {
                        imuBuf[1] = b;
                        imuPos = 2;
                        rxState = eRx.IMU_DATA;
                    }
                    else
                    {
                        DroppedIMUbytes++;
                        rxState = eRx.IDLE;
                        RxByte(b);
                    }
                    break;
                case eRx.IMU_DATA:
                    imuBuf[imuPos++] = b;
                    // imuBuf[2] is the total packet length, header included; lengths below 6 or
                    // above 64 drop the packet at once.
                    if (imuPos > 2 && (imuBuf[2] < 6 || imuBuf[2] > imuBuf.Length))
                    {
                        DroppedIMUbytes += imuPos;
                        rxState = eRx.IDLE;
                    }
                    else if (imuPos > 2 && imuPos == imuBuf[2])
                    {
                        // The packet ends when the byte count reaches the length byte, e.g. 26
                        // bytes for a length of 26.
                        rxState = eRx.IDLE;
                        IMUPacket(imuPos);
                    }
                    break;
            }
        }

        /// <summary>
        /// Orphans count as dropped IMU bytes while the stream is in IMU mode, otherwise as
        /// orphaned NMEA characters.
        /// </summary>
        private void Orphan(int count)
        {
            if (IsIMUmode)
            {
                DroppedIMUbytes += count;
            }
            else
            {
                NmeaOrphanedChars += count;
            }
        }

        // The sentence being parsed; a query it answers leaves it in NmeaTextIn.
        private string queryLine;

        /// <summary>
        /// Checks the checksum, passes '@' lines to Reply, and dispatches '$' lines by sentence
        /// type to the parsers, counting good, bad and unknown sentences.
        /// </summary>
        private void TextLine(string line)
        {
            int star = line.LastIndexOf('*');
            int ck;
            // Exactly two hex digits must follow the last '*', matching the XOR of the text before
            // it.
            if (star < 0 || star + 3 != line.Length ||
                !int.TryParse(line.Substring(star + 1), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out ck) ||
                ck != Checksum(line.Substring(0, star)))
            {
                NmeaBadCheckSum++;
                Log(eNmeaLog.LOG_NMEA_DROP, "Bad checksum: " + line);
                return;
            }
            // body is the text between the first character and the '*'.
            string body = line.Substring(1, star - 1);
            // '@' lines are answers to register commands and are not parsed as sentences.
            if (line[0] == '@')
            {
                NmeaGoodSentences++;
                Reply(line, body);
                return;
            }
            if (LogAll)
            {
                Log(eNmeaLog.LOG_NMEA_RECV, line);
            }
            // Kept so QueryDone can hand the answering sentence to NmeaTextIn.
            queryLine = line;
            string[] f = body.Split(',');
            string adr = f[0];
            // The type is the last three letters of the address field, so any talker prefix works:
            // "HCHDG" and "PTNTHDG" both go to ParseHDG.
            string kind = adr.Length >= 3 ? adr.Substring(adr.Length - 3) : adr;
            bool known = true;
            try
            {
                switch (kind)
                {
                    case "HDG": ParseHDG(f); break;
                    case "HDT": ParseHDT(f); break;
                    case "XDR": ParseXDR(f); break;
                    case "HTM": ParseHTM(f); break;
                    case "CCD": ParseCCD(f); break;
                    case "NCD": ParseNCD(f); break;
                    case "RCD": ParseRCD(f); break;
                    case "CAL": ParseCAL(f); break;
                    case "ERR": ParseERR(f); break;
                    default: known = false; break;
                }
            }
            catch (FormatException)
            {
                // Non-numeric fields throw FormatException and too few fields throw
                // IndexOutOfRangeException; either way the sentence counts as bad and no event is
                // queued.
                NmeaBadSentences++;
                Log(eNmeaLog.LOG_NMEA_DROP, "Bad sentence: " + line);
                return;
            }
            catch (IndexOutOfRangeException)
            {
                NmeaBadSentences++;
                Log(eNmeaLog.LOG_NMEA_DROP, "Bad sentence: " + line);
                return;
            }
            if (!known)
            {
                NmeaBadSentences++;
                Log(eNmeaLog.LOG_NMEA_DROP, "Unknown sentence: " + line);
                return;
            }
            NmeaGoodSentences++;
            // A good text sentence ends IMU mode, so later stray bytes count as NMEA orphans
            // again.
            if (IsIMUmode)
            {
                IsIMUmode = false;
            }
        }

        /// <summary>
        /// Finishes a pending '@' command from its reply. "!n" is a status code where 0 means
        /// accepted; otherwise the body is the ID triple or a register value.
        /// </summary>
        private void Reply(string line, string body)
        {
            lock (replyLock)
            {
                eNmeaCmd cmd = pendingCmd;
                // Replies are taken only while an '@' command waits unfinished; late or
                // unrequested replies are logged and dropped.
                if (replyDone || (cmd != eNmeaCmd.NMEA_READ_ID && cmd != eNmeaCmd.NMEA_READ_DATA &&
                    cmd != eNmeaCmd.NMEA_WRITE_DATA && cmd != eNmeaCmd.NMEA_WRITE_TEXT))
                {
                    Log(eNmeaLog.LOG_NMEA_DROP, "Unexpected reply: " + line);
                    return;
                }
                Log(eNmeaLog.LOG_NMEA_RECV, line);
                eReqStatus result = eReqStatus.TUNE_SUCCESS;
                if (body.StartsWith("!"))
                {
                    int code;
                    if (!int.TryParse(body.Substring(1), NumberStyles.Integer, CultureInfo.InvariantCulture, out code))
                    {
                        result = eReqStatus.TUNE_BAD_SENTENCE;
                    }
                    else if (code != 0)
                    {
                        // Nonzero codes map through ErrorStatus, e.g. 4 gives TUNE_WR_PROT.
                        result = ErrorStatus(code);
                        Log(eNmeaLog.LOG_NMEA_ERROR, "Compass error " + code + " (" + result + ")");
                    }
                    else if (cmd == eNmeaCmd.NMEA_READ_DATA || cmd == eNmeaCmd.NMEA_READ_ID)
                    {
                        // A bare "!0" acknowledgement is wrong for a read, which must return a
                        // value.
                        result = eReqStatus.TUNE_BAD_SENTENCE;
                    }
                }
                else if (cmd == eNmeaCmd.NMEA_READ_ID)
                {
                    // An ID reply needs at least three fields with a numeric second one: name,
                    // firmware revision and firmware ID.
                    string[] f = body.Split(',');
                    int rev;
                    if (f.Length >= 3 && int.TryParse(f[1], NumberStyles.Integer, CultureInfo.InvariantCulture, out rev))
                    {
                        comObj.CompassName = f[0];
                        comObj.FirmwareRev = rev;
                        comObj.FirmwareID = f[2];
                        comObj.RespToX = line;
                    }
                    else
                    {
                        result = eReqStatus.TUNE_BAD_SENTENCE;
                    }
                }
                else if (cmd == eNmeaCmd.NMEA_READ_DATA)
                {
                    // A register read returns a plain decimal integer, stored in the slot chosen
                    // by idIndex.
                    int v;
                    if (int.TryParse(body, NumberStyles.Integer, CultureInfo.InvariantCulture, out v))
                    {
                        compassGetVal[(int)idIndex] = v;
                    }
                    else
                    {
                        result = eReqStatus.TUNE_BAD_SENTENCE;
                    }
                }
                else if (cmd == eNmeaCmd.NMEA_WRITE_DATA)
                {
                    // A write must be answered with "!0"; any other body is a bad sentence.
                    result = eReqStatus.TUNE_BAD_SENTENCE;
                }
                // Text commands keep the raw reply line whatever its content.
                if (cmd == eNmeaCmd.NMEA_WRITE_TEXT)
                {
                    NmeaTextIn = line;
                }
                NmeaResult = result;
                replyDone = true;
                Monitor.PulseAll(replyLock);
            }
        }

        /// <summary>
        /// Codes 1 to 8 have their own statuses; any other nonzero code becomes TUNE_DATA_BAD.
        /// </summary>
        private static eReqStatus ErrorStatus(int code)
        {
            switch (code)
            {
                case 1: return eReqStatus.TUNE_CMD_BAD;
                case 2: return eReqStatus.TUNE_TOO_MANY;
                case 3: return eReqStatus.TUNE_ADR_BAD;
                case 4: return eReqStatus.TUNE_WR_PROT;
                case 5: return eReqStatus.TUNE_EE_ERROR;
                case 6: return eReqStatus.TUNE_SYNTAX;
                case 7: return eReqStatus.TUNE_FLAG_BAD;
                case 8: return eReqStatus.TUNE_LEN_BAD;
                default: return eReqStatus.TUNE_DATA_BAD;
            }
        }

        // True when the sentence answers the pending query: its event is raised even while that sentence's output is off.
        private bool QueryDone(eReqStatus pending)
        {
            lock (replyLock)
            {
                // The match relies on NmeaResult still holding the GET_* value set by
                // processCommand, which is true only while that query is waiting.
                if (!replyDone && NmeaResult == pending)
                {
                    NmeaTextIn = queryLine;
                    NmeaResult = eReqStatus.TUNE_SUCCESS;
                    replyDone = true;
                    Monitor.PulseAll(replyLock);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Queues the event for the dispatcher thread; the reader thread never waits on a handler.
        /// </summary>
        private void Fire(eFireMsgType type, int arg)
        {
            fireQueue.Add(new FireMsg(type, arg));
        }

        // ---------------------------------------------------------------- sentence parsers

        private static int Int(string s)
        {
            // Throws FormatException on empty or non-numeric text; TextLine turns that into a bad
            // sentence.
            return int.Parse(s, NumberStyles.Integer, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// With AnglesX10 the field is tenths of a unit: "1234" gives 123.4.
        /// </summary>
        private float Angle(string s)
        {
            float v = float.Parse(s, NumberStyles.Float, CultureInfo.InvariantCulture);
            return AnglesX10 ? v / 10 : v;
        }

        /// <summary>
        /// Empty heading fields set noHeading and store 0; empty deviation, variation and direction
        /// fields give 0 or a space.
        /// </summary>
        private void ParseHDG(string[] f)
        {
            comObj.mHDG.noHeading = f[1].Length == 0;
            comObj.mHDG.heading = comObj.mHDG.noHeading ? 0 : Angle(f[1]);
            comObj.mHDG.deviation = f[2].Length == 0 ? 0 : Angle(f[2]);
            comObj.mHDG.deviationDir = f[3].Length == 0 ? ' ' : f[3][0];
            comObj.mHDG.variation = f[4].Length == 0 ? 0 : Angle(f[4]);
            comObj.mHDG.variationDir = f[5].Length == 0 ? ' ' : f[5][0];
            comObj.mHDG.count++;
            comObj.mHDG.timeRcvd = DateTime.Now;
            // QueryDone is called first, so a waiting HDG query completes even when NoHDGevent is
            // set.
            if (QueryDone(eReqStatus.GET_HDG) || !NoHDGevent)
            {
                Fire(eFireMsgType.MSG_FIRE_HDG, 0);
            }
        }

        private void ParseHDT(string[] f)
        {
            comObj.mHDT.noHeading = f[1].Length == 0;
            comObj.mHDT.heading = comObj.mHDT.noHeading ? 0 : Angle(f[1]);
            comObj.mHDT.count++;
            comObj.mHDT.timeRcvd = DateTime.Now;
            if (QueryDone(eReqStatus.GET_HDT) || !NoHDTevent)
            {
                Fire(eFireMsgType.MSG_FIRE_HDT, 0);
            }
        }

        private void ParseXDR(string[] f)
        {
            // Presence flags are cleared first, so a transducer missing from this sentence reads
            // as absent.
            comObj.mXDR.hasPitch = comObj.mXDR.hasRoll = false;
            comObj.mXDR.hasMagX = comObj.mXDR.hasMagY = comObj.mXDR.hasMagZ = false;
            // Fields come in groups of four after the address; the value is the second field of a
            // group and the name the fourth, and unknown names are skipped.
            for (int i = 1; i + 3 < f.Length; i += 4)
            {
                string v = f[i + 1];
                switch (f[i + 3])
                {
                    case "PITCH": comObj.mXDR.pitch = Angle(v); comObj.mXDR.hasPitch = true; break;
                    case "ROLL": comObj.mXDR.roll = Angle(v); comObj.mXDR.hasRoll = true; break;
                    case "MAGX": comObj.mXDR.magX = Int(v); comObj.mXDR.hasMagX = true; break;
                    case "MAGY": comObj.mXDR.magY = Int(v); comObj.mXDR.hasMagY = true; break;
                    case "MAGZ": comObj.mXDR.magZ = Int(v); comObj.mXDR.hasMagZ = true; break;
                }
            }
            comObj.mXDR.count++;
            comObj.mXDR.timeRcvd = DateTime.Now;
            if (QueryDone(eReqStatus.GET_XDR) || !NoXDRevent)
            {
                Fire(eFireMsgType.MSG_FIRE_XDR, 0);
            }
        }

        private void ParseHTM(string[] f)
        {
            // Pitch, roll and dip have no empty-field handling here, so an empty value throws and
            // the sentence counts as bad.
            comObj.mHTM.heading = f[1].Length == 0 ? 0 : Angle(f[1]);
            comObj.mHTM.headingStatus = f[2].Length == 0 ? ' ' : f[2][0];
            comObj.mHTM.pitch = Angle(f[3]);
            comObj.mHTM.pitchStatus = f[4].Length == 0 ? ' ' : f[4][0];
            comObj.mHTM.roll = Angle(f[5]);
            comObj.mHTM.rollStatus = f[6].Length == 0 ? ' ' : f[6][0];
            comObj.mHTM.dipAngle = Angle(f[7]);
            comObj.mHTM.magH = Int(f[8]);
            comObj.mHTM.count++;
            comObj.mHTM.timeRcvd = DateTime.Now;
            if (QueryDone(eReqStatus.GET_HTM) || !NoHTMevent)
            {
                Fire(eFireMsgType.MSG_FIRE_HTM, 0);
            }
        }

        private void ParseCCD(string[] f)
        {
            comObj.mCCD.tanP = Int(f[1]);
            comObj.mCCD.tanR = Int(f[2]);
            comObj.mCCD.magX = Int(f[3]);
            comObj.mCCD.magY = Int(f[4]);
            comObj.mCCD.magZ = Int(f[5]);
            comObj.mCCD.magTotal = uint.Parse(f[6], CultureInfo.InvariantCulture);
            comObj.mCCD.noHeading = f[7].Length == 0;
            comObj.mCCD.heading = comObj.mCCD.noHeading ? 0 : Angle(f[7]);
            comObj.mCCD.count++;
            comObj.mCCD.timeRcvd = DateTime.Now;
            // Feeds the six values to any averaging run started for DATA_CCD.
            Accumulate(eNmeaType.DATA_CCD, new int[] { comObj.mCCD.tanP, comObj.mCCD.tanR, comObj.mCCD.magX,
                comObj.mCCD.magY, comObj.mCCD.magZ, (int)comObj.mCCD.magTotal });
            // With a calibration object attached, each CCD sample is collected on the reader
            // thread, and NotifyCollect follows later on the dispatch side.
            MagCal cal = CalObj;
            if (cal != null)
            {
                cal.Collect();
                Fire(eFireMsgType.MSG_FIRE_COLLECT, 0);
            }
            if (QueryDone(eReqStatus.GET_CCD) || !NoCCDevent)
            {
                Fire(eFireMsgType.MSG_FIRE_CCD, 0);
            }
        }

        private void ParseNCD(string[] f)
        {
            comObj.mNCD.tanP = Int(f[1]);
            comObj.mNCD.tanR = Int(f[2]);
            comObj.mNCD.magN = Int(f[3]);
            comObj.mNCD.magE = Int(f[4]);
            comObj.mNCD.magH = Int(f[5]);
            comObj.mNCD.magV = Int(f[6]);
            comObj.mNCD.noHeading = f[7].Length == 0;
            comObj.mNCD.heading = comObj.mNCD.noHeading ? 0 : Angle(f[7]);
            comObj.mNCD.count++;
            comObj.mNCD.timeRcvd = DateTime.Now;
            Accumulate(eNmeaType.DATA_NCD, new int[] { comObj.mNCD.tanP, comObj.mNCD.tanR, comObj.mNCD.magN,
                comObj.mNCD.magE, comObj.mNCD.magH, comObj.mNCD.magV });
            if (QueryDone(eReqStatus.GET_NCD) || !NoNCDevent)
            {
                Fire(eFireMsgType.MSG_FIRE_NCD, 0);
            }
        }

        /// <summary>
        /// Needs ten integer fields after the address; all ten are also fed to DATA_RCD averaging.
        /// </summary>
        private void ParseRCD(string[] f)
        {
            int[] v = new int[10];
            for (int i = 0; i < 10; i++)
            {
                v[i] = Int(f[i + 1]);
            }
            comObj.mRCD.tiltAp = v[0];
            comObj.mRCD.tiltAm = v[1];
            comObj.mRCD.tiltBp = v[2];
            comObj.mRCD.tiltBm = v[3];
            comObj.mRCD.magA = v[4];
            comObj.mRCD.magB = v[5];
            comObj.mRCD.magC = v[6];
            comObj.mRCD.magAsr = v[7];
            comObj.mRCD.magBsr = v[8];
            comObj.mRCD.magCsr = v[9];
            comObj.mRCD.count++;
            comObj.mRCD.timeRcvd = DateTime.Now;
            Accumulate(eNmeaType.DATA_RCD, v);
            if (QueryDone(eReqStatus.GET_RCD) || !NoRCDevent)
            {
                Fire(eFireMsgType.MSG_FIRE_RCD, 0);
            }
        }

        private void ParseCAL(string[] f)
        {
            comObj.mCAL.tanP = Int(f[1]);
            comObj.mCAL.tanR = Int(f[2]);
            comObj.mCAL.magX = Int(f[3]);
            comObj.mCAL.magY = Int(f[4]);
            comObj.mCAL.magZ = Int(f[5]);
            comObj.mCAL.noHeading = f[6].Length == 0;
            comObj.mCAL.heading = comObj.mCAL.noHeading ? 0 : Angle(f[6]);
            comObj.mCAL.numSaved = Int(f[7]);
            comObj.mCAL.calStatus = f[8].Length == 0 ? ' ' : f[8][0];
            comObj.mCAL.count++;
            comObj.mCAL.timeRcvd = DateTime.Now;
            // CAL events are queued for every CAL sentence, since no suppress flag exists for
            // them.
            Fire(eFireMsgType.MSG_FIRE_CAL, 0);
        }

        private void ParseERR(string[] f)
        {
            // Only the low 8 bits of the flags are kept; the SerialAlert event carries them.
            int flags = Int(f[1]) & 0xFF;
            comObj.SerialFlags = (byte)flags;
            Log(eNmeaLog.LOG_NMEA_ERROR, "Serial flags " + flags);
            Fire(eFireMsgType.MSG_FIRE_SERIAL_ALERT, flags);
            // Either reset bit marks the unit as reset and queues a WasReset event besides the
            // alert.
            if ((flags & (CompassCom.MASK_PowerOnReset | CompassCom.MASK_TimeOutReset)) != 0)
            {
                comObj.UnitWasReset = true;
                Fire(eFireMsgType.MSG_FIRE_WAS_RESET, 0);
            }
        }

        private void BinFrame(string ckText)
        {
            // The checksum covers the header text after '$', the flag and length bytes and every
            // data byte, XORed together.
            int ck = Checksum(binIsBNR ? "$PTNTBNR," : "$PTNTBIN,") ^ binFlags ^ binLen;
            for (int i = 0; i < binLen; i++)
            {
                ck ^= binBuf[i];
            }
            int got;
            if (!int.TryParse(ckText, NumberStyles.HexNumber, CultureInfo.InvariantCulture, out got) || got != ck)
            {
                NmeaBadCheckSum++;
                Log(eNmeaLog.LOG_NMEA_DROP, "Bad checksum: $PTNT" + (binIsBNR ? "BNR" : "BIN") + " binary");
                return;
            }
            NmeaGoodSentences++;
            if (LogAll)
            {
                Log(eNmeaLog.LOG_NMEA_RECV, "$PTNT" + (binIsBNR ? "BNR" : "BIN") + " flags " + binFlags + ", " + binLen + " bytes");
            }
            // A readable summary stands in for the binary line when a query hands it to
            // NmeaTextIn.
            queryLine = "$PTNT" + (binIsBNR ? "BNR" : "BIN") + " flags " + binFlags + ", " + binLen + " bytes";
            if (binIsBNR)
            {
                ParseBNR();
            }
            else
            {
                ParseBIN();
            }
        }

        private int wordPos;

        /// <summary>
        /// Reads a little-endian 16-bit word at wordPos and moves on 2 bytes: 0x34 0x12 gives
        /// 0x1234; 0xFF 0xFF gives -1 signed or 65535 unsigned.
        /// </summary>
        private int Word(bool unsigned)
        {
            int v = binBuf[wordPos] | (binBuf[wordPos + 1] << 8);
            wordPos += 2;
            return unsigned ? v : (short)v;
        }

        /// <summary>
        /// Signed word, the default for data fields.
        /// </summary>
        private int W()
        {
            return Word(false);
        }

        // True when the binary body holds every group that binFlags names (groupWords: the words of the group of each
        // flag bit); a shorter body counts as a bad sentence.
        private bool BinFits(int[] groupWords)
        {
            // Example: BIN flags 0x82 set bits 1 and 7, needing 2 × (8 + 8) = 32 bytes.
            int need = 0;
            for (int bit = 0; bit < 8; bit++)
            {
                if ((binFlags & (1 << bit)) != 0)
                {
                    need += 2 * groupWords[bit];
                }
            }
            if (need > binLen)
            {
                NmeaBadSentences++;
                return false;
            }
            return true;
        }

        private void ParseBIN()
        {
            wordPos = 0;
            int fl = binFlags;
            // Word counts by flag bit; bit 0 has no group in BIN, so it costs nothing and raises
            // nothing.
            if (!BinFits(new int[] { 0, 8, 7, 8, 6, 8, 8, 8 }))
            {
                return;
            }
            StatList stat = new StatList();
            // Works on a local copy and stores it back into comObj.mBIN when done.
            WELRAVEX_BIN m = comObj.mBIN;
            m.hasRawTiltData = (fl & 2) != 0;
            m.hasRawMagData = (fl & 4) != 0;
            m.hasRawAccelData = (fl & 8) != 0;
            m.hasRawGyroData = (fl & 16) != 0;
            m.hasNormTiltData = (fl & 32) != 0;
            m.hasNormMagData = (fl & 64) != 0;
            m.hasAngleData = (fl & 128) != 0;
            // Groups must be read in ascending bit order, since each W() consumes the next word.
            if (m.hasRawTiltData)
            {
                stat.Add(m.tiltAp = W(), m.tiltAm = W(), m.tiltBp = W(), m.tiltBm = W(),
                    m.tiltRefAp = W(), m.tiltRefAm = W(), m.tiltRefBp = W(), m.tiltRefBm = W());
            }
            if (m.hasRawMagData)
            {
                stat.Add(m.magA = W(), m.magB = W(), m.magC = W(), m.magSumA = W(), m.magSumB = W(), m.magSumC = W(),
                    m.magBridgeVolts = W());
            }
            if (m.hasRawAccelData)
            {
                stat.Add(m.accelAx = W(), m.accelAy = W(), m.accelBx = W(), m.accelBy = W(),
                    m.accelAvref = W(), m.accelBvref = W(), m.accelAtemp = W(), m.accelBtemp = W());
            }
            if (m.hasRawGyroData)
            {
                stat.Add(m.rawGyroA = W(), m.rawGyroB = W(), m.gyroAvref = W(), m.gyroBvref = W(),
                    m.gyroAtemp = W(), m.gyroBtemp = W());
            }
            if (m.hasNormTiltData)
            {
                stat.Add(m.tiltA = W(), m.tiltB = W(), m.gyroA = W(), m.gyroB = W(),
                    m.accelA = W(), m.accelB = W(), m.accelZ = W(), m.bridgeMeas = W());
            }
            if (m.hasNormMagData)
            {
                stat.Add(m.tiltX = W(), m.tiltY = W(), m.magX = W(), m.magY = W(), m.magZ = W(),
                    m.magN = W(), m.magE = W(), m.magV = W());
            }
            if (m.hasAngleData)
            {
                // Heading is read unsigned; every other field is signed.
                stat.Add(m.heading = Word(true), m.pitch = W(), m.roll = W(), m.dip = W(), m.magH = W(),
                    m.accelTotal = W(), m.input_mV = W(), m.ambientTemp = W());
            }
            m.count++;
            m.timeRcvd = DateTime.Now;
            comObj.mBIN = m;
            Accumulate(eNmeaType.DATA_BIN, stat.ToArray());
            if (QueryDone(eReqStatus.GET_BIN) || !NoBINevent)
            {
                // The flags travel with the event so Dispatch raises one event per group present.
                Fire(eFireMsgType.MSG_FIRE_BIN, fl);
            }
        }

        private void ParseBNR()
        {
            wordPos = 0;
            int fl = binFlags;
            // BNR uses every bit, 0 to 7, and a different group layout from BIN.
            if (!BinFits(new int[] { 17, 10, 17, 7, 11, 9, 11, 13 }))
            {
                return;
            }
            StatList stat = new StatList();
            WELRAVEX_BNR m = comObj.mBNR;
            m.hasMixData = (fl & 1) != 0;
            m.hasRawGyroData = (fl & 2) != 0;
            m.hasRawAccelData = (fl & 4) != 0;
            m.hasRawMagData = (fl & 8) != 0;
            m.hasNormTiltData = (fl & 16) != 0;
            m.hasNormMagData = (fl & 32) != 0;
            m.hasIMUdata = (fl & 64) != 0;
            m.hasCompassData = (fl & 128) != 0;
            if (m.hasMixData)
            {
                stat.Add(m.bubbleXnow = W(), m.accelX = W(), m.gyroXnow = W(), m.gyroP = W(), m.angleP = W(),
                    m.bubbleYnow = W(), m.accelY = W(), m.gyroYnow = W(), m.gyroR = W(), m.angleRnow = W(),
                    m.angleR = W(), m.groundSpeed = W(), m.accelZ = W(), m.circlingCorrection = W(), m.gyroH = W(),
                    m.angleH = W(), m.statusFlags = Word(true));
                // Two bits of statusFlags are decoded: bit 0 is isCircling, bit 1 is
                // gyroZwasGTmin.
                m.isCircling = (m.statusFlags & 1) != 0;
                m.gyroZwasGTmin = (m.statusFlags & 2) != 0;
            }
            if (m.hasRawGyroData)
            {
                stat.Add(m.rawGyroA = W(), m.rawGyroB = W(), m.rawGyroC = W(), m.gyroAtemp = W(), m.gyroBtemp = W(),
                    m.gyroCtemp = W(), m.gyroAnow = W(), m.gyroBnow = W(), m.gyroCnow = W(), m.magBridgeMeas = W());
            }
            if (m.hasRawAccelData)
            {
                stat.Add(m.tiltAp = W(), m.tiltAm = W(), m.tiltBp = W(), m.tiltBm = W(), m.tiltRefAp = W(),
                    m.tiltRefAm = W(), m.tiltRefBp = W(), m.tiltRefBm = W(), m.magBridgeMeas = W(), m.tiltTempGain = W(),
                    m.rawAccelA = W(), m.rawAccelB = W(), m.rawAccelC = W(), m.smoothTemp = W(), m.accelAnow = W(),
                    m.accelBnow = W(), m.accelCnow = W());
            }
            if (m.hasRawMagData)
            {
                stat.Add(m.magA = W(), m.magB = W(), m.magC = W(), m.magSumA = W(), m.magSumB = W(), m.magSumC = W(),
                    m.magBridgeMeas = W());
            }
            if (m.hasNormTiltData)
            {
                stat.Add(m.accelXnow = W(), m.accelYnow = W(), m.accelZnow = W(), m.gyroXnow = W(), m.gyroYnow = W(),
                    m.gyroZnow = W(), m.anglePnow = W(), m.angleRnow = W(), m.angleHnow = W(), m.bubbleXnow = W(),
                    m.bubbleYnow = W());
            }
            if (m.hasNormMagData)
            {
                stat.Add(m.magX = W(), m.magY = W(), m.magZ = W(), m.magN = W(), m.magE = W(), m.magV = W(),
                    m.angleP = W(), m.angleR = W(), m.angleH = W());
            }
            if (m.hasIMUdata)
            {
                stat.Add(m.accelXnow = W(), m.accelYnow = W(), m.accelZnow = W(), m.magXnow = W(), m.magYnow = W(),
                    m.magZnow = W(), m.gyroXnow = W(), m.gyroYnow = W(), m.gyroZnow = W(), m.bubbleXnow = W(),
                    m.bubbleYnow = W());
            }
            if (m.hasCompassData)
            {
                int temp;
                stat.Add(m.heading = Word(true), m.pitch = W(), m.roll = W(), m.incline = W(), m.dip = W(), m.magH = W(),
                    m.magTotal = W(), m.accelTotal = W(), m.input_mV = W(), temp = W(), m.gyroP = W(), m.gyroR = W(),
                    m.gyroH = W());
                // Temperature arrives in hundredths: 2350 gives 23.5.
                m.ambientTemp = temp / 100f;
            }
            m.count++;
            m.timeRcvd = DateTime.Now;
            comObj.mBNR = m;
            Accumulate(eNmeaType.DATA_BNR, stat.ToArray());
            if (QueryDone(eReqStatus.GET_BNR) || !NoBNRevent)
            {
                Fire(eFireMsgType.MSG_FIRE_BNR, fl);
            }
        }

        /// <summary>
        /// Collects a frame's words in arrival order for averaging; values past MAX_ACCUM_VARS are
        /// silently dropped.
        /// </summary>
        private class StatList
        {
            private int[] v = new int[CompassCom.MAX_ACCUM_VARS];
            private int n;
            public void Add(params int[] values)
            {
                foreach (int x in values)
                {
                    if (n < v.Length)
                    {
                        v[n++] = x;
                    }
                }
            }
            public int[] ToArray()
            {
                int[] r = new int[n];
                Array.Copy(v, r, n);
                return r;
            }
        }

        /// <summary>
        /// Checks and unpacks an IMU packet: the checksum is the low byte of the sum of bytes 2
        /// through len-2, compared with the last byte. A good packet switches the stream to IMU
        /// mode.
        /// </summary>
        private void IMUPacket(int len)
        {
            int sum = 0;
            for (int i = 2; i < len - 1; i++)
            {
                sum += imuBuf[i];
            }
            // At least 26 bytes are needed: sync, length, one unsigned word, ten signed words and
            // the checksum.
            if ((sum & 0xFF) != imuBuf[len - 1] || len < 26)
            {
                IMUcheckSumErrors++;
                return;
            }
            GoodIMUpackets++;
            IsIMUmode = true;
            IMUintData[0] = imuBuf[0];
            IMUintData[1] = imuBuf[1];
            IMUintData[2] = imuBuf[2];
            // Bytes 3 and 4 form one unsigned little-endian word.
            IMUintData[3] = imuBuf[3] | (imuBuf[4] << 8);
            // Signed words from byte 5 onward are divided by these factors: bytes 0x10 0xFF give
            // -240, and -0.24 after dividing by 1000.
            double[] scale = { 1000, 1000, 1000, 10000, 10000, 10000, 100, 100, 100, 100 };
            for (int i = 0; i < 10; i++)
            {
                int v = (short)(imuBuf[5 + 2 * i] | (imuBuf[6 + 2 * i] << 8));
                IMUintData[4 + i] = v;
                IMUdblData[4 + i] = v / scale[i];
            }
            IMUintData[14] = imuBuf[len - 1];
            if (LogAll)
            {
                StringBuilder sb = new StringBuilder("IMU");
                for (int i = 3; i < 15; i++)
                {
                    sb.Append(i == 3 ? " " : ",").Append(IMUintData[i]);
                }
                Log(eNmeaLog.LOG_NMEA_RECV, sb.ToString());
            }
            // Throttles events, not parsing: every packet updates the arrays, but an event is
            // queued only when 1000/rate ms have passed since the last one.
            int rate = DisplayUpdateRate;
            if (rate > 0 && (DateTime.Now - lastIMUfire).TotalMilliseconds >= 1000.0 / rate)
            {
                lastIMUfire = DateTime.Now;
                Fire(eFireMsgType.MSG_FIRE_IMU_DATA, 0);
            }
        }

        // ---------------------------------------------------------------- statistics

        public void initStatData(short count, eNmeaType type)
        {
            // Starts an averaging run over the next count sentences of type; a count of 0 or less
            // stops the run, and a new call replaces any run in progress.
            lock (accum)
            {
                statType = type;
                statCount = count;
                statN = 0;
                for (int i = 0; i < accum.Length; i++)
                {
                    accum[i] = new sAvgAccum();
                }
            }
        }

        /// <summary>
        /// Adds one sample to the running min, max, sum and sum of squares; after statCount samples
        /// it writes the results to comObj.Stat, ends the run and queues a Stats event.
        /// </summary>
        private void Accumulate(eNmeaType type, int[] values)
        {
            lock (accum)
            {
                // Samples of another sentence type, or with no run active, are ignored.
                if (type != statType || statCount <= 0)
                {
                    return;
                }
                for (int i = 0; i < values.Length && i < accum.Length; i++)
                {
                    int x = values[i];
                    // The first sample seeds min and max.
                    if (statN == 0)
                    {
                        accum[i].max = accum[i].min = x;
                    }
                    else
                    {
                        if (x > accum[i].max)
                        {
                            accum[i].max = x;
                        }
                        if (x < accum[i].min)
                        {
                            accum[i].min = x;
                        }
                    }
                    accum[i].sum += x;
                    accum[i].sumSquare += (double)x * x;
                }
                if (++statN < statCount)
                {
                    return;
                }
                int n = statN;
                for (int i = 0; i < accum.Length; i++)
                {
                    // Results are written for every accumulator, including slots this sentence
                    // type never filled.
                    comObj.Stat[i].avg = (int)Math.Round((double)accum[i].sum / n);
                    comObj.Stat[i].max = accum[i].max;
                    comObj.Stat[i].min = accum[i].min;
                    // Sample variance from the sums, e.g. values 1, 2, 3: n=3, sum=6,
                    // sumSquare=14, var=(42-36)/6=1, so avg=2 and sixStdDev=6; a single sample
                    // gives 0.
                    double var = n < 2 ? 0 : (n * accum[i].sumSquare - (double)accum[i].sum * accum[i].sum) / ((double)n * (n - 1));
                    comObj.Stat[i].sixStdDev = var > 0 ? (int)Math.Round(6 * Math.Sqrt(var)) : 0;
                }
                // The run ends here and later samples are ignored until initStatData is called
                // again.
                statType = eNmeaType.DATA_UNKNOWN;
                statCount = 0;
                Fire(eFireMsgType.MSG_FIRE_STATS, (int)type);
            }
        }

        // ---------------------------------------------------------------- event dispatch

        private void DispatchLoop()
        {
            // Dispatcher thread: blocks on the queue and handles messages one at a time, in
            // arrival order.
            foreach (FireMsg msg in fireQueue.GetConsumingEnumerable())
            {
                try
                {
                    // With a UI context, Send blocks until the handlers finish on that thread;
                    // without one, handlers run here.
                    if (uiContext != null)
                    {
                        FireMsg m = msg;
                        uiContext.Send(delegate { DispatchOnUi(m); }, null);
                    }
                    else
                    {
                        Dispatch(msg);
                    }
                }
                catch (Exception e)
                {
                    // Exceptions are logged and the loop continues with the next message.
                    Log(eNmeaLog.LOG_NMEA_ERROR, "Event handler failed: " + e.Message);
                }
            }
        }

        // The handlers pump messages (Application.DoEvents); under Mono that is safe on the UI thread only. Send waits
        // for each handler, so a pumping handler is not re-entered by the next event.
        private void DispatchOnUi(FireMsg msg)
        {
            try
            {
                Dispatch(msg);
            }
            catch (Exception e)
            {
                Log(eNmeaLog.LOG_NMEA_ERROR, "Event handler failed: " + e.Message);
            }
        }

        /// <summary>
        /// Turns a queued message into event calls; BIN and BNR messages raise one event for each
        /// flag bit set, checked from low to high.
        /// </summary>
        private void Dispatch(FireMsg msg)
        {
            short p = ComPort;
            int fl = msg.arg;
            switch (msg.type)
            {
                case eFireMsgType.MSG_FIRE_HDG: raise_HDG?.Invoke(p); break;
                case eFireMsgType.MSG_FIRE_HDT: raise_HDT?.Invoke(p); break;
                case eFireMsgType.MSG_FIRE_XDR: raise_XDR?.Invoke(p); break;
                case eFireMsgType.MSG_FIRE_HTM: raise_HTM?.Invoke(p); break;
                case eFireMsgType.MSG_FIRE_CCD: raise_CCD?.Invoke(p); break;
                case eFireMsgType.MSG_FIRE_NCD: raise_NCD?.Invoke(p); break;
                case eFireMsgType.MSG_FIRE_RCD: raise_RCD?.Invoke(p); break;
                case eFireMsgType.MSG_FIRE_CAL: raise_CAL?.Invoke(p); break;
                // Bit 0 raises nothing here, matching the empty bit-0 group in ParseBIN.
                case eFireMsgType.MSG_FIRE_BIN:
                    if ((fl & 2) != 0) raise_RawTiltData?.Invoke(p);
                    if ((fl & 4) != 0) raise_RawMagData?.Invoke(p);
                    if ((fl & 8) != 0) raise_RawAccelData?.Invoke(p);
                    if ((fl & 16) != 0) raise_RawGyroData?.Invoke(p);
                    if ((fl & 32) != 0) raise_NormTiltData?.Invoke(p);
                    if ((fl & 64) != 0) raise_NormMagData?.Invoke(p);
                    if ((fl & 128) != 0) raise_AngleData?.Invoke(p);
                    break;
                case eFireMsgType.MSG_FIRE_BNR:
                    if ((fl & 1) != 0) raise_AV_MixData?.Invoke(p);
                    if ((fl & 2) != 0) raise_AV_RawGyroData?.Invoke(p);
                    if ((fl & 4) != 0) raise_AV_RawAccelData?.Invoke(p);
                    if ((fl & 8) != 0) raise_AV_RawMagData?.Invoke(p);
                    if ((fl & 16) != 0) raise_AV_NormTiltData?.Invoke(p);
                    if ((fl & 32) != 0) raise_AV_NormMagData?.Invoke(p);
                    if ((fl & 64) != 0) raise_AV_IMUdata?.Invoke(p);
                    if ((fl & 128) != 0) raise_AV_CompassData?.Invoke(p);
                    break;
                case eFireMsgType.MSG_FIRE_IMU_DATA: raise_IMU?.Invoke(p); break;
                case eFireMsgType.MSG_FIRE_STATS: raise_Stats?.Invoke(p, msg.arg); break;
                case eFireMsgType.MSG_FIRE_WAS_RESET: raise_WasReset?.Invoke(p); break;
                case eFireMsgType.MSG_FIRE_SERIAL_ALERT: raise_SerialAlert?.Invoke(p, (short)msg.arg); break;
                // The second half of calibration collection: Collect already ran on the reader
                // thread, and NotifyCollect runs here on the dispatch side.
                case eFireMsgType.MSG_FIRE_COLLECT:
                    MagCal cal = CalObj;
                    if (cal != null)
                    {
                        cal.NotifyCollect();
                    }
                    break;
            }
        }

        // ---------------------------------------------------------------- log

        private void Log(eNmeaLog kind, string text)
        {
            // Appends a time-stamped, tagged line to the in-memory log; unlisted kinds are tagged
            // "Error: ".
            string tag;
            switch (kind)
            {
                case eNmeaLog.LOG_NMEA_SEND: tag = "Sent: "; break;
                case eNmeaLog.LOG_NMEA_RECV: tag = "Rcvd: "; break;
                case eNmeaLog.LOG_NMEA_START: tag = "Start: "; break;
                case eNmeaLog.LOG_NMEA_END: tag = "End: "; break;
                case eNmeaLog.LOG_NMEA_DROP: tag = "Dropped: "; break;
                case eNmeaLog.LOG_NMEA_TIMEOUT: tag = "Timeout: "; break;
                case eNmeaLog.LOG_MUX: tag = "Mux: "; break;
                default: tag = "Error: "; break;
            }
            lock (logLock)
            {
                logText.Append(DateTime.Now.ToString("HH:mm:ss.fff")).Append(' ').Append(tag).Append(text).Append("\r\n");
                // When the log passes 1,000,000 characters, only the newest 500,000 are kept.
                if (logText.Length > 1000000)
                {
                    logText.Remove(0, logText.Length - 500000);
                }
            }
        }

        /// <summary>
        /// Returns everything logged since the last call and empties the log.
        /// </summary>
        public eReqStatus getLogString(out string log)
        {
            lock (logLock)
            {
                log = logText.ToString();
                logText.Length = 0;
            }
            return eReqStatus.TUNE_SUCCESS;
        }

        // ---------------------------------------------------------------- GPS

        private void OpenGPS()
        {
            // Opens the GPS port at GPSbaud and starts its reader; failure only sets GPSportValid
            // false and logs, leaving the compass link open.
            string name = PortName(comObj.GPSPortNum);
            try
            {
                gpsPort = new SerialPort(name, (int)comObj.GPSbaud, Parity.None, 8, StopBits.One);
                gpsPort.ReadTimeout = READ_POLL;
                gpsPort.Open();
            }
            catch (Exception e)
            {
                gpsPort = null;
                GPSportValid = false;
                Log(eNmeaLog.LOG_NMEA_ERROR, "GPS port " + name + ": " + e.Message);
                return;
            }
            GPSportValid = true;
            gpsReader = new Thread(GPSLoop);
            gpsReader.IsBackground = true;
            gpsReader.Name = "CNmea GPS reader";
            gpsReader.Start();
        }

        private void GPSLoop()
        {
            // Builds '$'-started lines from the GPS port and passes complete ones to GPSLine;
            // bytes before the first '$' are ignored.
            SerialPort p = gpsPort;
            byte[] buf = new byte[512];
            StringBuilder line = new StringBuilder();
            while (!stopReader)
            {
                int n;
                try
                {
                    n = p.Read(buf, 0, buf.Length);
                }
                catch (TimeoutException)
                {
                    continue;
                }
                catch (Exception)
                {
                    gpsErrors++;
                    break;
                }
                for (int i = 0; i < n; i++)
                {
                    char c = (char)buf[i];
                    if (c == '$')
                    {
                        // A '$' arriving inside an unfinished line counts as a GPS error, and the
                        // partial line is dropped.
                        if (line.Length > 0)
                        {
                            gpsErrors++;
                        }
                        line.Length = 0;
                        line.Append(c);
                    }
                    else if (c == '\r' || c == '\n')
                    {
                        if (line.Length > 0)
                        {
                            GPSLine(line.ToString());
                        }
                        line.Length = 0;
                    }
                    else if (line.Length > 0 && line.Length < MAX_LINE)
                    {
                        line.Append(c);
                    }
                    else if (line.Length >= MAX_LINE)
                    {
                        // An overlong line counts as an error and is dropped.
                        gpsErrors++;
                        line.Length = 0;
                    }
                }
            }
        }

        /// <summary>
        /// GPS lines use the same checksum rule as compass sentences; only $GPRMC is kept,
        /// announced and forwarded to the compass port.
        /// </summary>
        private void GPSLine(string s)
        {
            int star = s.LastIndexOf('*');
            int ck;
            if (star < 0 || star + 3 != s.Length ||
                !int.TryParse(s.Substring(star + 1), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out ck) ||
                ck != Checksum(s.Substring(0, star)))
            {
                gpsErrors++;
                return;
            }
            GPSsentenceCount++;
            if (s.StartsWith("$GPRMC"))
            {
                lastRMC = s;
                Fire(eFireMsgType.MSG_FIRE_RMC, 0);
                SendRaw(s + "\r\n");
            }
        }

        // ---------------------------------------------------------------- mux

        public short SetMux(short port, short relay)
        {
            // Opens the given port at 9600 8N1 only long enough to send one relay command, then
            // closes it; returns 0, or MUX_NO_IO_OBJECT on any failure.
            string name = PortName(port);
            try
            {
                using (SerialPort mux = new SerialPort(name, 9600, Parity.None, 8, StopBits.One))
                {
                    mux.Open();
                    // The relay number goes out in hex: relay 10 sends "RA\r\n".
                    byte[] b = Encoding.ASCII.GetBytes("R" + relay.ToString("X") + "\r\n");
                    mux.Write(b, 0, b.Length);
                    mux.Close();
                }
            }
            catch (Exception e)
            {
                Log(eNmeaLog.LOG_MUX, "Port " + name + " relay " + relay + " failed: " + e.Message);
                return CompassCom.MUX_NO_IO_OBJECT;
            }
            Log(eNmeaLog.LOG_MUX, "Port " + name + " relay " + relay);
            return 0;
        }
    }
}
