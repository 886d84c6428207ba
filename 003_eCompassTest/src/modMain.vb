Option Strict Off
Option Explicit On

Imports System
Imports System.IO
Imports System.Collections
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports ZedGraph
Imports System.Xml

Imports Compass

Module modMain


    ''' <summary>
    ''' Also the default for GPS_Delay and for the wireless ResponseTimeout.
    ''' </summary>
    Public Const DEFAULT_TIMEOUT As Integer = 1000
    ''' <summary>
    ''' Index into pubBaudRates, where 3 is 19200.
    ''' </summary>
    Public Const DEFAULT_BAUDINDEX As Integer = 3

    Public pubMagCal As Compass.MagCal

    Public Const MIN2DSAMPLECOUNT As Integer = 6
    Public Const MIN3DSAMPLECOUNT As Integer = 10

    '-----Application constants ----------------------------------------------

    Public Const LOGPATH As String = "LogFiles\"        ' Log folder name
    Public Const RECPATH As String = "RecordedData\"    ' Recorded data folder name
    Public Const ZIPPATH As String = "ZipFiles\"        ' Zip file folder name

    ' General retry message and events that can cause a retry.
    ' If strings are changed, the same text in Compass.CNmea.SendRaw and in the retry lines the forms log needs updating as well.
    Public Const RETRYMSG As String = "Retrying to send sentence"                       ' event that causes a retry
    Public Const WIRELESSCARRIERLOST As String = "Wireless Carrier Lost"                ' event regarding wireless
    Public Const WIRELESSNOTCLEARTOSEND As String = "Not Clear to Send"                 ' event regarding wireless

    ' Constants for handling missing file
    Public Const FILEDOESNTEXIST As Integer = 53

    ' Form (dialog) values and bit masks
    ' Currently 32-bit values allows up to 32 forms
    Public Const FORM_ANY As Integer = 0
    ''' <summary>
    ''' Each FORM_* value is a distinct power of two, tested as a bit in pubForms. FORM_IMU is 2^28.
    ''' The largest power that still fits a positive Integer constant is 2^30 (1073741824).
    ''' </summary>
    Public Const FORM_MAIN As Integer = 1               ' Main form (window)
    Public Const FORM_INTRO As Integer = 2              ' Intro form (dialog)
    Public Const FORM_HIDDEN As Integer = 4             ' Hidden form
    Public Const FORM_MESSAGE As Integer = 8            ' Message form (dialog)
    Public Const FORM_COMPASS As Integer = 16           ' Compass form (window)
    Public Const FORM_NMEA As Integer = 32              ' NMEA form (window)
    Public Const FORM_BIN As Integer = 64               ' BIN form (window)
    Public Const FORM_LOG As Integer = 128              ' Log form (dialog)
    Public Const FORM_SETTINGSLOG As Integer = 256      ' Settings log form (dialog)
    Public Const FORM_SETTINGS As Integer = 512         ' Settings form (dialog)
    Public Const FORM_VREF As Integer = 1024            ' VRef form (dialog)
    Public Const FORM_EXTERNAL As Integer = 2048        ' Calibrate in external sampling mode (dialog)
    Public Const FORM_ONBOARD As Integer = 4096         ' Calibrate in onboard calibration mode (dialog)
    Public Const FORM_GAINS As Integer = 8192           ' Gains form (dialog)
    Public Const FORM_RESETMAGCAL As Integer = 16384    ' Reset Calibration form (dialog)
    Public Const FORM_REMOTEMAGCAL As Integer = 32768   ' Wireless Remote Calibration form (dialog)
    Public Const FORM_OPTIONS As Integer = 65536        ' Options form (dialog)
    Public Const FORM_EXTENDEDPROPERTIES As Integer = 131072    ' Extended Properties form (dialog)
    Public Const FORM_RESTORE As Integer = 262144       ' Restore form (dialog)
    Public Const FORM_ZIP As Integer = 524288           ' Zip form (dialog)
    Public Const FORM_BNR As Integer = 1048576          ' BNR form (window)
    Public Const FORM_CREATEMESSAGE As Integer = 2097152    ' Create Setup Message form (dialog)
    Public Const FORM_SWITCH As Integer = 4194304       ' Switch Applications form (dialog)
    Public Const FORM_ORIENT As Integer = 8388608       ' Orientation form (dialog)
    Public Const FORM_AVTILT As Integer = 16777216      ' Calibrate AV Tilt form (dialog)
    Public Const FORM_SAVE As Integer = 33554432        ' Save form (dialog)
    Public Const FORM_CONVERT As Integer = 67108864     ' file converter (windows)
    Public Const FORM_CUSTOM As Integer = 134217728     ' Custom setting form (dialog)
    Public Const FORM_IMU As Integer = 268435456        ' IMU form (window)

    ' Log options and bit masks
    Public Const LOG_SENTENCES As Integer = 1           ' log sentences in log file
    Public Const LOG_ALWAYSSHOWRECENT As Integer = 2    ' always show most recent info in log form
    Public Const LOG_ENLARGEFONTS As Integer = 4        ' enlarge fonts in all forms

    'Possible values for msgtype parameter of mainReportError
    Public Const REPORT_MESSAGE As Integer = 1          ' display message in dialog
    Public Const REPORT_ERROR As Integer = 2             ' display error in dialog
    Public Const REPORT_SILENT As Integer = 3            ' don't show message/error, only log it
    Public Const REPORT_MESSAGENOLOG As Integer = 4      ' Display message in dialog, don log immediately
    Public Const REPORT_ERRORNOLOG As Integer = 5        ' Display error in dialog, don log immediately

    ''' <summary>
    ''' Equals the nine RECORD_*INDEX values 0..8 and sets the size of pubRecord.Sentence.
    ''' </summary>
    Public Const NUMSENTENCETYPES As Integer = 9            ' number of sentence types

    ' Recording constants
    Public Const RECORD_CCDINDEX As Integer = 0           ' index of the CCD sentence
    ''' <summary>
    ''' RECORD_*INDEX i pairs with the bit RECORD_* = 2^i. For example, index 4 (NCD) pairs with 16.
    ''' </summary>
    Public Const RECORD_HDGINDEX As Integer = 1           ' index of the HDG sentence
    Public Const RECORD_HDTINDEX As Integer = 2           ' index of the HDT sentence
    Public Const RECORD_HTMINDEX As Integer = 3           ' index of the HTM sentence
    Public Const RECORD_NCDINDEX As Integer = 4           ' index of the NCD sentence
    Public Const RECORD_RCDINDEX As Integer = 5           ' index of the RCD sentence
    Public Const RECORD_XDRINDEX As Integer = 6           ' index of the XDR sentence
    Public Const RECORD_BININDEX As Integer = 7           ' index of the BIN sentence
    Public Const RECORD_BNRINDEX As Integer = 8           ' index of the BNR sentence
    Public Const RECORD_NONE As Integer = 0
    Public Const RECORD_CCD As Integer = 1              ' CCD sentence
    Public Const RECORD_HDG As Integer = 2              ' HDG sentence
    Public Const RECORD_HDT As Integer = 4              ' HDT sentence
    Public Const RECORD_HTM As Integer = 8              ' HTM sentence
    Public Const RECORD_NCD As Integer = 16             ' NCD sentence
    Public Const RECORD_RCD As Integer = 32             ' RCD sentence
    Public Const RECORD_XDR As Integer = 64             ' XDR sentence
    Public Const RECORD_BIN As Integer = 128            ' BIN sentence
    Public Const RECORD_BNR As Integer = 256            ' BNR sentence

    Public Const RECORD_NEW As Integer = 0              ' Upon starting to record, create new file
    Public Const RECORD_APPEND As Integer = 1           ' Upon starting to record, append to existing file

    ' Capture constants
    Public Const CAPTURE_NONE As Integer = 0
    Public Const CAPTURE_CCD As Integer = 1             ' CCD sentence
    Public Const CAPTURE_HDG As Integer = 2             ' HDG sentence
    Public Const CAPTURE_HDT As Integer = 4             ' HDT sentence
    Public Const CAPTURE_HTM As Integer = 8             ' HTM sentence
    Public Const CAPTURE_NCD As Integer = 16            ' NCD sentence
    Public Const CAPTURE_RCD As Integer = 32            ' RCD sentence
    Public Const CAPTURE_XDR As Integer = 64            ' XDR sentence
    Public Const CAPTURE_BIN As Integer = 128           ' BIN sentence
    Public Const CAPTURE_BNR As Integer = 256           ' BNR sentence
    ''' <summary>
    ''' These values overlap the sentence bits (CAPTURE_VREF = CAPTURE_CCD = 1, CAPTURE_UNSPECIFIED
    ''' = CAPTURE_NONE = 0). The field a value is stored in decides what it means.
    ''' </summary>
    Public Const CAPTURE_UNSPECIFIED As Integer = 0
    Public Const CAPTURE_VREF As Integer = 1            ' VRef capture
    Public Const CAPTURE_CALMAG As Integer = 2          ' CalMag capture

    Public Const MODE_UNKNOWN As Integer = -1           ' unknown
    Public Const MODE_STROBE As Integer = 0             ' strobe mode
    Public Const MODE_RUN As Integer = 1                ' run mode

    Public Const RADIX_HEX As Integer = 0               ' hex numbers
    Public Const RADIX_DECIMAL As Integer = 1           ' decimal numbers

    Public Const ANGLES_DEGREES As Integer = 0          ' angles in degrees
    Public Const ANGLES_MILLIRAD As Integer = 1         ' angles in milliradians
    Public Const ANGLES_MILS As Integer = 2             ' angles in mils
    Public Const ANGLES_16BIT As Integer = 3            ' angles in 16-bit
    Public Const ANGLESINDEGREES As String = "Degrees"  ' angles in degrees
    Public Const ANGLESINMILS As String = "Mils"        ' angles in mils
    Public Const ANGLESINMILLIRAD As String = "Millirad"    ' angles in millirad
    Public Const ANGLESIN16BIT As String = "16-bit"      ' angles in 16-bit

    'Values used with frmSettingsLog.ShowResults
    Public Const SETTINGS_GENERALTAB As Integer = 0     ' general tab of settings
    Public Const SETTINGS_TILTTAB As Integer = 1        ' tilt tab of settings
    Public Const SETTINGS_MAGNETICTAB As Integer = 2    ' magnetic tab of settings
    Public Const SETTINGS_SERIALTAB As Integer = 3      ' serial tab of settings

    Public Const SETTINGS_READ As Integer = 0           ' display info after reading settings
    Public Const SETTINGS_CLEAR As Integer = 1          ' display info after clearing settings
    Public Const SETTINGS_RESET As Integer = 2          ' display info after resetting settings

    ' Statuses returned by UnitWarnStatus
    Public Const STATUS_LOWALARM As Integer = Asc("L")
    Public Const STATUS_LOWWARNING As Integer = Asc("M")
    Public Const STATUS_NORMAL As Integer = Asc("N")
    Public Const STATUS_HIGHWARNING As Integer = Asc("O")
    Public Const STATUS_HIGHALARM As Integer = Asc("P")
    ''' <summary>
    ''' Lowercase codes differ from uppercase by 32, for example "L" is 76 and "l" is 108. A
    ''' comparison must use the exact case.
    ''' </summary>
    Public Const STATUS_lLOWALARM As Integer = Asc("l")
    Public Const STATUS_lLOWWARNING As Integer = Asc("m")
    Public Const STATUS_lNORMAL As Integer = Asc("n")
    Public Const STATUS_lHIGHWARNING As Integer = Asc("o")
    Public Const STATUS_lHIGHALARM As Integer = Asc("p")
    ''' <summary>
    ''' "C" here equals CALSTATUS_GOOD, and "L" and "M" also appear among the CALSTATUS_* values.
    ''' Compare a code only within its own set.
    ''' </summary>
    Public Const STATUS_CALIBRATION As Integer = Asc("C")

    ' Number of values in tokenized sentence
    Public Const NUMVALS_CCD As Integer = 7
    Public Const NUMVALS_HDG As Integer = 3
    Public Const NUMVALS_HDT As Integer = 1
    Public Const NUMVALS_HTM As Integer = 6
    Public Const NUMVALS_NCD As Integer = 7
    Public Const NUMVALS_RCD As Integer = 10
    Public Const NUMVALS_XDR As Integer = 5


    ' Number of values in BIN sentences divided by value category
    Public Const NUMVALS_BINRAWTILT As Integer = 8
    Public Const NUMVALS_BINRAWMAG As Integer = 7
    Public Const NUMVALS_BINRAWACCEL As Integer = 8
    Public Const NUMVALS_BINRAWGYRO As Integer = 6
    Public Const NUMVALS_BINNORMTILT As Integer = 8
    Public Const NUMVALS_BINNORMMAG As Integer = 8
    Public Const NUMVALS_BINANGLE As Integer = 8

    ' Number of values in BNR sentences divided by value category
    Public Const NUMVALS_BNRCOMPASS As Integer = 13
    Public Const NUMVALS_BNRIMU As Integer = 9
    Public Const NUMVALS_BNRNORMMAG As Integer = 9
    Public Const NUMVALS_BNRNORMTILT As Integer = 9
    Public Const NUMVALS_BNRRAWMAG As Integer = 7
    Public Const NUMVALS_BNRRAWACCEL As Integer = 7
    Public Const NUMVALS_BNRRAWGYRO As Integer = 9

    ' External Calibration related constants
    Public Const CALEXTERNAL_3D As Integer = 0          ' external calibration in 3D
    Public Const CALEXTERNAL_2D As Integer = 1          ' external calibration in 2D
    Public Const CALEXTERNAL_2DVREF As Integer = 2      ' external calibration in 2D with VRef

    Public Const CALEXTERNAL_STEP As Integer = 0        ' external calibration in step mode
    Public Const CALEXTERNAL_TIME As Integer = 1        ' external calibration in time mode
    Public Const CALEXTERNAL_ANGLE As Integer = 2       ' external calibration in angle mode

    ' Used for HR and HI, the # of divisions on the unit
    Public Const HIDIVISIONS As Integer = 7

    ' binary sentence values
    Public Const BIN_MASTER As Integer = 1
    ''' <summary>
    ''' BIN_* equals 2^BININDEX_*, for example BIN_NORMMAG 64 with index 6. BIN_MASTER (1) has no
    ''' index.
    ''' </summary>
    Public Const BIN_RAWTILT As Integer = 2
    Public Const BIN_RAWMAG As Integer = 4
    Public Const BIN_RAWACCEL As Integer = 8
    Public Const BIN_RAWGYRO As Integer = 16
    Public Const BIN_NORMTILT As Integer = 32
    Public Const BIN_NORMMAG As Integer = 64
    Public Const BIN_ANGLE As Integer = 128

    ''' <summary>
    ''' The index starts at 1, matching the loop in Main that fills BINFileName(1..7).
    ''' </summary>
    Public Const BININDEX_RAWTILT As Integer = 1
    Public Const BININDEX_RAWMAG As Integer = 2
    Public Const BININDEX_RAWACCEL As Integer = 3
    Public Const BININDEX_RAWGYRO As Integer = 4
    Public Const BININDEX_NORMTILT As Integer = 5
    Public Const BININDEX_NORMMAG As Integer = 6
    Public Const BININDEX_ANGLE As Integer = 7

    'binary sentence values for AV
    Public Const BNR_MIXDATA As Integer = 1
    ''' <summary>
    ''' BNR_* bits do not follow the BNRINDEX_* order (BNR_COMPASS is 128 but BNRINDEX_COMPASS is
    ''' 1). Map them by name.
    ''' </summary>
    Public Const BNR_RAWGYRO As Integer = 2
    Public Const BNR_RAWTILT As Integer = 4
    Public Const BNR_RAWMAG As Integer = 8
    Public Const BNR_NORMTILT As Integer = 16
    Public Const BNR_NORMMAG As Integer = 32
    Public Const BNR_IMU As Integer = 64
    Public Const BNR_COMPASS As Integer = 128

    ' binary sentence values for BNR index
    Public Const BNRINDEX_MIXDATA As Integer = 0
    Public Const BNRINDEX_COMPASS As Integer = 1
    Public Const BNRINDEX_IMU As Integer = 2
    Public Const BNRINDEX_NORMMAG As Integer = 3
    Public Const BNRINDEX_NORMTILT As Integer = 4
    Public Const BNRINDEX_RAWMAG As Integer = 5
    Public Const BNRINDEX_RAWTILT As Integer = 6
    Public Const BNRINDEX_RAWGYRO As Integer = 7

    ' NMEA sentence returns
    Public Const NMEA_BNR As Integer = 8
    ''' <summary>
    ''' NMEA_* return values use a different order from RECORD_*INDEX (NMEA_CCD is 4,
    ''' RECORD_CCDINDEX is 0). Convert between them by name, not by number.
    ''' </summary>
    Public Const NMEA_BIN As Integer = 7
    Public Const NMEA_CCD As Integer = 4
    Public Const NMEA_HDG As Integer = 0
    Public Const NMEA_HDT As Integer = 1
    Public Const NMEA_HTM As Integer = 3
    Public Const NMEA_NCD As Integer = 5
    Public Const NMEA_RCD As Integer = 6
    Public Const NMEA_XDR As Integer = 2

    Public Const RSP_SUCCESS As Integer = 0
    Public Const RSP_FAIL As Integer = 1
    Public Const RSP_CANCEL As Integer = 2

    ' NMEA constants
    Public Const NMEA_SENTENCE As String = "$"
    Public Const NMEA_COMMAND As String = "@"
    Public Const NMEA_CHECKSEP As String = "*"
    Public Const NMEA_CHECKSUMLEN As Integer = 2
    Public Const NMEA_SEP As String = ","
    Public Const NMEA_COMMANDLEN As Integer = 3
    Public Const NMEA_DEVIATION As String = "HDG"
    Public Const NMEA_TRUEHEADING As String = "HDT"
    Public Const NMEA_TRANSDUCER As String = "XDR"
    Public Const NMEA_HEADING As String = "HTM"
    Public Const NMEA_RAW As String = "RCD"
    Public Const NMEA_SMOOTH As String = "CCD"
    Public Const NMEA_NORMCOMPASSDATA As String = "NCD"
    Public Const NMEA_BINARY As String = "BIN"
    Public Const NMEA_AVBINARY As String = "BNR"
    Public Const NMEA_OUTPUT As String = "#"
    Public Const NMEA_OKERROR As String = "!"
    Public Const NMEA_TALKERID As String = "TN"
    Public Const NMEA_CARDID As String = "HC"
    Public Const NMEA_TNTID As String = "TNT"
    Public Const NMEA_QUERY As String = "Q"
    Public Const NMEA_PROPRIETARY As String = "P"
    Public Const NMEA_IDSTRING As String = "X"
    Public Const NMEA_FLAG As String = "F"
    Public Const NMEA_BYTE As String = "B"
    Public Const NMEA_CHAR As String = "C"
    Public Const NMEA_WORD As String = "W"
    Public Const NMEA_INT As String = "I"
    Public Const NMEA_READ As String = "?"
    Public Const NMEA_WRITE As String = "="
    Public Const NMEA_HEX As String = "H"
    Public Const NMEA_DECIMAL As String = "T"
    Public Const NMEA_OK As String = "00"
    Public Const NMEA_OKLEN As Integer = 5
    Public Const NMEA_PITCH As String = "PITCH"
    Public Const NMEA_ROLL As String = "ROLL"
    Public Const NMEA_MAGX As String = "MAGX"
    Public Const NMEA_MAGY As String = "MAGY"
    Public Const NMEA_MAGZ As String = "MAGZ"
    Public Const NMEA_MAGT As String = "MAGT"

    ' Calibration spin option constants
    Public Const CAL_TIMETEXT As String = "Readings [n] to skip between captures"
    Public Const CAL_TIMETIP As String = "Number of readings to skip between captures"
    Public Const CAL_STEPTEXT As String = "Readings to average per captured sample"
    Public Const CAL_STEPTIP As String = "Number of readings to average per captured sample"

    ' Calibration restore function constants
    Public Const CALSTATUS_GOOD As Integer = Asc("C")
    Public Const CALSTATUS_MAGOUTOFRANGE As Integer = Asc("M")
    Public Const CALSTATUS_TILTOUTOFRANGE As Integer = Asc("T")
    Public Const CALSTATUS_REVERSED As Integer = Asc("R")
    Public Const CALSTATUS_DONE As Integer = Asc("D")
    Public Const CALSTATUS_NEWOFFSETSSAVED As Integer = Asc("S")
    Public Const CALSTATUS_USENEWOFFSETS As Integer = Asc("N")
    Public Const CALSTATUS_KEEPOLDOFFSETS As Integer = Asc("O")
    Public Const CALSTATUS_TOOFEWPOINTS As Integer = Asc("F")
    Public Const CALSTATUS_LOWMAG As Integer = Asc("L")

    ''' <summary>
    ''' Also the default for pubExtTimeoutCount.
    ''' </summary>
    Public Const NOVREF As Integer = 32767

    Public Const OUTOFRANGE As String = "***"

    Public Const BIN_MAXNUMELEMENTS As Integer = 55
    Public Const BNR_MAXNUMELEMENTS As Integer = 57
    Public Const ID_UsingJ1939 As Integer = 101
    Public Const UPDATE_COUNT As Integer = 1
    Public Const UPDATE_RATE As Integer = 120

    ' Validation codes
    Public Const VALIDATE_NORMAL As Integer = 0
    Public Const VALIDATE_X10 As Integer = 1
    Public Const VALIDATE_SECONDS As Integer = 2
    Public Const VALIDATE_SCALEADJUST As Integer = 3
    Public Const VALIDATE_ALARMLIMIT As Integer = 4
    Public Const VALIDATE_DIFFGAIN As Integer = 5
    Public Const VALIDATE_INC As Integer = 6
    Public Const VALIDATE_VAR As Integer = 7
    Public Const VALIDATE_SETTLECOUNT As Integer = 8
    Public Const VALIDATE_BIASCAPTURE As Integer = 9
    Public Const VALIDATE_SECONDSFASTCOMPASS As Integer = 6

    ' Custom setting codes
    Public Const CUSTOM_NORMAL As Integer = 0
    Public Const CUSTOM_X10 As Integer = 1
    Public Const CUSTOM_SEC As Integer = 2
    Public Const CUSTOM_SCALE As Integer = 3
    Public Const CUSTOM_ALM As Integer = 4
    Public Const CUSTOM_BAUD As Integer = 5
    Public Const CUSTOM_MODE As Integer = 6

    ' Application wide values
    Public pubLogFileStream As FileStream               ' global communication log file stream
    Public pubLogFile As StreamWriter                   ' global communication log file
    Public APPDATA_PATH As String                       ' Holds path to user application data directory
    Public pubForms As Long                     ' determines which forms are loaded or not
    Public pubAppPathDelimiter As String                ' character used to delineate path and filename
    Public pubCSVSeparator As String                    ' CSV file separator string
    Public pubIniFile As String                         ' path and filename of INI file
    Public pubXmlFile As XmlDocument                    ' handle to XML file being used by parseNMEA
    Public pubXmlFileName As String                     ' holds name of folder that contains XML file, and name of XML file itself
    Public pubXmlApplicationNode As XmlNode             ' handle to Application XML node to avoid repetitive look-ups
    Public pubXmlRecordNode As XmlNode                  ' handle to Record XML node to avoid repetitive look-ups
    Public pubXmlCalMagNode As XmlNode                  ' handle to CalMag XML node to avoid repetitive look-ups
    Public pubXmlSettingsFileInfoNode As XmlNode        ' handle to Settings Key node to avoid repetitive look-ups
    Public pubWireless_BaudRate As Long                 ' wireless baudrate
    Public pubWireless_WaitBetweenControlC As Integer   ' max time between control C for each control c sent
    Public pubWireless_TimeBetweenOutChars As Integer   ' time between each character set to wireless modem
    Public pubWireless_ResponseTimeout As Integer       ' max time for wirelss port to look for control C
    Public pubWireless_StartDelay As Integer            ' pause after dropping carrier on wireless before terminating
    Public pubRes As Integer                            ' used to store return value of functions
    Public pubLongRes As Long                            ' used to store return value of functions
    Public pubBoolRes As Boolean                        ' used to store return value of functions
    Public pubDialogRes As System.Windows.Forms.DialogResult           ' used to store dialog result
    Public pubStrRes As String                          ' used to store return value of functions
    Public pubCancel As Boolean                         ' display cancel button in Save dialog window

    Public pubLogValid As Boolean = False
    Public pubLogFileName As String = ""
    ''' <summary>
    ''' Taken once, when the module initializes.
    ''' </summary>
    Public APP_PATH As String = Application.StartupPath
    Public pubAllowWireless As Boolean = False
    Public pubUsingWireless As Boolean = False
    Public pubWireless_Port As Integer = 0
    Public pubWireless_TalkToCompass As String = ""
    Public pubWireless_MenuText As String = ""
    Public pubSkipClick As Boolean = False
    Public pubSkipFileLogIt As Boolean = False
    Public pubSkipResetMsg As Boolean = True
    Public pubIgnoreSerialErrors As Boolean = True
    Public pubInHouse As Boolean = False
    Public pubDebug As Boolean = False
    Public pubCDOnly As Boolean = False
    Public pubShowRestore As Boolean = False
    Public pubEncode As Boolean = True
    ''' <summary>
    ''' -1 until Main checks the culture. Main then sets it to -1 or 0.
    ''' </summary>
    Public pubUseComma As Integer = -1
    Public pubSendTiltRef As Boolean = False
    Public pubLogCode As Integer = 2
    Public pubLoadingLogView As Boolean = False
    Public pubMaxRetries As Integer = 0
    ''' <summary>
    ''' Log slots run from 1 to pubMaxLogs.
    ''' </summary>
    Public pubMaxLogs As Integer = 5
    Public pubNextLog As Integer = 1
    Public pubNeedToReadGeneral As Boolean = True
    Public pubNeedToReadTilt As Boolean = True
    Public pubNeedToReadMagnetic As Boolean = True
    Public pubNeedToReadSerial As Boolean = True
    Public pubCommPort As Integer = 1
    ''' <summary>
    ''' Starts equal to DEFAULT_BAUDINDEX.
    ''' </summary>
    Public pubBaudIndex As Integer = DEFAULT_BAUDINDEX

    ' Serial port related values
    ' NOTE  We currently stop checking for ports at COM255 due to some PCs
    '       Hanging when COM257 is tried, for example.
    Public pubPorts() As PORT_TYPE                      'Contains list of available ports
    Public pubPortCount As Integer                      'Number of available ports

    ''' <summary>
    ''' Rate holds the number itself, for example 19200 or 825. ItemData holds 1..6 for baud rates
    ''' and 0..17 for update rates. MinRev..MaxRev is the revision range.
    ''' </summary>
    Public Structure RATE_TYPE                          'Used for Baud Rates and Update Rates
        Dim Rate As Long                                '   Text form
        Dim ItemData As Long                            '   Numeric form
        Dim MinRev As Integer                           '   Minimum revision where rate is valid 
        Dim MaxRev As Integer                           '   Maximum revision where rate is valid 
    End Structure
    Public pubBaudRates() As RATE_TYPE                  'Valid baud rates
    Public pubUpdateRates() As RATE_TYPE                'Valid update rates

    ' NMEA record sentence related values
    Public Structure RECORDSENTENCE_TYPE                'Used for recording spreadsheet data
        Dim ThisType As Integer                         ' Record type
        Dim Abbreviation As String                      '   "CCD", "HDG", etc.
        Dim BaseFileName As String                      '   Base file name of form "CCD.csv"
        Dim FileName As String                          '   File name of form "CCD-1.csv"
        Dim TheFile As clsRecord                        '   The actual record file
        Dim NewOrAppend As Integer                      '   New files or append to existing
        Dim SeriesAmount As Integer                     '       Number of files to create
        Dim SeriesNext As Integer                       '       Next file number to create
        Dim Readings As Long                             '   Reading count before stopping
        Dim ReadCount As Long                            '   Latest reading number
        ''' <summary>
        ''' BIN arrays are sized 0..7 and BNR arrays 0..8 in Main. Only those two sentences split
        ''' into one file per category.
        ''' </summary>
        Dim BINFileName() As String                      '   Custom filenames for BIN sentence
        Dim BINTheFile() As clsRecord                    '   Custom files for BIN sentence
        Dim BINReadCount() As Long                        '   Latest reading nember for BIN sentence
        Dim BNRFileName() As String                      '   Custom filenames for BNR sentence
        Dim BNRTheFile() As clsRecord                    '   Custom files for BNR sentence
        Dim BNRReadCount() As Long                        '   Latest reading nember for BNR sentence
    End Structure
    Public Structure RECORD_TYPE                        'Used for recording spreadsheet data
        Dim Status As Boolean                           ' Recording?
        Dim SentenceType As Integer                     ' Sentences to capture
        Dim SavedSentenceType As Integer                ' Backup sentences to capture
        Dim Sentence() As RECORDSENTENCE_TYPE           ' One entry for each possible sentence to record
    End Structure
    Public pubRecord As RECORD_TYPE                     ' Multiple type to record to files. These files are NOT unit-specific.

    ' NMEA capture sentence related values
    Public Structure CAPTURE_TYPE                       'Used for capturing sentences to memory
        Dim Status As Boolean                           ' Capturing?
        Dim SentenceType As Integer                     ' Sentences to capture
        Dim Type As Integer                             ' Capture type
        Dim Readings As Long                            ' Reading count before stopping
        Dim ReadCount As Long                           ' Latest reading number
    End Structure
    Public pubCapture As CAPTURE_TYPE                   ' Multiple types to capture to memory (pubCap***)

    ' Specific sentences
    Public Structure CCD_TYPE
        Dim tanP As Integer                             ' Smoothed pitch
        Dim tanR As Integer                             ' Smoothed roll
        Dim magX As Integer                             ' Smoothed magnetometer output in X direction
        Dim magY As Integer                             ' Smoothed magnetometer output in Y direction
        Dim magZ As Integer                             ' Smoothed magnetometer output in Z direction
        Dim magT As Integer                             ' Smoothed temperature
        Dim headingX10 As Single                        ' Computed heading
        Dim noHeading As Integer                        ' No heading?
        Dim TimeRcvd As DateTime                        ' Time sentence was received
    End Structure
    Public Structure CAL_TYPE
        Dim tanP As Integer                             ' Pitch
        Dim tanR As Integer                             ' Roll
        Dim magX As Integer                             ' Magnetometer output in X direction
        Dim magY As Integer                             ' Magnetometer output in Y direction
        Dim magZ As Integer                             ' Magnetometer output in Z direction
        Dim headingX10 As Single                        ' Computed heading
        Dim noHeading As Integer                        ' No heading?
        Dim calStatus As String                         ' Calibration status
        Dim numSaved As Integer                         ' Number captured samples saved
    End Structure
    Public Structure HDG_TYPE
        Dim headingX10 As Single                        ' Computed heading
        Dim deviationX10 As Single                      ' Deviation
        Dim deviationDir As String                      ' Direction (East or West) of deviation
        Dim variationX10 As Single                      ' Variation
        Dim variationDir As String                      ' Direction (East or West) of variation
        Dim noHeading As Integer                        ' No heading?
        Dim TimeRcvd As DateTime                        ' Time sentence was received
    End Structure
    Public Structure HDT_TYPE
        Dim headingX10 As Single                        ' Computed heading
        Dim noHeading As Integer                        ' No heading?
        Dim TimeRcvd As DateTime                        ' Time sentence was received
    End Structure
    Public Structure HTM_TYPE
        Dim headingX10 As Single                        ' Computed heading
        Dim magStatus As String                         ' Status of the magnetic field
        Dim pitchX10 As Single                          ' Pitch
        Dim pitchStatus As String                       ' Indication of the status of pitch
        Dim rollX10 As Single                           ' Roll
        Dim rollStatus As String                        ' Indication of the status of roll
        Dim dipX10 As Single                            ' Dip
        Dim magH As Integer                             ' Horizontal field
        Dim TimeRcvd As DateTime                        ' Time sentence was received
    End Structure
    Public Structure NCD_TYPE
        Dim tanP As Integer                             ' Pitch
        Dim tanR As Integer                             ' Roll
        Dim magN As Integer                             ' Normalized magnetometer output in x direction
        Dim magE As Integer                             ' Normalized magnetometer output in y direction
        Dim magH As Integer                             ' Normalized magnetometer output in z direction
        Dim magV As Integer                             ' Vector response
        Dim headingX10 As Single                        ' Computed heading
        Dim noHeading As Integer                        ' No heading?
        Dim TimeRcvd As DateTime                        ' Time sentence was received
    End Structure
    Public Structure RCD_TYPE
        Dim tiltAp As Integer                           ' Raw tilt sensor A+ reading (A + vRef)
        Dim tiltAm As Integer                           ' Raw tilt sensor A- reading (A - vRef)
        Dim tiltBp As Integer                           ' Raw tilt sensor A+ reading (B + vRef)
        Dim tiltBm As Integer                           ' Raw tilt sensor B- reading (B - vRef)
        Dim magA As Integer                             ' Magnetometer output in X direction
        Dim magB As Integer                             ' Magnetometer output in Y direction
        Dim magC As Integer                             ' Magnetometer output in Z direction
        Dim magAsr As Integer                           ' X+ sensitivity resistor. Replaces Vref sent in with R0 when X+ sensitivity resistor is bad
        Dim magBsr As Integer                           ' Y+ sensitivity resistor. Replaces Vref sent in with R0 when Y+ sensitivity resistor is bad
        Dim magCsr As Integer                           ' Z+ sensitivity resistor. Replaces Vref sent in with R0 when Z+ sensitivity resistor is bad
        Dim TimeRcvd As DateTime                        ' Time sentence was received
    End Structure
    Public Structure XDR_TYPE
        Dim pitchX10 As Single                          ' Pitch
        Dim rollX10 As Single                           ' Roll
        Dim magX As Integer                             ' Normalized magnetometer output in X direction
        Dim magY As Integer                             ' Normalized magnetometer output in Y direction
        Dim magZ As Integer                             ' Normalized magnetometer output in Z direction
        Dim HasPitch As Boolean                         ' Has a pitch entry?
        Dim HasRoll As Boolean                          ' Has a roll entry?
        Dim HasMagX As Boolean                          ' Has a magX entry?
        Dim HasMagY As Boolean                          ' Has a magY entry?
        Dim HasMagZ As Boolean                          ' Has a magZ entry?
        Dim TimeRcvd As DateTime                        ' Time sentence was received
    End Structure
    Public Structure BIN_TYPE
        Dim RawTiltAp As Long                           ' RawTiltAp   = [bin1][bin0]
        Dim RawTiltAm As Long                           ' RawTiltAm   = [bin3][bin2]
        Dim RawTiltBp As Long                           ' RawTiltBp   = [bin5][bin4]
        Dim RawTiltBm As Long                           ' RawTiltBm   = [bin7][bin6]
        Dim RawTiltRefAp As Long                        ' RawTiltRefAp= [bin9][bin8]
        Dim RawTiltRefAm As Long                        ' RawTiltRefAm= [bin11][bin10]
        Dim RawTiltRefBp As Long                        ' RawTiltRefBp= [bin13][bin12]
        Dim RawTiltRefBm As Long                        ' RawTiltRefBm= [bin15][bin14]
        Dim RawMagA As Long                             ' RawMagA     = [bin17][bin16]
        Dim RawMagB As Long                             ' RawMagB     = [bin19][bin18]
        Dim RawMagC As Long                             ' RawMagC     = [bin21][bin20]
        Dim RawMagSumA As Long                          ' RawMagSumA  = [bin23][bin22]
        Dim RawMagSumB As Long                          ' RawMagSumB  = [bin25][bin24]
        Dim RawMagSumC As Long                          ' RawMagSumC  = [bin27][bin26]
        Dim RawMagBridgeVolts As Long                   ' RawMagBridgeVolts  = [bin29][bin28]
        Dim RawAccelAx As Long                          ' RawAccelAx = [bin31][bin30]
        Dim RawAccelAy As Long                          ' RawAccelAy = [bin33][bin32]
        Dim RawAccelBx As Long                          ' RawAccelBx = [bin35][bin34]
        Dim RawAccelBy As Long                          ' RawAccelBy = [bin37][bin36]
        Dim RawAccelAvref As Long                       ' RawAccelAvref = [bin39][bin38]
        Dim RawAccelBvref As Long                       ' RawAccelBvref = [bin41][bin40]
        Dim RawAccelATemp As Long                       ' RawAccelATemp = [bin43][bin42]
        Dim RawAccelBTemp As Long                       ' RawAccelBTemp = [bin45][bin44]
        Dim RawGyroA As Long                            ' RawGyroA    = [bin47][bin46]
        Dim RawGyroB As Long                            ' RawGyroB    = [bin49][bin48]
        Dim RawGyroAvref As Long                        ' RawGyroAvref= [bin51][bin50]
        Dim RawGyroBvref As Long                        ' RawGyroBvref= [bin53][bin52]
        Dim RawGyroATemp As Long                        ' RawGyroATemp= [bin55][bin54]
        Dim RawGyroBTemp As Long                        ' RawGyroBTemp= [bin57][bin56]
        Dim NormTiltA As Long                           ' NormTiltA   = [bin59][bin58]
        Dim NormTiltB As Long                           ' NormTiltB   = [bin61][bin60]
        Dim NormTiltGyroA As Long                       ' NormTiltGyroA = [bin63][bin62]
        Dim NormTiltGyroB As Long                       ' NormTiltGyroB = [bin65][bin64]
        Dim NormTiltAccelA As Long                      ' NormTiltAccelA = [bin67][bin66]
        Dim NormTiltAccelB As Long                      ' NormTiltAccelB = [bin69][bin68]
        Dim NormTiltAccelZ As Long                      ' NormTiltAccelZ = [bin71][bin70]
        Dim NormTiltBridgeMeas As Long                  ' NormTiltBridgeMeas = [bin73][bin72]
        Dim NormMagTiltX As Long                        ' NormMagTiltX= [bin75][bin74]
        Dim NormMagTiltY As Long                        ' NormMagTiltY= [bin77][bin76]
        Dim NormMagX As Long                            ' NormMagX    = [bin79][bin78]
        Dim NormMagY As Long                            ' NormMagY    = [bin81][bin80]
        Dim NormMagZ As Long                            ' NormMagZ    = [bin83][bin82]
        Dim NormMagN As Long                            ' NormMagN    = [bin85][bin84]
        Dim NormMagE As Long                            ' NormMagE    = [bin87][bin86]
        Dim NormMagV As Long                            ' NormMagV    = [bin89][bin88]
        Dim AngleHeading As Long                        ' AngleHeading= [bin91][bin90]
        Dim AnglePitch As Long                          ' AnglePitch  = [bin93][bin92]
        Dim AngleRoll As Long                           ' AngleRoll   = [bin95][bin94]
        Dim AngleDip As Long                            ' AngleDip    = [bin97][bin96]
        Dim AngleMagH As Long                           ' AngleMagH   = [bin99][bin98]
        Dim AngleAccelTotal As Long                     ' AngleAccelTotal = [bin101][bin100]
        Dim AngleInputMv As Long                        ' AngleInputMv= [bin103][bin102]
        Dim AngleAmbientTemp As Long                    ' AngleAmbientTemp=  [bin105][bin104]
        Dim TimeRcvd As DateTime                        ' Time sentence was received
    End Structure
    Public Structure BNR_TYPE
        Dim CompassHeading As Long                      ' CompassHeading = [BNR Compass bin1][BNR Compass bin0]
        Dim CompassPitch As Long                        ' CompassPitch = [BNR Compass bin3][BNR Compass bin2]
        Dim CompassRoll As Long                         ' CompassRoll = [BNR Compass bin5][BNR Compass bin4]
        Dim CompassIncline As Long                      ' CompassIncline = [BNR Compass bin7][BNR Compass bin6]
        Dim CompassDip As Long                          ' CompassDip = [BNR Compass bin9][BNR Compass bin8]
        Dim CompassMagH As Long                         ' CompassMagH = [BNR Compass bin11][BNR Compass bin10]
        Dim CompassMagTotal As Long                     ' CompassMagTotal = [BNR Compass bin13][BNR Compass bin12]
        Dim CompassAccelTotal As Long                   ' CompassAccelTotal = [BNR Compass bin15][BNR Compass bin14]
        Dim CompassInput_mV As Long                     ' CompassInput_mV = [BNR Compass bin17][BNR Compass bin16]
        Dim CompassAmbientTemp As Single                ' CompassAmbientTemp = [BNR Compass bin19][BNR Compass bin18]
        Dim CompassGyroP As Long                        ' CompassGyroP = [BNR Compass bin21][BNR Compass bin 20]
        Dim CompassGyroR As Long                        ' CompassGyroR = [BNR Compass bin23][BNR Compass bin 22]
        Dim CompassGyroH As Long                        ' CompassGyroH = [BNR Compass bin25][BNR Compass bin 24]
        Dim IMUAccelXNow As Long                        ' IMUAccelXNow = [BNR IMU bin2][BNR IMU bin3]
        Dim IMUAccelYNow As Long                        ' IMUAccelYNow = [BNR IMU bin4][BNR IMU bin5]
        Dim IMUAccelZNow As Long                        ' IMUAccelZNow = [BNR IMU bin6][BNR IMU bin7]
        Dim IMUMagXNow As Long                          ' IMUMagXNow = [BNR IMU bin10][BNR IMU bin11]
        Dim IMUMagYNow As Long                          ' IMUMagYNow = [BNR IMU bin12][BNR IMU bin13]
        Dim IMUMagZNow As Long                          ' IMUMagZNow = [BNR IMU bin14][BNR IMU bin15]
        Dim IMUGyroXNow As Long                         ' IMUGyroXNow = [BNR IMU bin18][BNR IMU bin19]
        Dim IMUGyroYNow As Long                         ' IMUGyroYNow = [BNR IMU bin20][BNR IMU bin21]
        Dim IMUGyroZNow As Long                         ' IMUGyroZNow = [BNR IMU bin22][BNR IMU bin23]
        Dim IMUeTiltXNow As Long                        ' IMUeTiltXNow = [BNR IMU bin216][BNR IMU bin17]
        Dim IMUeTiltYNow As Long                        ' IMUeTiltYNow = [BNR IMU bin224][BNR IMU bin25]
        Dim NormMagX As Long                            ' NormMagX = [BNR NormMag bin17][BNR NormMag bin16]
        Dim NormMagY As Long                            ' NormMagY = [BNR NormMag bin19][BNR NormMag bin18]
        Dim NormMagZ As Long                            ' NormMagZ = [BNR NormMag bin21][BNR NormMag bin20]
        Dim NormMagN As Long                            ' NormMagN = [BNR NormMag bin23][BNR NormMag bin22]
        Dim NormMagE As Long                            ' NormMagE = [BNR NormMag bin25][BNR NormMag bin24]
        Dim NormMagV As Long                            ' NormMagV = [BNR NormMag bin27][BNR NormMag bin26]
        Dim NormMagAngleP As Long                       ' NormMagAngleP = [BNR NormMag bin29][BNR NormMag bin28]
        Dim NormMagAngleR As Long                       ' NormMagAngleR = [BNR NormMag bin31][BNR NormMag bin30]
        Dim NormMagAngleH As Long                       ' NormMagAngleH = [BNR NormMag bin33][BNR NormMag bin32]
        Dim NormTiltAccelXNow As Long                   ' NormTiltAccelXNow = [BNR NormTilt bin25][BNR NormTilt bin24]
        Dim NormTiltAccelYNow As Long                   ' NormTiltAccelYNow = [BNR NormTilt bin27][BNR NormTilt bin26]
        Dim NormTiltAccelZNow As Long                   ' NormTiltAccelZNow = [BNR NormTilt bin29][BNR NormTilt bin28]
        Dim NormTiltGyroXNow As Long                    ' NormTiltGyroXNow = [BNR NormTilt bin31][BNR NormTilt bin30]
        Dim NormTiltGyroYNow As Long                    ' NormTiltGyroYNow = [BNR NormTilt bin33][BNR NormTilt bin32]
        Dim NormTiltGyroZNow As Long                    ' NormTiltGyroZNow = [BNR NormTilt bin35][BNR NormTilt bin34]
        Dim NormTiltAnglePNow As Long                   ' NormTiltAnglePNow = [BNR NormTilt bin37][BNR NormTilt bin36]
        Dim NormTiltAngleRNow As Long                   ' NormTiltAngleRNow = [BNR NormTilt bin39][BNR NormTilt bin38]
        Dim NormTiltAngleHNow As Long                   ' NormTiltAngleHNow = [BNR NormTilt bin41][BNR NormTilt bin40]
        Dim NormTilteTiltXNow As Long                   ' NormTilteTiltXNow = [BNR NormTilt bin43][BNR NormTilt bin42]
        Dim NormTilteTiltYNow As Long                   ' NormTilteTiltYNow = [BNR NormTilt bin44][BNR NormTilt bin45]
        Dim RawMagA As Long                             ' RawMagA = [BNR RawMag bin17][BNR RawMag bin16]
        Dim RawMagB As Long                             ' RawMagB = [BNR RawMag bin19][BNR RawMag bin18]
        Dim RawMagC As Long                             ' RawMagC = [BNR RawMag bin21][BNR RawMag bin20]
        Dim RawMagSumA As Long                          ' RawMagSumA = [BNR RawMag bin23][BNR RawMag bin22]
        Dim RawMagSumB As Long                          ' RawMagSumB = [BNR RawMag bin25][BNR RawMag bin24]
        Dim RawMagSumC As Long                          ' RawMagSumC = [BNR RawMag bin27][BNR RawMag bin26]
        Dim RawMagBridgeMeas As Long                    ' RawMagBridgeMeas = [BNR RawMag bin29][BNR RawMag bin28]
        Dim RawTiltAccelA As Long                       ' RawTiltAccelA = [BNR RawTilt bin23][BNR RawTilt bin22]
        Dim RawTiltAccelB As Long                       ' RawTiltAccelB = [BNR RawTilt bin25][BNR RawTilt bin24]
        Dim RawTiltAccelC As Long                       ' RawTiltAccelC = [BNR RawTilt bin27][BNR RawTilt bin26]
        Dim RawTiltAccelTemp As Long                    ' RawTiltAccelTemp = [BNR RawTilt bin29][BNR RawTilt bin28]
        Dim RawTiltAp As Long                           ' RawTiltAp = [BNR RawTilt bin3][BNR RawTilt bin2]
        Dim RawTiltAm As Long                           ' RawTiltAm = [BNR RawTilt bin5][BNR RawTilt bin4]
        Dim RawTiltBp As Long                           ' RawTiltBp = [BNR RawTilt bin7][BNR RawTilt bin6]
        Dim RawTiltBm As Long                           ' RawTiltBm = [BNR RawTilt bin9][BNR RawTilt bin8]
        Dim RawTiltRefAp As Long                        ' RawTiltRefAp = [BNR RawTilt bin11][BNR RawTilt bin10]
        Dim RawTiltRefAm As Long                        ' RawTiltRefAm = [BNR RawTilt bin13][BNR RawTilt bin12]
        Dim RawTiltRefBp As Long                        ' RawTiltRefBp = [BNR RawTilt bin15][BNR RawTilt bin14]
        Dim RawTiltRefBm As Long                        ' RawTiltRefBm = [BNR RawTilt bin17][BNR RawTilt bin16]
        Dim RawTiltBridge As Long                       ' RawTiltBridge = [BNR RawTilt bin19][BNR RawTilt bin18]
        Dim RawTiltTempGain As Long                     ' RawTiltTempGain = [BNR RawTilt bin21][BNR RawTilt bin20]
        Dim RawGyroA As Long                            ' RawGyroA = [BNR RawGyro bin3][BNR RawGyro bin2]
        Dim RawGyroB As Long                            ' RawGyroB = [BNR RawGyro bin5][BNR RawGyro bin4]
        Dim RawGyroC As Long                            ' RawGyroC = [BNR RawGyro bin7][BNR RawGyro bin6]
        Dim RawGyroATemp As Long                        ' RawGyroATemp = [BNR RawGyro bin9][BNR RawGyro bin8]
        Dim RawGyroBTemp As Long                        ' RawGyroBTemp = [BNR RawGyro bin11][BNR RawGyro bin10]
        Dim RawGyroCTemp As Long                        ' RawGyroCTemp = [BNR RawGyro bin13][BNR RawGyro bin12]
        Dim RawGyroANow As Long                         ' RawGyroANow = [BNR RawGyro bin15][BNR RawGyro bin14]
        Dim RawGyroBNow As Long                         ' RawGyroBNow = [BNR RawGyro bin17][BNR RawGyro bin16]
        Dim RawGyroCNow As Long                         ' RawGyroCNow = [BNR RawGyro bin19][BNR RawGyro bin18]
        Dim RawGyroBridge As Long                       ' RawGyroBridge = [BNR RawGyro bin21][BNR RawGyro bin20]
        Dim MixDataeTiltXNow As Long                    ' MixDataeTiltXNow = [BNR MixData bin1][BNR MixData bin0]
        Dim MixDataAccelX As Long                       ' MixDataAccelX = [BNR MixData bin3][BNR MixData bin2]
        Dim MixDataGyroXNow As Long                     ' MixDataGyroXNow = [BNR MixData bin5][BNR MixData bin4]
        Dim MixDataGyroP As Long                        ' MixDataGyroP = [BNR MixData bin7][BNR MixData bin6]
        Dim MixDataAngleP As Long                       ' MixDataAngleP = [BNR MixData bin9][BNR MixData bin8]
        Dim MixDataeTiltYNow As Long                    ' MixDataeTiltYNow = [BNR MixData bin11][BNR MixData bin10]
        Dim MixDataAccelY As Long                       ' MixDataAccelY = [BNR MixData bin13][BNR MixData bin12]
        Dim MixDataGyroYNow As Long                     ' MixDataGyroYNow [BNR MixData bin15][BNR MixData bin14]
        Dim MixDataGyroR As Long                        ' MixDataGyroR [BNR MixData bin17][BNR MixData bin16]
        Dim MixDataAngleRnow As Long                    ' MixDataAngleRnow = [BNR MixData bin19][BNR MixData bin18]
        Dim MixDataAngleR As Long                       ' MixDataAngleR = [BNR MixData bin21][BNR MixData bin20]
        Dim MixDataeTiltY As Long                       ' MixDataeTiltY = [BNR MixData bin23][BNR MixData bin22]
        Dim MixDataAccelZ As Long                       ' MixDataAccelZ = [BNR MixData bin25][BNR MixData bin24]
        Dim MixDataGyroZNow As Long                     ' MixDataGyroZNow = [BNR MixData bin27][BNR MixData bin26]
        Dim MixDataGyroH As Long                        ' MixDataGyroH = [BNR MixData bin29][BNR MixData bin28]
        Dim MixDataAngleH As Long                       ' MixDataAngleH = [BNR MixData bin31][BNR MixData bin30]
        Dim MixDataStatusFlags As Long                  ' MixDataStatusFlags = [BNR MixData bin33][BNR MixData bin32]
        Dim TimeRcvd As DateTime                        ' Time sentence was received
    End Structure
    Public Structure IMU_TYPE
        Dim IMUIntAccelX As Long
        Dim IMUIntAccelY As Long
        Dim IMUIntAccelZ As Long
        Dim IMUIntMagX As Long
        Dim IMUIntMagY As Long
        Dim IMUIntMagZ As Long
        Dim IMUIntGyroX As Long
        Dim IMUIntGyroY As Long
        Dim IMUIntGyroZ As Long
        Dim IMUIntTemp As Long
        Dim IMUDblAccelX As Long
        Dim IMUDblAccelY As Long
        Dim IMUDblAccelZ As Long
        Dim IMUDblMagX As Long
        Dim IMUDblMagY As Long
        Dim IMUDblMagZ As Long
        Dim IMUDblGyroX As Long
        Dim IMUDblGyroY As Long
        Dim IMUDblGyroZ As Long
        Dim IMUDblTemp As Long
    End Structure
    Public pubCapCCD() As CCD_TYPE                       ' Multiple, but only one type is captured to memory. The others are not.
    Public pubCapHDG() As HDG_TYPE                       ' Multiple, but only one type is captured to memory. The others are not.
    Public pubCapHDT() As HDT_TYPE                       ' Multiple, but only one type is captured to memory. The others are not.
    Public pubCapHTM() As HTM_TYPE                       ' Multiple, but only one type is captured to memory. The others are not.
    Public pubCapNCD() As NCD_TYPE                       ' Multiple, but only one type is captured to memory. The others are not.
    Public pubCapRCD() As RCD_TYPE                       ' Multiple, but only one type is captured to memory. The others are not.
    Public pubCapXDR() As XDR_TYPE                       ' Multiple, but only one type is captured to memory. The others are not.
    Public pubCapBIN() As BIN_TYPE                       ' Multiple, but only one type is captured to memory. The others are not.
    Public pubCapBNR() As BNR_TYPE                       ' Multiple, but only one type is captured to memory. The others are not.

    ' Individual received sentences
    Public pubCCDSentence As CCD_TYPE                   ' Type of CCD sentences. All others are considered a RECORD_TYPE
    Public pubHDGSentence As HDG_TYPE                   ' Type of HDG sentences. All others are considered a RECORD_TYPE
    Public pubHDTSentence As HDT_TYPE                   ' Type of HDT sentences. All others are considered a RECORD_TYPE
    Public pubHTMSentence As HTM_TYPE                   ' Type of HTM sentences. All others are considered a RECORD_TYPE
    Public pubNCDSentence As NCD_TYPE                   ' Type of NCD sentences. All others are considered a RECORD_TYPE
    Public pubRCDSentence As RCD_TYPE                   ' Type of RCD sentences. All others are considered a RECORD_TYPE
    Public pubXDRSentence As XDR_TYPE                   ' Type of XDR sentences. All others are considered a RECORD_TYPE
    Public pubBINSentence As BIN_TYPE                   ' Type of BIN sentences. All others are considered a RECORD_TYPE
    Public pubBNRSentence As BNR_TYPE                   ' Type of BNR sentences. All others are considered a RECORD_TYPE

    ' Setting log related values
    Public pubSettingsLog As clsSettingsLog             ' Only one settings log allowed
    Public pubBINAnglesInDegrees As Boolean             ' Are angles in binary sentences to be displayed and saved in degrees
    Public pubBNRAnglesInDegrees As Boolean             ' Are angles in binary sentences to be displayed and saved in degrees
    Public pubRestoreFileSpec As String                 ' .bin or .txt file
    Public pubSaveFileSpec As String                    ' Save .bin or .txt file
    Public pubCustomSettingsCount As Integer = 0        ' Number of settings in the default INI file
    Public pubSpecial As Boolean                        ' Allow special settings
    Public pubAdministrator As Boolean                  ' Administrator mode
    Public Structure DATA_VALUEL                        ' Used for statistical output
        Dim Avg As Long
        Dim Max As Long
        Dim Min As Long
        Dim Stdev As Long
    End Structure
    Public Structure CATEGORY_TYPE                      ' List of categories and ID's
        Dim ID As Integer
        Dim Name As String
    End Structure
    Public pubCategoryCount As Integer                  ' Number of categories
    Public pubCategories() As CATEGORY_TYPE             ' List of categories and ID's
    Public pubCategory As Integer                       ' Currently selected category
    Public Structure PROPERTY_TYPE                     ' Extended Properties
        Dim Name As String                              ' Property base name from INI file
        Dim Index As Long                               ' EEPROM index
        Dim Min As String                               ' Acceptable minimum value
        Dim Max As String                               ' Acceptable maximum value
        Dim IsProtected As Boolean                      ' Accessable only in Administrator mode
        Dim Category As Integer                         ' Category ID
        Dim ToolTip As String                           ' Tooltip
    End Structure
    Public pubPropertyCount As Integer                     ' Number of Extended Properties
    Public pubProperties() As PROPERTY_TYPE               ' Extended Properties
    Public pubPropTab As Integer                           ' Selected property tab

    ' Unit Query related values
    Public pubBNRQueryCount As Integer                  ' Number of times for frmBNR.btnQuery to cycle
    Public pubBNRQueryIndex As Long                     ' Number of times frmBNR.btnQuery has cycled
    Public pubBNRQueryPause As Long                     ' Pause between BNR queries

    ' Timeout related values
    Public pubMaxConsecCommErrors As Integer            ' Number of consecutive communication errors in a row before quitting

    ' Update rate related values
    Public pubIMUDisplayUpdateRate As Integer           ' Update rate for IMU forms
    Public pubIMUMaxDisplayUpdateRate As Integer        ' Maximum update rate for IMU forms

    ' GPS related values
    Public pubGPSPort As Integer                        ' COM port GPS is connected to
    Public pubGPSBaudIndex As Integer = 2               ' Baud rate of GPS
    Public pubGPSDelay As Integer = 1000                ' Delay after setting/clearing GPS setting

    ' Application mode related values
    Public pubIsRunMode As Boolean                      ' Is data updating?

    ' Units related values
    Public Structure UNIT_TYPE
        Dim SerialNum As String
        Dim Valid As Boolean
        Dim IDString As String
        Dim Rev As Integer
        Dim Is2X As Boolean
        Dim IsGyro As Boolean
        Dim IsAV As Boolean
        Dim IsLowPower As Boolean
        Dim IsExtendedTilt As Boolean
        Dim GyroPRInstalled As Boolean
        Dim GyroZInstalled As Boolean
        Dim AccelInstalled As Boolean
        Dim BubbleInstalled As Boolean
        Dim OnboardCalibration As Boolean
        Dim UsingJ1939 As Boolean
        Dim GyrosInstalled As Boolean
        Dim GyroZ_Enabled As Boolean
        Dim GyrosPR_Enabled As Boolean
        Dim CalPending As Boolean
        Dim OperatingMode As Integer
        Dim IMUMode As Boolean
        Dim AnglesX10 As Boolean
        Dim Angles As Integer
        Dim Radix As Integer
        Dim StrobeModeCount As Long
        Dim StrobeIgnoreCount As Long
        Dim BINFlag As Long
        Dim BNRFlag As Long
        Dim CCDRate As Long
        Dim HDGRate As Long
        Dim HDTRate As Long
        Dim HTMRate As Long
        Dim NCDRate As Long
        Dim RCDRate As Long
        Dim XDRRate As Long
        Dim BINRate As Long
        Dim BNRRate As Long
        Dim VRef As Long
    End Structure
    Public pubUnits As UNIT_TYPE

    ' Statistics
    Public pubStatistics() As DATA_VALUEL               ' One entry for each statistic computed when pubRunMode batch mode

    ' pubRunMode
    Public pubRunMode As Long                            ' pubRunMode = 0 for start-stop; = 1 batch mode
    ' Batch mode when collecting data separated by time [n] readings apart. Data
    ' can be recorded to file and avereaged and the averages presented on the screens
    Public pubCustomSettingsFiles() As String          ' Custom settings file names
    Public pubCustomSettingsFileCount As Integer = 0    ' Number of custom settings files
    Public pubCustomSettingsFilespec As String = ""     ' If "", load file from resources; else load from disk
    Public pubCustomSettings() As CUSTOMPARAM_TYPE      ' Custom settings to update

    Public Structure CUSTOMPARAM_TYPE                  'Used for custom software
        Dim Name As String                              ' Line name from INI file
        Dim Address As Long                              ' TNT Number
        Dim Value As String                             ' Either hex, decimal, printable char sequence
        ''' <summary>
        ''' Code values 0..4 follow CUSTOM_NORMAL..CUSTOM_ALM. CUSTOM_BAUD and CUSTOM_MODE add 5 and
        ''' 6.
        ''' </summary>
        Dim Code As Integer                             ' 0=Regular,1=x10,2=sec,3=scale,4=low alarm
        Dim OriginalValue As String                     ' Used for backing up/restoring this value during tests.
    End Structure

    Public Structure COMPENSATIONDATA_TYPE            'Used for compensation data like g and h
        Dim HardOffsetX As Integer
        Dim HardOffsetY As Integer
        Dim HardOffsetZ As Integer
        Dim HardOffsetZref As Integer
        Dim SoftOffsetX As Integer
        Dim SoftOffsetY As Integer
        Dim SoftOffsetZ As Integer
        Dim OldXOffset As Integer
        Dim OldYOffset As Integer
        Dim OldZOffset As Integer
        Dim OldZrefOffset As Integer
        Dim OldVariation As Integer
        Dim NewVariation As Integer
        Dim SoftVariation As Integer
        Dim HardVariation As Integer
        Dim AllVariation As Integer
        Dim a As Integer
        Dim b As Integer
        Dim P As Integer
        Dim Q As Integer
        Dim H As Integer
        Dim DoSoftIron As Integer
        Dim ForceDoSoftIron As Boolean
        Dim D3SoftIron As Integer
        Dim UsrXGain As Single
        Dim UsrXYGain As Single
        Dim UsrXZGain As Single
        Dim UsrYXGain As Single
        Dim UsrYGain As Single
        Dim UsrYZGain As Single
        Dim UsrZXGain As Single
        Dim UsrZYGain As Single
        Dim UsrZGain As Single
        Dim OldDoSoftIron As Integer
        Dim UseZRefOffset As Integer
    End Structure
    Public pubExtCompensationData As COMPENSATIONDATA_TYPE

    ' Curve Fit Data
    Public Structure CURVEFITDATA_TYPE
        Dim a As Double
        Dim b As Double
        Dim C As Double
        Dim D As Double
        Dim E As Double
        Dim F As Double
        Dim Theta As Double
        Dim Ratio As Double
        Dim s11 As Double
        Dim s12 As Double
        Dim s22 As Double
        Dim AvgPitch As Double
        Dim AvgRoll As Double
    End Structure
    Public pubExtCurveFitData As CURVEFITDATA_TYPE


    ' Values form External.aspx in sometimes used when calibrating with internal form
    Public pubExtCalMode As Integer                     ' CAL_EXTERNAL3D/CAL_EXTERNAL2D
    Public pubExternal2D As Integer                     ' Flag indicating external calibration will be 2D, 3D, or 2D with VRef
    Public pubExternalFile As Boolean
    Public pubExternalMode As Integer                   ' Flag indicating external calibration will be done in step, time, or angle mode
    Public pubExtTimeSkip As Integer                    ' Time # minutes
    Public pubExtTimeReadings As Integer                ' Time # minutes
    Public pubExtAngleDegrees As Integer                ' Angle # of degrees
    Public pubExtAngleRevolutions As Integer            ' Angle # of revolutions
    Public pubExtStepReadings As Integer                ' Step # readings
    Public pubExtMaxRatio As Integer                    ' maximum tilt to allow in a data point
    Public pubExtMinDiff As Integer                     ' minimum difference to allow before and after magnetic reading
    Public pubExtMaxFiles As Integer                    ' Maximum data and result files
    Public pubExtNextFile As Integer                    ' Next number to use when saving a data or result file
    Public pubExtBaseDataFile As String                 ' Data  base file name like D:\MyData\CalData.txt
    Public pubExtDataFile As String                     ' Actual data file name like D:\MyData\CalData-1.txt
    Public pubExtBaseProgressFile As String             ' Progress base file name like D:\MyData\Progress.txt
    Public pubExtProgressFile As String                 ' Actual Progress file name like D:\MyData\Progress-1.txt
    Public pubExtBaseResultsFile As String              ' Results base file name like D:\MyData\CalResults.txt
    Public pubExtResultsFile As String                  ' Actual results file name like D:\MyData\CalResults-1.txt
    Public pubExtMagTC As Integer                       ' mag.frequency
    Public pubExtNumAvg2DTilt As Integer                ' Number of values to average to get 1 tilt measurement
    Public pubExtSoft3DMaxIter As Integer               ' Number of plane iterations to get new center
    Public pubExtIgnoreCountMax As Integer              ' Number of additional readings to skip before capturing a reading
    Public pubExtIgnoreCount As Integer                 ' Iteration count for pubExtIgnoreCount
    Public pubExtBeforePauseIgnoreCount As Integer      ' pubExtIgnoreCount before hitting pause
    Public pubExtCountSincePause As Integer             ' How many ignored readings since hitting pause
    Public pubExtTimeoutCount As Integer                ' General calibration timeout count for sampling
    Public pubExtGainThreshold As Single                ' Threshold within which gain should be before we accept it
    Public pubExtDiscardedMag As Integer                ' Number of mag readings that were dropped
    Public pubExtDiscardedTilt As Integer               ' Number of tilt readings that were dropped
    ''' <summary>
    ''' HIDIVISIONS - 1 as the upper bound gives seven elements, 0..6.
    ''' </summary>
    Public pubExtDivisions(HIDIVISIONS - 1) As Integer
    Public pubExtMagXCount(HIDIVISIONS - 1) As Integer
    Public pubExtMagYCount(HIDIVISIONS - 1) As Integer
    Public pubExtMagZCount(HIDIVISIONS - 1) As Integer

    ' Values from VRef.aspx/frmVRef.vb in sometimes used when calibrating with internal form
    Public pubVRefDelay As Integer                      ' VRef related delay between changing RAdjust and taking readings
    Public pubVRefMaxTilt As Long                        ' VRef during calibration, tilt must be below this
    Public pubVRefMaxTiltCCD As Long                     ' VRef during calibration, CCD representation of pubVRefMaxTilt
    Public pubVRefUpdate As Boolean                     ' VRef is active
    Public pubVRefUnitsPerDiv As Integer                ' VRef max-min reading per division
    Public pubVRefReadings As Long                       ' VRef number of readings to average before updating screen
    Public pubVRefCount As Integer                      ' VRef number of readings already in average
    Public pubVRefGraphCount As Integer                 ' VRef number of averages displayed on the graph during an update period
    Public pubVRefSatHighCount As Integer               ' VRef number of readings saturated
    Public pubVRefSatLowCount As Integer                ' VRef number of readings saturated
    Public pubVRefDelayTimer As DateTime                ' VRef timer for delay between changes to RAdjust and first reading
    Public pubVRefNeedToStart As Boolean                ' VRef delay timer is between setting RAdjust and first reading
    Public pubVRefRange As Long                          ' VRef value range cannot exceed this number
    Public pubVRefFlood As Single                       ' VRef flood the unit mag with this much before increasing R0
    Public pubVRefFloodInc As Single

    ' Values shared between frmExternal.vb and frmCompass.vb when calibrating with internal form
    Public pubExtFinishCalibResults As Boolean          ' Should results be parsed as from Finish or Abort
    Public pubExtStartedToReceiveData As Boolean        ' WHen getting log file, have we started to receive it yet
    Public pubCalibAbort As Boolean                     ' Are we aborting the calibration right now?
    Public pubExtReceiveTimer As DateTime               ' Data recieve timer
    Public pubExt2DSamplePoints() As GRAPH2D_TYPE       ' Points used to draw arc Ellipse
    Public pubExt3DSamplePoints() As GRAPH3D_TYPE       ' Points used to draw arc Ellipse
    Public pubExtSampleCount As Integer                 ' Sample count
    Public pubExtSampleIndex As Integer                 ' 3D sample index
    Public pubMagDefaults() As String                   ' Holds commands to restore most upper chips to default
    Public pubMagDefaultsCount As Integer               ' Number of commands to restore most upper chips to default
    Public pubCalMagGoodCount As Integer                ' Number of times "Good" has been seen from input
    Public pubHIStop As Boolean
    Public pubLineVert As ZedGraph.LineItem
    Public pubLineHoriz As ZedGraph.LineItem
    Public pubDashVert1 As ZedGraph.LineItem
    Public pubDashVert2 As ZedGraph.LineItem
    Public pubDashHoriz1 As ZedGraph.LineItem
    Public pubDashHoriz2 As ZedGraph.LineItem
    Public pubCircle As ZedGraph.LineItem
    Public pubLineCount As Integer = 0
    Public pubLine() As ZedGraph.LineItem
    Public pubSampleLine As ZedGraph.LineItem
    Public pubSampleX As ZedGraph.LineItem                 ' Point identified for deletion in 2D graph

    ' Values shared between frmArrow,frmCube,and frmExternal.aspx when displaying measurement
    Public Structure GRAPH2D_TYPE
        Dim X As Integer
        Dim Y As Integer
    End Structure
    Public Structure GRAPH3D_TYPE
        Dim X As Integer
        Dim Y As Integer
        Dim Z As Integer
    End Structure

    ' INI strings with revision limits
    Public Structure DEFAULT_STRINGS
        ''' <summary>
        ''' MinRev..MaxRev is inclusive when mainGetINISaveSettingsStrings filters on the unit
        ''' revision.
        ''' </summary>
        Dim TheString As String
        Dim MinRev As Integer
        Dim MaxRev As Integer
    End Structure

    ' Drop down menu values
    Public Const MENUITEMCOUNT As Integer = 7
    Public pubMnuItem_Compass As ToolStripMenuItem
    Public pubMnuItem_NMEA As ToolStripMenuItem
    Public pubMnuItem_BIN As ToolStripMenuItem
    Public pubMnuItem_BNR As ToolStripMenuItem
    Public pubMnuItem_IMU As ToolStripMenuItem
    Public pubMnuItem_Log As ToolStripMenuItem
    Public pubMnuItem_SettingsLog As ToolStripMenuItem
    Public pubMnuItem_Settings As ToolStripMenuItem
    Public pubMnuItem_VRef As ToolStripMenuItem
    Public pubMnuItem_CalMag As ToolStripMenuItem
    Public pubMnuItem_ResetMagCal As ToolStripMenuItem
    Public pubMnuItem_Save As ToolStripMenuItem
    Public pubMnuItem_Convert As ToolStripMenuItem
    Public pubMnuItem_RemoteCalMag As ToolStripMenuItem
    Public pubMnuItem_Options As ToolStripMenuItem
    Public pubMnuItem_CreateMessage As ToolStripMenuItem
    Public pubMnuItem_ExtendedProperties As ToolStripMenuItem
    Public pubMnuItem_Zip As ToolStripMenuItem
    Public pubMnuItem_Restore As ToolStripMenuItem
    Public pubMnuItem_Orient As ToolStripMenuItem
    Public pubMnuItem_Custom As ToolStripMenuItem

    Public pubCustomIndexList As New List(Of Integer)

    ''' <summary>
    ''' Module fields initialize in declaration order. pubCompass must stay above pubCnmea, which
    ''' receives it when it is constructed.
    ''' </summary>
    Public pubCompass As New Compass.CompassCom     ' Handle to Compass library
    Public pubCnmea As New Compass.CNmea(pubCompass)    ' Parses the text from the data port of the compass
    Public pubHaveHandlers As Boolean = False       ' Have the dataRcvd and ackRcvd handlers been added?
    Public pubOrientation As Compass.MountingOrientation = Nothing    ' Mounting orientation handle

    ' Raised by mainRecordStopped when recording ends on its own
    Public Event pubMainEvent()                     ' mdiMain updates its record menu and button
    Public Event pubOptionsEvent()                  ' frmOptions updates its record entries
    Public Event pubSettingsEvent()                 ' frmSettings updates its record button and entries

#Region "Application specific Subs and Functions"

    Public Sub Main()
        Dim delimCh() As Char = "|".ToCharArray
        Dim strRes As String
        Dim count As Integer

        ' Special version for debugging
        If My.Application.CommandLineArgs.Contains("-DEBUG101") Then pubDebug = True
        ' Each flag must match a whole argument. Contains compares case-sensitively, so "-cdonly"
        ' is not recognized.
        If My.Application.CommandLineArgs.Contains("-CDONLY") Then pubCDOnly = True
        If My.Application.CommandLineArgs.Contains("-SHOWRESTORE") Then pubShowRestore = True
        ' Encoding stays on unless -NOENCODE is given.
        pubEncode = Not My.Application.CommandLineArgs.Contains("-NOENCODE")

        If My.Application.CommandLineArgs.Contains("-WELRAVEX101") Then
            pubInHouse = True
        End If

        ' Create the log file
        frmLog.LogCreateFile(pubNextLog, pubMaxLogs)

        ' Set up log file tooltip
        frmLog.ToolTip.SetToolTip(frmLog.lstLog, "Contents of current comm log file:  " & pubLogFileName)

        ' pubNextLog cycles through 1..pubMaxLogs, so with 5 logs it goes 1, 2, 3, 4, 5, 1. It is
        ' saved right away so the next run writes the following slot.
        If pubNextLog < pubMaxLogs Then
            pubNextLog = pubNextLog + 1
        Else
            pubNextLog = 1
        End If
        ' Needs pubXmlApplicationNode and pubXmlFile already loaded. Every XML read below depends
        ' on that too.
        pubXmlApplicationNode("NextLog").InnerText = pubNextLog
        pubXmlFile.Save(pubXmlFileName)

        ' Get list of available ports
        pubPortCount = utilGetPortList()

        ' Set up the valid baud rates (Note this should contain the same values as mdiMain.mnuToolsBaudRate
        ReDim pubBaudRates(5)
        pubBaudRates(0).Rate = 2400
        pubBaudRates(0).ItemData = 1
        ' Each rate doubles the previous one: 2400, 4800, 9600, 19200, 38400. Index 5 breaks the
        ' pattern with 57600. ItemData runs 1..6, one above the array index.
        For i As Integer = 1 To 4
            pubBaudRates(i).Rate = pubBaudRates(i - 1).Rate * 2
            pubBaudRates(i).ItemData = i + 1
        Next
        pubBaudRates(5).Rate = 57600
        pubBaudRates(5).ItemData = 6

        ' Set up minimum valid revisions
        For i As Integer = 0 To 3
            pubBaudRates(i).MinRev = 0
        Next
        ' 38400 needs revision 400 or later. The other rates have MinRev 0.
        pubBaudRates(4).MinRev = 400
        pubBaudRates(5).MinRev = 0

        ' Set up the valid update rates (Note this should contain the same values as mdiMain.mnuToolsUpdateRate
        ReDim pubUpdateRates(17)
        ' Here ItemData equals the array index (0..17), unlike the baud table. MinRev 0 and MaxRev
        ' 999 make every rate valid unless it is changed below.
        For i As Integer = 0 To 17
            pubUpdateRates(i).ItemData = i
            pubUpdateRates(i).MinRev = 0
            pubUpdateRates(i).MaxRev = 999
        Next
        pubUpdateRates(0).Rate = 0
        pubUpdateRates(1).Rate = 1
        pubUpdateRates(2).Rate = 2
        pubUpdateRates(3).Rate = 3
        pubUpdateRates(4).Rate = 6
        pubUpdateRates(5).Rate = 12
        pubUpdateRates(6).Rate = 20
        pubUpdateRates(7).Rate = 30
        pubUpdateRates(8).Rate = 60
        pubUpdateRates(9).Rate = 120
        pubUpdateRates(10).Rate = 180
        pubUpdateRates(11).Rate = 300
        pubUpdateRates(12).Rate = 413
        pubUpdateRates(13).Rate = 600   ' Note 600 is the max rate for 1108 units with a revision number less than 400
        pubUpdateRates(14).Rate = 825   ' Note 825 is the max rate for revisions >= 400, models 1108 and all 2000AV.
        pubUpdateRates(15).Rate = 1200  ' Note 1200 is the max rate for EP gyro units.
        ' 1200 is limited to revisions up to 499. 1650 needs at least revision 400. 2400 applies
        ' only to revisions 400..499.
        pubUpdateRates(15).MaxRev = 499
        pubUpdateRates(16).Rate = 1650  ' Note 1650 is the max rate for IP gyro units.
        pubUpdateRates(16).MinRev = 400
        pubUpdateRates(17).Rate = 2400  ' Note 2400 is the max non-query rate for gyro units.
        pubUpdateRates(17).MinRev = 400
        pubUpdateRates(17).MaxRev = 499

        Call utilSetupListOfCustomSettings()

        ' Get # retries before quitting
        strRes = fileGetINIEntry("Application", "Retries")
        ' Val returns 0 for non-numeric text, so a malformed Retries entry sets CommRetries to 0.
        If Trim(strRes) <> "" Then pubCompass.CommRetries = Val(strRes)

        ' Figure if system CSV separator is comma or semicolon
        pubUseComma = CInt(InStr(CStr(0.5), ",") > 0)
        ' A comma decimal mark forces ";" as the CSV separator, so a field such as "0,5" stays in
        ' one column in recorded files.
        If pubUseComma Then   ' European
            pubCSVSeparator = ";"
        Else  ' USA
            pubCSVSeparator = ","
        End If

        ' Allow special settings
        pubSpecial = False
        pubAdministrator = False
        strRes = fileGetINIEntry("Application", "AllowSpecialSettings")
        ' "1" allows special settings. "5959" also turns on administrator mode. Any other value
        ' leaves both off.
        If Trim(strRes) = "1" Then
            pubSpecial = True
        ElseIf Trim(strRes) = "5959" Then
            pubSpecial = True
            pubAdministrator = True
        End If

        ' Property viewer properties tab
        strRes = pubXmlApplicationNode("PropTab").InnerText
        If Trim(strRes) <> "" Then
            pubPropTab = Val(strRes)
        Else
            pubPropTab = 0
        End If

        ' Property viewer category
        strRes = pubXmlApplicationNode("Category").InnerText
        If Trim(strRes) <> "" Then
            pubCategory = Val(strRes)
        Else
            pubCategory = 0
        End If

        ' BIN angles in degrees
        strRes = pubXmlApplicationNode("BINAnglesInDegrees").InnerText
        If Trim(strRes) = "1" Then
            pubBINAnglesInDegrees = True
        Else
            pubBINAnglesInDegrees = False
            pubXmlApplicationNode("BINAnglesInDegrees").InnerText = "0"
            pubXmlFile.Save(pubXmlFileName)
        End If
        strRes = pubXmlApplicationNode("BNRAnglesInDegrees").InnerText
        If Trim(strRes) = "1" Then
            pubBNRAnglesInDegrees = True
        Else
            pubBNRAnglesInDegrees = False
            pubXmlApplicationNode("BNRAnglesInDegrees").InnerText = "0"
            pubXmlFile.Save(pubXmlFileName)
        End If

        ' Get values in CalMag node of XML file
        mainGetCalMagValuesFromINI()

        ' Set up Extended Categories
        ReDim pubCategories(5)
        pubCategoryCount = 0
        Dim badCategory As String = ""
        Dim bits As String()
        For i As Integer = 0 To 5
            ' Keys 0..5 are read, each entry in the form "ID|Name". Str(i) puts a leading space
            ' before the number (" 3"), and that string is the key passed.
            strRes = fileGetINIEntry("Extended Categories", Str(i))
            If Trim(strRes) <> "" Then
                bits = strRes.Split(delimCh)
                count = bits.Length
                ' An entry with fewer than two fields or a blank ID goes into badCategory. It is
                ' skipped and reported once after the loop.
                If count < 2 Then
                    ' Too few entries
                    If Trim(badCategory) = "" Then
                        badCategory = Trim(Str(i))
                    Else
                        badCategory = badCategory & ", " & Trim(Str(i))
                    End If
                Else
                    If Trim(bits(0)) = "" Then
                        ' Blank category ID
                        If Trim(badCategory) = "" Then
                            badCategory = Trim(Str(i))
                        Else
                            badCategory = badCategory & ", " & Trim(Str(i))
                        End If
                    Else
                        With pubCategories(pubCategoryCount)
                            ' ID is an Integer, so the trimmed text converts implicitly under
                            ' Option Strict Off. A non-numeric ID raises an error here.
                            .ID = Trim(bits(0))
                            .Name = Trim(bits(1))
                        End With
                        pubCategoryCount = pubCategoryCount + 1
                    End If
                End If
            End If
        Next

        If Trim(badCategory) <> "" Then
            ' Bad keys are listed comma-separated, for example "2, 5".
            strRes = "Invalid Extended Property categories were found in the applicatin INI file.  " &
            "These categories have been ignored." & vbCrLf & vbCrLf &
            "INI File:  " & pubIniFile & vbCrLf &
            "Categories:  " & badCategory
            MessageBox.Show(strRes, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If pubCategoryCount > 0 Then
            ReDim Preserve pubCategories(pubCategoryCount - 1)
        Else
            ' With no valid category, a single "All" entry with ID 0 is created, so pubCategories
            ' always has at least one element.
            pubCategoryCount = 1
            ReDim pubCategories(pubCategoryCount - 1)
            pubCategories(0).ID = 0
            pubCategories(0).Name = "All"
        End If

        ' Set up Extended Properties
        ReDim pubProperties(20)
        pubPropertyCount = 0
        Dim badIndex As String = ""
        Dim bitsP As String()
        Dim maxEntries As Integer = -1

        ' MaximumEntry sets the highest key read. When it is absent or not numeric it stays -1,
        ' the loop runs zero times, and no properties are loaded.
        strRes = fileGetINIEntry("Extended Properties", "MaximumEntry")
        If Trim(strRes) <> "" Then
            If IsNumeric(strRes) Then
                maxEntries = Val(strRes)
            End If
        End If

        For i As Integer = 0 To maxEntries
            strRes = fileGetINIEntry("Extended Properties", Str(i))
            If Trim(strRes) <> "" Then
                bitsP = strRes.Split(delimCh)
                count = bitsP.Length
                ' Entries starting with ";" are skipped without being counted as bad.
                If Left(strRes, 1) <> ";" Then   ' Skip commented-out entries
                    ' Layout is Name|Index|Min|Max|Protected|Category|tooltip lines. At least six
                    ' fields are needed, and Index must not be blank.
                    If count < 6 Then
                        ' Too few entries
                        If Trim(badIndex) = "" Then
                            badIndex = Trim(Str(i))
                        Else
                            badIndex = badIndex & ", " & Trim(Str(i))
                        End If
                    Else
                        If Trim(bitsP(1)) = "" Then
                            ' Blank eeprom address
                            If Trim(badIndex) = "" Then
                                badIndex = Trim(Str(i))
                            Else
                                badIndex = badIndex & ", " & Trim(Str(i))
                            End If
                        Else
                            With pubProperties(pubPropertyCount)
                                .Name = Trim(bitsP(0))
                                .Index = (Trim(bitsP(1)))
                                .Min = Trim(bitsP(2))
                                .Max = Trim(bitsP(3))
                                ' Only "1" marks an entry as protected.
                                .IsProtected = (Trim(bitsP(4)) = "1")
                                .Category = (Trim(bitsP(5)))
                                .ToolTip = ""
                                ' Fields after the sixth are joined with line breaks. For example,
                                ' "...|2|First line|Second line" gives a two-line tooltip.
                                For j As Integer = 6 To count - 1
                                    If Trim(.ToolTip) <> "" Then .ToolTip = .ToolTip & vbCrLf
                                    .ToolTip = .ToolTip & Trim(bitsP(j))
                                Next
                            End With
                            pubPropertyCount = pubPropertyCount + 1
                        End If
                    End If
                End If

                ' Growth is keyed on i rather than the count. The count never exceeds i + 1, so
                ' the next write still fits. UBound goes from 20 to 41 to 83.
                If i >= UBound(pubProperties) Then
                    ReDim Preserve pubProperties(UBound(pubProperties) * 2 + 1)
                End If
            End If
        Next

        If Trim(badIndex) <> "" Then
            strRes = "Invalid Extended Property entries were found in the application INI file.  " &
            "These entries have been ignored." & vbCrLf & vbCrLf &
            "INI File:  " & pubIniFile & vbCrLf &
            "Entries:  " & badIndex
            MessageBox.Show(strRes, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        If pubPropertyCount > 0 Then
            ReDim Preserve pubProperties(pubPropertyCount - 1)
        Else
            ' No valid entries in extended properties
            Erase pubProperties
        End If

        Dim iniSection As String

        ' Get num default mag values
        pubMagDefaultsCount = 0
        ReDim pubMagDefaults(20)
        iniSection = "Mag Defaults"
        Dim entryIndex As Integer
        entryIndex = 0
        ' Keys are read 0, 1, 2 and so on. The first blank entry ends the list, so a gap hides
        ' every later entry.
        strRes = fileGetINIEntry(iniSection, Str(entryIndex))
        While Trim(strRes) <> ""
            If pubMagDefaultsCount > UBound(pubMagDefaults) Then
                ReDim Preserve pubMagDefaults(UBound(pubMagDefaults) * 2 + 1)
            End If
            ' Each default is stored as a command with the "@" prefix, the same as NMEA_COMMAND.
            pubMagDefaults(pubMagDefaultsCount) = "@" & Trim(strRes)
            entryIndex = entryIndex + 1
            pubMagDefaultsCount = pubMagDefaultsCount + 1
            strRes = fileGetINIEntry(iniSection, Str(entryIndex))
        End While
        ' When nothing is found, the array keeps 21 empty slots. pubMagDefaultsCount, not the
        ' array length, tells how many are valid. At 0, Reset Mag stays disabled.
        If pubMagDefaultsCount > 0 Then
            ReDim Preserve pubMagDefaults(pubMagDefaultsCount - 1)
        End If

        ' Only turn on appropriate sentence types
        pubRecord.Status = False
        pubRecord.SentenceType = RECORD_NONE
        ReDim pubRecord.Sentence(NUMSENTENCETYPES - 1)
        ' Slot i gets bit 2^i, so each RECORD_* bit must stay in step with its RECORD_*INDEX.
        pubRecord.Sentence(RECORD_CCDINDEX).ThisType = RECORD_CCD
        pubRecord.Sentence(RECORD_HDGINDEX).ThisType = RECORD_HDG
        pubRecord.Sentence(RECORD_HDTINDEX).ThisType = RECORD_HDT
        pubRecord.Sentence(RECORD_HTMINDEX).ThisType = RECORD_HTM
        pubRecord.Sentence(RECORD_NCDINDEX).ThisType = RECORD_NCD
        pubRecord.Sentence(RECORD_RCDINDEX).ThisType = RECORD_RCD
        pubRecord.Sentence(RECORD_XDRINDEX).ThisType = RECORD_XDR
        pubRecord.Sentence(RECORD_BININDEX).ThisType = RECORD_BIN
        pubRecord.Sentence(RECORD_BNRINDEX).ThisType = RECORD_BNR

        pubRecord.Sentence(RECORD_CCDINDEX).Abbreviation = NMEA_SMOOTH
        pubRecord.Sentence(RECORD_HDGINDEX).Abbreviation = NMEA_DEVIATION
        pubRecord.Sentence(RECORD_HDTINDEX).Abbreviation = NMEA_TRUEHEADING
        pubRecord.Sentence(RECORD_HTMINDEX).Abbreviation = NMEA_HEADING
        pubRecord.Sentence(RECORD_NCDINDEX).Abbreviation = NMEA_NORMCOMPASSDATA
        pubRecord.Sentence(RECORD_RCDINDEX).Abbreviation = NMEA_RAW
        pubRecord.Sentence(RECORD_XDRINDEX).Abbreviation = NMEA_TRANSDUCER
        pubRecord.Sentence(RECORD_BININDEX).Abbreviation = NMEA_BINARY
        pubRecord.Sentence(RECORD_BNRINDEX).Abbreviation = NMEA_AVBINARY

        For i As Integer = 0 To NUMSENTENCETYPES - 1
            ' These are the defaults before settings are read, for example
            ' <APPDATA_PATH>RecordedData\CCD.csv as the base and ...\CCD-1.csv as the first file.
            pubRecord.Sentence(i).BaseFileName = APPDATA_PATH & RECPATH & pubRecord.Sentence(i).Abbreviation & ".csv"
            pubRecord.Sentence(i).FileName = APPDATA_PATH & RECPATH & pubRecord.Sentence(i).Abbreviation & "-1.csv"
            pubRecord.Sentence(i).TheFile = Nothing
            pubRecord.Sentence(i).NewOrAppend = RECORD_NEW
            pubRecord.Sentence(i).SeriesAmount = 100
            pubRecord.Sentence(i).SeriesNext = 1
            pubRecord.Sentence(i).Readings = 0
            pubRecord.Sentence(i).ReadCount = 0
            If i = RECORD_BININDEX Then
                ReDim pubRecord.Sentence(i).BINFileName(7)
                ReDim pubRecord.Sentence(i).BINTheFile(7)
                ReDim pubRecord.Sentence(i).BINReadCount(7)
            ElseIf i = RECORD_BNRINDEX Then
                ReDim pubRecord.Sentence(i).BNRFileName(8)
                ReDim pubRecord.Sentence(i).BNRTheFile(8)
                ReDim pubRecord.Sentence(i).BNRReadCount(8)
            End If
        Next

        Dim oldPaths As String = ""
        Dim newPaths As String = ""
        Dim numPathsChanged As Integer = 0
        For i As Integer = 0 To NUMSENTENCETYPES - 1
            ' This call ORs bits into SentenceType, so SentenceType must already be RECORD_NONE
            ' before the loop starts.
            Call mainGetRecordValuesFromINI(i, oldPaths, newPaths, numPathsChanged)    ' Relies on entries in array pubRecord already present
        Next

        ' The backup of the selection is taken only after every sentence has added its bit.
        pubRecord.SavedSentenceType = pubRecord.SentenceType

        ' Tell the user about record paths that had to be moved
        If numPathsChanged > 0 Then
            strRes = "The following file path"
            If numPathsChanged > 1 Then strRes = strRes & "s"
            strRes = strRes & " in the INI file:" & vbCrLf & vbCrLf
            strRes = strRes & oldPaths & vbCrLf
            If numPathsChanged > 1 Then
                strRes = strRes & "have"
            Else
                strRes = strRes & "has"
            End If
            strRes = strRes & " been changed to" & vbCrLf & vbCrLf
            strRes = strRes & newPaths & vbCrLf
            strRes = strRes & "because this version of Windows does not allow applications to modify files in the specified folder(s)."
            MessageBox.Show(strRes, Application.ProductName, MessageBoxButtons.OK)
        End If

        ' Bin sentences look different because it is a combined select to record to file
        ' But the file names are each different
        For i As Integer = 1 To BININDEX_ANGLE
            strRes = Path.GetDirectoryName(pubRecord.Sentence(RECORD_BININDEX).BaseFileName) & pubAppPathDelimiter &
                     Path.GetFileNameWithoutExtension(pubRecord.Sentence(RECORD_BININDEX).BaseFileName) &
                     utilGetFileName(RECORD_BININDEX, i) & Path.GetExtension(pubRecord.Sentence(RECORD_BININDEX).BaseFileName)
            If pubRecord.Sentence(RECORD_BININDEX).NewOrAppend = RECORD_NEW Then
                ' New-file mode appends the series number from SeriesNext. Append mode reuses the
                ' plain name on every run.
                pubRecord.Sentence(RECORD_BININDEX).BINFileName(i) = utilAppendSeries(strRes, pubRecord.Sentence(RECORD_BININDEX).SeriesNext)
            Else
                pubRecord.Sentence(RECORD_BININDEX).BINFileName(i) = strRes
            End If
            pubRecord.Sentence(RECORD_BININDEX).BINTheFile(i) = Nothing
        Next

        ' Covers BNRINDEX 0..7. Slot 8 of the BNR arrays is left unnamed.
        For i As Integer = 0 To BNRINDEX_RAWGYRO
            strRes = Path.GetDirectoryName(pubRecord.Sentence(RECORD_BNRINDEX).BaseFileName) & pubAppPathDelimiter &
                     Path.GetFileNameWithoutExtension(pubRecord.Sentence(RECORD_BNRINDEX).BaseFileName) &
                     utilGetFileName(RECORD_BNRINDEX, i) & Path.GetExtension(pubRecord.Sentence(RECORD_BNRINDEX).BaseFileName)
            If pubRecord.Sentence(RECORD_BNRINDEX).NewOrAppend = RECORD_NEW Then
                pubRecord.Sentence(RECORD_BNRINDEX).BNRFileName(i) = utilAppendSeries(strRes, pubRecord.Sentence(RECORD_BNRINDEX).SeriesNext)
            Else
                pubRecord.Sentence(RECORD_BNRINDEX).BNRFileName(i) = strRes
            End If
            pubRecord.Sentence(RECORD_BNRINDEX).BNRTheFile(i) = Nothing
        Next

        ' Capture starts off, with every capture buffer set to Nothing.
        pubCapture.Status = False
        pubCapture.Type = CAPTURE_NONE
        Erase pubCapCCD
        Erase pubCapHDG
        Erase pubCapHDT
        Erase pubCapHTM
        Erase pubCapNCD
        Erase pubCapRCD
        Erase pubCapXDR
        Erase pubCapBIN
        Erase pubCapBNR


        ' Set up Query BNR related values
        pubBNRQueryCount = 1
        pubBNRQueryIndex = 0
        strRes = pubXmlApplicationNode("BNRQueryCount").InnerText
        ' A negative or non-numeric count keeps the default of 1. The accepted value is written
        ' back, so the XML always holds a usable count.
        If IsNumeric(strRes) AndAlso Val(strRes) >= 0 Then
            pubBNRQueryCount = Val(strRes)
        End If
        pubXmlApplicationNode("BNRQueryCount").InnerText = pubBNRQueryCount
        pubXmlFile.Save(pubXmlFileName)

        pubBNRQueryPause = 0
        strRes = fileGetINIEntry("Application", "BNRQueryPause")
        If IsNumeric(strRes) AndAlso Val(strRes) >= 0 Then
            pubBNRQueryPause = Val(strRes)
        End If

        ' The default maximum is 50 and the default display rate is 20. A stored rate above the
        ' maximum is clamped and saved, so 80 with a maximum of 50 becomes 50.
        pubIMUMaxDisplayUpdateRate = 50
        strRes = fileGetINIEntry("Application", "IMUMaxDisplayUpdateRate")
        If IsNumeric(strRes) AndAlso Val(strRes) >= 0 Then
            pubIMUMaxDisplayUpdateRate = Val(strRes)
        End If

        pubIMUDisplayUpdateRate = 20
        strRes = pubXmlApplicationNode("DisplayUpdateRate").InnerText
        If IsNumeric(strRes) AndAlso Val(strRes) >= 0 Then
            pubIMUDisplayUpdateRate = Val(strRes)
            If pubIMUDisplayUpdateRate > pubIMUMaxDisplayUpdateRate Then
                pubIMUDisplayUpdateRate = pubIMUMaxDisplayUpdateRate
                pubXmlApplicationNode("DisplayUpdateRate").InnerText = pubIMUDisplayUpdateRate
                pubXmlFile.Save(pubXmlFileName)
            End If
        End If

        ' Set up Timeout related values
        pubMaxConsecCommErrors = 5
        strRes = fileGetINIEntry("Application", "MaxConsecCommErrors")
        If IsNumeric(strRes) AndAlso Val(strRes) >= 0 Then
            pubMaxConsecCommErrors = Val(strRes)
        End If

        ' Set up GPS related values
        strRes = fileGetINIEntry("Application", "GPS_Port")
        If Trim(strRes) <> "" Then
            pubGPSPort = Val(strRes)
        Else
            ' -1 means no GPS port is configured.
            pubGPSPort = -1
        End If
        strRes = fileGetINIEntry("Application", "GPS_BaudIndex")
        If Trim(strRes) <> "" Then
            pubGPSBaudIndex = Val(strRes)
        Else
            pubGPSBaudIndex = 2
        End If
        strRes = fileGetINIEntry("Application", "GPS_Delay")
        If Trim(strRes) <> "" Then
            pubGPSDelay = Val(strRes)
        Else
            pubGPSDelay = DEFAULT_TIMEOUT
        End If
        pubCompass.GPSPortNum = pubGPSPort
        pubCompass.GPSbaud = pubBaudRates(pubGPSBaudIndex).Rate
        pubCompass.WantGPSinput = pubGPSPort >= 0

        ' Wireless
        iniSection = "Wireless"
        strRes = fileGetINIEntry(iniSection, "UsingWireless")
        ' "1" allows wireless and uses it. "0" allows it but starts on the cable. Anything else,
        ' including a missing entry, disables it. Only an allowed link reads the settings below
        ' and shows the Remote Mag Cal menu.
        If Trim(strRes) = "1" Then
            pubAllowWireless = True
            pubUsingWireless = True
        ElseIf Trim(strRes) = "0" Then
            pubAllowWireless = True
            pubUsingWireless = False
        Else
            pubAllowWireless = False
            pubUsingWireless = False
        End If
        ' Set on every start, so the library flag matches the INI even when wireless is not
        ' allowed.
        pubCompass.UsingFreeWave = pubUsingWireless

        If pubAllowWireless = True Then
            ' Override for hidden wireless command
            iniSection = "Wireless"
            strRes = fileGetINIEntry(iniSection, "BaudRate")
            If Trim(strRes) <> "" Then
                pubWireless_BaudRate = Val(strRes)
            Else
                pubWireless_BaudRate = 115200
            End If
            ' CUInt raises an overflow error for a negative or too large BaudRate entry.
            pubCompass.FreeWaveBaudRate = CUInt(pubWireless_BaudRate)

            strRes = fileGetINIEntry(iniSection, "Port")
            If Trim(strRes) <> "" Then
                pubWireless_Port = Val(strRes)
            Else
                pubWireless_Port = 0
            End If

            strRes = fileGetINIEntry(iniSection, "WaitBetweenControlC")
            If Trim(strRes) <> "" Then
                pubWireless_WaitBetweenControlC = Val(strRes)
            Else
                ' Defaults for blank entries: 1350 here, 22 between characters, DEFAULT_TIMEOUT
                ' (1000) for the response, and 3000 for the start delay.
                pubWireless_WaitBetweenControlC = 1350
            End If
            pubCompass.FreeWaveWaitBetweenControlC = pubWireless_WaitBetweenControlC

            strRes = fileGetINIEntry(iniSection, "TalkToCompass")
            If Trim(strRes) <> "" Then
                pubWireless_TalkToCompass = strRes.Trim()
            Else
                pubWireless_TalkToCompass = "talk att"
            End If
            pubCompass.FreeWaveTalkToCompass = pubWireless_TalkToCompass & vbCrLf & Chr(0)   ' Chr(0) ends the line so if a control C is sent, they will hear it.

            strRes = fileGetINIEntry(iniSection, "TimeBetweenOutChars")
            If Trim(strRes) <> "" Then
                pubWireless_TimeBetweenOutChars = Val(strRes)
            Else
                pubWireless_TimeBetweenOutChars = 22
            End If
            pubCompass.FreeWaveTimeBetweenOutChars = pubWireless_TimeBetweenOutChars

            strRes = fileGetINIEntry(iniSection, "ResponseTimeout")
            If Trim(strRes) <> "" Then
                pubWireless_ResponseTimeout = Val(strRes)
            Else
                pubWireless_ResponseTimeout = DEFAULT_TIMEOUT
            End If
            pubCompass.FreeWaveResponseTimeOut = pubWireless_ResponseTimeout

            strRes = fileGetINIEntry(iniSection, "StartDelay")
            If Trim(strRes) <> "" Then
                pubWireless_StartDelay = Val(strRes)
            Else
                pubWireless_StartDelay = 3000
            End If
            pubCompass.FreeWaveStartDelay = pubWireless_StartDelay

            strRes = fileGetINIEntry(iniSection, "MenuText")
            If Trim(strRes) <> "" Then
                pubWireless_MenuText = strRes.Trim()
            Else
                pubWireless_MenuText = "Remote Mag Cal"
            End If

            mdiMain.mnuToolsRemoteMagCal.Visible = True
        End If

        ' kick off the delay that renders the compass settings read or not
        frmHidden.timSettingsDelay.Enabled = True

        Dim invalidPort As Boolean = False

        ' Set up to use same comm port and baud rate as last session.
        iniSection = "Application"
        strRes = pubXmlApplicationNode("Port").InnerText
        If Trim(strRes) <> "" Then
            pubCommPort = Val(strRes)
        Else
            ' -1 when no port was saved.
            pubCommPort = -1
        End If
        strRes = pubXmlApplicationNode("BaudIndex").InnerText
        If Trim(strRes) <> "" Then
            ' A blank entry keeps the initial index 3, which is 19200 in the baud table.
            pubBaudIndex = Val(strRes)
        End If

        ' Mark as invalid if commport not in list of available ports
        invalidPort = True
        For i As Integer = 0 To pubPortCount - 1
            If pubCommPort = pubPorts(i).PortNumber Then
                invalidPort = False
                Exit For
            End If
        Next

        ' Check if this computer was used the last time the eCompass application was run.
        If Not invalidPort AndAlso comInit(True, False) Then
            ' If Yes, Then
            If pubCDOnly Then
                pubUnits.Valid = True
                pubCompass.SetAnglesX10(True)
                pubUnits.AnglesX10 = pubCompass.GetAnglesX10()
                pubUnits.OperatingMode = MODE_RUN
                pubUnits.IMUMode = False
                pubUnits.Radix = RADIX_DECIMAL
                pubUnits.Angles = ANGLES_DEGREES

                pubXmlApplicationNode("Port").InnerText = CStr(pubCommPort)
                pubXmlFile.Save(pubXmlFileName)
                ' The saved baud index is left unchanged while the wireless link is in use.
                If Not pubUsingWireless Then
                    pubXmlApplicationNode("BaudIndex").InnerText = CStr(pubBaudIndex)
                    pubXmlFile.Save(pubXmlFileName)
                End If

            Else
                pubXmlApplicationNode("Port").InnerText = CStr(pubCommPort)
                pubXmlFile.Save(pubXmlFileName)
                If Not pubUsingWireless Then
                    pubXmlApplicationNode("BaudIndex").InnerText = CStr(pubBaudIndex)
                    pubXmlFile.Save(pubXmlFileName)
                End If

            End If
        Else
            ' If No, Then
            pubRes = 0
            frmIntro.ShowDialog()
            If Not pubRes Then
                mainShutdown()
                Exit Sub
            End If

        End If

        ' Log menus are set first, then either the IMU menus or the unit menus.
        mainEnableDisableForLog()

        If pubCnmea.IsIMUmode Then mainEnableDisableForIMU() Else mainEnableDisableForUnit()

        ' pubSkipResetMsg is True from its declaration through startup and is cleared only here.
        pubSkipResetMsg = False
        ' Opens the attitude view by simulating a menu click, so the menu item's own handler runs.
        If pubCDOnly Then mdiMain.mnuViewAttitude.PerformClick()
    End Sub

    Public Sub mainShutdown()
        ' Ends the application: stops recording, closes the logs and the compass port and frees
        ' this folder for the next start (ThisFolderInUse = 0).
        On Error Resume Next
        If pubRecord.Status Then comRecordOff()
        If Not pubSettingsLog Is Nothing Then pubSettingsLog.CloseFile()
        If pubLogValid Then frmLog.LogCloseFile()
        pubCompass.SetCommPort(0)
        pubXmlApplicationNode("ThisFolderInUse").InnerText = "0"
        pubXmlFile.Save(pubXmlFileName)
        End
    End Sub

    Public Sub mainRecordStopped()
        ' Recording ended without a click (all readings taken), so the open forms update their
        ' record controls.
        RaiseEvent pubMainEvent()
        RaiseEvent pubOptionsEvent()
        If (pubForms And FORM_SETTINGS) = FORM_SETTINGS Then RaiseEvent pubSettingsEvent()
    End Sub

    Public Sub mainReportError(ByVal Message As String, Optional ByVal ErrorString As String = "", Optional ByVal MsgType As Integer = REPORT_ERROR)
        ' Display message to user and log.
        ' -Display Given Message that WASN'T generated by a MsgBox()
        '   If given message and error string, displays both as two lines
        '   If given message but error string was generated by MsgBox(), display only given message
        '   If given message only, display the given message on one line
        ' -Display Error String
        '   If only Error String is given, displays it on one line
        '   If given message and error string, displays both as two lines
        '   Prevents dumping Microsoft given error to log file because several lines lead to multiple calls to msgbox in this procedure
        '   Prevents double display of repeated Microsoft errors like Rename and ChDir (Only Rename and ChDir appear to repeat themeselves).

        On Error Resume Next
        Dim Style As MessageBoxIcon
        ' REPORT_SILENT and unknown types leave Style at MessageBoxIcon.None. A silent report
        ' shows no box. An unknown type shows a box without an icon and is logged.
        Select Case MsgType
            Case REPORT_ERROR, REPORT_ERRORNOLOG
                'Error message
                Style = MessageBoxIcon.Exclamation
            Case REPORT_MESSAGE, REPORT_MESSAGENOLOG
                'Info message
                Style = MessageBoxIcon.Information
        End Select

        Dim MsgAnd As String
        Dim ErrorAnd As String

        ' Only Message = "" counts as absent. A Message of spaces trims to an empty first line
        ' above ErrorString. When both are blank, nothing is shown or logged.
        If Message = "" Then
            If Trim(ErrorString) <> "" Then
                ErrorAnd = ErrorString
            Else
                Exit Sub    ' nothing to display
            End If
        Else
            MsgAnd = Trim(Message)
            If Trim(ErrorString) <> "" Then
                ErrorAnd = MsgAnd & vbCrLf & ErrorString
            Else
                ErrorAnd = MsgAnd
            End If
        End If

        If MsgType = REPORT_SILENT Then
            ' Just log it.
        Else
            MessageBox.Show(ErrorAnd, Application.ProductName, MessageBoxButtons.OK, Style)
        End If

        If MsgType = REPORT_ERRORNOLOG Or MsgType = REPORT_MESSAGENOLOG Then
            ' Don't log it
        Else
            ' Logging also requires pubLogValid. Each line starts with the time of day, as in
            ' "14:03:07.215 <text>". With both texts given, they go in as two lines, and Message
            ' is logged untrimmed.
            If pubLogValid Then
                ' Log it IF NOT ERRORNOLOG MESSSAGENOLOG.
                If Message = "" Then
                    frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & ErrorString)
                ElseIf ErrorString = "" Then
                    frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & Message)
                Else
                    frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & Message)
                    frmLog.LogIt(Format(Date.Now, "HH:mm:ss.fff") & " " & ErrorString)
                End If

            End If
        End If
    End Sub

    ' Record values set up in Form_Load
    Public Sub mainGetRecordValuesFromINI(ByVal Index As Integer, ByRef OldPaths As String, ByRef NewPaths As String, ByRef NumPathsChanged As Integer)
        ' Reads one sentence's settings from the XML Record node. Index is a RECORD_*INDEX value.
        ' Abbreviation and ThisType for that slot must already be set, because they form the node
        ' names, for example "CCDReadings". OldPaths, NewPaths and NumPathsChanged accumulate
        ' across calls.
        Dim recordValue As Integer

        ' Any failing step, such as a missing XML node, is skipped and the routine goes on.
        On Error Resume Next

        ' Which sentences to be recorded to disk?
        ' Is NMEA sentence to be recorded?
        pubStrRes = pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "RecordValue").InnerText
        ' Only "1" turns recording on. The bit is ORed in and never cleared here.
        If Trim(pubStrRes) = "1" Then
            pubRecord.SentenceType = pubRecord.SentenceType Or pubRecord.Sentence(Index).ThisType
        End If

        pubStrRes = pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "Readings").InnerText
        If Trim(pubStrRes) <> "" Then pubRecord.Sentence(Index).Readings = Val(pubStrRes)

        pubStrRes = pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "NewOrAppend").InnerText
        ' Only "1" selects append. Anything else means new-file mode.
        If Trim(pubStrRes) = "1" Then
            pubRecord.Sentence(Index).NewOrAppend = RECORD_APPEND
        Else
            pubRecord.Sentence(Index).NewOrAppend = RECORD_NEW
        End If

        pubStrRes = pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "SeriesAmount").InnerText
        If pubStrRes <> "" Then pubRecord.Sentence(Index).SeriesAmount = Val(Trim(pubStrRes))

        pubStrRes = pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "SeriesNext").InnerText
        If Trim(pubStrRes) <> "" Then pubRecord.Sentence(Index).SeriesNext = Val(pubStrRes)

        ' Get rid of any string following the name.
        pubStrRes = pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "BaseFileName").InnerText
        pubStrRes = Path.GetDirectoryName(pubStrRes) & pubAppPathDelimiter & Path.GetFileNameWithoutExtension(pubStrRes) & Path.GetExtension(pubStrRes)
        If Trim(pubStrRes) <> "" Then

            ' Fix VISTA/WIN7 paths pointing back to program files directory
            If Environment.OSVersion.Version.Major > 5 Then
                If (utilGetTopLevelDirectory(pubStrRes).ToUpper = UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) Or
                    utilGetTopLevelDirectory(pubStrRes).ToUpper = UCase(Environment.GetEnvironmentVariable("ProgramW6432"))) Then
                    OldPaths = OldPaths & vbTab & pubStrRes & vbCrLf
                    ' The file keeps its name but moves under APPDATA_PATH & RECPATH, for example
                    ' ...\RecordedData\CCD.csv.
                    pubStrRes = APPDATA_PATH & RECPATH & Path.GetFileName(pubStrRes)
                    NewPaths = NewPaths & vbTab & pubStrRes & vbCrLf
                    NumPathsChanged = NumPathsChanged + 1

                    ' Writes 1 only when this sentence's bit is set in SentenceType.
                    If (pubRecord.SentenceType And pubRecord.Sentence(Index).ThisType) = pubRecord.Sentence(Index).ThisType Then
                        recordValue = 1
                    Else
                        recordValue = 0
                    End If
                    pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "RecordValue").InnerText = recordValue
                    pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "Readings").InnerText = pubRecord.Sentence(Index).Readings
                    pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "NewOrAppend").InnerText = pubRecord.Sentence(Index).NewOrAppend
                    pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "SeriesAmount").InnerText = pubRecord.Sentence(Index).SeriesAmount
                    pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "SeriesNext").InnerText = pubRecord.Sentence(Index).SeriesNext
                    pubXmlRecordNode(pubRecord.Sentence(Index).Abbreviation & "BaseFileName").InnerText = pubRecord.Sentence(Index).BaseFileName
                    pubXmlFile.Save(pubXmlFileName)
                End If
            End If

            ' The folder is created here so that opening a record file later does not fail on a
            ' missing directory.
            If Not My.Computer.FileSystem.DirectoryExists(Path.GetDirectoryName(pubStrRes)) Then
                My.Computer.FileSystem.CreateDirectory(Path.GetDirectoryName(pubStrRes))
            End If
            pubRecord.Sentence(Index).BaseFileName = pubStrRes

            ' Same rule as in Main: the series number is added only in new-file mode.
            If pubRecord.Sentence(Index).NewOrAppend = RECORD_NEW Then
                pubRecord.Sentence(Index).FileName = utilAppendSeries(pubRecord.Sentence(Index).BaseFileName, pubRecord.Sentence(Index).SeriesNext)
            Else
                pubRecord.Sentence(Index).FileName = pubStrRes
            End If
        End If
        Exit Sub
    End Sub

    ' Enable disable parent menu items after a new unit have been attached.
    Public Sub mainEnableDisableForUnit()
        ' Acts only while the main form is loaded, indicated by the FORM_MAIN bit in pubForms. On
        ' Error Resume Next lets the remaining items update when one of them fails.
        On Error Resume Next
        Dim unitAttached As Boolean

        If (pubForms And FORM_MAIN) = FORM_MAIN Then
            unitAttached = pubUnits.Valid
            mdiMain.mnuViewAttitude.Enabled = unitAttached
            mdiMain.tsbAttitude.Enabled = unitAttached

            ' Unit-dependent items need a valid unit and are off in -CDONLY mode.
            mdiMain.mnuViewNMEA.Enabled = unitAttached And Not pubCDOnly
            mdiMain.tsbNMEA.Enabled = unitAttached And Not pubCDOnly
            If (pubForms And FORM_NMEA) = FORM_NMEA Then
                frmNMEA.btnHDG.Enabled = unitAttached And Not pubCDOnly
                frmNMEA.btnXDR.Enabled = unitAttached And Not pubCDOnly
                frmNMEA.btnRCD.Enabled = unitAttached And Not pubCDOnly
                frmNMEA.btnHDT.Enabled = unitAttached And Not pubCDOnly
                frmNMEA.btnHTM.Enabled = unitAttached And Not pubCDOnly
                frmNMEA.btnCCD.Enabled = unitAttached And Not pubCDOnly
                frmNMEA.btnNCD.Enabled = unitAttached And Not pubCDOnly
            End If

            ' BIN shows only for gyro units. BNR shows only for AV units outside IMU mode. IMU
            ' shows only for AV units in IMU mode.
            mdiMain.mnuViewBIN.Visible = unitAttached And Not pubCDOnly And pubUnits.IsGyro
            If (pubForms And FORM_BIN) = FORM_BIN Then
                frmBIN.btnQuery.Enabled = unitAttached And Not pubCDOnly
            End If

            mdiMain.mnuViewBNR.Visible = unitAttached And Not pubCDOnly And pubUnits.IsAV And Not pubCnmea.IsIMUmode
            If (pubForms And FORM_BNR) = FORM_BNR Then
                frmBNR.btnQuery.Enabled = unitAttached And Not pubCDOnly
            End If

            mdiMain.mnuViewIMU.Visible = unitAttached And Not pubCDOnly And (pubUnits.IsAV And pubCnmea.IsIMUmode)

            mdiMain.mnuViewSettingsLog.Enabled = Not pubCDOnly

            mdiMain.mnuToolsSettings.Enabled = unitAttached And Not pubCDOnly
            mdiMain.tsbSettings.Enabled = unitAttached And Not pubCDOnly

            mdiMain.mnuToolsVRef.Enabled = unitAttached And Not pubCDOnly
            mdiMain.tsbVRef.Enabled = unitAttached And Not pubCDOnly

            mdiMain.mnuToolsCalMag.Enabled = unitAttached And Not pubCDOnly
            mdiMain.tsbCalMag.Enabled = unitAttached And Not pubCDOnly

            mdiMain.mnuToolsResetMag.Enabled = ((pubMagDefaultsCount > 0) And unitAttached And Not pubCDOnly)
            mdiMain.mnuToolsReset.Enabled = unitAttached And Not pubCDOnly
            mdiMain.tsbReset.Enabled = unitAttached And Not pubCDOnly

            mdiMain.mnuToolsMode.Enabled = unitAttached And Not pubCDOnly
            ' pubSkipClick is True only while Checked is set here, so handlers that test it can
            ' tell this change from a user action.
            pubSkipClick = True
            mdiMain.mnuToolsMode.Checked = (pubUnits.OperatingMode = MODE_STROBE)
            pubSkipClick = False
            mdiMain.tsbMode.Enabled = unitAttached And Not pubCDOnly
            ' Run mode shows the run images. Strobe mode and MODE_UNKNOWN both get the sample
            ' images.
            If pubUnits.OperatingMode = MODE_RUN Then
                mdiMain.tsbMode.Image = frmHidden.picRunInactive.Image
                mdiMain.mnuToolsMode.Image = frmHidden.picSmallRun.Image
            Else
                mdiMain.tsbMode.Image = frmHidden.picSampleInactive.Image
                mdiMain.mnuToolsMode.Image = frmHidden.picSmallSample.Image
            End If

            mdiMain.mnuToolsRecord.Enabled = unitAttached And Not pubCDOnly
            mdiMain.tsbRecord.Enabled = unitAttached And Not pubCDOnly

            mdiMain.mnuToolsOptions.Enabled = Not pubCDOnly
            mdiMain.mnuToolsZip.Enabled = Not pubCDOnly

            mdiMain.mnuToolsSaveSettings.Visible = unitAttached And Not pubCDOnly
            mdiMain.mnuToolsSaveSettings.Enabled = unitAttached And Not pubCDOnly
            ' Create and Extended Settings also need pubSpecial. Extended Settings is shown only
            ' when properties were loaded.
            mdiMain.mnuToolsCreate.Enabled = unitAttached And Not pubCDOnly And pubSpecial

            mdiMain.mnuToolsExtendedSettings.Enabled = unitAttached And Not pubCDOnly And pubSpecial
            mdiMain.mnuToolsExtendedSettings.Visible = pubPropertyCount > 0

            mdiMain.mnuToolsCustomlSettings.Enabled = unitAttached And pubSpecial

            ' Looks for "<serial> Restore Settings.bin" first and falls back to ".txt". When
            ' neither exists, pubRestoreFileSpec is "" and the menu item is hidden.
            pubRestoreFileSpec = APPDATA_PATH & pubUnits.SerialNum & " Restore Settings.bin"
            pubBoolRes = My.Computer.FileSystem.FileExists(pubRestoreFileSpec)
            If pubBoolRes = False Then
                pubRestoreFileSpec = APPDATA_PATH & pubUnits.SerialNum & " Restore Settings.txt"
                pubBoolRes = My.Computer.FileSystem.FileExists(pubRestoreFileSpec)
                If pubBoolRes = False Then pubRestoreFileSpec = ""
            End If
            mdiMain.mnuToolsRestoreSettings.Visible = pubBoolRes
            mdiMain.mnuToolsRestoreSettings.Enabled = pubBoolRes

            mdiMain.mnuToolsEncodeDecodeSettings.Visible = pubAdministrator
            mdiMain.mnuToolsEncodeDecodeSettings.Enabled = pubAdministrator
            mdiMain.mnuToolsOrientation.Visible = False

            mdiMain.mnuToolsConnect.Enabled = Not pubCDOnly
            mdiMain.tsbConnect.Enabled = Not pubCDOnly

            updIDString(unitAttached)
            updGPS(unitAttached, True)
            updPort(unitAttached)
            updBaud(unitAttached)
            updSerial(unitAttached)
            updAngles(unitAttached)
        End If
    End Sub

    Public Sub mainEnableDisableForIMU()
        ' Appropriately enables menu items in the main menu based
        ' on whtaever compass unit is currently attached
        On Error Resume Next

        ' Same structure as mainEnableDisableForUnit, but keyed on pubCnmea.IsIMUmode instead of
        ' pubUnits.Valid.
        If (pubForms And FORM_MAIN) = FORM_MAIN Then

            mdiMain.mnuViewAttitude.Enabled = Not pubCnmea.IsIMUmode
            mdiMain.tsbAttitude.Enabled = Not pubCnmea.IsIMUmode

            mdiMain.mnuViewNMEA.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
            mdiMain.tsbNMEA.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
            If (pubForms And FORM_NMEA) = FORM_NMEA Then
                frmNMEA.btnHDG.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
                frmNMEA.btnXDR.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
                frmNMEA.btnRCD.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
                frmNMEA.btnHDT.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
                frmNMEA.btnHTM.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
                frmNMEA.btnCCD.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
                frmNMEA.btnNCD.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
            End If

            mdiMain.mnuViewBIN.Visible = Not pubCnmea.IsIMUmode And Not pubCDOnly And pubUnits.IsGyro
            If (pubForms And FORM_BIN) = FORM_BIN Then
                frmBIN.btnQuery.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
            End If

            mdiMain.mnuViewBNR.Visible = Not pubCnmea.IsIMUmode And Not pubCDOnly
            If (pubForms And FORM_BNR) = FORM_BNR Then
                frmBNR.btnQuery.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
            End If

            mdiMain.mnuViewIMU.Visible = pubCnmea.IsIMUmode And Not pubCDOnly

            mdiMain.mnuViewSettingsLog.Enabled = Not pubCDOnly

            ' In IMU mode, Settings, Reset and Record stay available only while the unit is not in
            ' run mode.
            mdiMain.mnuToolsSettings.Enabled = (Not pubCnmea.IsIMUmode Or (pubCnmea.IsIMUmode And Not pubUnits.OperatingMode = MODE_RUN)) And Not pubCDOnly
            mdiMain.tsbSettings.Enabled = (Not pubCnmea.IsIMUmode Or (pubCnmea.IsIMUmode And Not pubUnits.OperatingMode = MODE_RUN)) And Not pubCDOnly

            mdiMain.mnuToolsVRef.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
            mdiMain.tsbVRef.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly

            mdiMain.mnuToolsCalMag.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
            mdiMain.tsbCalMag.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly

            mdiMain.mnuToolsResetMag.Enabled = (pubMagDefaultsCount > 0 And Not pubCnmea.IsIMUmode And Not pubCDOnly)
            mdiMain.mnuToolsReset.Enabled = (Not pubCnmea.IsIMUmode Or (pubCnmea.IsIMUmode And Not pubUnits.OperatingMode = MODE_RUN)) And Not pubCDOnly
            mdiMain.tsbReset.Enabled = (Not pubCnmea.IsIMUmode Or (pubCnmea.IsIMUmode And Not pubUnits.OperatingMode = MODE_RUN)) And Not pubCDOnly


            mdiMain.mnuToolsMode.Enabled = Not pubCDOnly
            pubSkipClick = True
            mdiMain.mnuToolsMode.Checked = (pubUnits.OperatingMode = MODE_STROBE)
            pubSkipClick = False
            mdiMain.tsbMode.Enabled = Not pubCDOnly
            If pubUnits.OperatingMode = MODE_RUN Then
                mdiMain.tsbMode.Image = frmHidden.picRunInactive.Image
                mdiMain.mnuToolsMode.Image = frmHidden.picSmallRun.Image
            Else
                mdiMain.tsbMode.Image = frmHidden.picSampleInactive.Image
                mdiMain.mnuToolsMode.Image = frmHidden.picSmallSample.Image
            End If

            mdiMain.mnuToolsRecord.Enabled = (Not pubCnmea.IsIMUmode Or (pubCnmea.IsIMUmode And Not pubUnits.OperatingMode = MODE_RUN)) And Not pubCDOnly
            mdiMain.tsbRecord.Enabled = (Not pubCnmea.IsIMUmode Or (pubCnmea.IsIMUmode And Not pubUnits.OperatingMode = MODE_RUN)) And Not pubCDOnly

            mdiMain.mnuToolsOptions.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly

            mdiMain.mnuToolsSaveSettings.Visible = Not pubCnmea.IsIMUmode And Not pubCDOnly
            mdiMain.mnuToolsSaveSettings.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly
            mdiMain.mnuToolsCreate.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly And pubSpecial

            mdiMain.mnuToolsExtendedSettings.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly And pubSpecial
            mdiMain.mnuToolsExtendedSettings.Visible = pubPropertyCount > 0

            mdiMain.mnuToolsCustomlSettings.Enabled = Not pubCnmea.IsIMUmode And pubSpecial

            mdiMain.mnuToolsZip.Enabled = Not pubCnmea.IsIMUmode And Not pubCDOnly

            pubRestoreFileSpec = APPDATA_PATH & pubUnits.SerialNum & " Restore Settings.bin"
            pubBoolRes = My.Computer.FileSystem.FileExists(pubRestoreFileSpec)
            If pubBoolRes = False Then
                pubRestoreFileSpec = APPDATA_PATH & pubUnits.SerialNum & " Restore Settings.txt"
                pubBoolRes = My.Computer.FileSystem.FileExists(pubRestoreFileSpec)
                If pubBoolRes = False Then pubRestoreFileSpec = ""
            End If

            mdiMain.mnuToolsRestoreSettings.Visible = pubBoolRes
            mdiMain.mnuToolsRestoreSettings.Enabled = pubBoolRes And Not pubCnmea.IsIMUmode

            mdiMain.mnuToolsEncodeDecodeSettings.Visible = pubAdministrator
            mdiMain.mnuToolsEncodeDecodeSettings.Enabled = pubAdministrator

            mdiMain.mnuToolsOrientation.Visible = False ' Remove menu item from view

            mdiMain.mnuToolsConnect.Enabled = Not pubCDOnly
            mdiMain.tsbConnect.Enabled = Not pubCDOnly

            updIDString(pubUnits.Valid)
            updGPS(pubUnits.Valid, True)
            updPort(pubUnits.Valid)
            updBaud(pubUnits.Valid)
            updSerial(pubUnits.Valid)
            updAngles(pubUnits.Valid)


        End If
    End Sub

    Public Sub mainEnableDisableForLog()
        ' Appropriately enables View log file item in the main menu based
        ' on whtaever compass unit is currently attached
        On Error Resume Next

        ' The comm log items follow whether the log stream was opened. The settings log item
        ' follows whether a settings log exists.
        mdiMain.mnuViewCommLog.Enabled = Not (pubLogFileStream Is Nothing)
        mdiMain.tsbLog.Enabled = Not (pubLogFileStream Is Nothing)
        mdiMain.mnuViewSettingsLog.Enabled = Not (pubSettingsLog Is Nothing)
    End Sub

    Public Sub mainGetCalMagValuesFromINI()
        ' Most values come from the XML CalMag node and are written back after validation, so the
        ' file holds usable values. MaxFiles and the Cal* tuning values come from the INI, and
        ' only CalVRefMaxTilt is written back there.
        Dim iniSection As String
        Dim s As String
        Dim baseName As String
        Dim folder As String
        Dim extension As String

        iniSection = "CalMag"

        s = pubXmlCalMagNode("Delay").InnerText
        ' A blank Delay becomes 0 and is saved. Non-numeric text also gives 0 through Val, but it
        ' is not saved.
        If s <> "" Then
            pubVRefDelay = Val(s)
        Else
            pubVRefDelay = 0
            pubXmlCalMagNode("Delay").InnerText = pubVRefDelay
            pubXmlFile.Save(pubXmlFileName)
        End If

        s = pubXmlCalMagNode("External2D").InnerText
        ' "1" means 2D and "2" means 2D with VRef. Anything else becomes 3D and is stored as "0".
        Select Case Trim(s)
            Case "1"
                pubExternal2D = CALEXTERNAL_2D
            Case "2"
                pubExternal2D = CALEXTERNAL_2DVREF
            Case Else
                pubExternal2D = CALEXTERNAL_3D
                pubXmlCalMagNode("External2D").InnerText = pubExternal2D
                pubXmlFile.Save(pubXmlFileName)
        End Select

        s = pubXmlCalMagNode("ExternalFile").InnerText
        If Trim(s) = "1" Then
            pubExternalFile = True
        Else
            pubExternalFile = False
        End If
        ' Written back as exactly "1" or "0".
        If pubExternalFile Then
            pubXmlCalMagNode("ExternalFile").InnerText = "1"
        Else
            pubXmlCalMagNode("ExternalFile").InnerText = "0"
        End If
        pubXmlFile.Save(pubXmlFileName)

        s = pubXmlCalMagNode("ExternalMode").InnerText
        If s.Trim <> "" Then
            pubLongRes = Val(Trim(s))
        Else
            ' Blank means 1, which is time mode. Only 0 (step) and 2 (angle) are kept. Anything
            ' else falls back to time mode and is saved.
            pubLongRes = CALEXTERNAL_TIME
        End If
        Select Case pubLongRes
            Case CALEXTERNAL_STEP
                pubExternalMode = CALEXTERNAL_STEP
            Case CALEXTERNAL_ANGLE
                pubExternalMode = CALEXTERNAL_ANGLE
            Case Else
                pubExternalMode = CALEXTERNAL_TIME
                pubXmlCalMagNode("ExternalMode").InnerText = pubExternalMode
                pubXmlFile.Save(pubXmlFileName)
        End Select

        ' Ranges: 1..550 readings per sample (default 64), 0..800 readings skipped between
        ' captures (default 0), and 7..3000 readings (default 850). An out-of-range value keeps
        ' the default, and the result is saved.
        pubExtStepReadings = 64
        s = pubXmlCalMagNode("NumReadingsPerSample").InnerText
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 1 And pubLongRes <= 550 Then pubExtStepReadings = Val(s)
        End If
        pubXmlCalMagNode("NumReadingsPerSample").InnerText = pubExtStepReadings
        pubXmlFile.Save(pubXmlFileName)

        pubExtTimeSkip = 0
        s = pubXmlCalMagNode("NumReadingsBetweenCaptures").InnerText
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 0 And pubLongRes <= 800 Then pubExtTimeSkip = Val(s)
        End If
        pubXmlCalMagNode("NumReadingsBetweenCaptures").InnerText = pubExtTimeSkip
        pubXmlFile.Save(pubXmlFileName)

        pubExtTimeReadings = 850
        s = pubXmlCalMagNode("NumReadings").InnerText
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 7 And pubLongRes <= 3000 Then pubExtTimeReadings = Val(s)
        End If
        pubXmlCalMagNode("NumReadings").InnerText = pubExtTimeReadings
        pubXmlFile.Save(pubXmlFileName)

        pubExtAngleDegrees = 2
        s = pubXmlCalMagNode("NumDegreesBetweenCaptures").InnerText
        ' The range check is done on the decimal value 0.1..50, but the result is stored in an
        ' Integer of at least 1. So 2.5 becomes 2 and 0.3 becomes 1.
        If IsNumeric(s) AndAlso (Val(s) >= 0.1) And (Val(s) <= 50) Then pubExtAngleDegrees = Math.Max(1, Val(s))
        pubXmlCalMagNode("NumDegreesBetweenCaptures").InnerText = pubExtAngleDegrees
        pubXmlFile.Save(pubXmlFileName)

        pubExtAngleRevolutions = 1
        s = pubXmlCalMagNode("NumRevolutions").InnerText
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            ' Accepts 1..6 revolutions, default 1.
            If pubLongRes >= 1 And pubLongRes <= 6 Then pubExtAngleRevolutions = Val(s)
        End If
        pubXmlCalMagNode("NumRevolutions").InnerText = pubExtAngleRevolutions
        pubXmlFile.Save(pubXmlFileName)

        ' At least 1 file, default 5. Read from the INI and not written back.
        pubExtMaxFiles = 5
        s = fileGetINIEntry(iniSection, "MaxFiles")
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 1 Then pubExtMaxFiles = Val(s)
        End If

        ' Series number for the calibration files, at least 1. It is shared by the data, results
        ' and progress files.
        pubExtNextFile = 1
        s = pubXmlCalMagNode("NextFile").InnerText
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 1 Then pubExtNextFile = Val(s)
        End If
        pubXmlCalMagNode("NextFile").InnerText = pubExtNextFile
        pubXmlFile.Save(pubXmlFileName)

        s = pubXmlCalMagNode("DataFile").InnerText
        ' A blank entry falls back to CalData.txt.
        If Trim(s) = "" Then
            pubExtBaseDataFile = "CalData"
            pubExtDataFile = "CalData.txt"
            s = pubExtDataFile
        End If
        folder = System.IO.Path.GetDirectoryName(s)
        baseName = System.IO.Path.GetFileNameWithoutExtension(s)
        extension = System.IO.Path.GetExtension(s)
        ' No folder means the file goes under APPDATA_PATH & LOGPATH. A Program Files folder on
        ' Vista or later, or a folder that does not exist, is replaced by APPDATA_PATH & LOGPATH
        ' with the same file name. Otherwise the given path is kept. The chosen base is always
        ' saved back.
        If folder = "" Then
            ' No folder given, so assume it is in the application directory
            pubExtBaseDataFile = APPDATA_PATH & LOGPATH & s

            pubXmlCalMagNode("DataFile").InnerText = pubExtBaseDataFile
            pubXmlFile.Save(pubXmlFileName)
        ElseIf (utilGetTopLevelDirectory(folder).ToUpper = UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) Or
                utilGetTopLevelDirectory(s).ToUpper = UCase(Environment.GetEnvironmentVariable("ProgramW6432"))) And Environment.OSVersion.Version.Major > 5 Then
            ' Specified to write in program files
            pubExtBaseDataFile = APPDATA_PATH & LOGPATH & baseName & extension

            pubXmlCalMagNode("DataFile").InnerText = pubExtBaseDataFile
            pubXmlFile.Save(pubXmlFileName)
        ElseIf Not My.Computer.FileSystem.DirectoryExists(folder) Then
            ' Folder specified that doesn't exist.
            pubExtBaseDataFile = APPDATA_PATH & LOGPATH & baseName & extension

            pubXmlCalMagNode("DataFile").InnerText = pubExtBaseDataFile
            pubXmlFile.Save(pubXmlFileName)
        Else
            ' Use what's in the INI file
            pubExtBaseDataFile = s

            pubXmlCalMagNode("DataFile").InnerText = pubExtBaseDataFile
            pubXmlFile.Save(pubXmlFileName)
        End If
        ' The file actually written carries the series number from pubExtNextFile.
        pubExtDataFile = utilAppendSeries(pubExtBaseDataFile, pubExtNextFile)

        s = pubXmlCalMagNode("ResultsFile").InnerText
        If Trim(s) = "" Then
            pubExtBaseResultsFile = "CalResults"
            pubExtResultsFile = "CalResults.txt"
            s = pubExtResultsFile
        End If
        folder = System.IO.Path.GetDirectoryName(s)
        baseName = System.IO.Path.GetFileNameWithoutExtension(s)
        extension = System.IO.Path.GetExtension(s)
        ' Same choice as for the data file, except that the Program Files test here does not check
        ' the Windows version.
        If folder = "" Then
            ' No folder given, so assume it is in the application directory
            pubExtBaseResultsFile = APPDATA_PATH & LOGPATH & s

            pubXmlCalMagNode("ResultsFile").InnerText = pubExtBaseResultsFile
            pubXmlFile.Save(pubXmlFileName)
        ElseIf utilGetTopLevelDirectory(folder).ToUpper = UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) Or
                utilGetTopLevelDirectory(s).ToUpper = UCase(Environment.GetEnvironmentVariable("ProgramW6432")) Then
            ' Specified to write in program files
            pubExtBaseResultsFile = APPDATA_PATH & LOGPATH & baseName & extension

            pubXmlCalMagNode("ResultsFile").InnerText = pubExtBaseResultsFile
            pubXmlFile.Save(pubXmlFileName)
        ElseIf Not My.Computer.FileSystem.DirectoryExists(folder) Or
                utilGetTopLevelDirectory(folder).ToUpper = UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) Or
                utilGetTopLevelDirectory(s).ToUpper = UCase(Environment.GetEnvironmentVariable("ProgramW6432")) Then
            ' Folder specified that doesn't exist.
            pubExtBaseResultsFile = APPDATA_PATH & LOGPATH & baseName & extension

            pubXmlCalMagNode("ResultsFile").InnerText = pubExtBaseResultsFile
            pubXmlFile.Save(pubXmlFileName)
        Else
            ' Use what's in the INI file
            pubExtBaseResultsFile = s

            pubXmlCalMagNode("ResultsFile").InnerText = pubExtBaseResultsFile
            pubXmlFile.Save(pubXmlFileName)
        End If
        pubExtResultsFile = utilAppendSeries(pubExtBaseResultsFile, pubExtNextFile)

        s = pubXmlCalMagNode("ProgressFile").InnerText
        If Trim(s) = "" Then
            pubExtBaseProgressFile = "CalProgress"
            pubExtProgressFile = "CalProgress.txt"
            s = pubExtProgressFile
        End If
        folder = System.IO.Path.GetDirectoryName(s)
        baseName = System.IO.Path.GetFileNameWithoutExtension(s)
        extension = System.IO.Path.GetExtension(s)
        ' Same rules as for the results file.
        If folder = "" Then
            ' No folder given, so assume it is in the application directory
            pubExtBaseProgressFile = APPDATA_PATH & LOGPATH & s

            pubXmlCalMagNode("ProgressFile").InnerText = pubExtBaseProgressFile
            pubXmlFile.Save(pubXmlFileName)
        ElseIf utilGetTopLevelDirectory(folder).ToUpper = UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) Or
                utilGetTopLevelDirectory(s).ToUpper = UCase(Environment.GetEnvironmentVariable("ProgramW6432")) Then
            ' Specified to write in program files
            pubExtBaseProgressFile = APPDATA_PATH & LOGPATH & baseName & extension

            pubXmlCalMagNode("ProgressFile").InnerText = pubExtBaseProgressFile
            pubXmlFile.Save(pubXmlFileName)
        ElseIf Not My.Computer.FileSystem.DirectoryExists(folder) Or
            utilGetTopLevelDirectory(folder).ToUpper = UCase(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) Or
                utilGetTopLevelDirectory(s).ToUpper = UCase(Environment.GetEnvironmentVariable("ProgramW6432")) Then
            ' Folder specified that doesn't exist.
            pubExtBaseProgressFile = APPDATA_PATH & LOGPATH & baseName & extension

            pubXmlCalMagNode("ProgressFile").InnerText = pubExtBaseProgressFile
            pubXmlFile.Save(pubXmlFileName)
        Else
            ' Use what's in the INI file
            pubExtBaseProgressFile = s

            pubXmlCalMagNode("ProgressFile").InnerText = pubExtBaseProgressFile
            pubXmlFile.Save(pubXmlFileName)
        End If
        pubExtProgressFile = utilAppendSeries(pubExtBaseProgressFile, pubExtNextFile)

        ' INI tuning values with their ranges and defaults: CalMagTC 0..200 (16), CalNumAvg2DTilt
        ' 0..800 (7), CalSoft3DMaxIter 10..500 (300). A value out of range or not numeric keeps
        ' the default.
        pubExtMagTC = 16
        s = fileGetINIEntry(iniSection, "CalMagTC")
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 0 And pubLongRes <= 200 Then pubExtMagTC = Val(s)
        End If

        pubExtNumAvg2DTilt = 7
        s = fileGetINIEntry(iniSection, "CalNumAvg2DTilt")
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 0 And pubLongRes <= 800 Then pubExtNumAvg2DTilt = Val(s)
        End If

        pubExtSoft3DMaxIter = 300
        s = fileGetINIEntry(iniSection, "CalSoft3DMaxIter")
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 10 And pubLongRes <= 500 Then pubExtSoft3DMaxIter = Val(s)
        End If

        ' These counts accept 0..32767. Both ignore counts default to 27.
        pubExtBeforePauseIgnoreCount = 27
        s = fileGetINIEntry(iniSection, "CalBeforePauseIgnoreCount")
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 0 And pubLongRes <= 32767 Then pubExtBeforePauseIgnoreCount = Val(s)
        End If

        pubExtIgnoreCountMax = 27
        s = fileGetINIEntry(iniSection, "CalIgnoreCount")
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 0 And pubLongRes <= 32767 Then pubExtIgnoreCountMax = Val(s)
        End If

        ' The default timeout count is NOVREF (32767), the top of the accepted range.
        pubExtTimeoutCount = NOVREF
        s = fileGetINIEntry(iniSection, "CalTimeoutCount")
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If (pubLongRes >= 0) And (pubLongRes <= 32767) Then pubExtTimeoutCount = Val(s)
        End If

        pubVRefMaxTilt = 6
        s = fileGetINIEntry(iniSection, "CalVRefMaxTilt")
        ' Accepts 2..10, default 6. The value is always written back to the INI.
        If IsNumeric(s) AndAlso Val(s) >= 2 And Val(s) <= 10 Then pubVRefMaxTilt = s
        pubLongRes = fileSetIniEntry(iniSection, "CalVRefMaxTilt", pubVRefMaxTilt)
        ' Also kept in CCD units, so calCalcFullZMeas can compare it directly with the captured
        ' tanP and tanR.
        pubVRefMaxTiltCCD = utilAngle2CCD(utilCSng(CStr(pubVRefMaxTilt)))

        pubExtMaxRatio = 100
        s = fileGetINIEntry(iniSection, "CalMaxRatio")
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 0 And pubLongRes <= 32767 Then pubExtMaxRatio = Val(s)
        End If

        pubExtMinDiff = 0
        s = fileGetINIEntry(iniSection, "CalMinDiff")
        If IsNumeric(s) Then
            pubLongRes = Val(s)
            If pubLongRes >= 0 And pubLongRes <= 32767 Then pubExtMinDiff = Val(s)
        End If

        ' Blank means 0.5. Any other text goes through Val with no range check.
        s = Trim(fileGetINIEntry(iniSection, "GainThreshold"))
        If s <> "" Then
            pubExtGainThreshold = Val(s)
        Else
            pubExtGainThreshold = 0.5
        End If

    End Sub

    ''' <summary>
    ''' Shared Click handler. The item's Tag must hold one of the FORM_* values listed below, and
    ''' any other Tag does nothing.
    ''' </summary>
    Public Sub MenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Click routine that shows forms. Use standrard Click event receivers.
        ' First parameter is the MnuItem; its Tag holds the form value
        Dim thisitem As ToolStripItem = sender
        Dim thisform As Form = Nothing

        Select Case thisitem.Tag
            Case FORM_BIN
                thisform = frmBIN
            Case FORM_BNR
                thisform = frmBNR
            Case FORM_COMPASS
                thisform = frmCompass
            Case FORM_EXTENDEDPROPERTIES
                thisform = frmExtendedProperties
            Case FORM_LOG
                thisform = frmLog
            Case FORM_NMEA
                thisform = frmNMEA
            Case FORM_OPTIONS
                thisform = frmOptions
            Case FORM_RESETMAGCAL
                thisform = frmResetMagCal
            Case FORM_SETTINGS
                thisform = frmSettings
            Case FORM_SETTINGSLOG
                thisform = frmSettingsLog
            Case FORM_ZIP
                thisform = frmZip
            Case FORM_IMU
                thisform = frmIMU
            Case FORM_VREF
                thisform = frmVRef
            Case FORM_EXTERNAL
                thisform = frmExternal
            Case FORM_ONBOARD
                thisform = frmOnboard
            Case FORM_REMOTEMAGCAL
                thisform = frmRemoteMagCal
            Case FORM_RESTORE
                thisform = frmRestore
            Case FORM_SAVE
                thisform = frmSave
            Case FORM_CONVERT
                thisform = frmConvert
            Case FORM_CUSTOM
                thisform = frmCustom
            Case FORM_CREATEMESSAGE
                thisform = frmCreate
            Case FORM_ORIENT
                thisform = frmOrient
        End Select

        If Not IsNothing(thisform) Then
            Cursor.Current = Cursors.WaitCursor
            thisform.Show()
            thisform.Activate()
            ' A minimized form is restored so that Show and Focus make it visible.
            If thisform.WindowState = FormWindowState.Minimized Then thisform.WindowState = FormWindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' Gain uses 16384 as 1.0 and both bounds are inclusive. Gain 16384 with ExpectedValue 1 and
    ''' Threshold 0.5 gives 1.0, inside 0.5..1.5, so the result is True. Gain 8000 gives about 0.49,
    ''' so the result is False.
    ''' </summary>
    Public Function calGainWithinLimits(ByVal Gain As Single, ByVal ExpectedValue As Single, ByVal Threshold As Single) As Boolean
        Return ((Gain / 16384) >= (ExpectedValue - Threshold) And (Gain / 16384) <= (ExpectedValue + Threshold))
    End Function

    Public Function calCCDRateOn() As Boolean
        ' Returns true if CCD rate needs to be turned on for calibration. Else false.
        Dim rate As Integer
        ' Leaving through Exit Function returns False. That happens on a failed read, a No answer,
        ' or a failed rate write.
        Dim ok As Boolean = False

        If Not comReadParam(eTNT_ID.ID_cCalCCDRate, "Error reading Calibration CCD Rate", rate) Then
            ' Failed to read param
            Exit Function
        End If

        ' Only a rate of 0 brings up the prompt. Any other rate returns True and is left
        ' unchanged.
        If rate = 0 Then
            Dim msg As String = "The calibration data rate is currently turned off." & vbCrLf & vbCrLf &
            "Do you want to set the data rate to 825 sentences/minute to continue calibration?"
            pubDialogRes = MessageBox.Show(msg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                              MessageBoxDefaultButton.Button1)
            If pubDialogRes = Windows.Forms.DialogResult.No Then
                ' Exit Function to cancel
                Exit Function
            Else
                ' Set SendTiltRef to 1, set the calibration data output rate to 825,
                ' then set SendTiltRef back to 0.
                pubRes = comWriteParam(eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 1)
                If pubRes Then
                    pubSendTiltRef = True
                End If
                ' SendTiltRef goes to 1 before the rate write and back to 0 after it, even when
                ' the write failed. pubSendTiltRef follows whichever of the two writes last
                ' succeeded.
                Dim cerr As Boolean = False
                ' Code 14 is the index of the 825 entry in pubUpdateRates, so this write sets the
                ' 825 sentences/minute that the prompt offers.
                rate = 14   ' 825 sentences/minute
                If Not comWriteParam(eTNT_ID.ID_cCalCCDRate, "Error writing Calibration CCD Rate", rate) Then cerr = True
                pubRes = comWriteParam(eTNT_ID.ID_fSendTiltRef, "Error setting SendTiltRef", 0)
                If pubRes Then
                    pubSendTiltRef = False
                End If
                utilPause(100, SPANTYPE.Milliseconds)
                ' The error exit waits until SendTiltRef has been reset and the pause is over.
                If cerr = True Then Exit Function
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Every path returns True. ShowResults chooses Finish, where results are expected, over a
    ''' blind Abort. Unexpected states are reported, but the form is still reset.
    ''' </summary>
    Public Function calExternalStop(ByVal ShowResults As Boolean) As Boolean
        ' Returns True if aborted, else False

        calExternalStop = False
        ' Set before any command is sent.
        pubHIStop = True
        Dim calstate As eCalibrateStates
        Dim msg As String

        If ShowResults Then
            calstate = pubCompass.CalibrateCmd(eCalibrateCmd.CAL_FINISH_CMD)
            frmLog.comGetLog(True)
            If calstate <> eCalibrateStates.CAL_COMMAND_ASSERTED Then
                msg = "Unexpected return code from Cal Finish command:  " & comGeteCalibrateStateString(calstate)
                mainReportError(msg, "", REPORT_ERROR)
            End If
        Else
            calstate = pubCompass.CalibrateCmd(eCalibrateCmd.CAL_ABORT_CMD)  ' don't expect results
            frmLog.comGetLog(True)
            If (calstate <> eCalibrateStates.CAL_DESTROYING_OBJECT) And (calstate <> eCalibrateStates.CAL_RESTORE) Then
                msg = "Unexpected return code from Cal Abort command:  " & comGeteCalibrateStateString(calstate)
                mainReportError(msg, "", REPORT_ERROR)
            End If
            ' Handlers are removed only after an abort. The finish path keeps them.
            calRemoveMagCalHandlers()

        End If

        ' MagCalType goes back to 0 on both paths.
        pubCompass.MagCalType = 0

        frmExternal.lblMagOutOfRange.Visible = False
        frmExternal.lblTiltOutOfRange.Visible = False
        frmExternal.EnableOptions(True)
        ' Change Pause to Start
        frmExternal.btnStart.Text = "&Start"
        frmExternal.ToolTip.SetToolTip(frmExternal.btnStart, "Start calibration")
        ' Change Sample to Pause
        If pubExternalMode = CALEXTERNAL_STEP Then
            frmExternal.btnSample.Text = "&Sample"
            frmExternal.ToolTip.SetToolTip(frmExternal.btnSample, "Capture a sample")
        Else
            frmExternal.btnSample.Text = "&Pause"
            frmExternal.ToolTip.SetToolTip(frmExternal.btnSample, "Pause calibration")
        End If
        frmExternal.btnSample.Enabled = False

        frmExternal.btnRemove.Enabled = False
        frmExternal.btnFinish.Enabled = False
        ' Change Cancel to Close
        frmExternal.btnClose.Text = "&Close"
        frmExternal.ToolTip.SetToolTip(frmExternal.btnClose, "Exit calibration")
        frmExternal.btnClose.Enabled = True

        Cursor.Current = Cursors.Default

        Return True
    End Function

    Public Sub calExternalStart()
        ' Starts a live external calibration with the geometry and collection mode chosen on
        ' frmExternal. calExternalStop ends it.
        Dim calstate As eCalibrateStates

        If Not calCCDRateOn() Then Exit Sub

        frmExternal.GetFormData()
        frmExternal.EnableOptions(False)
        frmExternal.panStatusFrame.Visible = True
        frmExternal.panResultsFrame.Visible = False
        frmExternal.listSampleLine.Clear()
        frmExternal.listSampleX.Clear()
        frmExternal.Clear3DGraphs()
        ' A continuous 2D run draws onto the newest line, so the first one is made here.
        If pubExternal2D <> CALEXTERNAL_3D And pubExternalMode <> CALEXTERNAL_STEP Then
            pubLineCount = 1
            ReDim pubLine(0)
            ReDim frmExternal.listLine(0)
            frmExternal.listLine(0).TheLine = New ZedGraph.PointPairList
            frmExternal.listLine(0).StartIndex = 0
            pubLine(0) = frmExternal.my2DPane.AddCurve("", frmExternal.listLine(0).TheLine, Color.Navy, ZedGraph.SymbolType.None)
            pubLine(0).Line.Width = 2
        End If

        pubHIStop = False
        pubCalibAbort = False
        pubExtFinishCalibResults = False
        pubExtStartedToReceiveData = False
        pubExtSampleCount = 0
        pubExtCountSincePause = 0
        If pubExternalMode = CALEXTERNAL_TIME Then
            pubExtIgnoreCount = pubExtIgnoreCountMax
        Else
            pubExtIgnoreCount = 0
        End If
        pubCompass.IgnoreCount = pubExtIgnoreCount
        pubExtReceiveTimer = Now

        calReadOldValues(frmExternal, 16384, pubExternal2D = CALEXTERNAL_3D)
        calstate = pubCompass.StartCalibrate(pubExtCalMode)
        frmLog.comGetLog(True)
        pubMagCal = pubCompass.CalibObj
        If calstate <> eCalibrateStates.CAL_READY Then
            mainReportError("Unable to start the calibration:  " & comGeteCalibrateStateString(calstate), "", REPORT_ERROR)
            calExternalStop(False)
            Exit Sub
        End If

        AddHandler pubMagCal.raiseMagCalProgress, AddressOf frmExternal.LocalProgressHandler
        AddHandler pubMagCal.raiseMagCalResults, AddressOf frmExternal.LocalResultsHandler
        AddHandler pubMagCal.raiseMagCalProgress, AddressOf frmLog.CalibProgress
        frmExternal.btnSample.Enabled = True

        ' The run goes on while the window handles its events, until it is finished or aborted. A
        ' run that the calibration ended itself (too few samples, range too low, timeout) is
        ' aborted here, which closes its files.
        Do While Not pubExtFinishCalibResults And Not (pubCompass.CalibObj Is Nothing)
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        If pubCalibAbort And Not (pubCompass.CalibObj Is Nothing) Then calExternalStop(False)
    End Sub

    Public Sub calReadOldValues(ByVal TheForm As Object, ByVal GainUnit As Double, ByVal Is3D As Boolean)
        ' Reads the unit's offsets, user gains and soft iron flags into the calibration form's
        ' frmOld* and frmCurrent* values: Use Old writes them back, and Use New writes only what
        ' differs from them. Gains are kept in units of GainUnit (16384 = 1.0).
        Dim v As Long

        comReadParam(eTNT_ID.ID_wMagXoffset, "Error reading Mag X Offset", v) : TheForm.frmOldOffsetX = CStr(v)
        comReadParam(eTNT_ID.ID_wMagYoffset, "Error reading Mag Y Offset", v) : TheForm.frmOldOffsetY = CStr(v)
        comReadParam(eTNT_ID.ID_wMagZoffset, "Error reading Mag Z Offset", v) : TheForm.frmOldOffsetZ = CStr(v)
        comReadParam(eTNT_ID.ID_wMagZoffset2, "Error reading Mag Zr Offset", v) : TheForm.frmOldOffsetZr = CStr(v)
        comReadParam(eTNT_ID.ID_wUsrXgain, "Error reading X Gain", v) : TheForm.frmOldUsrMagXGain = CStr(v / GainUnit)
        comReadParam(eTNT_ID.ID_wUsrXYgain, "Error reading Xy Gain", v) : TheForm.frmOldUsrMagXyGain = CStr(v / GainUnit)
        comReadParam(eTNT_ID.ID_wUsrXZgain, "Error reading Xz Gain", v) : TheForm.frmOldUsrMagXzGain = CStr(v / GainUnit)
        comReadParam(eTNT_ID.ID_wUsrYgain, "Error reading Y Gain", v) : TheForm.frmOldUsrMagYGain = CStr(v / GainUnit)
        comReadParam(eTNT_ID.ID_wUsrYXgain, "Error reading Yx Gain", v) : TheForm.frmOldUsrMagYxGain = CStr(v / GainUnit)
        comReadParam(eTNT_ID.ID_wUsrYZgain, "Error reading Yz Gain", v) : TheForm.frmOldUsrMagYzGain = CStr(v / GainUnit)
        comReadParam(eTNT_ID.ID_wUsrZgain, "Error reading Z Gain", v) : TheForm.frmOldUsrMagZGain = CStr(v / GainUnit)
        comReadParam(eTNT_ID.ID_wUsrZXgain, "Error reading Zx Gain", v) : TheForm.frmOldUsrMagZxGain = CStr(v / GainUnit)
        comReadParam(eTNT_ID.ID_wUsrZYgain, "Error reading Zy Gain", v) : TheForm.frmOldUsrMagZyGain = CStr(v / GainUnit)
        comReadParam(eTNT_ID.ID_fDoSoftIron, "Error reading Do Soft Iron", v) : TheForm.frmOldDoSoftIron = CStr(v)
        comReadParam(eTNT_ID.ID_fApplySoftIronToCCD, "Error reading 3D Soft Iron", v) : TheForm.frmOld3DSoftIron = CStr(v)

        TheForm.frmCurrentOffsetX = TheForm.frmOldOffsetX
        TheForm.frmCurrentOffsetY = TheForm.frmOldOffsetY
        If Is3D Then TheForm.frmCurrentOffsetZ = TheForm.frmOldOffsetZ Else TheForm.frmCurrentOffsetZ = TheForm.frmOldOffsetZr
        TheForm.frmCurrentUsrMagXGain = TheForm.frmOldUsrMagXGain
        TheForm.frmCurrentUsrMagXyGain = TheForm.frmOldUsrMagXyGain
        TheForm.frmCurrentUsrMagXzGain = TheForm.frmOldUsrMagXzGain
        TheForm.frmCurrentUsrMagYGain = TheForm.frmOldUsrMagYGain
        TheForm.frmCurrentUsrMagYxGain = TheForm.frmOldUsrMagYxGain
        TheForm.frmCurrentUsrMagYzGain = TheForm.frmOldUsrMagYzGain
        TheForm.frmCurrentUsrMagZGain = TheForm.frmOldUsrMagZGain
        TheForm.frmCurrentUsrMagZxGain = TheForm.frmOldUsrMagZxGain
        TheForm.frmCurrentUsrMagZyGain = TheForm.frmOldUsrMagZyGain
        TheForm.frmCurrentDoSoftIron = TheForm.frmOldDoSoftIron
        TheForm.frmCurrent3DSoftIron = TheForm.frmOld3DSoftIron
    End Sub

    Public Sub calRemoveMagCalHandlers()
        ' Detaches the calibration forms that are open, and the log, from pubMagCal.
        If pubMagCal Is Nothing Then Exit Sub
        If (pubForms And FORM_EXTERNAL) = FORM_EXTERNAL Then
            RemoveHandler pubMagCal.raiseMagCalProgress, AddressOf frmExternal.LocalProgressHandler
            RemoveHandler pubMagCal.raiseMagCalResults, AddressOf frmExternal.LocalResultsHandler
        End If
        If (pubForms And FORM_REMOTEMAGCAL) = FORM_REMOTEMAGCAL Then
            RemoveHandler pubMagCal.raiseMagCalResults, AddressOf frmRemoteMagCal.LocalResultsHandler
        End If
        RemoveHandler pubMagCal.raiseMagCalProgress, AddressOf frmLog.CalibProgress
    End Sub

    Public Sub calRemoveVRefHandlers()
        ' Detaches frmVRef and the log from pubMagCal.
        If pubMagCal Is Nothing Then Exit Sub
        If (pubForms And FORM_VREF) = FORM_VREF Then
            RemoveHandler pubMagCal.raiseMagCalProgress, AddressOf frmVRef.LocalProgressHandler
            RemoveHandler pubMagCal.raiseMagCalResults, AddressOf frmVRef.LocalResultsHandler
        End If
        RemoveHandler pubMagCal.raiseMagCalProgress, AddressOf frmLog.CalibProgress
    End Sub

    ''' <summary>
    ''' Averages magV over the first pubVRefCount captured NCD samples whose |tanP| and |tanR| are
    ''' both strictly below pubVRefMaxTiltCCD. Count returns how many samples were used. pubCapNCD
    ''' must hold at least pubVRefCount entries.
    ''' </summary>
    Public Function calCalcFullZMeas(ByRef Count As Long) As Long
        Dim sum As Double
        Dim x As Long

        Count = 0
        sum = 0
        For x = 0 To pubVRefCount - 1
            If (Math.Abs(pubCapNCD(x).tanP) < pubVRefMaxTiltCCD) And (Math.Abs(pubCapNCD(x).tanR) < pubVRefMaxTiltCCD) Then
                sum = sum + pubCapNCD(x).magV
                Count = Count + 1
            End If
        Next
        ' When no sample is under the tilt limit, the result is 0 and Count is 0.
        If Count = 0 Then
            sum = 0
        Else
            sum = sum / Count
        End If
        ' CLng rounds half to even. If magV 100 and 101 pass the tilt test, they average 100.5 and
        ' the function returns 100.
        calCalcFullZMeas = CLng(sum)
    End Function

    Public Function mainGetINISaveSettingsStrings(ByRef INIStrings() As String) As Integer
        ' Gets list of valid INI strings based on revision value for the SaveSettings list
        ' Returns # strings that were found
        Dim delimCh() As Char = "|".ToCharArray
        Dim entry As String
        Dim priListIndex As Integer
        Dim priRightIndex As Integer
        Dim secListIndex As Integer
        Dim secRightIndex As Integer
        Dim delete() As DEFAULT_STRINGS
        Dim write() As DEFAULT_STRINGS
        Dim writeIndex As Integer
        Dim index As Integer
        Dim checkLevel As Integer
        Dim newSelName As String
        Dim bits() As String = Nothing

        mainGetINISaveSettingsStrings = 0
        Erase INIStrings

        ' Get list of Delete strings from INI file
        priRightIndex = 0
        ReDim delete(20)
        newSelName = "Regular Settings"
        ' AV takes priority over gyro. All other units use Regular Settings.
        If pubUnits.IsAV Then
            newSelName = "AV Settings"
        ElseIf pubUnits.IsGyro Then
            newSelName = "Gyro Settings"
        Else
            newSelName = "Regular Settings"
        End If
        ' Keys 0, 1, 2 and so on are read until the first blank entry. Each entry names another
        ' section and its revision range as "Section|MinRev|MaxRev".
        entry = fileGetINIEntry(newSelName, Str(priRightIndex))
        While Trim(entry) <> ""
            If priRightIndex > UBound(delete) Then ReDim Preserve delete(UBound(delete) * 2 + 1)
            bits = entry.Split(delimCh)
            If bits.Length >= 2 Then
                delete(priRightIndex).TheString = bits(0)
                delete(priRightIndex).MinRev = Val(bits(1))
                delete(priRightIndex).MaxRev = Val(bits(2))
            End If
            priRightIndex = priRightIndex + 1
            entry = fileGetINIEntry(newSelName, Str(priRightIndex))
        End While
        ReDim Preserve delete(priRightIndex - 1)

        ' Get list of Write strings from INI file
        writeIndex = 0
        ReDim write(20)
        ' Every line of the named section becomes a command with "@" in front, and it inherits
        ' that section's revision range.
        For priListIndex = 0 To priRightIndex - 1
            newSelName = delete(priListIndex).TheString
            secRightIndex = 0
            entry = fileGetINIEntry(newSelName, Str(secRightIndex))
            While Trim(entry) <> ""
                If writeIndex > UBound(write) Then ReDim Preserve write(UBound(write) * 2 + 1)
                write(writeIndex).TheString = "@" & Trim(entry)
                write(writeIndex).MinRev = delete(priListIndex).MinRev
                write(writeIndex).MaxRev = delete(priListIndex).MaxRev
                secRightIndex = secRightIndex + 1
                writeIndex = writeIndex + 1
                entry = fileGetINIEntry(newSelName, Str(secRightIndex))
            End While
        Next
        ReDim Preserve write(writeIndex - 1)

        ' Get list of strings after screening out revisions
        index = 0
        ReDim INIStrings(writeIndex)
        ' The range is inclusive. A unit with Rev 450 keeps entries from "...|400|499" and drops
        ' those from "...|0|399".
        For secListIndex = 0 To writeIndex - 1
            If pubUnits.Rev >= write(secListIndex).MinRev And pubUnits.Rev <= write(secListIndex).MaxRev Then
                INIStrings(index) = write(secListIndex).TheString
                index = index + 1
            End If
        Next
        ' With no match, this becomes a zero-length array (upper bound -1) and the function
        ' returns 0.
        ReDim Preserve INIStrings(index - 1)

        mainGetINISaveSettingsStrings = index
    End Function

    Public Structure PORT_TYPE
        Dim DisplayName As String
        Dim PortName As String
        Dim PortNumber As Integer
    End Structure

    ''' <summary>
    ''' Sorts PORT_TYPE items by PortNumber as numbers, so COM10 comes after COM9 rather than after
    ''' COM1. Any other item type raises an InvalidCastException.
    ''' </summary>
    Public Class PortCompare
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim x_value As PORT_TYPE = DirectCast(x, PORT_TYPE)
            Dim y_value As PORT_TYPE = DirectCast(y, PORT_TYPE)
            Dim comparer_value As New CaseInsensitiveComparer

            Return comparer_value.Compare(x_value.PortNumber, y_value.PortNumber)
        End Function
    End Class

    Public Enum SPANTYPE
        Seconds
        Milliseconds
    End Enum

#End Region

End Module
