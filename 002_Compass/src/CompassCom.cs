/*
 * Holds the state of one serial link to a compass and wraps the CNmea object that does the
 * sentence exchange. SetCommPort and SetCommBaud create that object, or re-point it, once both are
 * set. Most request methods then check that it exists and that its status is below
 * NMEA_THREAD_INITING, stage a value or text on it, call processCommand and return its status. The
 * table methods turn raw calibration averages into fixed-point tables, lay them out column by
 * column and write them to EEPROM as records of up to eight words; the matching Get methods read
 * records back and parse the reply. The Average methods set up statistics on the CNmea object and
 * then switch a sentence on at a fast rate. StartCalibrate opens the log files and holds a MagCal
 * object, which CalibrateCmd releases on abort.
 */
using System;
using System.Text;
using Microsoft.Win32;
using System.IO;
using System.IO.Ports;
using System.Threading;

namespace Compass
{
    public class CompassCom
    {
        // EEPROM layout and sentence limits
        public const int TILT_TABLE_ADR = 770;
        public const int DEV_TABLE_ADR = 1104;
        public const int EE_ALIGN = 8;
        public const int MAX_NMEA_TEXT_LENGTH = 200;
        public const int MAX_SENTENCE_LENGTH = 110;
        /// <summary>
        /// THRESHOLDERR is the code PutTiltTable2 puts in errCode when its two tilt samples differ,
        /// in any of the first four columns of a row, by more than that row's entry in errTable.
        /// </summary>
        public const int THRESHOLDERR = 112;

        // TNT bitmask constants
        public const int XDR_HAS_PITCH = 1;
        /// <summary>
        /// Each XDR_HAS_ and MASK_ value is a distinct single bit, so several flags can be combined
        /// with | and tested one at a time with &amp;.
        /// </summary>
        public const int XDR_HAS_ROLL = 2;
        public const int XDR_HAS_MAG_X = 4;
        public const int XDR_HAS_MAG_Y = 8;
        public const int XDR_HAS_MAG_Z = 16;
        public const int MASK_RxOverRun = 1;
        public const int MASK_RxFramingErr = 2;
        public const int MASK_RxBufOverRun = 4;
        public const int MASK_RxCheckSumErr = 8;
        public const int MASK_UnknownSent = 16;
        public const int MASK_EEreadError = 32;
        public const int MASK_PowerOnReset = 64;
        public const int MASK_TimeOutReset = 128;

        // Table sizes and addresses
        public const int MAX_ACCUM_VARS = 20;
        /// <summary>
        /// TiltTableRows times TiltTableCols gives 162 words. PutTiltTable2 sends them and
        /// GetTiltTable reads them back, column after column, starting at TILT_TABLE_ADR.
        /// </summary>
        public const int TiltTableRows = 18;
        public const int TiltTableCols = 9;
        /// <summary>
        /// A raw tilt row carries column 0 plus four groups of nine columns. PutTiltTable2 starts
        /// the groups at 1, 10, 19 and 28 and reads eight columns past each start, so the highest
        /// index it uses is 36.
        /// </summary>
        public const int RawTiltTableCols = 37;
        /// <summary>
        /// SetMuxPosition returns these negative codes in place of the SetMux result when NmeaObj
        /// is missing or an argument is out of range.
        /// </summary>
        public const int BAD_MUX_PORT = -100;
        public const int BAD_RELAY_NUM = -200;
        public const int MUX_NO_IO_OBJECT = -300;
        /// <summary>
        /// The gyro temperature table has 7 rows, packed from triplets of RawGyroAverages rows 0 to
        /// 20. It has 8 columns, four for gyro A and four for gyro B: temperature, value and two
        /// slopes, as PutRoomTempGyroData fills them.
        /// </summary>
        public const int GyroTempTableRows = 7;
        public const int GyroTempTableCols = 8;
        /// <summary>
        /// GyroTableRows times GyroTableCols gives the 81 words written from GYRO_TABLE_ADR. Row 8
        /// is the reference row that PutGyroTable subtracts from every row.
        /// </summary>
        public const int GyroTableRows = 9;
        public const int GyroTableCols = 9;
        public const int GYRO_TABLE_ADR = 1660;
        /// <summary>
        /// AVgyroRoomTempRow is the row PutAVgyroTempTable may overwrite with a measured point. The
        /// temperatures in rows 3 and 5 bound which points it accepts.
        /// </summary>
        public const int AVgyroRoomTempRow = 4;
        public const int AVgyroTempTableAddress = 1536;
        public const int AVgyroTempTableRows = 12;
        public const int AVgyroTempTableCols = 12;
        /// <summary>
        /// RawAVgyroAverages holds three raw rows for each of the 12 rows of AVgyroTempTable. Raw
        /// rows 12, 13 and 14 also supply the slope numerators.
        /// </summary>
        public const int RawAVgyroAveragesRows = 36;
        public const int RawAVgyroAveragesCols = 6;
        /// <summary>
        /// The AV gyro table is 9 by 19: column 0, then six groups of one magnitude and two
        /// direction words. That makes 171 words written from AVgyroTableAddress.
        /// </summary>
        public const int AVgyroTableRows = 9;
        public const int AVgyroTableCols = 19;
        public const int AVgyroTableAddress = 1824;

        /// <summary>
        /// GyroAvref and GyroBvref hold the first word of each gyro half as GetGyroTempTable reads
        /// it. PutRoomTempGyroData writes them back unchanged.
        /// </summary>
        public int GyroAvref;
        public int GyroBvref;

        // Calibration files
        public StreamWriter CalResults;
        /// <summary>
        /// StartCalibrate opens these streams when it builds a new MagCal. They are closed and set
        /// to null on a setup error or by the abort command in CalibrateCmd.
        /// </summary>
        public StreamWriter CalProgress;
        public StreamWriter CalDataWr;
        public StreamReader CalDataRd;

        public string NMEA_WR_FMT = "@I{0:X}={1:D}";
        public string NMEA_RD_FMT = "@I{0:X}?{1:D}T";

        public sStat[] Stat = new sStat[MAX_ACCUM_VARS];

        // Global Variables
        public int CommRetries = 1;

        // Freewave information
        public uint FreeWaveBaudRate = 115200;         // baud rate used in link with TNT
        public int FreeWaveWaitBetweenControlC = 1350;      // time to wait between Ctrl-C tries (ms)
        public string FreeWaveTalkToCompass = "talk att\r\n\0";
        public int FreeWaveTimeBetweenOutChars = 22;    //Per Freewave manual >7.0 msec for high baud rates
        public int FreeWaveResponseTimeOut = 1000;      // Freewave response times for ctrl-C, link timeout
        public int FreeWaveStartDelay = 3000;
        public int FreeWaveTimeBeforeSend = 50;         // wait a bit before sending any char except ctrl-C

        // Array of possible NMEA text rates
        private short[] actualRate = new short[] { 0, 1, 2, 3, 6, 12, 20, 30, 60, 120, 180, 300, 413, 600, 825, 1200, 206, 118, 59, 31, 15, 8, 4, 2, 1, 1650, 2400, -1 };

        // Global actually set parameters
        public CNmea NmeaObj;
        public NMEA_HDG mHDG;
        public NMEA_HDT mHDT;
        public NMEA_XDR mXDR;
        public WELRAVEX_HTM mHTM;
        public WELRAVEX_CCD mCCD;
        public WELRAVEX_RCD mRCD;
        public WELRAVEX_NCD mNCD;
        public WELRAVEX_CAL mCAL;
        public WELRAVEX_BIN mBIN;
        public WELRAVEX_BNR mBNR;
        // String response to the ~S command
        public string RespToX;
        public string CompassName;
        public string FirmwareID;
        public int FirmwareRev;
        /// <summary>
        /// SerialFlags is set to zero before each table write loop, and any nonzero value ends that
        /// loop before the next record is sent.
        /// </summary>
        public byte SerialFlags;
        public bool UnitWasReset;
        public bool NoDelayAfterReset;

        // Communications parameters
        public short CommPort;
        public eBaudRates CommBaud;

        // Related to the firmware version
        public bool IsGyroType = false;
        public bool IsGyro250 = false;
        public bool IsExtendedTilt = false;
        public bool IsFastCompass = false;
        public bool IsAVtype = false;

        // We keep track of the baud rate and port here so Start can start 
        // the communications with a single user operation instead of requiring 
        // the user to Start and Stop again before querying the compass.

        public bool CommBaudSet = false;
        public bool CommPortSet = false;
        public int GPSPortNum;
        public eBaudRates GPSbaud;
        public bool WantGPSinput;
        public bool SuggestDisableSerialMouse;
        public bool UsingFreeWave = false;      // for use by NMEA class
        public bool FreeWaveCarrierGood = false;
        public bool FreeWaveClearToSend = false;

        // Com Port and FTDI information
        public string[] PortNameList;
        public string[] FTDINameList; 
        public int NumPorts;
        public string[] FTDIinstalledList;

        // Magnetic calibration file locations
        public string CalResultFileName = @"F:\TntCompass\CalResults.txt";
        public string CalProgressFileName = @"F:\TntCompass\CalProgress.txt";
        public string CalDataFileName = @"F:\TntCompass\CalData.txt";

        // Tilt Matrix calibration file locations
        public string MatrixFilePath = @"F:\TntCompass\TiltMatrix.txt";

        // Variables pertaining to calibration 
        public bool CalIs2DwithReference;
        /// <summary>
        /// CompassSN is refreshed each time GetCompassParameter reads ID_wUnitSerialNum, and
        /// StartCalibrate prints it in every log header.
        /// </summary>
        public int CompassSN;
        public int MagCalType;
        public int NumAvg2Dtilt;
        public int NumSkip;
        public float CaptureAngle;
        public int NumSample;
        public int MagCalVectors;
        public float TotalRotation;
        public int CalTiltMaxForV;
        public int MagTC;
        public int MinDiff;
        public int MaxRatio;
        public int Soft3dMaxIter;
        public int IgnoreCount;
        public int TimeoutCount;
        /// <summary>
        /// CalibObj is non-null while a calibration is running. StartCalibrate builds it only when
        /// it is null, and the abort command sets it back to null.
        /// </summary>
        public MagCal CalibObj;

        // Gyro and AV gyro tables
        public int[,] GyroTempTable = new int[GyroTempTableRows, GyroTempTableCols];
        /// <summary>
        /// RawGyroAverages has 21 rows because PutGyroTempTable reads triplets up to row 20. The
        /// reference means cover only rows 0 to 19.
        /// </summary>
        public int[,] RawGyroAverages = new int[21, 6];
        public int[,] GyroTable = new int[GyroTableRows, GyroTableCols];
        public int[,] AVgyroTempTable = new int[AVgyroTempTableRows, AVgyroTempTableCols];
        public int[,] RawAVgyroAverages = new int[RawAVgyroAveragesRows, RawAVgyroAveragesCols];
        public int[,] AVgyroTable = new int[AVgyroTableRows, AVgyroTableCols];

        // Functions
        public CompassCom()
        {
            // Comm port is not yet connected
            CommBaudSet = false;
            CommBaud = eBaudRates.TNT_BAUD_NOT_SET;
            CommPortSet = false;
            CommPort = 0;
            IsGyroType = false;
            IsAVtype = false;
            IsExtendedTilt = false;
            IsFastCompass = false;
            NmeaObj = null;
            UsingFreeWave = false;
        }

        /// <summary>
        /// Fills PortNameList, sorted, and NumPorts. It then walks the FTDIBUS enumeration under
        /// HKLM two key levels deep, adds every FriendlyName it finds to FTDIinstalledList, and
        /// copies a name into FTDINameList at each port whose name appears in it in parentheses.
        /// For example, a friendly name ending in (COM3) lands at the index of COM3.
        /// </summary>
        public void GetPortList()
        {
            // lists all available ports, used by dropdown list of Form1 and by NMEA class
            PortNameList = SerialPort.GetPortNames();
            // When no list comes back, NumPorts falls to 0, which makes FTDINameList an empty
            // array.
            if (PortNameList == null)
            {
                NumPorts = 0;
            }
            else
            {
                NumPorts = PortNameList.Length;
            }

            // Windows 7 does not always alphabetize COMs,
            if (NumPorts > 1)
            {
                // Array.Sort compares the names as strings, character by character, so COM10 sorts
                // before COM2.
                Array.Sort(PortNameList);
            }

            // Check for installed FTDIs that match the currently available COM ports
            FTDINameList = new string[NumPorts];
            // FTDIinstalledList starts as an empty array, so it is valid even when the FTDIBUS key
            // does not exist.
            FTDIinstalledList = new string[0];

            RegistryKey FTDIkey = Registry.LocalMachine.OpenSubKey(@"SYSTEM\CurrentControlSet\Enum\FTDIBUS");
            if (FTDIkey != null)
            {
                int numEntries = 0;
                // Subkeys of a device key that have no FriendlyName value are skipped without
                // counting.
                foreach (String FTDIid in FTDIkey.GetSubKeyNames())
                {
                    RegistryKey FTDIid_k = FTDIkey.OpenSubKey(FTDIid);
                    foreach (String FTDIid2 in FTDIid_k.GetSubKeyNames())
                    {
                        RegistryKey FTDIid2_k = FTDIid_k.OpenSubKey(FTDIid2);
                        string FTDIname = (string)FTDIid2_k.GetValue("FriendlyName");
                        if (FTDIname != null)
                        {
                            // Update total number of FTDI installations
                            Array.Resize(ref FTDIinstalledList, numEntries + 1);
                            FTDIinstalledList[numEntries++] = FTDIname;

                            // Searching for FTDI installations that match current COM port
                            for (int i = 0; i < NumPorts; i++)
                            {

                                // FTDINameList to be populated with matching FTDI
                                if (FTDIname.Contains("(" + PortNameList[i] + ")"))
                                {
                                    FTDINameList[i] = FTDIname;
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Does nothing while UsingFreeWave is true, because that link runs at its own fixed rate.
        /// Otherwise it acts only when the baud was unset or differs from the current one. It
        /// re-points an existing NmeaObj through setCommHandle or builds the first CNmea with this
        /// instance.
        /// </summary>
        public void SetCommBaud(eBaudRates newBaud)
        {
            /* 
             * Sets the CommBaud and CommBaudSet member variables. If the Com port is also set and
             * we weren't previously set, the NmeaObj is constructed.
             **/

            // CommBaudSet was not true (no baud selection) or baud selection changed
            if ((UsingFreeWave == false) && ((!CommBaudSet) || (CommBaud != newBaud)))
            {
                CommBaud = newBaud;
                CommBaudSet = true;

                // Port was set and we need to reinitialize with new baud rate
                if (CommPortSet == true)
                {
                    // Call existing NmeaObj or set once
                    if (NmeaObj != null)
                    { 
                        NmeaObj.setCommHandle(CommPort, CommBaud);
                    }
                    else
                    {
                        NmeaObj = new CNmea(this);
                    }

                    // Clear port settings if setting was unsuccessful
                    if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
                    {
                        CommPortSet = false;
                        CommBaudSet = false;
                    }
                }
            }
        }

        /// <summary>
        /// Unlike SetCommBaud, this also reopens an unchanged port when NmeaObj reports a status at
        /// or above NMEA_THREAD_INITING, so a lost port can be reopened by selecting it again. With
        /// UsingFreeWave it opens the port without a baud having been set.
        /// </summary>
        public void SetCommPort(short nNewValue)
        {
            /* 
             * Sets the CommPort and CommPortSet member variables. If the baud rate is also set and
             * we weren't previously set, the NmeaObj is constructed.
             **/

            // CommPortSet was not true (no port selection) or port selection changed, or the link
            // on the port has ended (the port was lost), so it is opened again
            if ((!CommPortSet) || (CommPort != nNewValue) ||
                (NmeaObj != null && NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING))
            {
                CommPort = nNewValue;
                CommPortSet = true;

                // Baud Rate was set and we need to reinitialize with new baud rate
                if ((UsingFreeWave == true) || (CommBaudSet == true))
                {
                    // Call existing NmeaObj or set once
                    if (NmeaObj != null)
                    {
                        NmeaObj.setCommHandle(CommPort, CommBaud);
                    }
                    else
                    {
                        NmeaObj = new CNmea(this);
                    }

                    // Clear port settings if setting was unsuccessful
                    if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
                    {
                        CommPortSet = false;
                        CommBaudSet = false;
                    }
                }
                // This test runs after the open attempt, so port number 0 still goes through
                // setCommHandle or the CNmea constructor before both flags are cleared.
                if (CommPort == 0)
                {
                    // 0 value of CommPort means that the port couldn't be initialized. Reset all port settings
                    // so that Handle.IsValid of the port doesn't return incorrect value.
                    CommPortSet = false;
                    CommBaudSet = false;
                }
            }
        }

        public eBaudRates GetCommBaud()
        {
            return CommBaud;
        }

        public short GetCommPort()
        {
            return CommPort;
        }

        public bool GetAnglesX10()
        {
            // With no NmeaObj the angle format reads as true. SetAnglesX10 does nothing in that
            // case, so a choice made before a port opens is not kept.
            if (NmeaObj == null)
            {
                return true;
            }
            return NmeaObj.AnglesX10;
        }

        public void SetAnglesX10(bool bNewValue)
        {
            if (NmeaObj != null)
            {
                NmeaObj.AnglesX10 = bNewValue;
            }
        }

        public int GetFirmwareRev()
        {
            // Returns -1 when there is no NmeaObj. Otherwise it returns FirmwareRev as last
            // stored, the value GetFirmwareVersion uses to set the capability flags.
            if (NmeaObj == null)
            {
                return -1;
            }
            return FirmwareRev;
        }

        // Executes Firmware Version Command and extracts informational data
        public eReqStatus GetFirmwareVersion()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }
            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            // The ID read is tried once, then up to CommRetries more times while it keeps failing.
            eReqStatus rs = NmeaObj.processCommand(eNmeaCmd.NMEA_READ_ID, eTNT_ID.ID_DataNotKnown);
            for (int retry = CommRetries; eReqStatus.TUNE_SUCCESS != rs && 0 < retry; --retry)
            {
                rs = NmeaObj.processCommand(eNmeaCmd.NMEA_READ_ID, eTNT_ID.ID_DataNotKnown);
            }

            // The four flags are cleared before the result is checked, so a failed read leaves
            // them false. IsGyro250 is not among them and keeps its earlier value when the read
            // fails.
            IsGyroType = false;
            IsAVtype = false;
            IsExtendedTilt = false;
            IsFastCompass = false;

            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                // A revision above 400 marks a fast compass. The CCD, RCD and NCD averages then
                // double their sample count and use rate 1650.
                if (FirmwareRev > 400)
                {
                    IsFastCompass = true;
                }
                // The name tests set IsExtendedTilt, IsGyroType or IsAVtype. A TNT1601 sets both
                // the gyro and the extended-tilt flags; names not listed set none of them.
                if (CompassName == "TNT1501" ||
                            CompassName == "TNT1511")
                {
                    IsExtendedTilt = true;
                }
                else if (CompassName == "TNT1600")
                {
                    IsGyroType = true;
                }
                else if (CompassName == "TNT1601")
                {
                    IsGyroType = IsExtendedTilt = true;
                }
                else if (CompassName == "TNT3100")
                {
                    IsAVtype = true;
                }
                else if (CompassName == "TNT4000")
                {
                    IsAVtype = true;
                }
                // Above revision 565, the text in RespToX decides IsGyro250 and replaces the
                // name-based IsExtendedTilt. For example, a TNT1501 at revision 600 whose reply
                // lacks Inc 60 ends with IsExtendedTilt false.
                if (FirmwareRev > 565)
                {
                    IsGyro250 = RespToX.Contains("Spd 250");
                    IsExtendedTilt = RespToX.Contains("Inc 60");
                }
                else
                {
                    IsGyro250 = false;
                }
            }
            return rs;
        }

        /// <summary>
        /// Reads one parameter with the same retry rule as GetFirmwareVersion. On success LongValue
        /// gets the CNmea value slot at idIndex; on failure LongValue is left as the caller passed
        /// it.
        /// </summary>
        public eReqStatus GetCompassParameter(eTNT_ID dataID, ref int LongValue)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }
            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
 
            eReqStatus rs = NmeaObj.processCommand(
                eNmeaCmd.NMEA_READ_DATA,
                dataID);

            for (int retry = CommRetries; eReqStatus.TUNE_SUCCESS != rs && 0 < retry; --retry)
            {
                rs = NmeaObj.processCommand(
                    eNmeaCmd.NMEA_READ_DATA,
                    dataID);
            }
            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                LongValue = NmeaObj.compassGetVal[(int)NmeaObj.idIndex];
                // The serial number is cached so StartCalibrate can print it in the calibration
                // log header.
                if (eTNT_ID.ID_wUnitSerialNum == dataID)
                {
                    CompassSN = LongValue;
                }
            }
            return rs;
        }

        /// <summary>
        /// Stages the value in compassPutVal at the parameter's index before sending, because
        /// processCommand takes only the command and the ID. A retry resends the same staged value.
        /// </summary>
        public eReqStatus PutCompassParameter(eTNT_ID dataID, int longValue)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }
            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
            NmeaObj.compassPutVal[(int)dataID] = longValue;

            eReqStatus rs = NmeaObj.processCommand(
                eNmeaCmd.NMEA_WRITE_DATA,
                dataID);

            for (int retry = CommRetries; eReqStatus.TUNE_SUCCESS != rs && 0 < retry; --retry)
            {
                rs = NmeaObj.processCommand(
                    eNmeaCmd.NMEA_WRITE_DATA,
                    dataID);
            }

            // After a successful forced reset, the thread waits 500 ms before returning, so the
            // caller's next command does not follow the reset at once.
            if (eReqStatus.TUNE_SUCCESS == rs &&
                eTNT_ID.ID_fForceReset == dataID)
            {
                // Forced reset, allow time to settle
                Thread.Sleep(500);
            }
            return rs;
        }

        /// <summary>
        /// Starts a CCD average. initStatData prepares count samples, or twice count on a fast
        /// compass, then PutNmeaRate switches CCD sentences on at 1650 or 825, stored as index 25
        /// or 14. It returns once the rate is written and does not wait for the samples.
        /// </summary>
        public eReqStatus AverageCCD(short count)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            eReqStatus rs;
            if(IsFastCompass)
            {
                // The statistics are set up before the rate is written, an order every Average
                // method keeps. (short)(2 * count) wraps for counts above 16383: 16384 doubled
                // becomes -32768.
                NmeaObj.initStatData((short)(2 * count), eNmeaType.DATA_CCD);
                rs = PutNmeaRate(eNmeaType.QUERY_CCD, 1650);     // results in 206 Hz for VS, 125 for HS
            }
            else
            {
                NmeaObj.initStatData(count, eNmeaType.DATA_CCD);
                rs = PutNmeaRate(eNmeaType.QUERY_CCD, 825);      // results in 15.48 Hz
            }
            return rs;
        }

        /// <summary>
        /// The sign of count decides whether ID_fSendTiltRef is set to 1 first. A positive count
        /// sets it. A negative count skips the write and uses its magnitude, so -50 averages 50
        /// samples. Zero takes the negative branch and stays 0.
        /// </summary>
        public eReqStatus AverageRCD(short count)
        {
            eReqStatus rs = eReqStatus.TUNE_SUCCESS;

            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            // A negative count means that the reference should not be inhibited
            if (0 < count)
            {
                rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);
            }
            else
            {
                count = (short)(-1 * count);
            }

            // If the tilt reference write fails, its status is returned without touching the
            // statistics or the rate.
            if (rs == eReqStatus.TUNE_SUCCESS)
            {
                if (IsFastCompass)
                {
                    NmeaObj.initStatData((short)(2 * count), eNmeaType.DATA_RCD);
                    rs = PutNmeaRate(eNmeaType.QUERY_RCD, 1650);     // results in 206 Hz for VS, 125 for HS
                }
                else
                {
                    NmeaObj.initStatData(count, eNmeaType.DATA_RCD);
                    rs = PutNmeaRate(eNmeaType.QUERY_RCD, 825);      // results in 15.48 Hz
                }
            }
            return rs;
        }
        /// <summary>
        /// Same sequence as AverageCCD for the NCD sentence: the count is doubled and the rate is
        /// 1650 on a fast compass, otherwise the plain count at 825.
        /// </summary>
        public eReqStatus AverageNCD(short count)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
            eReqStatus rs;
            if (IsFastCompass)
            {
                NmeaObj.initStatData((short)(2 * count), eNmeaType.DATA_NCD);
                rs = PutNmeaRate(eNmeaType.QUERY_NCD, 1650);   // results in 206 Hz for VS, 125 for HS
            }
            else
            {
                NmeaObj.initStatData(count, eNmeaType.DATA_NCD);
                rs = PutNmeaRate(eNmeaType.QUERY_NCD, 825);    // results in 15.48 Hz
            }
            return rs;
        }

        /// <summary>
        /// Selects raw gyro BIN output by writing cBinFlags 16 between two ID_fSendTiltRef writes,
        /// 1 before and 0 after. The status returned is that of PutNmeaRate; the result of the
        /// closing write is dropped. Unlike CCD, RCD and NCD, the count is never doubled and the
        /// rate is always 1650.
        /// </summary>
        public eReqStatus AverageBINrawGyro(short count)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            eReqStatus rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);
            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                rs = PutCompassParameter(eTNT_ID.ID_cBinFlags, 16);
                if (eReqStatus.TUNE_SUCCESS == rs)
                {
                    NmeaObj.initStatData(count, eNmeaType.DATA_BIN);
                    rs = PutNmeaRate(eNmeaType.QUERY_BIN, 1650);

                    // This reset to 0 runs as soon as the rate is set, not after the samples have
                    // arrived.
                    PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 0);
                }
            }
            return rs;
        }

        /// <summary>
        /// Same sequence as AverageBINrawGyro, with cBinFlags 8.
        /// </summary>
        public eReqStatus AverageBINrawAccel(short count)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            eReqStatus rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);
            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                rs = PutCompassParameter(eTNT_ID.ID_cBinFlags, 8);
                if (eReqStatus.TUNE_SUCCESS == rs)
                {
                    NmeaObj.initStatData(count, eNmeaType.DATA_BIN);
                    rs = PutNmeaRate(eNmeaType.QUERY_BIN, 1650);

                    PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 0);
                }
            }
            return rs;
        }

        /// <summary>
        /// Same sequence as AverageBINrawGyro, with cBinFlags 32.
        /// </summary>
        public eReqStatus AverageBINnormTilt(short count)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            eReqStatus rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);
            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                rs = PutCompassParameter(eTNT_ID.ID_cBinFlags, 32);
                if (eReqStatus.TUNE_SUCCESS == rs)
                {
                    NmeaObj.initStatData(count, eNmeaType.DATA_BIN);
                    rs = PutNmeaRate(eNmeaType.QUERY_BIN, 1650);

                    PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 0);
                }
            }
            return rs;
        }

        /// <summary>
        /// The BNR counterpart of AverageBINrawGyro: it writes cBNRflags 2, prepares DATA_BNR
        /// statistics and enables QUERY_BNR at 1650.
        /// </summary>
        public eReqStatus AverageBNRrawGyro(short count)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            eReqStatus rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);
            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                rs = PutCompassParameter(eTNT_ID.ID_cBNRflags, 2);
                if (eReqStatus.TUNE_SUCCESS == rs)
                {
                    NmeaObj.initStatData(count, eNmeaType.DATA_BNR);
                    rs = PutNmeaRate(eNmeaType.QUERY_BNR, 1650);

                    PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 0);
                }
            }
            return rs;
        }

        /// <summary>
        /// Same sequence as AverageBNRrawGyro, with cBNRflags 4.
        /// </summary>
        public eReqStatus AverageBNRrawAccel(short count)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            eReqStatus rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);
            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                rs = PutCompassParameter(eTNT_ID.ID_cBNRflags, 4);
                if (eReqStatus.TUNE_SUCCESS == rs)
                {
                    NmeaObj.initStatData(count, eNmeaType.DATA_BNR);
                    rs = PutNmeaRate(eNmeaType.QUERY_BNR, 1650);

                    PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 0);
                }
            }
            return rs;
        }

        /// <summary>
        /// Same sequence as AverageBNRrawGyro, with cBNRflags 16.
        /// </summary>
        public eReqStatus AverageBNRnormTilt(short count)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            eReqStatus rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);
            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                rs = PutCompassParameter(eTNT_ID.ID_cBNRflags, 16);
                if (eReqStatus.TUNE_SUCCESS == rs)
                {
                    NmeaObj.initStatData(count, eNmeaType.DATA_BNR);
                    rs = PutNmeaRate(eNmeaType.QUERY_BNR, 1650);

                    PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 0);
                }
            }
            return rs;
        }

        /// <summary>
        /// Maps the sentence type to its rate parameter, finds the rate's index in actualRate and
        /// writes that index. Index 0 also sets the matching No...event flag on NmeaObj, and any
        /// other index clears it. A rate not in the list writes nothing and sets NmeaResult to
        /// TUNE_DATA_BAD. A type outside the nine sentences returns TUNE_BAD_ID before anything is
        /// sent.
        /// </summary>
        public eReqStatus PutNmeaRate(eNmeaType type, int rate)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            int actualIndex;
            eTNT_ID rateID;
            switch (type)
            {
                case eNmeaType.QUERY_HDG:
                    rateID = eTNT_ID.ID_cHDGrate;
                    break;
                case eNmeaType.QUERY_HDT:
                    rateID = eTNT_ID.ID_cHDTrate;
                    break;
                case eNmeaType.QUERY_XDR:
                    rateID = eTNT_ID.ID_cXDRrate;
                    break;
                case eNmeaType.QUERY_HTM:
                    rateID = eTNT_ID.ID_cHTMrate;
                    break;
                case eNmeaType.QUERY_CCD:
                    rateID = eTNT_ID.ID_cCCDrate;
                    break;
                case eNmeaType.QUERY_RCD:
                    rateID = eTNT_ID.ID_cRCDrate;
                    break;
                case eNmeaType.QUERY_NCD:
                    rateID = eTNT_ID.ID_cNCDrate;
                    break;
                case eNmeaType.QUERY_BIN:
                    rateID = eTNT_ID.ID_cBINrate;
                    break;
                case eNmeaType.QUERY_BNR:
                    rateID = eTNT_ID.ID_cBNRrate;
                    break;
                default:
                    return eReqStatus.TUNE_BAD_ID;
            }

            // The linear search keeps the first match. When it falls through, actualIndex equals
            // the list length, which marks the rate as unknown. A rate of -1 matches the last
            // entry, index 27, and is written like any other.
            for (actualIndex = 0; actualRate.Length > actualIndex; ++actualIndex)
            {
                if (rate == actualRate[actualIndex])
                {
                    break;
                }
            }
            if (actualRate.Length > actualIndex)
            {
                // we are enabling one of the sentences
                PutCompassParameter(rateID, actualIndex);
                switch (type)
                {
                    case eNmeaType.QUERY_HDG:
                        NmeaObj.NoHDGevent = (0 == actualIndex);
                        break;
                    case eNmeaType.QUERY_HDT:
                        NmeaObj.NoHDTevent = (0 == actualIndex);
                        break;
                    case eNmeaType.QUERY_XDR:
                        NmeaObj.NoXDRevent = (0 == actualIndex);
                        break;
                    case eNmeaType.QUERY_HTM:
                        NmeaObj.NoHTMevent = (0 == actualIndex);
                        break;
                    case eNmeaType.QUERY_CCD:
                        NmeaObj.NoCCDevent = (0 == actualIndex);
                        break;
                    case eNmeaType.QUERY_RCD:
                        NmeaObj.NoRCDevent = (0 == actualIndex);
                        break;
                    case eNmeaType.QUERY_NCD:
                        NmeaObj.NoNCDevent = (0 == actualIndex);
                        break;
                    case eNmeaType.QUERY_BIN:
                        NmeaObj.NoBINevent = (0 == actualIndex);
                        break;
                    case eNmeaType.QUERY_BNR:
                        NmeaObj.NoBNRevent = (0 == actualIndex);
                        break;
                    default:
                        return eReqStatus.TUNE_BAD_ID;
                }
            }
            else
            {
                // bogus value
                NmeaObj.NmeaResult = eReqStatus.TUNE_DATA_BAD;
            }
            // The result is read from NmeaObj.NmeaResult, not from the status of the write call.
            // Within this method, only the unknown-rate branch sets NmeaResult.
            return NmeaObj.NmeaResult;
        }

        public eReqStatus GetCommLog(ref string outLogString)
        {
            // Without NmeaObj the caller still gets readable error text in outLogString. Otherwise
            // both the text and the status come from getLogString.
            if (NmeaObj == null)
            {
                outLogString = "Error: No IO Object";
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }
            return NmeaObj.getLogString(out outLogString);
        }

        /// <summary>
        /// Reads the stored index of the sentence's rate parameter and turns it back into a rate
        /// through actualRate. Index 14 gives 825. An index below 0 or past the end, say 30, gives
        /// the last entry, -1.
        /// </summary>
        public eReqStatus GetNmeaRate(eNmeaType type, ref long Rate)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            eTNT_ID rateID;
            switch (type)
            {
                case eNmeaType.QUERY_HDG:
                    rateID = eTNT_ID.ID_cHDGrate;
                    break;
                case eNmeaType.QUERY_HDT:
                    rateID = eTNT_ID.ID_cHDTrate;
                    break;
                case eNmeaType.QUERY_XDR:
                    rateID = eTNT_ID.ID_cXDRrate;
                    break;
                case eNmeaType.QUERY_HTM:
                    rateID = eTNT_ID.ID_cHTMrate;
                    break;
                case eNmeaType.QUERY_CCD:
                    rateID = eTNT_ID.ID_cCCDrate;
                    break;
                case eNmeaType.QUERY_RCD:
                    rateID = eTNT_ID.ID_cRCDrate;
                    break;
                case eNmeaType.QUERY_NCD:
                    rateID = eTNT_ID.ID_cNCDrate;
                    break;
                case eNmeaType.QUERY_BIN:
                    rateID = eTNT_ID.ID_cBINrate;
                    break;
                case eNmeaType.QUERY_BNR:
                    rateID = eTNT_ID.ID_cBNRrate;
                    break;
                default:
                    return eReqStatus.TUNE_BAD_ID;
            }
            int iRate = 0;
            // The status of this call is ignored; success is judged from NmeaObj.NmeaResult. The
            // index is read from compassGetVal at the rate ID's position, not from iRate.
            GetCompassParameter(rateID, ref iRate);
            if (eReqStatus.TUNE_SUCCESS == NmeaObj.NmeaResult)
            {
                int iIndex = NmeaObj.compassGetVal[(int)rateID];
                if (0 > iIndex || actualRate.Length <= iIndex)
                {
                    iIndex = actualRate.Length - 1;
                }
                Rate = actualRate[iIndex];
            }
            return NmeaObj.NmeaResult;
        }

        /// <summary>
        /// Copies the four CNmea counters without the thread-status check, so they stay readable
        /// after the link has failed. UnknownSentences receives NmeaBadSentences.
        /// </summary>
        public eReqStatus GetNmeaStats(ref long GoodSentenceCount, ref long UnknownSentences,
            ref long BadChecksumCount, ref long OrphanCharCount)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            GoodSentenceCount = NmeaObj.NmeaGoodSentences;
            UnknownSentences = NmeaObj.NmeaBadSentences;
            BadChecksumCount = NmeaObj.NmeaBadCheckSum;
            OrphanCharCount = NmeaObj.NmeaOrphanedChars;

            return eReqStatus.TUNE_SUCCESS;
        }

        /// <summary>
        /// Returns the No...event flag itself, so true is what PutNmeaRate leaves after writing
        /// rate index 0. Unknown types and a missing NmeaObj both give false.
        /// </summary>
        public bool GetEnableNmeaEvent(eNmeaType type)
        {
            if (NmeaObj == null)
            {
                return false;
            }

            switch (type)
            {
                case eNmeaType.QUERY_HDG:
                    return NmeaObj.NoHDGevent;
                case eNmeaType.QUERY_HDT:
                    return NmeaObj.NoHDTevent;
                case eNmeaType.QUERY_XDR:
                    return NmeaObj.NoXDRevent;
                case eNmeaType.QUERY_HTM:
                    return NmeaObj.NoHTMevent;
                case eNmeaType.QUERY_CCD:
                    return NmeaObj.NoCCDevent;
                case eNmeaType.QUERY_RCD:
                    return NmeaObj.NoRCDevent;
                case eNmeaType.QUERY_NCD:
                    return NmeaObj.NoNCDevent;
                case eNmeaType.QUERY_BIN:
                    return NmeaObj.NoBINevent;
                case eNmeaType.QUERY_BNR:
                    return NmeaObj.NoBNRevent;
                default:
                    return false;
            }
        }

        /// <summary>
        /// Writes bNewValue straight into the No...event flag, so passing true sets that flag.
        /// Unknown types and a missing NmeaObj are ignored without any report.
        /// </summary>
        public void SetEnableNmeaEvent(eNmeaType type, bool bNewValue)
        {
            if (NmeaObj == null)
            {
                return;
            }

            switch (type)
            {
                case eNmeaType.QUERY_HDG:
                    NmeaObj.NoHDGevent = bNewValue;
                    break;
                case eNmeaType.QUERY_HDT:
                    NmeaObj.NoHDTevent = bNewValue;
                    break;
                case eNmeaType.QUERY_XDR:
                    NmeaObj.NoXDRevent = bNewValue;
                    break;
                case eNmeaType.QUERY_HTM:
                    NmeaObj.NoHTMevent = bNewValue;
                    break;
                case eNmeaType.QUERY_CCD:
                    NmeaObj.NoCCDevent = bNewValue;
                    break;
                case eNmeaType.QUERY_RCD:
                    NmeaObj.NoRCDevent = bNewValue;
                    break;
                case eNmeaType.QUERY_NCD:
                    NmeaObj.NoNCDevent = bNewValue;
                    break;
                case eNmeaType.QUERY_BIN:
                    NmeaObj.NoBINevent = bNewValue;
                    break;
                case eNmeaType.QUERY_BNR:
                    NmeaObj.NoBNRevent = bNewValue;
                    break;
                default:
                    break;
            }
        }

        public bool GetLogAll()
        {
            // Without NmeaObj, log-all reads as false and SetLogAll does nothing, so the setting
            // is not kept until a port is open.
            if (NmeaObj == null)
            {
                return false;
            }
            return NmeaObj.LogAll;
        }

        public void SetLogAll(bool bNewValue)
        {
            if (NmeaObj != null)
            {
                NmeaObj.LogAll = bNewValue;
            }
        }

        /// <summary>
        /// GetBIN and the query methods after it each send one query command with ID_DataNotKnown.
        /// They make a single attempt with no CommRetries loop, and their status comes straight
        /// from processCommand.
        /// </summary>
        public eReqStatus GetBIN()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            return NmeaObj.processCommand(eNmeaCmd.NMEA_QUERY_BIN,
                eTNT_ID.ID_DataNotKnown);
        }

        public eReqStatus GetBNR()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            return NmeaObj.processCommand(eNmeaCmd.NMEA_QUERY_BNR,
                eTNT_ID.ID_DataNotKnown);
        }

        public eReqStatus GetCCD()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            return NmeaObj.processCommand(eNmeaCmd.NMEA_QUERY_CCD,
                eTNT_ID.ID_DataNotKnown);
        }

        public eReqStatus GetHTM()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            return NmeaObj.processCommand(eNmeaCmd.NMEA_QUERY_HTM,
                eTNT_ID.ID_DataNotKnown);
        }

        public eReqStatus GetHDT()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            return NmeaObj.processCommand(eNmeaCmd.NMEA_QUERY_HDT,
                eTNT_ID.ID_DataNotKnown);
        }

        public eReqStatus GetHDG()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            return NmeaObj.processCommand(eNmeaCmd.NMEA_QUERY_HDG,
                eTNT_ID.ID_DataNotKnown);
        }

        public eReqStatus GetXDR()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            return NmeaObj.processCommand(eNmeaCmd.NMEA_QUERY_XDR,
                eTNT_ID.ID_DataNotKnown);
        }

        public eReqStatus GetRCD()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            return NmeaObj.processCommand(eNmeaCmd.NMEA_QUERY_RCD,
                eTNT_ID.ID_DataNotKnown);
        }

        public eReqStatus GetNCD()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            return NmeaObj.processCommand(eNmeaCmd.NMEA_QUERY_NCD,
                eTNT_ID.ID_DataNotKnown);
        }

        //=========================================

        public int[,] TiltTable = new int[TiltTableRows, TiltTableCols];

        /// <summary>
        /// Builds the tilt table from two raw sample sets, checks that they agree and writes the
        /// table. For each sample it turns the raw groups into nine columns and removes the
        /// hard-iron average taken from row 17. It then averages the two samples into slice 0,
        /// scales columns 5 to 8 against columns 1 to 4, extrapolates row 0 on extended-tilt units,
        /// and smooths and flattens rows. Finally it sends the 162 words, then the two offsets and
        /// the entry count. On disagreement errCode becomes THRESHOLDERR, but the table is still
        /// written.
        /// </summary>
        public eReqStatus PutTiltTable2(int[,,] rawData1, int[,,] tableData,
                                        int[,] offsetData, int[] errTable,
                                        int[,] diagnosticArray, ref short errCode)
        {
            int[,] magXaddSub = new int[4, 2];
            int[,] magYaddSub = new int[4, 2];
            int[] magXoffsetAvg = new int[2];
            int[] magYoffsetAvg = new int[2];
            int[] maxXoffset = new int[2];
            int[] maxYoffset = new int[2];
            int[] minXoffset = new int[2];
            int[] minYoffset = new int[2];
            // Rows 0 to 17 are used. Row 17, aveIndex, is the average row that all the other rows
            // are measured against.
            int totalRow = 17;
            int lastRow = 17;
            int tx;
            short tj, ty, tk, curSamp, numberAngles;
            int aveIndex = totalRow;           // index of average value in raw data
            short[,,] scaledData = new short[40, TiltTableCols, 2];
            long scale;

            // errCode starts at 0, and THRESHOLDERR is the only other value this method gives it.
            errCode = 0;
            // Both samples pass through the same reformat and offset removal. curSamp is the third
            // index of every three-dimensional array here.
            for (curSamp = 0; curSamp <= 1; curSamp++)
            {
                // Reformat data into tilt table
                for (tj = 0; tj <= totalRow; tj++)
                {
                    tableData[tj, 0, curSamp] = rawData1[tj, 0, curSamp];
                    ty = 1;
                    for (tk = 1; tk < 5; tk++)
                    {
                        // Each group of nine raw columns yields two table entries, each computed
                        // as scale times one ratio minus scale times another; the ninth column of
                        // the group is the scale. Group ty 1 fills table columns 1 and 5, ty 10
                        // fills 2 and 6, and so on. Example: scale 1000 with 300/600 and 100/400
                        // gives 500 - 250 = 250. Division truncates, a zero divisor column throws
                        // DivideByZeroException, and the short cast keeps only the low 16 bits.
                        scale = rawData1[tj, ty + 8, curSamp];
                        tableData[tj, tk, curSamp] = (short)(scale * rawData1[tj, ty, curSamp] / rawData1[tj, ty + 1, curSamp] - scale * rawData1[tj, ty + 2, curSamp] / rawData1[tj, ty + 3, curSamp]);
                        tableData[tj, tk + 4, curSamp] = (short)(scale * rawData1[tj, ty + 4, curSamp] / rawData1[tj, ty + 5, curSamp] - scale * rawData1[tj, ty + 6, curSamp] / rawData1[tj, ty + 7, curSamp]);
                        ty += 9;
                    }
                }

                // Extracts the 0 deg row and the +90 and -90 next to it
                magXaddSub[0, curSamp] = tableData[aveIndex, 1, curSamp];
                // The four X values come from row 17, columns 1 and 7 plus negated columns 2 and
                // 8. The four Y values come from columns 3 and 5 plus negated 4 and 6.
                magXaddSub[1, curSamp] = tableData[aveIndex, 7, curSamp];
                magXaddSub[2, curSamp] = -tableData[aveIndex, 2, curSamp];
                magXaddSub[3, curSamp] = -tableData[aveIndex, 8, curSamp];
                magYaddSub[0, curSamp] = tableData[aveIndex, 3, curSamp];
                magYaddSub[1, curSamp] = tableData[aveIndex, 5, curSamp];
                magYaddSub[2, curSamp] = -tableData[aveIndex, 4, curSamp];
                magYaddSub[3, curSamp] = -tableData[aveIndex, 6, curSamp];

                // Calculating hard iron contributions
                // Calculates max, min, and average of X and Y outputs at 0 and +- 90 degrees.
                minXoffset[curSamp] = magXaddSub[0, curSamp];
                maxXoffset[curSamp] = minXoffset[curSamp];
                minYoffset[curSamp] = magYaddSub[0, curSamp];
                maxYoffset[curSamp] = minYoffset[curSamp];
                for (ty = 1; ty < 4; ty++)
                {
                    if (magXaddSub[ty, curSamp] > maxXoffset[curSamp])
                    {
                        maxXoffset[curSamp] = magXaddSub[ty, curSamp];
                    }
                    else if (magXaddSub[ty, curSamp] < minXoffset[curSamp])
                    {
                        minXoffset[curSamp] = magXaddSub[ty, curSamp];
                    }
                    if (magYaddSub[ty, curSamp] > maxYoffset[curSamp])
                    {
                        maxYoffset[curSamp] = magYaddSub[ty, curSamp];
                    }
                    else if (magYaddSub[ty, curSamp] < minYoffset[curSamp])
                    {
                        minYoffset[curSamp] = magYaddSub[ty, curSamp];
                    }
                }

                //Fill in data structures
                offsetData[5, curSamp] = maxYoffset[curSamp] - minYoffset[curSamp];
                offsetData[4, curSamp] = maxXoffset[curSamp] - minXoffset[curSamp];
                // Half of the first pair minus the second pair goes to offsetData[2] and [3], and
                // the plain mean of all four goes to [0] and [1]. Example: X values 100, 110, 90
                // and 96 give (210 - 186) / 2 = 12 and a mean of 396 / 4 = 99.
                offsetData[3, curSamp] = (magYaddSub[0, curSamp] + magYaddSub[1, curSamp] - magYaddSub[2, curSamp] - magYaddSub[3, curSamp]) / 2;
                offsetData[2, curSamp] = (magXaddSub[0, curSamp] + magXaddSub[1, curSamp] - magXaddSub[2, curSamp] - magXaddSub[3, curSamp]) / 2;
                magYoffsetAvg[curSamp] = (magYaddSub[0, curSamp] + magYaddSub[1, curSamp] + magYaddSub[2, curSamp] + magYaddSub[3, curSamp]) / 4;
                offsetData[1, curSamp] = magYoffsetAvg[curSamp];
                magXoffsetAvg[curSamp] = (magXaddSub[0, curSamp] + magXaddSub[1, curSamp] + magXaddSub[2, curSamp] + magXaddSub[3, curSamp]) / 4;
                offsetData[0, curSamp] = magXoffsetAvg[curSamp];
                // Row 17 is overwritten with the mean offsets, using the same signs the raw row
                // had: plus in columns 1, 7, 3 and 5, minus in 2, 8, 4 and 6.
                tableData[aveIndex, 1, curSamp] = magXoffsetAvg[curSamp];
                tableData[aveIndex, 7, curSamp] = magXoffsetAvg[curSamp];
                tableData[aveIndex, 2, curSamp] = -magXoffsetAvg[curSamp];
                tableData[aveIndex, 8, curSamp] = -magXoffsetAvg[curSamp];
                tableData[aveIndex, 3, curSamp] = magYoffsetAvg[curSamp];
                tableData[aveIndex, 5, curSamp] = magYoffsetAvg[curSamp];
                tableData[aveIndex, 4, curSamp] = -magYoffsetAvg[curSamp];
                tableData[aveIndex, 6, curSamp] = -magYoffsetAvg[curSamp];

                // Calculates the hard iron contribution to the measured case of the magnetometers
                for (tj = 0; tj <= aveIndex; tj++)
                {
                    for (ty = 1; ty < TiltTableCols; ty++)
                    {
                        if (ty == 6 || ty == 8)
                        {
                            tableData[tj, ty, curSamp] =
                                tableData[aveIndex, ty, curSamp] - tableData[tj, ty, curSamp];
                        }
                        else
                        {
                            tableData[tj, ty, curSamp] =
                               tableData[tj, ty, curSamp] - tableData[aveIndex, ty, curSamp];
                        }
                    }
                }
            }

            // Compares the two measurements
            // Averages the two measurements
            for (tj = 0; tj < totalRow; tj++)
            {
                for (ty = 0; ty < TiltTableCols; ty++)
                {
                    if (ty < 4 &&
                        (Math.Abs(tableData[tj, ty, 0] - tableData[tj, ty, 1]) > errTable[tj]))
                    {
                        errCode = THRESHOLDERR;
                    }

                    diagnosticArray[tj, ty] = tableData[tj, ty, 0];      // output to diagnosticArray the first measurement
                    tableData[tj, ty, 0] = (tableData[tj, ty, 0] + tableData[tj, ty, 1]) / 2;
                }
            }

            // Average hard iron offset
            for (tj = 0; tj < 6; tj++)
            {
                // The six offsets of the two samples are averaged into slice 0. The offset
                // parameters written at the end come from this slice.
                offsetData[tj, 0] = (offsetData[tj, 0] + offsetData[tj, 1]) / 2;
            }

            // Calculating the Scale factor for compensation
            for (tj = 0; tj < aveIndex; tj++)
            {
                for (ty = 5; ty < TiltTableCols; ty++)
                {
                    tx = tableData[tj, ty, 0];
                    tx = 65536 * tx;                     // 2^16 - find normalized measurement
                    if (tableData[tj, ty - 4, 0] != 0)
                    {   // Xyaw or Yyaw adjust corresponding unit vectors
                        scaledData[tj, ty, 0] = (short)(tx / tableData[tj, ty - 4, 0]);
                    }
                    else
                    {
                        scaledData[tj, ty, 0] = (short)tx;
                    }
                    tableData[tj, ty, 1] = tableData[tj, ty, 0];
                }
            }

            // Extrapolate new vs. old tilt table
            if (IsExtendedTilt == true)
            {
                // new compass, extrapolate.  Compares point 0 to point 1 and filling in table.
                extrapolate(tableData);
                numberAngles = 16;
            }
            else
            {
                numberAngles = 15;
            }

            // Rows 0 to 5 take the scaled values without smoothing.
            for (tj = 0; tj < 6; tj++)
            {
                for (ty = 5; ty < TiltTableCols; ty++)
                {
                    tableData[tj, ty, 0] = scaledData[tj, ty, 0];
                }
            }
            for (tj = 6; tj < numberAngles; tj++)
            {
                for (ty = 5; ty < TiltTableCols; ty++)
                {
                    // Rows 6 up to numberAngles - 1 get a three-row mean of the scaled values;
                    // gyro units take the scaled values as they are. Row 15 reads scaled row 16,
                    // which exists because scaling covered rows 0 to 16. Example: 300, 330 and 360
                    // give 330.
                    if (IsGyroType == true)               // triangular filter
                    {                                   // breaks gyro temp comp..
                        tableData[tj, ty, 0] = scaledData[tj, ty, 0];
                    }
                    else
                    {   // symmetric triangular filter
                        tableData[tj, ty, 0] =
                            (scaledData[tj - 1, ty, 0] + scaledData[tj, ty, 0] + scaledData[tj + 1, ty, 0]) / 3;
                    }
                }
            }
            // Flatten the remaining rows
            for (tj = numberAngles; tj < aveIndex; tj++)
            {
                // The remaining rows up to 16 repeat the row above, so a non-extended table has
                // rows 15 and 16 equal to row 14.
                for (ty = 5; ty < TiltTableCols; ty++)
                {
                    tableData[tj, ty, 0] = tableData[tj - 1, ty, 0];
                }
            }

            // Put hard iron and magnetic adjust in TTAB
            int numberItems = TiltTableRows * TiltTableCols;
            short[] linearData = new short[numberItems];

            int pt = 0;
            for (tk = 0; tk < TiltTableCols; tk++)
            {
                for (tj = 0; tj <= lastRow; tj++)
                {
                    linearData[pt++] = (short)tableData[tj, tk, 0];
                }
            }

            // Send tilt table data to compass
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            // The NmeaObj check comes only after all the computing, so tableData, offsetData,
            // diagnosticArray and errCode are filled even when nothing can be sent.
            int dataAddress = TILT_TABLE_ADR;
            SerialFlags = (byte)'\0';
            // ID_fSendTiltRef is set to 1 before the EEPROM writes, as in the other table writers.
            // If that write fails, the whole record loop is skipped.
            eReqStatus rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);

            int k = 0;
            // Each sentence starts at dataAddress and adds words until the next address is 8 past
            // a 16-byte boundary or falls on a 256-byte boundary. From 770 the first record holds
            // 3 words, 770 to 774, and then 8-word records start at 776, 792 and so on. The record
            // at 1016 stops after 4 words because 1024 is a 256 boundary, the record at 1024 holds
            // 4, and 8-word records resume at 1032.
            while ((k < numberItems) && (rs == eReqStatus.TUNE_SUCCESS) && (SerialFlags == (byte)'\0')) // while not asked to end
            {
                System.Text.StringBuilder outSent = new System.Text.StringBuilder(
                    string.Format(NMEA_WR_FMT, dataAddress,
                    linearData[k++]));     // create and write a string
                // dataAddress moves 2 bytes per word whether or not the record ends, so the next
                // sentence starts at the word after the last one sent.
                dataAddress = dataAddress + 2;
                // Write 2 entries/address with COMMA as delimiter
                for (ty = 1; ty < 8; ty++)
                {
                    outSent.Append(string.Format(",{0:D}",
                        linearData[k++]));
                    dataAddress = dataAddress + 2;
                    if (k >= numberItems || ((dataAddress + 8) & 15) == 0 || (dataAddress & 255) == 0)
                    {
                        break;
                    }
                }
                NmeaObj.NmeaTextOut = outSent.ToString();
                rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                    eTNT_ID.ID_DataNotKnown);
            }

            // The offsets and the entry count are written only when the whole table went through
            // without cancellation. The count written is 2 * 18 = 36.
            if ((SerialFlags == (byte)'\0') && (rs == eReqStatus.TUNE_SUCCESS))
            {   // enter tilt table adjustment
                rs = PutCompassParameter(eTNT_ID.ID_wTiltAoffset, offsetData[0, 0]);
                if (rs == eReqStatus.TUNE_SUCCESS)
                {
                    rs = PutCompassParameter(eTNT_ID.ID_wTiltBoffset, offsetData[1, 0]);
                    if (rs == eReqStatus.TUNE_SUCCESS)
                    {
                        rs = PutCompassParameter(eTNT_ID.ID_cTiltTableEntries, 2 * (lastRow + 1));
                    }
                }
            }
            return rs;
        }

        /// <summary>
        /// Extends row 0 along the line through rows 1 and 0 until column 0 reaches ExtraMax, then
        /// moves columns 1 to 4 by the same factor. Example: column 0 at 30000 in row 0 and 28000
        /// in row 1, with ExtraMax 32767, gives a factor of 4767 / 2000 = 2.3835. A column going
        /// from 1000 to 1200 then becomes 1000 + 477 = 1477. Only values above 32767 are clamped;
        /// low values stay.
        /// </summary>
        private void extrapolate(int[,,] tableData)
        {
            int ExtraMax;
            if (IsGyroType == true)
            {
                ExtraMax = 27658;       // Make sure the calculation is below the Unity Vector saturation threshold
            }
            else
            {
                ExtraMax = 32767;       // Limit to max value of 16 bit integers
            }

            // Finds the extrapolation factor from known angles to find maximum angle
            double extraPart = (double)(ExtraMax - tableData[1, 0, 0]) / (double)(tableData[0, 0, 0] - tableData[1, 0, 0]);

            // Fills in angle and extrapolates to 90 degree pith (Gyro configuration)
            tableData[0, 0, 0] = ExtraMax;
            // (int)(x + 0.5) rounds halves up for positive products but truncates toward zero for
            // negative ones, so -2.7 becomes -2.
            tableData[0, 1, 0] = tableData[1, 1, 0] + (int)(extraPart * (tableData[0, 1, 0] - tableData[1, 1, 0]) + 0.5);
            tableData[0, 2, 0] = tableData[1, 2, 0] + (int)(extraPart * (tableData[0, 2, 0] - tableData[1, 2, 0]) + 0.5);
            tableData[0, 3, 0] = tableData[1, 3, 0] + (int)(extraPart * (tableData[0, 3, 0] - tableData[1, 3, 0]) + 0.5);
            tableData[0, 4, 0] = tableData[1, 4, 0] + (int)(extraPart * (tableData[0, 4, 0] - tableData[1, 4, 0]) + 0.5);

            // Check for saturation on angle ouputs (keeping negatives because angle quantities are paired)
            for (short tx = 1; tx < 5; tx++)
            {
                if (tableData[0, tx, 0] > 32767)
                {
                    tableData[0, tx, 0] = 32767;  // Having holes but can recover small saturations 
                }
            }
        }

        /// <summary>
        /// Reads the two tilt offsets and the entry count, halves the count into numRows, then
        /// reads all 162 table words and stores them column by column in TiltTable. numRows does
        /// not limit the read. A failed or malformed reply stops the read and leaves TiltTable
        /// unchanged.
        /// </summary>
        public eReqStatus GetTiltTable(ref int offsetA, ref int offsetB, ref int numRows)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            int readAddress = TILT_TABLE_ADR;
            eReqStatus rs;
            if ((rs = GetCompassParameter(eTNT_ID.ID_wTiltAoffset, ref offsetA)) == eReqStatus.TUNE_SUCCESS)
            {
                if ((rs = GetCompassParameter(eTNT_ID.ID_wTiltBoffset, ref offsetB)) == eReqStatus.TUNE_SUCCESS)
                {
                    if ((rs = GetCompassParameter(eTNT_ID.ID_cTiltTableEntries, ref numRows)) == eReqStatus.TUNE_SUCCESS)
                    {
                        // The count is stored doubled, as PutTiltTable2 writes 2 * 18, so a stored
                        // 36 becomes 18 rows.
                        numRows = numRows / 2;

                        int items = TiltTableRows * TiltTableCols;
                        short[] ttData = new short[items];

                        // totalItems counts the words parsed so far and indexes ttData. k counts
                        // the words requested; the two stay equal while every reply matches its
                        // request.
                        int k, row, col, totalItems = 0, numberItems = 0, lastItems;

                        // Use records of maximum possible size
                        // but make record boundaries start and end on 256 byte boundaries

                        // On first NMEA command to compass, we don't know if we are at high
                        // or low baud and can't trust "records per second", so do three
                        for (k = 0; k < items;)
                        {
                            // lastItems is the number of words left before the next 256-byte
                            // boundary. At address 770 that is (256 - 2) / 2 = 127.
                            lastItems = (short)((256 - (readAddress & 255)) / 2);

                            // read three values first
                            if (k == 0)
                            {
                                // The first request asks for 3 words, 770 to 774, which also
                                // brings the next request to 776. After that requests take 16
                                // words, and the last takes whatever is left.
                                numberItems = 3;
                            }
                            // do not cross a row wrap around
                            else if (k + 16 < items)
                            {
                                numberItems = 16;
                            }
                            else
                            {
                                // asking for last few values
                                numberItems = items - k;
                            }

                            // do not cross a 256 byte boundary
                            if (numberItems > lastItems)
                            {
                                // Clipping at the boundary: requests run at 776, 808 and onward,
                                // and the one at 1000 has only 12 words before 1024. It asks for
                                // 12, and the next request starts at 1024.
                                numberItems = lastItems;
                            }

                            NmeaObj.NmeaTextOut = string.Format(NMEA_RD_FMT, readAddress, numberItems);
                            rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                            eTNT_ID.ID_DataNotKnown);
                            if (rs != eReqStatus.TUNE_SUCCESS)
                            {
                                break;
                            }

                            // parse response Note COMMA as delimiter
                            string[] elementArray;
                            char[] delimiters = new char[] { '@', ',', '*' };   // Can't see initializers here or I'd make it static const global
                            // A good reply splits into numberItems + 2 pieces, and pieces 1 to
                            // numberItems are the values. Any other count gives TUNE_BAD_SENTENCE.
                            // A piece that is not a 16-bit number makes Convert.ToInt16 throw.
                            elementArray = NmeaObj.NmeaTextIn.Split(delimiters);

                            // Returned sentence contains length of array minus 1 from the split (split creates an empty term before second @)
                            lastItems = elementArray.Length - 1;
                            if (lastItems != (numberItems + 1))
                            {       //Since the second comma in each position has the data contents in it after the @
                                rs = eReqStatus.TUNE_BAD_SENTENCE;
                                break;
                            }

                            for (row = 1; row < lastItems; row++)
                            {
                                ttData[totalItems++] = System.Convert.ToInt16(elementArray[row]);
                            }

                            k = (short)(k + numberItems);

                            // Each word is two bytes, so the address advances by twice the number
                            // of words just read.
                            readAddress = (short)(readAddress + 2 * numberItems);
                        }
                        // processes the elements/entries into the two dimensional Array "TiltTable"
                        if (rs == eReqStatus.TUNE_SUCCESS)
                        {
                            // The fill is column-major, 18 values per column. The k < totalItems
                            // test in the inner loop stops at the last word read.
                            k = col = 0;
                            while (k < totalItems)
                            {
                                for (row = 0; (row < TiltTableRows) && (k < totalItems); row++)
                                {
                                    TiltTable[row, col] = ttData[k++];
                                }
                                col++;
                            }
                        }
                    }
                }
            }
            return rs;
        }

        /// <summary>
        /// Sends any text line and returns the reply. NmeaTextIn is cleared first, so a reply left
        /// over from an earlier exchange is never returned. rspString stays null for a null command
        /// or any failure, and a null command returns TUNE_DATA_BAD without sending.
        /// </summary>
        public eReqStatus PutNmeaText(string cmdString, out string rspString)
        {
            rspString = null;
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            eReqStatus rs;
            if (null == cmdString)
            {
                rs = eReqStatus.TUNE_DATA_BAD;
            }
            else
            {
                NmeaObj.NmeaTextIn = null;
                NmeaObj.NmeaTextOut = cmdString;

                rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                    eTNT_ID.ID_DataNotKnown);
                if (eReqStatus.TUNE_SUCCESS == rs)
                {
                    rspString = NmeaObj.NmeaTextIn;
                }
            }
            return rs;
        }
        /*
        ------------------------------------------------------------
        */
        public eCalibrateStates StartCalibrate(eCalibrateModes mode)
        {
            eCalibrateStates cs = eCalibrateStates.CAL_FAIL; // dumb initial value
            bool usingFile = false;

            // The two from-file modes and the test mode read stored data and skip every port
            // check, so they can start without NmeaObj. The live modes need a usable port and
            // report access denied separately from other thread states.
            switch (mode)
            {
                case eCalibrateModes.CAL_MODE_3D_FROM_FILE:
                case eCalibrateModes.CAL_MODE_2D_FROM_FILE:
                case eCalibrateModes.CAL_MODE_TEST:
                    usingFile = true;
                    break;
                default:
                    if (NmeaObj == null)
                    {
                        return eCalibrateStates.CAL_NO_IO_OBJECT;
                    }

                    if (eNmeaSts.NMEA_PORT_ACCESS_DENIED == NmeaObj.NmeaSts)
                    {
                        return eCalibrateStates.CAL_PORT_ACCESS_DENIED;
                    }

                    if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
                    {
                        return eCalibrateStates.CAL_THREAD_EXIT_ERROR;
                    }
                    break;
            }


            // only create calibration object when none exists already
            if (null == CalibObj)
            {
                // show date and time to mark start of logging
                string header = DateTime.Now.ToString("\r\n\r\ndd-MMM-yy HH:mm") +
                    string.Format("  S/N: {0:D}\r\n===========================\r\n", CompassSN);

                // show intermediate results in separate file (append to file)
                if (string.Empty != CalResultFileName)
                {
                    // Opens result file or creates file
                    CalResults = File.AppendText(CalResultFileName);
                }
                else
                {
                    CalResults = null;
                }

                // slow calibrations will log here
                if (null != CalResults)
                {
                    // Every log opened for a new calibration starts with the same header, which
                    // carries the serial number cached in CompassSN.
                    CalResults.Write(header);
                }

                // fast calibrations will log here
                if (string.Empty != CalProgressFileName)
                {
                    // Opens progress file or creates
                    CalProgress = File.AppendText(CalProgressFileName);
                }
                else
                {
                    CalProgress = null;
                }

                // fast calibrations will log here
                if (null != CalProgress)
                {
                    CalProgress.Write(header);
                }

                if (string.Empty != CalDataFileName)
                {
                    // File modes open the data file for reading, which throws
                    // FileNotFoundException if it does not exist. Live modes append to it and
                    // create it if needed. Only the writer gets the header, so a data file being
                    // read is left untouched.
                    if (usingFile)
                    {
                        CalDataRd = new StreamReader(CalDataFileName);
                    }
                    else
                    {
                        // Opens data file or creates
                        CalDataWr = File.AppendText(CalDataFileName);
                    }
                }
                else
                {
                    CalDataRd = null;
                    CalDataWr = null;
                }

                if (null != CalDataWr)
                {
                    CalDataWr.Write(header);
                }

                // build the calibration object
                CalibObj = new MagCal(this, mode);

                // MagCal receives this instance and the mode, and its CalibrateState becomes the
                // value StartCalibrate returns.
                if (null != CalibObj)
                {
                    cs = CalibObj.CalibrateState;
                }
                else
                {
                    cs = eCalibrateStates.CAL_SETUP_ERROR;
                }

                // Clean up files when the setup failed (no problem if no file named)
                if (eCalibrateStates.CAL_SETUP_ERROR == cs)
                {
                    if (null != CalResults)
                    {
                        CalResults.Close();
                        CalResults = null;
                    }
                    if (null != CalProgress)
                    {
                        CalProgress.Close();
                        CalProgress = null;
                    }
                    if (null != CalDataWr)
                    {
                        CalDataWr.Close();
                        CalDataWr = null;
                    }
                    if (null != CalDataRd)
                    {
                        CalDataRd.Close();
                        CalDataRd = null;
                    }
                }
            }
            else
            {
                // With a calibration already running, its state is read from CalibObj, which is also the
                // object NmeaObj.CalObj points at while live data reaches it. File modes never attach,
                // and may run with no port object at all.
                cs = CalibObj.CalibrateState;
            }
            return cs;
        }

        /// <summary>
        /// Passes a command to the running calibration. Abort restores settings through
        /// RestoreAllSettings, drops CalibObj and closes every calibration file; a CAL_READY result
        /// is then reported as CAL_DESTROYING_OBJECT. Trigger and finish are stored on
        /// NmeaObj.CalObj and return CAL_COMMAND_ASSERTED at once. Any other command gives
        /// CAL_BAD_COMMAND.
        /// </summary>
        public eCalibrateStates CalibrateCmd(eCalibrateCmd command)
        {
            if (NmeaObj == null)
            {
                return eCalibrateStates.CAL_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts == eNmeaSts.NMEA_PORT_ACCESS_DENIED)
            {
                return eCalibrateStates.CAL_PORT_ACCESS_DENIED;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eCalibrateStates.CAL_THREAD_EXIT_ERROR;
            }

            // Only an abort may find no calibration (a second abort), which it reports as done.
            if (null == CalibObj && eCalibrateCmd.CAL_ABORT_CMD != command)
            {
                return eCalibrateStates.CAL_NO_IO_OBJECT;
            }

            eCalibrateStates cs;
            switch (command)
            {
                case eCalibrateCmd.CAL_ABORT_CMD:
                    if (null != CalibObj)
                    {
                        cs = CalibObj.RestoreAllSettings();
                    }
                    else
                    {
                        cs = eCalibrateStates.CAL_READY;
                    }
                    // CalibObj is cleared whatever RestoreAllSettings returned, so a later
                    // StartCalibrate always builds a new object.
                    CalibObj = null;
                    if (eCalibrateStates.CAL_READY == cs)
                    {
                        cs = eCalibrateStates.CAL_DESTROYING_OBJECT;
                    }
                    // only close files when user decides to quit
                    // we don't know if "OK" wasn't a typo
                    if (null != CalResults)
                    {
                        CalResults.Close();
                        CalResults = null;
                    }
                    if (null != CalProgress)
                    {
                        CalProgress.Close();
                        CalProgress = null;
                    }
                    if (null != CalDataWr)
                    {
                        CalDataWr.Close();
                        CalDataWr = null;
                    }
                    if (null != CalDataRd)
                    {
                        CalDataRd.Close();
                        CalDataRd = null;
                    }
                    break;
                case eCalibrateCmd.CAL_TRIGGER_SAMPLE_CMD:
                    cs = eCalibrateStates.CAL_COMMAND_ASSERTED;
                    // The command is only stored on NmeaObj.CalObj; this method does not wait for
                    // it to be handled.
                    NmeaObj.CalObj.CalibrateCmd = command;
                    break;
                case eCalibrateCmd.CAL_FINISH_CMD:
                    cs = eCalibrateStates.CAL_COMMAND_ASSERTED;
                    NmeaObj.CalObj.CalibrateCmd = command;
                    break;

                default:
                    cs = eCalibrateStates.CAL_BAD_COMMAND;
                    break;
            }

            return cs;
        }

        /// <summary>
        /// Checks port 1 to 79 and relay 0 to 15 before passing them to SetMux. Out-of-range values
        /// return BAD_MUX_PORT (-100) or BAD_RELAY_NUM (-200), and SetMux is not called.
        /// </summary>
        public short SetMuxPosition(short port, short relay)
        {
            if (NmeaObj == null)
            {
                return MUX_NO_IO_OBJECT;
            }

            if (port < 1 || port > 79)
            {
                return BAD_MUX_PORT;
            }

            if (relay < 0 || relay > 15)
            {
                return BAD_RELAY_NUM;
            }

            return NmeaObj.SetMux(port, relay);
        }
        //=========================================
        public eReqStatus PutGyroTempTable()
        {
            // tableSize is 20, so the row loop packs raw rows 0-2, 3-5 and so on up to 18-20 into
            // table rows 0 to 6, stopping once s4 reaches 21.
            int tableSize = MAX_ACCUM_VARS;     // rows in raw data

            int gySlopeAa, gySlopeAb, gySlopeBa, gySlopeBb;
            // The slopes are in Q14 units (16384 = 1.0) and use raw rows 9, 10 and 11. The per-row
            // divisions below are skipped (unity) if two compared raw values are equal.
            gySlopeAa = 16384 * (RawGyroAverages[9, 0] - RawGyroAverages[11, 0]);
            gySlopeAb = 16384 * (RawGyroAverages[10, 0] - RawGyroAverages[9, 0]);
            gySlopeBa = 16384 * (RawGyroAverages[9, 1] - RawGyroAverages[11, 1]);
            gySlopeBb = 16384 * (RawGyroAverages[10, 1] - RawGyroAverages[9, 1]);

            short s2, s3, s4;
            // row packing
            s3 = (short)0;
            for (s4 = (short)0; s4 < tableSize; s3++, s4 = (short)(s4 + 3))
            {
                // Column 0 is the rounded mean of three raw column-4 readings. (2 * sum + 3) / 6
                // equals sum / 3 rounded half up for positive sums, so 100, 101 and 101 give 607 /
                // 6 = 101.
                GyroTempTable[s3, 0] = (2 * (RawGyroAverages[s4, 4] +
                    RawGyroAverages[s4 + 1, 4] + RawGyroAverages[s4 + 2, 4]) + 3) / 6;

                GyroTempTable[s3, 1] = RawGyroAverages[s4, 0];
                // The slope is computed and clamped to 4096..32767, but the assignment after the
                // clamp replaces it with 16384, which is unity in Q14. As a result every slope
                // column in the written table is 16384.
                GyroTempTable[s3, 2] = (RawGyroAverages[s4, 0] == RawGyroAverages[s4 + 2, 0]) ? 16384 :
                   gySlopeAa / (RawGyroAverages[s4, 0] - RawGyroAverages[s4 + 2, 0]);

                // saturate extremes at max for -avraf << 14
                if (GyroTempTable[s3, 2] > 32767)
                {
                    GyroTempTable[s3, 2] = 32767;
                }
                else if (GyroTempTable[s3, 2] < 4096)   // 2^12
                {
                    GyroTempTable[s3, 2] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                GyroTempTable[s3, 2] = 16384;

                GyroTempTable[s3, 3] = (RawGyroAverages[s4 + 1, 0] == RawGyroAverages[s4, 0]) ? 16384 :
                   gySlopeAb / (RawGyroAverages[s4 + 1, 0] - RawGyroAverages[s4, 0]);

                if (GyroTempTable[s3, 3] > 32767)
                {
                    GyroTempTable[s3, 3] = 32767;
                }
                else if (GyroTempTable[s3, 3] < 4096)
                {
                    GyroTempTable[s3, 3] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                GyroTempTable[s3, 3] = 16384;

                // Gyro B repeats the pattern with raw column 5 for temperature and raw column 1
                // for the value, filling table columns 4 to 7.
                GyroTempTable[s3, 4] = (2 * (RawGyroAverages[s4, 5] +
                RawGyroAverages[s4 + 1, 5] + RawGyroAverages[s4 + 2, 5]) + 3) / 6;

                GyroTempTable[s3, 5] = RawGyroAverages[s4, 1];
                GyroTempTable[s3, 6] = (RawGyroAverages[s4, 1] == RawGyroAverages[s4 + 2, 1]) ? 16384 :
                   gySlopeBa / (RawGyroAverages[s4, 1] - RawGyroAverages[s4 + 2, 1]);

                if (GyroTempTable[s3, 6] > 32767)
                {
                    GyroTempTable[s3, 6] = 32767;
                }
                else if (GyroTempTable[s3, 6] < 4096)
                {
                    GyroTempTable[s3, 6] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                GyroTempTable[s3, 6] = 16384;

                GyroTempTable[s3, 7] = (RawGyroAverages[s4 + 1, 1] == RawGyroAverages[s4, 1]) ? 16384 :
                   gySlopeBb / (RawGyroAverages[s4 + 1, 1] - RawGyroAverages[s4, 1]);

                if (GyroTempTable[s3, 7] > 32767)
                {
                    GyroTempTable[s3, 7] = 32767;
                }
                else if (GyroTempTable[s3, 7] < 4096)
                {
                    GyroTempTable[s3, 7] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                GyroTempTable[s3, 7] = 16384;
            }
            // The reference words are means of raw columns 2 and 3 over rows 0 to 19. The sums
            // start at 10, so the division by 20 rounds: a column sum of 20010 becomes 20020 / 20
            // = 1001.
            int gyroAref = tableSize / 2;
            int gyroBref = tableSize / 2;
            for (s2 = 0; s2 < tableSize; s2++)
            {
                gyroAref += RawGyroAverages[s2, 2];
                gyroBref += RawGyroAverages[s2, 3];
            }
            gyroAref /= tableSize;
            gyroBref /= tableSize;

            // As in PutTiltTable2, the object is checked only after the table is built, so
            // GyroTempTable is updated even when nothing can be sent.
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
 
            // 58 words are laid out as gyroAref, then columns 0 to 3 with their 7 rows each, then
            // gyroBref and columns 4 to 7. GetGyroTempTable reads back the same layout.
            short count = 58;
            short[] linearData = new short[count];
            s4 = 0;
            linearData[s4++] = (short)gyroAref;
            for (s2 = 0; s2 < 4; s2++)
            {
                for (s3 = 0; s3 < 7; s3++)
                {
                    linearData[s4++] = (short)GyroTempTable[s3, s2];
                }
            }
            linearData[s4++] = (short)gyroBref;
            for (s2 = 4; s2 < 8; s2++)
            {
                for (s3 = 0; s3 < 7; s3++)
                {
                    linearData[s4++] = (short)GyroTempTable[s3, s2];
                }
            }

            // The address comes from the device address table entry for ID_wGyroAvrefRef rather than
            // a constant. It must be filled before this call.
            int dataAddress = NmeaObj.compassDataAdr[(int)eTNT_ID.ID_wGyroAvrefRef];
            SerialFlags = (byte)'\0';
            // ID_fSendTiltRef is written both before and after stopping with ID_fRunStop 0. The
            // status of the first write is overwritten by the later calls, so only the stop and
            // the second reference write gate the loop.
            eReqStatus rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);
            if ((rs = PutCompassParameter(eTNT_ID.ID_fRunStop, 0)) == eReqStatus.TUNE_SUCCESS)
            {
                if ((rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1)) == eReqStatus.TUNE_SUCCESS)
                {
                    s2 = 0;
                    // Records of up to 8 words go to successive 16-byte steps, so the 58 words
                    // need 8 sentences, the last carrying 2.
                    while ((s2 < count) && (rs == eReqStatus.TUNE_SUCCESS) && (SerialFlags == (byte)'\0')) // while not asked to end
                    {
                        System.Text.StringBuilder outSent = new System.Text.StringBuilder(
                            string.Format(NMEA_WR_FMT, dataAddress,
                            linearData[s2++]));     // create and write a string
                        for (s3 = 1; s3 < 8 && s2 < count; s3++)
                        {
                            outSent.Append(string.Format(",{0:D}", linearData[s2++]));
                        }
                        NmeaObj.NmeaTextOut = outSent.ToString();
                        rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                            eTNT_ID.ID_DataNotKnown);
                        dataAddress += 16;    // two bytes for each of eight values per record
                    }
                }
            }
            return rs;
        }

        /// <summary>
        /// Reads 8 records of 8 words from the address stored in compassDataAdr for
        /// ID_wGyroAvrefRef, then unpacks the first 58 in the order PutGyroTempTable writes them.
        /// Each word passes through UInt16, so a stored -32768 reads back as 32768.
        /// </summary>
        public eReqStatus GetGyroTempTable()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
 
            short[] results = new short[8 * 8];

            int readAddress = NmeaObj.compassDataAdr[(int)eTNT_ID.ID_wGyroAvrefRef];

            // rs starts as TUNE_BAD_SENTENCE, but the loop always runs at least once, so the
            // result is that of the last exchange.
            eReqStatus rs = eReqStatus.TUNE_BAD_SENTENCE;
            string[] elementArray;
            char[] delimiters = new char[] { '@', ',', '*' };   // Can't see initializers here or I'd make it static const global
            short k = 0;

            // Divide the grand call into elements of 8 for communication purposes
            for (short record = 0; record < 8; record++)
            {

                NmeaObj.NmeaTextOut = string.Format(NMEA_RD_FMT, readAddress, 8);
                rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                eTNT_ID.ID_DataNotKnown);
                if (rs != eReqStatus.TUNE_SUCCESS)
                {
                    break;
                }

                // Parse response
                elementArray = NmeaObj.NmeaTextIn.Split(delimiters);

                // Drop the @ DLE !nnnn at the begining
                // Convert each byte into a short numeric value addressed in GtabG
                int numberOfEntries = elementArray.Length - 1;  // Blank at the head of array from split process
                /// <summary>
                /// Eight values per reply means the split must give 10 pieces, with pieces 1 to 8
                /// as values. Any other count stops the read with TUNE_BAD_SENTENCE and leaves the
                /// fields unchanged.
                /// </summary>
                if (numberOfEntries != 9)
                {       //Since the second comma in each position has the data contents in it after the @
                    rs = eReqStatus.TUNE_BAD_SENTENCE;
                    break;
                }

                for (int i = 1; i < numberOfEntries; i++)
                {
                    results[k++] = System.Convert.ToInt16(elementArray[i]);
                }

                // Single record only
                readAddress += 16;
            }

            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                k = 0;

                // Word 0 is GyroAvref and words 1 to 28 are columns 0 to 3 of the seven rows. Word
                // 29 is GyroBvref and words 30 to 57 are columns 4 to 7.
                GyroAvref = (System.UInt16)results[k++];
                for (int j = 0; j < 4; j++)
                {
                    for (int i = 0; i < 7; i++)
                    {
                        GyroTempTable[i, j] = (System.UInt16)results[k++];
                    }
                }

                GyroBvref = (System.UInt16)results[k++];
                for (int j = 4; j < 8; j++)
                {
                    for (int i = 0; i < 7; i++)
                    {
                        GyroTempTable[i, j] = (System.UInt16)results[k++];
                    }
                }
            }
            return rs;
        }

        /// <summary>
        /// Reads the current gyro temperature table, puts the measured room-temperature values into
        /// it and writes the 58 words back. If every row has 32768 in both value columns 1 and 5,
        /// the table counts as unset and all seven rows take gyroA and gyroB; otherwise only the
        /// middle row 3 does. Row 3 also takes both temperatures. A failed read returns its status
        /// with nothing written.
        /// </summary>
        public eReqStatus PutRoomTempGyroData(int gyroA, int gyroB, int gyroAtemp,
            int gyroBtemp)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
 
            /* 
             * First read the table to see if it needs to be created in EE
             */
            eReqStatus rs = GetGyroTempTable();
            if (rs == eReqStatus.TUNE_SUCCESS)
            {
                // Can't allow every column to both be 32768
                int i;
                // The loop breaks at the first row where either column differs from 32768, so i
                // reaches 7 only when all 14 entries equal 32768.
                for (i = 0; i < 7; i++)
                {
                    if (GyroTempTable[i, 1] != 32768 || GyroTempTable[i, 5] != 32768)
                    {
                        break;
                    }
                }

                // completely uninitialized, zero all adjustments
                if (i == 7)
                {
                    i = 0;
                    for (; i < 7; i++)
                    {
                        GyroTempTable[i, 1] = gyroA;
                        GyroTempTable[i, 5] = gyroB;
                    }
                }
                else
                {
                    // these are the middle values
                    GyroTempTable[3, 1] = gyroA;
                    GyroTempTable[3, 5] = gyroB;
                }
                // these don't apply to CPP format, but it doesn't hurt to set them
                GyroTempTable[3, 0] = gyroAtemp;
                GyroTempTable[3, 4] = gyroBtemp;

                int j, k;
                int count = 58;     // Should be 58 for gyro after CPP change

                short[] linearData = new short[count];

                // copy to linear array
                i = 0;
                // GyroAvref and GyroBvref go back exactly as read, so this method never changes
                // the two reference words.
                linearData[i++] = (short)GyroAvref;
                for (j = 0; j < 4; j++)
                {
                    for (k = 0; k < 7; k++)
                    {
                        linearData[i++] = (short)GyroTempTable[k, j];
                    }
                }

                linearData[i++] = (short)GyroBvref;
                for (j = 4; j < 8; j++)
                {
                    for (k = 0; k < 7; k++)
                    {
                        linearData[i++] = (short)GyroTempTable[k, j];
                    }
                }

                // Here the compass is stopped first and ID_fSendTiltRef is set once, then the
                // words go out 8 per sentence at 16-byte steps.
                if ((rs = PutCompassParameter(eTNT_ID.ID_fRunStop, 0)) == eReqStatus.TUNE_SUCCESS)
                {
                    if ((rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1)) == eReqStatus.TUNE_SUCCESS)
                    {
                        int readAddress = NmeaObj.compassDataAdr[(int)eTNT_ID.ID_wGyroAvrefRef];
                        SerialFlags = (byte)'\0';

                        for (i = 0; i < count && (rs == eReqStatus.TUNE_SUCCESS) && (SerialFlags == (byte)'\0'); ) // while not asked to end
                        {
                            System.Text.StringBuilder outSent =
                                new System.Text.StringBuilder(string.Format(NMEA_WR_FMT,
                                    readAddress, linearData[i++])); // create and write a string
                            for (k = 1; k < 8 && i < count; k++)
                            {
                                outSent.Append(string.Format(",{0:D}", linearData[i++]));
                            }

                            NmeaObj.NmeaTextOut = outSent.ToString();
                            rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                                eTNT_ID.ID_DataNotKnown);
                            readAddress += 16;
                        }
                    }
                }
            }
            return rs;
        }

        //=========================================
        public eReqStatus PutGyroTable(int[,] rawData, int[,] tableData)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }

            short s2, s3;
            int numFast, slowIndex;
            // calculate deltas for the NONAZIMUTH inputs (rows)

            numFast = 8;        // number of angles except at 0
            slowIndex = 0;

            for (; slowIndex < GyroTableRows; slowIndex++)
            {
                // first column unmodified
                tableData[slowIndex, 0] = rawData[slowIndex, 0];
                for (s3 = 1; s3 < GyroTableCols; s3++)
                {
                    // last 4 columns are signed deltas, the rest absolute deltas
                    if (s3 < 5)
                    {
                        tableData[slowIndex, s3] = Math.Abs(rawData[slowIndex, s3] - rawData[numFast, s3]);    // differences from the zero degree rows
                    }
                    else
                    {
                        tableData[slowIndex, s3] = rawData[slowIndex, s3] - rawData[numFast, s3];              // differences from the zero degree rows
                    }
                }
            }
            // replace deltas with their ratios
            for (slowIndex = 0; slowIndex < numFast; slowIndex++)
            {
                // Rows 0 to 7 replace columns 5 to 8 with the signed delta over the matching
                // absolute delta in Q16, adding half the divisor first to round: 50 over 200 gives
                // (3276800 + 100) / 200 = 16384. Each absolute delta in columns 1 to 4 of these
                // rows must be nonzero, or the integer division throws.
                for (s3 = 5; s3 < GyroTableCols; s3++)
                {
                    tableData[slowIndex, s3] =
                          ((tableData[slowIndex, s3] << 16) + (tableData[slowIndex, s3 - 4] >> 1)) / tableData[slowIndex, s3 - 4];
                }
            }
            // load linear data array in compass Flash format
            int linearSize = GyroTableRows * GyroTableCols;     // gTableRows * gTableCols
            short[] linearData = new short[linearSize];
            s3 = 0;
            // The 81 words go out column by column, nine rows each, from GYRO_TABLE_ADR in eleven
            // sentences, the last holding one word.
            for (s2 = 0; s2 < GyroTableCols; s2++)
            {
                for (slowIndex = 0; slowIndex < GyroTableRows; slowIndex++)
                {
                    linearData[s3++] = (short)tableData[slowIndex, s2];
                }
            }
            eReqStatus rs;
            if ((rs = PutCompassParameter(eTNT_ID.ID_fRunStop, 0)) == eReqStatus.TUNE_SUCCESS)
            {
                if ((rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1)) == eReqStatus.TUNE_SUCCESS)
                {
                    SerialFlags = (byte)'\0';

                    int dataAddress = GYRO_TABLE_ADR;

                    // 16 byte records start at GYRO_TABLE_ADR
                    for (slowIndex = 0; slowIndex < linearSize &&
                         (rs == eReqStatus.TUNE_SUCCESS) &&
                         (SerialFlags == (byte)'\0'); ) // while not asked to end
                    {
                        System.Text.StringBuilder outSent = new System.Text.StringBuilder(
                            string.Format(NMEA_WR_FMT, dataAddress,
                            linearData[slowIndex++]));     // create and write a string
                        for (s2 = 1; s2 < 8 && slowIndex < linearSize; s2++)
                        {
                            outSent.Append(string.Format(",{0:D}", linearData[slowIndex++]));
                        }

                        NmeaObj.NmeaTextOut = outSent.ToString();
                        rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                            eTNT_ID.ID_DataNotKnown);
                        dataAddress += 16;    // two bytes for each of eight values per record
                    }
                }
            }
            if (SerialFlags == (byte)'\0' && rs == eReqStatus.TUNE_SUCCESS)
            {	// meaning, only if user didn't cancel during EEPROM update
                // The entry count written is 2 * 9 = 18, sent only after every record went
                // through.
                rs =
                    PutCompassParameter(eTNT_ID.ID_cGyroTableEntries, 2 * GyroTableRows);
            }
            return rs;
        }

        /// <summary>
        /// Reads the 81 words from GYRO_TABLE_ADR in requests of 8, the eleventh asking for 1. It
        /// fills GyroTable column by column through UInt16, so a negative word reads back as 65536
        /// plus its value.
        /// </summary>
        public eReqStatus GetGyroTable()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
 
            // Get-sentence gets eights because baud rate...
            eReqStatus rs = eReqStatus.TUNE_SUCCESS;

            int dataAddress = GYRO_TABLE_ADR;

            int items = GyroTableRows * GyroTableCols;
            short[] gData = new short[items];

            int k, row, col, totalItems, numberItems;

            string[] elementArray;
            char[] delimiters = new char[] { '@', ',', '*' };   // Can't see initializers here or I'd make it static const global

            for (k = totalItems = 0; k < items;)
            {
                // do not cross a value wrap around
                if (k + 8 < items)
                {
                    // k + 8 < items picks 8 while more than 8 words remain after k. At k = 72 the
                    // request is still 8; at k = 80 it is 1.
                    numberItems = 8;
                }
                else
                {
                    numberItems = items - k;
                }

                NmeaObj.NmeaTextOut = string.Format(NMEA_RD_FMT, dataAddress, numberItems);
                rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                eTNT_ID.ID_DataNotKnown);
                if (rs != eReqStatus.TUNE_SUCCESS)
                {
                    break;
                }

                // parse response Note COMMA as delimiter
                elementArray = NmeaObj.NmeaTextIn.Split(delimiters);

                // Drop the @######## at the begining
                // Convert each byte into a short numeric value addressed in GData
                int numberOfEntries = elementArray.Length - 1;  // Blank at the head of array from split process
                // The reply must split into numberItems + 2 pieces. A failed or short reply stops
                // the loop, and GyroTable keeps its earlier contents.
                if (numberOfEntries != numberItems + 1)
                {       //Since the second comma in each position has the data contents in it after the @
                    rs = eReqStatus.TUNE_BAD_SENTENCE;
                    break;
                }

                for (row = 1; row < numberOfEntries; row++)
                {
                    gData[totalItems++] = System.Convert.ToInt16(elementArray[row]);
                }

                k += numberItems;

                // Go to next record
                dataAddress += 16;
            }
            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                k = 0;
                for (col = 0; col < GyroTableCols; col++)
                {
                    for (row = 0; row < GyroTableRows; row++)
                    {
                        GyroTable[row, col] = (System.UInt16)gData[k++];
                    }
                }
            }
            return rs;
        }

        // AV gyro point getting creates and sets all the needed options
        public eReqStatus PutAVgyroTempTable(int gyroAtemp, int gyroA,
            int gyroBtemp, int gyroB, int gyroCtemp, int gyroC)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
 
            // The slope numerators for gyros A, B and C come from raw rows 12, 13 and 14 of raw
            // columns 0, 1 and 2, in Q14.
            int gySlopeAa, gySlopeAb, gySlopeBa, gySlopeBb, gySlopeCa, gySlopeCb;
            gySlopeAa = 16384 * (RawAVgyroAverages[12, 0] - RawAVgyroAverages[14, 0]);
            gySlopeAb = 16384 * (RawAVgyroAverages[13, 0] - RawAVgyroAverages[12, 0]);
            gySlopeBa = 16384 * (RawAVgyroAverages[12, 1] - RawAVgyroAverages[14, 1]);
            gySlopeBb = 16384 * (RawAVgyroAverages[13, 1] - RawAVgyroAverages[12, 1]);
            gySlopeCa = 16384 * (RawAVgyroAverages[12, 2] - RawAVgyroAverages[14, 2]);
            gySlopeCb = 16384 * (RawAVgyroAverages[13, 2] - RawAVgyroAverages[12, 2]);

            // Rows fill
            for (int rawRow = 0, tableRow = 0; tableRow < AVgyroTempTableRows; tableRow++, rawRow += 3)
            {
                // Each table row packs three raw rows: rawRow 0, 3, up to 33 for tableRow 0 to 11.
                // Each gyro gets four columns: the rounded temperature mean (raw column 3, 4 or 5
                // for A, B or C), the first raw value, and two slopes. The slopes end as 16384
                // once the clamp result is overwritten.
                AVgyroTempTable[tableRow, 0] = (2 * (RawAVgyroAverages[rawRow, 3] + RawAVgyroAverages[rawRow + 1, 3] + RawAVgyroAverages[rawRow + 2, 3]) + 3) / 6;
                AVgyroTempTable[tableRow, 1] = RawAVgyroAverages[rawRow, 0];
                AVgyroTempTable[tableRow, 2] = (RawAVgyroAverages[rawRow, 0] == RawAVgyroAverages[rawRow + 2, 0]) ? 16384 : gySlopeAa / (RawAVgyroAverages[rawRow, 0] - RawAVgyroAverages[rawRow + 2, 0]);
                // saturate extremes at max for -avraf << 14
                if (AVgyroTempTable[tableRow, 2] > 32767)
                {
                    AVgyroTempTable[tableRow, 2] = 32767;
                }
                else if (AVgyroTempTable[tableRow, 2] < 4096)   // 2^12
                {
                    AVgyroTempTable[tableRow, 2] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                AVgyroTempTable[tableRow, 2] = 16384;

                AVgyroTempTable[tableRow, 3] = (RawAVgyroAverages[rawRow + 1, 0] == RawAVgyroAverages[rawRow, 0]) ? 16384 : gySlopeAb / (RawAVgyroAverages[rawRow + 1, 0] - RawAVgyroAverages[rawRow, 0]);
                if (AVgyroTempTable[tableRow, 3] > 32767)
                {
                    AVgyroTempTable[tableRow, 3] = 32767;
                }
                else if (AVgyroTempTable[tableRow, 3] < 4096)
                {
                    AVgyroTempTable[tableRow, 3] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                AVgyroTempTable[tableRow, 3] = 16384;

                AVgyroTempTable[tableRow, 4] = (2 * (RawAVgyroAverages[rawRow, 4] + RawAVgyroAverages[rawRow + 1, 4] + RawAVgyroAverages[rawRow + 2, 4]) + 3) / 6;
                AVgyroTempTable[tableRow, 5] = RawAVgyroAverages[rawRow, 1];
                AVgyroTempTable[tableRow, 6] = (RawAVgyroAverages[rawRow, 1] == RawAVgyroAverages[rawRow + 2, 1]) ? 16384 : gySlopeBa / (RawAVgyroAverages[rawRow, 1] - RawAVgyroAverages[rawRow + 2, 1]);
                if (AVgyroTempTable[tableRow, 6] > 32767)
                {
                    AVgyroTempTable[tableRow, 6] = 32767;
                }
                else if (AVgyroTempTable[tableRow, 6] < 4096)
                {
                    AVgyroTempTable[tableRow, 6] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                AVgyroTempTable[tableRow, 6] = 16384;

                AVgyroTempTable[tableRow, 7] = (RawAVgyroAverages[rawRow + 1, 1] == RawAVgyroAverages[rawRow, 1]) ? 16384 : gySlopeBb / (RawAVgyroAverages[rawRow + 1, 1] - RawAVgyroAverages[rawRow, 1]);
                if (AVgyroTempTable[tableRow, 7] > 32767)
                {
                    AVgyroTempTable[tableRow, 7] = 32767;
                }
                else if (AVgyroTempTable[tableRow, 7] < 4096)
                {
                    AVgyroTempTable[tableRow, 7] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                AVgyroTempTable[tableRow, 7] = 16384;

                AVgyroTempTable[tableRow, 8] = (2 * (RawAVgyroAverages[rawRow, 5] + RawAVgyroAverages[rawRow + 1, 5] + RawAVgyroAverages[rawRow + 2, 5]) + 3) / 6;
                AVgyroTempTable[tableRow, 9] = RawAVgyroAverages[rawRow, 2];
                AVgyroTempTable[tableRow, 10] = (RawAVgyroAverages[rawRow, 2] == RawAVgyroAverages[rawRow + 2, 2]) ? 16384 : gySlopeCa / (RawAVgyroAverages[rawRow, 2] - RawAVgyroAverages[rawRow + 2, 2]);
                if (AVgyroTempTable[tableRow, 10] > 32767)
                {
                    AVgyroTempTable[tableRow, 10] = 32767;
                }
                else if (AVgyroTempTable[tableRow, 10] < 4096)
                {
                    AVgyroTempTable[tableRow, 10] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                AVgyroTempTable[tableRow, 10] = 16384;          

                AVgyroTempTable[tableRow, 11] = (RawAVgyroAverages[rawRow + 1, 2] == RawAVgyroAverages[rawRow, 2]) ? 16384 : gySlopeCb / (RawAVgyroAverages[rawRow + 1, 2] - RawAVgyroAverages[rawRow, 2]);
                if (AVgyroTempTable[tableRow, 11] > 32767)
                {
                    AVgyroTempTable[tableRow, 11] = 32767;
                }
                else if (AVgyroTempTable[tableRow, 11] < 4096)
                {
                    AVgyroTempTable[tableRow, 11] = 4096;
                }
                // Temp comp slopes are disabled (unity)
                AVgyroTempTable[tableRow, 11] = 16384;          
            }
            // Set rows with actual measured Vref
            if (gyroAtemp > AVgyroTempTable[AVgyroRoomTempRow - 1, 0] &&
                gyroAtemp < AVgyroTempTable[AVgyroRoomTempRow + 1, 0])
            {
                // A measured point replaces row 4 only when its temperature lies strictly between
                // those of rows 3 and 5. With 1000 and 1200 there, 1100 is taken but 1200 or 1250
                // is not.
                AVgyroTempTable[AVgyroRoomTempRow, 0] = gyroAtemp;
                AVgyroTempTable[AVgyroRoomTempRow, 1] = gyroA;
            }
            if (gyroBtemp > AVgyroTempTable[AVgyroRoomTempRow - 1, 4] &&
                gyroBtemp < AVgyroTempTable[AVgyroRoomTempRow + 1, 4])
            {
                AVgyroTempTable[AVgyroRoomTempRow, 4] = gyroBtemp;
                AVgyroTempTable[AVgyroRoomTempRow, 5] = gyroB;
            }
            if (gyroCtemp > AVgyroTempTable[AVgyroRoomTempRow - 1, 8] &&
                gyroCtemp < AVgyroTempTable[AVgyroRoomTempRow + 1, 8])
            {
                AVgyroTempTable[AVgyroRoomTempRow, 8] = gyroCtemp;
                AVgyroTempTable[AVgyroRoomTempRow, 9] = gyroC;
            }
            // linearize our data
            int linearSize = AVgyroTempTableRows * AVgyroTempTableCols;
            // The 144 words are cast to ushort, so a negative value such as -1 is sent as 65535.
            ushort[] linearData = new ushort[linearSize];
            int i = 0, j;
            for (int k = 0; k < AVgyroTempTableCols; k++)
            {
                for (j = 0; j < AVgyroTempTableRows; j++)
                {
                    linearData[i++] = (ushort)AVgyroTempTable[j, k];
                }
            }

            int dataAddress = AVgyroTempTableAddress;
            SerialFlags = (byte)'\0';
            eReqStatus rs;
            if ((rs = PutCompassParameter(eTNT_ID.ID_fRunStop, 0)) == eReqStatus.TUNE_SUCCESS)
            {
                if ((rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1)) == eReqStatus.TUNE_SUCCESS)
                {
                    // use 16 bytes per record for simpler mapping
                    for (i = 0; i < linearSize &&
                         (rs == eReqStatus.TUNE_SUCCESS) &&
                         (SerialFlags == (byte)'\0'); ) // while not asked to end
                    {
                        System.Text.StringBuilder outSent = new System.Text.StringBuilder(
                            string.Format("@W{0:X}={1:D}", dataAddress, linearData[i++]));
                        for (j = 1; j < 8 && i < linearSize; j++)
                        {
                            outSent.Append(string.Format(",{0:D}", linearData[i++]));
                        }

                        // OPCODE is " <addr>,<word>,<word>,<word>,<word>,<word>,<word>,<word>,<word>
                        // so that's 16 bytes.
                        NmeaObj.NmeaTextOut = outSent.ToString();
                        rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                            eTNT_ID.ID_DataNotKnown);
                        dataAddress += 16;    // two bytes for each of eight values per record
                    }
                }
            }
            return rs;
        }

        public eReqStatus GetAVgyroTempTable()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
 
            ushort[] results = new ushort[AVgyroTempTableRows * AVgyroTempTableCols];

            int readAddress = AVgyroTempTableAddress;
            eReqStatus rs = eReqStatus.TUNE_BAD_SENTENCE;
            string[] elementArray;
            char[] delimiters = new char[] { '@', ',', '*' };   // Can't see initializers here or I'd make it static const global
            short k = 0;

            // Divide the grand call into elements of 12 for communication purposes
            for (short record = 0; record < AVgyroTempTableRows; record++)
            {
                NmeaObj.NmeaTextOut = string.Format("@W{0:X}?{1:D}T",
                readAddress, AVgyroTempTableRows);
                rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                eTNT_ID.ID_DataNotKnown);
                if (rs != eReqStatus.TUNE_SUCCESS)
                {
                    break;
                }

                // Parse response
                elementArray = NmeaObj.NmeaTextIn.Split(delimiters);

                // Drop the @ DLE !nnnn at the begining
                // Convert each byte into a short numeric value addressed in AVgyroTempTable
                int numberOfEntries = elementArray.Length - 1;      // Blank at the array head from split process
                /// <summary>
                /// Twelve values per reply means the split must give 14 pieces, and pieces 1 to 12
                /// are parsed.
                /// </summary>
                if (numberOfEntries != 13)
                {       //Since the second comma in each position has the data contents in it after the @
                    rs = eReqStatus.TUNE_BAD_SENTENCE;
                    break;
                }

                for (int i = 1; i < numberOfEntries; i++)
                {
                    results[k++] = System.Convert.ToUInt16(elementArray[i]);
                }

                readAddress += 2 * AVgyroTempTableRows;
            }

            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                k = 0;
                for (int j = 0; j < AVgyroTempTableCols; j++)
                {
                    for (int i = 0; i < AVgyroTempTableRows; i++)
                    {
                        AVgyroTempTable[i, j] = results[k++];
                    }
                }
          }
            return rs;
        }

        /// <summary>
        /// Builds the AV gyro table from averaged samples. Column 0 is the rounded spin rate. Each
        /// of six column triplets holds the magnitude of the change from row 8 plus two direction
        /// words, scaled by 65536 and negated. Row 8 then copies row 7's direction words with a
        /// zero magnitude. The 171 words are sent column by column from AVgyroTableAddress.
        /// </summary>
        public eReqStatus PutAVgyroTable(double[,] rawData, int[,] tableData)
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
 
            int cal0degrow = 8;     // @ last data row
            int r;
            for (r = 0; r < AVgyroTableRows; r++)
            {
                // first column is the + spin rate value
                tableData[r, 0] = (int)(Math.Round(rawData[r, 0]));
                
                // senese the per axis combinations by rows and add to the remaining columns
                for (int c = 1; c < AVgyroTableCols; c += 3)
                {
                    // limit the lookup to the samples taken (9). 8 down to AV0
                    if (r < cal0degrow)
                    {
                        // Put the deltas in the table as int
                        double mdelt = rawData[r, c] - rawData[cal0degrow, c];
                        double amag = (Math.Abs(mdelt));

                        // Just in case the 0rpm samples are identical in a given axis.
                        if (amag > 0)
                        {
                            // Need to flip the sign to accommodate the software algorithm
                            // Hard specs get applied in firmware.
 
                            // Simple numbers... AV# - 0rpm = new values.
                            // Adjust for true magnitude, apply coefficents later
                            tableData[r, c] = (int)Math.Round(amag);

                            // Directions are in the cal0degrow row... Just use relative results
                            double xdelt = rawData[r, c + 1] - rawData[cal0degrow, c + 1];
                            // Example: a change of -200 in column c and 50 in column c+1 gives
                            // magnitude 200 and a c+1 direction of -(65536 * 50 / 200) = -16384.
                            // Math.Round rounds halves to the even neighbour.
                            double ydelt = rawData[r, c + 2] - rawData[cal0degrow, c + 2];

                            // Apply vector with the proper orientation value in firmware
                            tableData[r, c + 1] = -(int)Math.Round(65536 * xdelt / amag);
                            tableData[r, c + 2] = -(int)Math.Round(65536 * ydelt / amag);
                        }
                        else
                        {   // no change in this axis, zero the entries
                            // With no change in the magnitude column, the whole triplet is zero
                            // and the division by amag is never reached.
                            tableData[r, c] = 0;
                            tableData[r, c + 1] = 0;
                            tableData[r, c + 2] = 0;
                        }
                    }
                    else
                    {   // last row is bogus anyway.  StorageAV is initially set to zero and this corresponds
                        // to the uninitialized 0.
                        tableData[r, c + 1] = tableData[r - 1, c + 1];
                        tableData[r, c + 2] = tableData[r - 1, c + 2];
                        tableData[r, c] = 0;
                    }
                }
            }
            int linearSize = AVgyroTableRows * AVgyroTableCols;     // AVgyroRows * AVgyroCols
            short[] linearData = new short[linearSize];
            int i = 0;
            int k;
            for (k = 0; k < AVgyroTableCols; k++)
            {
                for (int j = 0; j < AVgyroTableRows; j++)
                {
                    // The 171 words, nine per column, go out as 22 sentences of up to 8 words, the
                    // last carrying 3.
                    linearData[i++] = (short)tableData[j, k];
                }
            }

            // Ready to send to the array
            eReqStatus rs;
            if ((rs = PutCompassParameter(eTNT_ID.ID_fRunStop, 0)) == eReqStatus.TUNE_SUCCESS)
            {
                if ((rs = PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1)) == eReqStatus.TUNE_SUCCESS)
                {
                    SerialFlags = (byte)'\0';
                    int dataAddress = AVgyroTableAddress;
                    // 16 byte records start at AVgyroTableAddress
                    for (i = 0; i < linearSize &&
                         (rs == eReqStatus.TUNE_SUCCESS) &&
                         (SerialFlags == (byte)'\0'); ) // while not asked to end
                    {
                        System.Text.StringBuilder outSent = new System.Text.StringBuilder(
                            string.Format(NMEA_WR_FMT, dataAddress,
                            linearData[i++]));     // create and write a string
                        for (k = 1; k < 8 && i < linearSize; k++)
                        {
                            outSent.Append(string.Format(",{0:D}", linearData[i++]));
                        }

                        NmeaObj.NmeaTextOut = outSent.ToString();
                        rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                            eTNT_ID.ID_DataNotKnown);
                        dataAddress += 16;    // two bytes for each of eight values per record
                    }
                }
            }
            return rs;
        }

        /// <summary>
        /// Reads the 171 words with the same 8-word stepping as GetGyroTable, 22 requests with the
        /// last asking for 3, and stores them as signed values in AVgyroTable.
        /// </summary>
        public eReqStatus GetAVgyroTable()
        {
            if (NmeaObj == null)
            {
                return eReqStatus.TUNE_NO_IO_OBJECT;
            }

            if (NmeaObj.NmeaSts >= eNmeaSts.NMEA_THREAD_INITING)
            {
                return eReqStatus.TUNE_THREAD_EXIT_ERROR;
            }
 
            eReqStatus rs = eReqStatus.TUNE_SUCCESS;
            int dataAddress = AVgyroTableAddress;

            int items = AVgyroTableRows * AVgyroTableCols;
            short[] linearData = new short[items];
            string[] elementArray;
            char[] delimiters = new char[] { '@', ',', '*' };   // Can't see initializers here or I'd make it static const global
            int k, row, col, totalItems, numberItems;

            for (k = totalItems = 0; k < items; )
            {
                // do not cross a value wrap around
                if (k + 8 < items)
                {
                    numberItems = 8;
                }
                else
                {
                    numberItems = items - k;
                }

                NmeaObj.NmeaTextOut = string.Format(NMEA_RD_FMT, dataAddress, numberItems);
                rs = NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT,
                eTNT_ID.ID_DataNotKnown);
                if (rs != eReqStatus.TUNE_SUCCESS)
                {
                    break;
                }

                // parse response Note COMMA as delimiter
                elementArray = NmeaObj.NmeaTextIn.Split(delimiters);

                // Drop the @######## at the begining
                // Convert each byte into a short numeric value addressed in linearData
                int numberOfEntries = elementArray.Length - 1; // Blank at the array head from split process
                if (numberOfEntries != numberItems + 1)
                {       //Since the second comma in each position has the data contents in it after the @
                    rs = eReqStatus.TUNE_BAD_SENTENCE;
                    break;
                }

                for (row = 1; row < numberOfEntries; row++)
                {
                    linearData[totalItems++] = System.Convert.ToInt16(elementArray[row]);
                }

                k += numberItems;

                // Go to next record
                dataAddress += 16;
            }
            if (eReqStatus.TUNE_SUCCESS == rs)
            {
                k = 0;
                for (col = 0; col < AVgyroTableCols; col++)
                {
                    for (row = 0; row < AVgyroTableRows; row++)
                    {

                        AVgyroTable[row, col] = linearData[k++];
                    }
                }

                // Correct the signing conventions for display purposes only
                for (col = 1; col < AVgyroTableCols; col += 3)
                {
                    // Only row 0's magnitude columns 1, 4, up to 16 are shifted. A negative word
                    // there, such as -30000, becomes 35536, so large magnitudes show as unsigned.
                    if (AVgyroTable[0, col] < 0)
                        AVgyroTable[0, col] += 65536;
                }
            }

            return rs;
        }
    }
}
