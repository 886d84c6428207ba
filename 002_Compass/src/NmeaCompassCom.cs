/*
 * Declares the shared enumerations of the compass communication code: sentence output rates, baud
 * rates, calibration modes, types, commands and states, NMEA thread status, notification message
 * kinds, request and parameter-access results, sentence kinds, thread commands and log categories.
 * Members without an explicit value count up from the previous member, so inserting or reordering
 * members renumbers every member after them.
 */
namespace Compass
{
    /// <summary>
    /// Members are ordinals 0 to 17, not rates; RATE_600_PER_MIN has the value 13, so the count per
    /// minute comes from the name, not from a cast.
    /// </summary>
    public enum eSentenceRates
    {
        RATE_0_PER_MIN,
        RATE_1_PER_MIN,
        RATE_2_PER_MIN,
        RATE_3_PER_MIN,
        RATE_6_PER_MIN,
        RATE_12_PER_MIN,
        RATE_20_PER_MIN,
        RATE_30_PER_MIN,
        RATE_60_PER_MIN,
        RATE_120_PER_MIN,
        RATE_180_PER_MIN,
        RATE_300_PER_MIN,
        RATE_413_PER_MIN,
        RATE_600_PER_MIN,
        RATE_825_PER_MIN,
        RATE_1200_PER_MIN,
        RATE_1650_PER_MIN,
        RATE_2400_PER_MIN
    };

    public enum eBaudRates
    {
        /// <summary>
        /// Here each value is the rate itself, so casting TNT_BAUD_9600 to int gives 9600; 0 marks
        /// an unset rate and is also the enum's default.
        /// </summary>
        TNT_BAUD_NOT_SET = 0,
        TNT_BAUD_1200 = 1200,
        TNT_BAUD_2400 = 2400,
        TNT_BAUD_4800 = 4800,
        TNT_BAUD_9600 = 9600,
        TNT_BAUD_19200 = 19200,
        TNT_BAUD_38400 = 38400,
        TNT_BAUD_57600 = 57600
    };

    public enum eCalibrateModes
    {
        CAL_MODE_2D_MOVE_TIME,
        CAL_MODE_2D_MOVE_ANGLE,
        CAL_MODE_2D_STOP_SAMPLE,
        CAL_MODE_TEST,
        CAL_MODE_VREF,
        CAL_MODE_3D_MOVE,
        CAL_MODE_3D_STOP_SAMPLE,
        CAL_MODE_2D_FROM_FILE,
        CAL_MODE_3D_FROM_FILE
    };

    public enum eMagCalTypes
    {
        COMPASS_CAL,
        YAW_CAL_YZ,
        ROLL_CAL_XZ,
        MODULE_CAL
    };

    public enum eCalibrateCmd
    {
        CAL_NO_CMD,
        CAL_ABORT_CMD,
        CAL_TRIGGER_SAMPLE_CMD,
        CAL_FINISH_CMD
    };

    /// <summary>
    /// Explicit values split the states into ranges: 0 to 5 for setup and command outcomes; 13, 31
    /// and 32 for I/O failures; and 100 upward, ending at CAL_RESULTS_READY = 121, for the
    /// collection and calculation steps.
    /// </summary>
    public enum eCalibrateStates
    {
        CAL_SETUP_ERROR,
        CAL_RESTORE,
        CAL_BAD_COMMAND,
        CAL_DESTROYING_OBJECT,
        CAL_COMMAND_ASSERTED,
        CAL_FAIL,
        CAL_NO_IO_OBJECT         = 13,
        CAL_THREAD_EXIT_ERROR    = 31,
        CAL_PORT_ACCESS_DENIED,
        CAL_READY                = 100,
        CAL_COLLECT,
        CAL_COLLECT_REVERSE_ROTATION,
        CAL_COLLECT_OVERFLOW,
        CAL_COLLECT_MAG_LOW,
        CAL_COLLECT_MAG_HIGH,
        CAL_COLLECT_TILT_HIGH,
        CAL_COLLECT_IGNORE_DATA,
        CAL_COLLECT_ACCUM_DATA,
        CAL_COLLECT_SAVE_SAMPLE,
        CAL_COLLECT_TIMEOUT,
        CAL_CHECK_OK,
        CAL_CHECK_TOO_FEW_SAMPLES,
        CAL_CHECK_RANGE_TOO_LOW,
        CAL_CALCULATE,
        CAL_SVD_CONVERGENCE_ERROR,
        CAL_JACOBI_ITERATION_ERROR,
        CAL_MATRIX_INVERSE_ERROR,
        CAL_STDEV_INCREASING,
        CAL_MAX_ITERATIONS,
        CAL_NO_MEMORY,
        CAL_RESULTS_READY
    };

    public enum eNmeaSts
    {
        NMEA_READY,
        NMEA_BUSY,
        NMEA_THREAD_INITING,
        NMEA_TERMINATED,
        NMEA_PORT_SETUP_ERROR,
        NMEA_PORT_ACCESS_DENIED,
        NMEA_TERMINATED_ON_SET_ERROR,
        NMEA_TERMINATED_ON_WAIT_ERROR,
        NMEA_TERMINATED_ON_MULTILOCK
    };

    /// <summary>
    /// MSG_FIRE_NONE is 0 and so is the value of an unset field of this type.
    /// </summary>
    public enum eFireMsgType
    {
        MSG_FIRE_NONE,
        MSG_FIRE_WAS_RESET,
        MSG_FIRE_SERIAL_ALERT,
        MSG_FIRE_HDG,
        MSG_FIRE_HDT,
        MSG_FIRE_XDR,
        MSG_FIRE_HTM,
        MSG_FIRE_CCD,
        MSG_FIRE_ASCII,
        MSG_FIRE_RCD,
        MSG_FIRE_STATS,
        MSG_FIRE_COLLECT,
        MSG_FIRE_NCD,
        MSG_FIRE_BIN,
        MSG_FIRE_CAL,
        MSG_FIRE_BNR,
        MSG_FIRE_RMC,
        MSG_FIRE_IMU_DATA
    };

    /// <summary>
    /// Mixes request kinds, the GET_ members numbered 0 to 9, with results of parameter reads and
    /// writes; TUNE_SUCCESS, value 14, is the status MountingOrientation requires after each call.
    /// </summary>
    public enum eReqStatus
    {
        GET_HDG,
        GET_HDT,
        GET_XDR,
        GET_HTM,
        GET_CCD,
        GET_NCD,
        GET_RCD,
        GET_BIN,
        GET_TEXT,
        GET_BNR,
        TUNE_READ,
        TUNE_WRITE,
        TUNE_X,
        TUNE_NO_IO_OBJECT,
        TUNE_SUCCESS,
        TUNE_TIMEOUT,
        TUNE_TYPE_BAD,
        TUNE_CMD_BAD,
        TUNE_TOO_MANY,
        TUNE_ADR_BAD,
        TUNE_BAD_ID,
        TUNE_WR_PROT,
        TUNE_EE_ERROR,
        TUNE_SYNTAX,
        TUNE_FLAG_BAD,
        TUNE_LEN_BAD,
        TUNE_DATA_BAD,
        TUNE_SEND_ERR,
        TUNE_EVENT_ERR,
        TUNE_BAD_SENTENCE,
        TUNE_PORT_READ_ERROR,
        TUNE_THREAD_EXIT_ERROR,
        TUNE_PORT_ACCESS_DENIED,
        TUNE_PORT_FCN_FAILED,
        TUNE_OUT_OF_MEMORY
    };

    /// <summary>
    /// QUERY_ and DATA_ members list the same sentence families in the same order, nine apart:
    /// QUERY_HDG is 0 and DATA_HDG is 9. DATA_CAL and DATA_UNKNOWN have no query counterpart.
    /// </summary>
    public enum eNmeaType
    {
        QUERY_HDG,
        QUERY_HDT,
        QUERY_XDR,
        QUERY_HTM,
        QUERY_CCD,
        QUERY_NCD,
        QUERY_RCD,
        QUERY_BIN,
        QUERY_BNR,
        DATA_HDG,
        DATA_HDT,
        DATA_XDR,
        DATA_HTM,
        DATA_CCD,
        DATA_NCD,
        DATA_RCD,
        DATA_BIN,
        DATA_BNR,
        DATA_CAL,
        DATA_UNKNOWN
    };

    public enum eNmeaCmd
    {
        NMEA_NO_CMD,
        NMEA_READ_ID,
        NMEA_READ_DATA,
        NMEA_WRITE_DATA,
        NMEA_WRITE_TEXT,
        NMEA_QUERY_HDG,
        NMEA_QUERY_HDT,
        NMEA_QUERY_XDR,
        NMEA_QUERY_HTM,
        NMEA_QUERY_CCD,
        NMEA_QUERY_NCD,
        NMEA_QUERY_RCD,
        NMEA_COPY_COMM_STRING,
        NMEA_EXIT_THREAD,
        NMEA_QUERY_BIN,
        NMEA_QUERY_BNR,
        NMEA_TALK_TO_COMPASS,
        NMEA_SEND_CONTROL_C,
        NMEA_FORWARD_GPRMC
    };

    public enum eNmeaLog
    {
        LOG_NMEA_SEND,
        LOG_NMEA_RECV,
        LOG_NMEA_START,
        LOG_NMEA_END,
        LOG_NMEA_ERROR,
        LOG_NMEA_DROP,
        LOG_NMEA_TIMEOUT,
        LOG_NMEA_J1939,
        LOG_MUX,
        LOG_NMEA_MS
    };
}
