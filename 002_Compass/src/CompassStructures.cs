/*
 * Declares the shared ID list and the plain data records of the Compass namespace: one enum and
 * seven structs made only of public integer or floating-point fields. None of the types has
 * methods, so they carry no behaviour of their own. Being structs, each is copied whole on
 * assignment or when passed by value, and a default instance has every field at zero.
 */
using System;

namespace Compass
{
    /// <summary>
    /// No member has an explicit value, so each is numbered by position from zero. Inserting,
    /// removing or reordering a member shifts the number of every member after it, which changes
    /// any stored or transmitted numeric ID.
    /// </summary>
    public enum eTNT_ID
    {
        ID_fDoSoftIron, ID_fRunStop, ID_fDecimalHex, ID_fForceSetReset, ID_fLEDEnable,
        ID_fXDRhasPitch, ID_fXDRhasRoll, ID_fXDRhasMagX, ID_fXDRhasMagY, ID_fXDRhasMagZ,
        ID_fNoFreezePR, ID_fUseTimeConstantM, ID_fAnglesInDegrees, ID_fAnglesInMilliRad, ID_fAnglesInMils,
        ID_cConfigFlags, ID_cTiltTC, ID_cMagTC, ID_cMagAlarmTC, ID_cBaudIndex, ID_cHDGrate, ID_cHDTrate,
        ID_cXDRrate, ID_cHTMrate, ID_cRCDrate, ID_cCCDrate, ID_cNCDrate, ID_cStrobeModeCount,
        ID_cStrobeIgnoreCount, ID_cSetResetCyclesToAvg, ID_cSecBetweenSRCal, ID_wSLResetDiff, ID_cMagSample,
        ID_cMagGainPot, ID_fUseFactoryDefaults, ID_fInternalPitchRoll, ID_cMagDrivePot, ID_cMagTempMaxTC,
        ID_fFreezeTilt, ID_fResetTiltFilt, ID_fResetMagFilt, ID_fCalibrateMode, ID_fSendTiltRef, ID_fForceReset,
        ID_fNoDataToJ2, ID_fSleepWithout232, ID_wPitchInput, ID_wRollInput, ID_wDeviation, ID_wVariation,
        ID_wTiltMax, ID_wTiltHigh, ID_wPitchOffset, ID_wRollOffset, ID_wL, ID_wS, ID_wMagUnits,
        ID_wMagAlarmLim, ID_wMagXoffset, ID_wMagYoffset, ID_wMagZoffset, ID_wMagZoffset2, ID_wMagZreference,
        ID_wShakeMult, ID_wUsrXgain, ID_wUsrXYgain, ID_wUsrXZgain, ID_wUsrYXgain, ID_wUsrYgain, ID_wUsrYZgain,
        ID_wUsrZXgain, ID_wUsrZYgain, ID_wUsrZgain, ID_wTiltAoffset, ID_wTiltBoffset, ID_wBridgeRef,
        ID_wBridgeMult, ID_wMagOffsetMax, ID_wMagXgain, ID_wMagXYgain, ID_wMagXZgain, ID_wMagYXgain, ID_wMagYgain,
        ID_wMagYZgain, ID_wMagZXgain, ID_wMagZYgain, ID_wMagZgain, ID_wUnitSerialNum, ID_cTiltTableEntries, ID_fApplySoftIronToCCD,
        ID_fRateLimitTilt, ID_fSingleDeviation, ID_fUseDegaussOnTable, ID_fNoGainFilter, ID_cCalCCDRate,
        ID_cMagAlarmAcquire, ID_cNoInvertFlags, ID_cXDRcontentFlags, ID_cEEPROMbank, ID_cEEDeviceAdr, ID_wBRidgeMult2,
        /// <summary>
        /// The J1939 byte members are consecutive, so byte n equals ID_J1939Byte1 plus n minus 1;
        /// for example ID_J1939Byte5 is ID_J1939Byte1 + 4.
        /// </summary>
        ID_fNotJ1939forXDR, ID_J1939Byte1, ID_J1939Byte2, ID_J1939Byte3, ID_J1939Byte4, ID_J1939Byte5, ID_J1939Byte6,
        ID_J1939Byte7, ID_J1939Byte8, ID_J1939Byte9, ID_J1939Byte10, ID_J1939Byte11, ID_J1939Byte12, ID_J1939Byte13,
        ID_J1939Byte14, ID_J1939Byte15, ID_J1939Byte16, ID_J1939Byte17, ID_J1939Byte18, ID_J1939Byte19, ID_J1939DataMsbFirst,
        ID_J1939DeviceIsHDV100A1, ID_cBaudIndexJ2, ID_wTimer3RateConstant, ID_fGyroCalibrateMode,
        ID_fGyroNoGainFilter, ID_cBINrate, ID_cBinFlags, ID_fBINhasAngle, ID_fBINhasNormMag,
        ID_fBINhasNormTilt, ID_fBINhasGyro, ID_fBINhasAccel, ID_fBINhasRawMag, ID_fBINhasRawTilt,
        ID_fBINNotEnabled, ID_fGyrosInstalled, ID_fAccelInstalled, ID_fEnableGyros, ID_fUseAccelForTilt,
        ID_fGyroST1, ID_fGyroST2, ID_cGyroTC, ID_wAmbientRef, ID_wGyroMaxVrefDiff, ID_wGyroAvrefRef,
        ID_wGryoBvrefRef, ID_cGyroTableEntries, ID_fEnableAutoDataOnJ2, ID_fEnableAutoDataOnRJ12,
        ID_fRS485MultiDropMode, ID_fKeepAll5VON, ID_fEnableMagZ, ID_wBridgeToDegC, ID_fSendHTMonWakeUp,
        ID_fOnBoardMagCal, ID_fOnBoardIs3D, ID_fOnBoardIsTimed, ID_fOnBoardUseVref, ID_fOnBoardNoCALmsg,
        ID_fOnBoardAutoApply, ID_fOnBoardIsMultiStep, ID_cOnBoardSampleCount, ID_fOnBoardTriggerSample,
        ID_fOnBoardFinishNow, ID_fIsRange60, ID_fIsGyro250, ID_cBNRrate, ID_cBNRflags,
        ID_fBNRhasCompass, ID_fBNRhasIMUdata, ID_fBNRhasNormMag, ID_fBNRhasNormTilt, ID_fBNRhasRawMag,
        ID_fBNRhasRawAccel, ID_fBNRhasRawGyro, ID_fBNRhasMixData, ID_fVerticalMount, ID_fGyroPRinstalled,
        ID_fGyroZinstalled, ID_fBubbleInstalled, ID_f3DaccelInstalled, ID_fEnablePR_Gyros,
        ID_fEnableZ_Gyro, ID_cGyroP_TC, ID_cGyro_TC, ID_cGyroH_TC, ID_wAxisOrient, ID_cGyroR_TC,
        ID_wMinRollDiff4Circling, ID_wMinGyroZforCircling, ID_cCirclingVerifyTime, ID_wGroundSpeedTimeOut,
        ID_wInputMilliVoltGain, ID_cMinMilliVoltMSB, ID_fOnBoardZeroCalMsgData,
        ID_fUseBubbleForTilt, ID_wBubbleMaxForBias, ID_wBubbleVarMaxForBias, ID_wBiasCaptureTimerCount, ID_wBubbleSettleCount,
        ID_wAccelBiasError_X, ID_wAccelBiasError_Y, ID_wAccelBiasError_Z, ID_wAccelBiasErrorInit_X, ID_wAccelBiasErrorInit_Y, ID_wAccelBiasErrorInit_Z,
        ID_fEnableTiltAlarms, ID_NotIMUmode,
        /// <summary>
        /// NUM_COMPASS_DATA_ID equals the count of members above it, so 0 to NUM_COMPASS_DATA_ID -
        /// 1 covers every real ID, and ID_DataNotKnown sits one past that range.
        /// </summary>
        NUM_COMPASS_DATA_ID, ID_DataNotKnown
    }

    /// <summary>
    /// Holds the extremes and running totals of int samples.
    /// </summary>
    public struct sAvgAccum
    {
        public int max;
        public int min;
        /// <summary>
        /// Int64 lets the total pass the int range: one million samples of 30,000 sum to
        /// 30,000,000,000, beyond int.MaxValue of 2,147,483,647.
        /// </summary>
        public Int64 sum;
        /// <summary>
        /// One int squared can reach about 4.6e18, so squares are totalled in double, which trades
        /// exact integer precision for range.
        /// </summary>
        public double sumSquare;
    }

    /// <summary>
    /// Shares tanP and tanR with sNormMag but names its three magnetic components magX, magY and
    /// magZ, where sNormMag uses magN, magE and magV.
    /// </summary>
    public struct sHiVector
    {
        public int tanP;
        public int tanR;
        public int magX;
        public int magY;
        public int magZ;
    }

    /// <summary>
    /// Each of the three accel axes has a null and gain pair, stored beside the degC and tempSignal
    /// values of the same column.
    /// </summary>
    public struct sNormColumn
    {
        public int degC;
        public int tempSignal;
        public int accelxNull;
        public int accelxGain;
        public int accelyNull;
        public int accelyGain;
        public int accelzNull;
        public int accelzGain;
    }

    public struct sNormMag
    {
        public int tanP;
        public int tanR;
        public int magN;
        public int magE;
        public int magV;
    }

    public struct sOvenData
    {
        public int x_z;
        public int y_z;
        public int z_g;
        public int x_g;
        public int y_g;
        public int z_z;
        public int temp_h;
        public int temp_v;
        public int bridge_h;
        public int bridge_v;
    }

    public struct sRawAccel
    {
        public int t;
        public int x;
        public int y;
        public int z;
    }

    /// <summary>
    /// Every field is int, so a floating-point average or spread must be converted before it is
    /// stored here, and any fraction is dropped.
    /// </summary>
    public struct sStat
    {
        public int avg;
        public int max;
        public int min;
        public int sixStdDev;
    }
}
