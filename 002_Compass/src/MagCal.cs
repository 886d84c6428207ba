using System;
using System.Threading;

namespace Compass
{
	public class MagCal
	{
		public delegate void MagCalProgressHandler(short iPort);
    	public delegate void MagCalResultsHandler(short iPort);
    	public event MagCalProgressHandler raiseMagCalProgress;
    	public event MagCalResultsHandler raiseMagCalResults;

		public const int MAX_VECTORS = 3000;

		public eCalibrateStates CalibrateState;
		public eCalibrateModes CollectMode;
		public eCalibrateCmd CalibrateCmd;		// user commands to start/stop the cal.
		public int NumVectors;

		// Best-fit 2D ellipse coefficients for general 2nd order equation:
		//     Ax^2 +2Bxy + Cy^2 + 2Dx + 2Ey + F = 0

		public double Coef_A;
		public double Coef_B;
		public double Coef_C;
		public double Coef_D;
		public double Coef_E;
		public double Coef_F;
		public double Theta;
		public double Ratio;

		// Lower triangular portion of 2x2 'sqrtgain' matrix used to get gains.
		// Compensation gains: S11, S12, S22
		public double S11;
		public double S12;
		public double S22;

		public double AvgPitch;
		public double AvgRoll;

		public short OldVar;
		public short NewVar;
		public short SoftVar;
		public short HardVar;

		public bool DoSoftIron;
		public bool ForceDoSoftIron;
		public bool Is3DSoftIron;

		public short HardOffsetX;
		public short HardOffsetY;
		public short HardOffsetZ;

		public short SoftOffsetX;
		public short SoftOffsetY;
		public short SoftOffsetZ;

		public bool  UseZrefOffset;
		public short ZrefOffset;

		public short UsrXgain;
		public short UsrXYgain;
		public short UsrXZgain;
		public short UsrYXgain;
		public short UsrYgain;
		public short UsrYZgain;
		public short UsrZXgain;
		public short UsrZYgain;
		public short UsrZgain;

		public int OldXoffset;
		public int OldYoffset;
		public int OldZoffset;
		public int OldZrefOffset;
		public int OldMagZreference;
		public int OldDoSoftIron;
		public int Old3DSoftIron;
		public int OldXgain;
		public int OldXYgain;
		public int OldXZgain;
		public int OldYXgain;
		public int OldYgain;
		public int OldYZgain;
		public int OldZXgain;
		public int OldZYgain;
		public int OldZgain;

		// variables used for heading accuracy testing
		public sHiVector[]Hi = new sHiVector[MAX_VECTORS];
		public float[] CCDheading = new float[MAX_VECTORS];
		public float[] CCDheadingDiff = new float[MAX_VECTORS];
		// How many samples apart are used to evaluate heading accuracy
		public int HdgSampleSeparation = 22;
		public float HdgDiffMax = 0;
		public float HdgDiffAverage = 0;
		public float HdgDiffMin = 0;
		public float HdgDiffMaxMinusMin = 0;
		public float HdgDiff6Sigma = 0;
		public float HdgDiffRMSerror = 0;
		
		public short Zvar;
		private short vvar;
		private short xyVar;
		private short offVar;
		private short allVar;

		private short ellipse_a;		// in LSB
		private short ellipse_b;		// in LSB
		private short ellipse_P;		// X and Y offsets, taking into
		private short ellipse_Q;		// account major axis rotation
		private short ellipse_h;		// Area = PI * a * b = PI * h*h

		private short circleR;

		private short numGoodVrefMeas;

		private CompassCom comObj;
		private sNormMag[] norm = new sNormMag[MAX_VECTORS];
		private int numNorm;
		private int smoothMagH, magH;
		private bool saveNoCCDevent, needRestore;

		private double tan45;						// changes depending on product gage/extended tilt
		private double angleConvertToInt;			// changes if using minutes or degrees
		public double[,] SoftGain = new double[3,3];

		private int[] dAngle =
		 { 32768,19344,10221, 5188,2604, 1303,652, 326,
		   163,    81,   41,   20,   10,    5,   3,   1};

		private bool isSampleMode, captureSample, is3DCapture, isTimedCapture;
		private bool captureDone, rotationStarted, turningCW;
		short CCDcount;
		private int sumTanP, sumTanR, sumMagX, sumMagY, sumMagZ;
		private int magX, magY, magZ;			// 3D data for heading calc (2D replaces magZ)

		public int NotifyTanP, NotifyTanR, NotifyMagX, NotifyMagY, NotifyMagZ;
		private bool isFirstData;

		public int accumRotation;
		private uint minMagT, minMagH;			// minimum total mag, minimum horizontal magitude
		private int lastHeading;
		private int countToTimeout;
		private int oldAnglesInDegrees = 0;
		private int oldAnglesInMilliRad = 0;
		private int oldAnglesInMils = 0;
		private int gyrosEnabled;
		private int captureAngle;
		private int totalRotation;
		private int OldHDGrate;
		private int OldHDTrate;
		private int OldXDRrate;
		private int OldHTMrate;
		private int OldRCDrate;
		private int OldCCDrate;
		private int OldNCDrate;
		private int OldBINrate;
		private int CalCCDrate;

		////////////////////////////////////////////////////////
		// Construct and initialize exposed variables
		////////////////////////////////////////////////////////
		public MagCal(CompassCom compassComObj, eCalibrateModes calMode)
		{
			CollectMode = calMode;
			comObj = compassComObj;
			needRestore = false;
			// Reading a file for data - no communication with cal.
			if (calMode == eCalibrateModes.CAL_MODE_TEST) 
			{
				CalibrateState = eCalibrateStates.CAL_CALCULATE;
			} // calibrate from csv file
			else if (calMode == eCalibrateModes.CAL_MODE_2D_FROM_FILE)
			{
				CalibrateState = eCalibrateStates.CAL_CALCULATE;
			} // calibrate from csv file
			else if (calMode == eCalibrateModes.CAL_MODE_3D_FROM_FILE)
			{
				CalibrateState = eCalibrateStates.CAL_CALCULATE;
			}
			else
			{
				SetupForCal();	// Save and set parameters related to calibration
				if (CalibrateState != eCalibrateStates.CAL_READY)
				{
					if (CalibrateState == eCalibrateStates.CAL_RESTORE)
						RestoreAllSettings();
					CalibrateState = eCalibrateStates.CAL_SETUP_ERROR;
				}
			}

			// tan45 is the raw count for tan 45 deg; this device family reports tilt with a
			// 8192-count scale instead of 32768.
			if (comObj.IsExtendedTilt || comObj.IsAVtype)
				tan45 = 8192.0;
			else
				tan45 = 32768.0;

			// Convert angle to capture at sample from degrees to encoder pulses
			captureAngle = (int)
				Math.Round(comObj.CaptureAngle * 65536.0f / 360.0f);
			// and the total rotation from revolutions
			totalRotation = (int)
				Math.Round(comObj.TotalRotation * 65536.0f);

			isSampleMode = captureSample = captureDone = false;
			is3DCapture = isTimedCapture = rotationStarted = false;
			switch(CollectMode)
			{
			case eCalibrateModes.CAL_MODE_2D_MOVE_TIME :
				isTimedCapture = true;
				break;
			case eCalibrateModes.CAL_MODE_2D_STOP_SAMPLE :
				isSampleMode = true;
				break;
			case eCalibrateModes.CAL_MODE_3D_MOVE :
				is3DCapture = true;
				break;
			case eCalibrateModes.CAL_MODE_3D_STOP_SAMPLE :
				is3DCapture = true;
				isSampleMode = true;
				break;
			case eCalibrateModes.CAL_MODE_3D_FROM_FILE :
				is3DCapture = true;
				captureDone = true;
				break;
			case eCalibrateModes.CAL_MODE_2D_FROM_FILE :
			case eCalibrateModes.CAL_MODE_TEST :
			case eCalibrateModes.CAL_MODE_VREF :
				captureDone = true;
				break;
			case eCalibrateModes.CAL_MODE_2D_MOVE_ANGLE :
				break;
			default :
				captureDone = true;
				break;
			}
			Coef_A = Coef_C = Coef_F = Ratio = S11 = S22 = 1.0;
			Coef_B = Coef_D = Coef_E = Theta = S12 = 0.0;

			accumRotation = 0;

			UsrXgain = UsrYgain = UsrZgain = (short)16384;
			UsrXYgain = UsrXZgain = UsrYXgain = UsrYZgain = 
					UsrZXgain = UsrZYgain = (short)0;

			countToTimeout = comObj.TimeoutCount;
			CCDcount = (short)(NumVectors = numNorm = 0);
			// 32767 marks the minimums as unset and magH as having no smoothed value yet.
			minMagT = minMagH = (uint)(magH = 32767);
			// Anything other than a compass cal always uses timed capture, even in angle modes.
			if (comObj.MagCalType != (int)eMagCalTypes.COMPASS_CAL)
				isTimedCapture = true;	// capture time ignored in compass meas. mode
			isFirstData = true;
			// File and test modes never attach to the live data stream.
			if (eCalibrateStates.CAL_CALCULATE != CalibrateState)
			{
				// Connnect this calibration object to notify events in 
				// CompassCom
				comObj.NmeaObj.CalObj = this;	// set/clear in Setup/RestoreAll
			}
		}


		////////////////////////////////////////////////////////
		// Restore all parameters back to the state they were
		// in before calibration. Run only after collecting data.
		////////////////////////////////////////////////////////
		public eCalibrateStates RestoreAllSettings()
		{
			// Detached first so no more data reaches this object while settings change.
			comObj.NmeaObj.CalObj = null;
			// Without a completed setup there is nothing to restore and the call always succeeds.
			if (!needRestore) return eCalibrateStates.CAL_READY;
			comObj.NmeaObj.NoCCDevent = saveNoCCDevent;

			if (comObj.MagCalType == 4)
			{
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cCCDrate, OldCCDrate))
					return eCalibrateStates.CAL_SETUP_ERROR;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cHDGrate, OldHDGrate))
					return eCalibrateStates.CAL_SETUP_ERROR;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cHDTrate, OldHDTrate))
					return eCalibrateStates.CAL_SETUP_ERROR;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cXDRrate, OldXDRrate))
					return eCalibrateStates.CAL_SETUP_ERROR;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cHTMrate, OldHTMrate))
					return eCalibrateStates.CAL_SETUP_ERROR;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cRCDrate, OldRCDrate))
					return eCalibrateStates.CAL_SETUP_ERROR;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cNCDrate, OldNCDrate))
					return eCalibrateStates.CAL_SETUP_ERROR;
				if (comObj.IsGyroType || comObj.IsAVtype) 
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_cBINrate, OldBINrate))
						return eCalibrateStates.CAL_SETUP_ERROR;
			}

			if (OldDoSoftIron != 0)
			{
				if (comObj.MagCalType == (int)eMagCalTypes.COMPASS_CAL ||
					comObj.MagCalType == 4)
				{
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
							eTNT_ID.ID_fDoSoftIron, 1))
						return eCalibrateStates.CAL_SETUP_ERROR;
				}
			}

			// Tilt reference is turned on around the mode writes and off again at the end,
			// mirroring setup.
			if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_fSendTiltRef, 1))
				return eCalibrateStates.CAL_SETUP_ERROR;

			if (comObj.IsGyroType || comObj.IsAVtype)
			{
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fGyroCalibrateMode, 0))
					return eCalibrateStates.CAL_SETUP_ERROR;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fGyroNoGainFilter, 0))
					return eCalibrateStates.CAL_SETUP_ERROR;
			}
			else
			{
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fCalibrateMode, 0))
					return eCalibrateStates.CAL_SETUP_ERROR;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fNoGainFilter, 0))
					return eCalibrateStates.CAL_SETUP_ERROR;
			}
			if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_fNoDataToJ2, 0))
				return eCalibrateStates.CAL_SETUP_ERROR;
			if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_fSendTiltRef, 0))
				return eCalibrateStates.CAL_SETUP_ERROR;
			needRestore = false;
			return eCalibrateStates.CAL_READY;
		}


		////////////////////////////////////////////////////////
		// Setup NMEA options necessary for Compass Calibration
		// Save parameters prior to calibration for restore later
		////////////////////////////////////////////////////////
		private void SetupForCal()
		{
			// The state stays as a setup error until every read succeeds; any failed read returns
			// with nothing changed on the device.
			CalibrateState = eCalibrateStates.CAL_SETUP_ERROR;

// Save old params here before changing them
			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wMagZreference, ref OldMagZreference))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wMagXoffset, ref OldXoffset))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wMagYoffset, ref OldYoffset))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wMagZoffset, ref OldZoffset))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wMagZoffset2, ref OldZrefOffset))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_fDoSoftIron, ref OldDoSoftIron))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_fApplySoftIronToCCD, ref Old3DSoftIron))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_fAnglesInDegrees, ref oldAnglesInDegrees))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_fAnglesInMilliRad, ref oldAnglesInMilliRad))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_fAnglesInMils, ref oldAnglesInMils))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wUsrXgain, ref OldXgain))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wUsrXYgain, ref OldXYgain))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wUsrXZgain, ref OldXZgain))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wUsrYXgain, ref OldYXgain))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wUsrYgain, ref OldYgain))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wUsrYZgain, ref OldYZgain))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wUsrZXgain, ref OldZXgain))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wUsrZYgain, ref OldZYgain))
				return;	

			if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_wUsrZgain, ref OldZgain))
				return;	

			if (comObj.MagCalType == 4)
			{
				if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_cCalCCDRate, ref CalCCDrate))
					return;

				if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_cHDGrate, ref OldHDGrate))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_cHDTrate, ref OldHDTrate))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_cXDRrate, ref OldXDRrate))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_cHTMrate, ref OldHTMrate))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_cCCDrate, ref OldCCDrate))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_cRCDrate, ref OldRCDrate))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
					eTNT_ID.ID_cNCDrate, ref OldNCDrate))
					return;

				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cHDGrate, 0))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cHDTrate, 0))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cXDRrate, 0))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cHTMrate, 0))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cRCDrate, 0))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_cNCDrate, 0))
					return;
				if (comObj.IsGyroType || comObj.IsAVtype)
				{
					if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
						eTNT_ID.ID_cBINrate, ref OldBINrate))
						return;
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_cBINrate, 0))
						return;
				}
			}

			// angleConvertToInt translates angle from current param 
			// in comObj to encoder counts
			if (oldAnglesInDegrees != 0)
				angleConvertToInt = 65536.0/3600.0;
			else if (oldAnglesInMilliRad != 0)
				angleConvertToInt = 65536.0 / (2000.0 * Math.PI);
			else if (oldAnglesInMils != 0)
				angleConvertToInt = 65536.0/6400.0;
			else 
				angleConvertToInt = 1.0;

// Assume Setup was completely successful if we made it this far
// as long as we can call _return_ with CalibrateState different
// from CAL_READY and call RestoreAllSettings to restore all
// old params.
			CalibrateState = eCalibrateStates.CAL_RESTORE;
			saveNoCCDevent = comObj.NmeaObj.NoCCDevent;
			comObj.NmeaObj.NoCCDevent = true;
			needRestore = true;

// Tilt ref info needed for HiX,Y,Z pDiagnosticStruct info and for 2D Vref hard iron.
		if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_fSendTiltRef, 1))
			return;

// Compass and module cal: disable soft iron gain
			if (OldDoSoftIron != 0)
			{
				if (comObj.MagCalType == (int)eMagCalTypes.COMPASS_CAL ||
					comObj.MagCalType == 4)
				{
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
							eTNT_ID.ID_fDoSoftIron, 0))
						return;
				}
			}
// Supress tilt compensation filter and enter calibrate mode
			if (comObj.IsGyroType || comObj.IsAVtype)
			{
				if (eReqStatus.TUNE_SUCCESS != comObj.GetCompassParameter(
						eTNT_ID.ID_fEnableGyros, ref gyrosEnabled))
					return;
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fNoDataToJ2, 1))
					return;
				if (comObj.MagCalType > 0 && comObj.MagCalType < 4)
				{
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fGyroNoGainFilter, 1))
						return;
				}
				if (comObj.MagCalType < 4)
				{
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fGyroCalibrateMode, 1))
						return;
				}
				if (comObj.MagCalType == 4)
				{
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_cCCDrate, CalCCDrate))
						return;
				}
			}
			else
			{
				if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fNoDataToJ2, 1))
					return;
				if (comObj.MagCalType > 0 && comObj.MagCalType < 4)
				{
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fNoGainFilter, 1))
						return;
				}
				if (comObj.MagCalType < 4)
				{
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_fCalibrateMode, 1))
						return;
				}
				if (comObj.MagCalType == 4)
				{
					if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
						eTNT_ID.ID_cCCDrate, CalCCDrate))
						return;
				}
			}

// All:			Disable sending magCal tilt reference events
			if (eReqStatus.TUNE_SUCCESS != comObj.PutCompassParameter(
					eTNT_ID.ID_fSendTiltRef, 0))
				return;

			CalibrateState = eCalibrateStates.CAL_READY;
		}	// end SetupForCal()


		////////////////////////////////////////////////////////
		// Calibrate from samples read out of a saved calibration
		// data file.
		////////////////////////////////////////////////////////
		public void Test()
		{
			// File lines are tab separated; a sample needs exactly five fields, and any other line
			// that is not a header is skipped.
			if (comObj.CalDataRd != null)
			{
				CalibrateState = eCalibrateStates.CAL_COLLECT;
				if (eCalibrateModes.CAL_MODE_TEST == CollectMode)
					is3DCapture = true;
				NumVectors = 0;
				string[] fields;
				char[] separators = new char[] { '\t' };
				string line;
				int x, y, z, magTotal, magHoriz = 0;
				while ((line = comObj.CalDataRd.ReadLine()) != null)
				{
					fields = line.Split(separators);
					if ("Revolution Data:" == fields[0])
					{	// Header line with the compass settings
						comObj.CompassSN = Convert.ToUInt16(fields[1]);
						comObj.IsGyroType = '1' == fields[2][0];
						tan45 = Convert.ToDouble(fields[3]);
						angleConvertToInt = Convert.ToDouble(fields[4]);
						OldDoSoftIron = Convert.ToInt32(fields[5]);
						OldMagZreference = Convert.ToInt16(fields[6]);
						OldXoffset = Convert.ToInt16(fields[7]);
						OldYoffset = Convert.ToInt16(fields[8]);
						OldZoffset = Convert.ToInt16(fields[9]);
						OldZrefOffset = Convert.ToInt16(fields[10]);
					}
					else if (5 == fields.Length)
					{	// Sample line: tanP, tanR, magX, magY, magZ
						// A file with more than MAX_VECTORS samples writes past the end of Hi.
						Hi[NumVectors].tanP = Convert.ToInt16(fields[0]);
						Hi[NumVectors].tanR = Convert.ToInt16(fields[1]);
						Hi[NumVectors].magX = x = Convert.ToInt16(fields[2]);
						Hi[NumVectors].magY = y = Convert.ToInt16(fields[3]);
						Hi[NumVectors].magZ = z = Convert.ToInt16(fields[4]);
						magTotal = (int)(Math.Sqrt(x*x + y*y + z*z) + 0.5);
						CordicAtan(x, y, ref magHoriz);
						if (magH == 32767)
							smoothMagH = magHoriz*256;
						else
						{
							smoothMagH = (smoothMagH*comObj.MagTC
								+ magHoriz * 256)/(comObj.MagTC+1);
						}
						magH = smoothMagH >> 8;
						if (magH < minMagH) minMagH = (uint)magH;
						if (magTotal < minMagT) minMagT = (uint)magTotal;
						NumVectors++;
					}
				}
				// Five samples is the minimum to try a fit from file; CheckCapturedData applies
				// the stricter limits.
				if (NumVectors > 4)
				{
					Normalize();
					CalibrateState = CheckCapturedData();
					if (eCalibrateStates.CAL_CHECK_OK == CalibrateState)
					{
						if (is3DCapture)
							Soft3D();
						else if (comObj.MagCalType == (int)eMagCalTypes.COMPASS_CAL ||
							comObj.MagCalType == 4)
							Soft2D();
						else
							CalibrateState = eCalibrateStates.CAL_RESULTS_READY;
						if (raiseMagCalResults != null) 	// notify subscribers
							raiseMagCalResults(comObj.NmeaObj.ComPort);
					}
				}
			}
			else
			{
				CalibrateState = eCalibrateStates.CAL_SETUP_ERROR;
			}
		} // End Test


		////////////////////////////////////////////////////////
		// Capture loop while compass is in move mode
		////////////////////////////////////////////////////////
		public void Collect()
		{
			int atanResult = 0;

			// 16*64 = 1024 is the lower bound on total field; readings outside 1024..16639 are
			// flagged but still stored in Hi below.
			if (comObj.mCCD.magTotal < (uint)(16 * 64))
				CalibrateState = eCalibrateStates.CAL_COLLECT_MAG_LOW;

			else if (comObj.mCCD.magTotal > 16639u)
				CalibrateState = eCalibrateStates.CAL_COLLECT_MAG_HIGH;

			else if (is3DCapture)
				CalibrateState = eCalibrateStates.CAL_COLLECT;
			else if (comObj.MagCalType > 0 && comObj.MagCalType < 4)
				CalibrateState = eCalibrateStates.CAL_COLLECT;

			else if (comObj.mCCD.noHeading)
				CalibrateState = eCalibrateStates.CAL_COLLECT_TILT_HIGH;

			else
				CalibrateState = eCalibrateStates.CAL_COLLECT;

			// The reading is always copied into the next Hi slot, even when it will not be
			// counted, so NumVectors advances only when a sample is saved.
			Hi[NumVectors].tanP = comObj.mCCD.tanP;
			Hi[NumVectors].tanR = comObj.mCCD.tanR;
			Hi[NumVectors].magX = magX = comObj.mCCD.magX;
			Hi[NumVectors].magY = magY = comObj.mCCD.magY;
			Hi[NumVectors].magZ = magZ = comObj.mCCD.magZ;

			// Once capture is done, later readings still refresh Hi[NumVectors] and magX/Y/Z for
			// display, and nothing further is counted.
			if (captureDone)	// keep data readings updated in compass tab
				return;

			if (comObj.MagCalType == (int)eMagCalTypes.YAW_CAL_YZ)
			{
				// Yaw and roll cal types rotate the sensor axes so the plane of rotation maps onto
				// the X/Y pair used for heading.
				magX = -magZ;
				magZ = comObj.mCCD.magX;
			}
			else if (comObj.MagCalType == (int)eMagCalTypes.ROLL_CAL_XZ)
			{
				magY = -magZ;
				magZ = comObj.mCCD.magY;
			}
			else if (comObj.MagCalType == (int)eMagCalTypes.MODULE_CAL)
			{
				CCDheading[NumVectors] = comObj.mCCD.heading;
			}

			// curHdgCount is an angle in 16-bit encoder units (65536 per turn); atanResult
			// receives the horizontal magnitude.
			int curHdgCount = CordicAtan(magX, magY, ref atanResult);
			if (comObj.MagCalType == (int)eMagCalTypes.COMPASS_CAL && 
				!comObj.mCCD.noHeading)
			{
				// For a compass cal with a valid heading, the device's own heading replaces the
				// CORDIC angle; angleConvertToInt turns its units (tenths when the angles are
				// scaled by 10) into encoder counts, and 0.5 rounds.
				curHdgCount = 
					(int)(comObj.mCCD.heading*(comObj.GetAnglesX10() ? 10 : 1)*angleConvertToInt+0.5);
			}

			if (eCalibrateStates.CAL_COLLECT == CalibrateState)
			{
				// magH equal to 32767 is the marker for no smoothed value yet, so the first sample
				// seeds the filter.
				if (magH == 32767)
					smoothMagH = atanResult*256;
				else
				{
					// A first-order filter in 8.8 fixed point: the new value weighs 1/(MagTC+1).
					// For example, with MagTC 3 the new reading gets one quarter.
					smoothMagH = (smoothMagH*comObj.MagTC
						+ atanResult * 256)/(comObj.MagTC+1);
				}
				magH = smoothMagH >> 8;
				if (magH < minMagH) minMagH = (uint)magH;
				if ((uint)comObj.mCCD.magTotal < minMagT) 
					minMagT = (uint)comObj.mCCD.magTotal;
			}
				
	// Only evaluate skipping points on mag comp cal
			if (isFirstData) lastHeading = curHdgCount;
			isFirstData = false;
			// diffAngle wraps to 16 bits, so crossing the 0/65536 heading boundary is a small step.
			int diffAngle = (short)(curHdgCount - lastHeading);
	
			// We ignore data immediately after collection begins
			// so allow time for device to stabilize from user starting
			// compass calibration with application's UI rather than with
			// a button on the compass or cable modem if present.
			if (comObj.IgnoreCount > 0)
			{
				comObj.IgnoreCount--;
				lastHeading = curHdgCount;
				accumRotation += diffAngle;
				CalibrateState = eCalibrateStates.CAL_COLLECT_IGNORE_DATA;
			}
			else if (isSampleMode)
			{
				if (captureSample)
				{
					if (eCalibrateStates.CAL_COLLECT == CalibrateState)
					{
	    				// Sums restart at the first packet of each triggered sample; the averaged
	    				// values overwrite the same Hi slot.
	    				if (CCDcount == 0)
		    				sumTanP = sumTanR = sumMagX = sumMagY = sumMagZ = 0;
			    		sumTanP += Hi[NumVectors].tanP;
				    	sumTanR += Hi[NumVectors].tanR;
					    sumMagX += Hi[NumVectors].magX;
					    sumMagY += Hi[NumVectors].magY;
					    sumMagZ += Hi[NumVectors].magZ;
					    if (++CCDcount >= comObj.NumSample)
					    {
						    Hi[NumVectors].tanP = sumTanP/CCDcount;
						    Hi[NumVectors].tanR = sumTanR/CCDcount;
						    Hi[NumVectors].magX = sumMagX/CCDcount;
						    Hi[NumVectors].magY = sumMagY/CCDcount;
						    Hi[NumVectors].magZ = sumMagZ/CCDcount;
					  	    CalibrateState = eCalibrateStates.CAL_COLLECT_SAVE_SAMPLE;
						    // NumVectors stops at MAX_VECTORS - 1, so the slot the next Collect
						    // writes, Hi[NumVectors], stays inside the array.
						    if (NumVectors < MAX_VECTORS - 1)
							    NumVectors++;
						    else
							    CalibrateState = eCalibrateStates.CAL_COLLECT_OVERFLOW;
						    CCDcount = 0;
						    captureSample = false;
					    }
					    else
					    {	// CCD packet threshold not yet reached - ignore it.
						    CalibrateState = eCalibrateStates.CAL_COLLECT_ACCUM_DATA;
					    }
					}
					else
					{	// bad reading - drop this sample
						captureSample = false;
						CCDcount = 0;
					}
				}
				else
				{
					CalibrateState = eCalibrateStates.CAL_COLLECT_IGNORE_DATA;
				}
			}	// End capture during stop mode and sample trigger
			else if (is3DCapture || isTimedCapture)
			{	// Opposite of sample - skip reading then save it
				// Timed and 3D moving capture keep one reading out of every NumSkip+1.
				if (++CCDcount > comObj.NumSkip)
				{
					CCDcount = 0;
			    	if (eCalibrateStates.CAL_COLLECT == CalibrateState)
				    {
					    CalibrateState = eCalibrateStates.CAL_COLLECT_SAVE_SAMPLE;
					    if (NumVectors < MAX_VECTORS - 1)
						    NumVectors++;
    					else
						    CalibrateState = eCalibrateStates.CAL_COLLECT_OVERFLOW;
	    			}
				}
				else
				{	// skip this point
					CalibrateState = eCalibrateStates.CAL_COLLECT_IGNORE_DATA;
				}
			}	// end move mode during 3D capture
			else if (!rotationStarted)
			{
				rotationStarted = true;
				lastHeading = curHdgCount;
				accumRotation = NumVectors = 0;
			}
			else if (diffAngle >= captureAngle ||
					 diffAngle <= -captureAngle)
			{
				lastHeading = curHdgCount;
				// The first saved sample fixes the rotation direction; a later step the other way
				// discards everything collected so far.
				if (NumVectors == 0)
				{
					turningCW = diffAngle > 0;
					accumRotation = 0;
				}
				else if ((turningCW && diffAngle < 0) || 
						(!turningCW && diffAngle > 0))
				{
					NumVectors = 0;
					CalibrateState = eCalibrateStates.CAL_COLLECT_REVERSE_ROTATION;
				}
				else
					accumRotation += diffAngle;
				if (eCalibrateStates.CAL_COLLECT == CalibrateState)
    				{
	        				CalibrateState = 
						    eCalibrateStates.CAL_COLLECT_SAVE_SAMPLE;
		  			    if (NumVectors < MAX_VECTORS - 1)
			  				NumVectors++;
				    	else
					    	CalibrateState = 
						    	eCalibrateStates.CAL_COLLECT_OVERFLOW;
		    		}
			}
			else
			{	// skip this point
					CalibrateState = 
						eCalibrateStates.CAL_COLLECT_IGNORE_DATA;
			}

			// Timeout counter only active while in measurement mode
			if (countToTimeout > 0)
			{
				if (--countToTimeout == 0)
					CalibrateState = 
						eCalibrateStates.CAL_COLLECT_TIMEOUT;
			}

			if (rotationStarted)
			{
				// The rotation stop test applies only in angle-triggered mode; every other mode
				// stops on the MagCalVectors count.
				if (accumRotation >= totalRotation)
					captureDone = true;
				else if (accumRotation <= -totalRotation)
					captureDone = true;
			}
			else
			{	// not in move mode -> total rotation does not apply
				if (NumVectors >= comObj.MagCalVectors)
					captureDone = true;
			}

			if (comObj.CalProgress != null)
			{
				DateTime now = DateTime.Now;
				string s = now.ToString("\r\ndd-MMM-yy HH:mm:ss.fff");
				if (eCalibrateStates.CAL_COLLECT_SAVE_SAMPLE == 
					CalibrateState)
				{	// Only write to file every 20th data point or 1st
					// point after dispaly was cleared, or 
					// the last data point
					if (1 == NumVectors || (NumVectors%20) == 0 || captureDone)
					{
						comObj.CalProgress.Write(s);
						comObj.CalProgress.Write(
							String.Format(
							" - Capture sample # {0:D}", NumVectors));
						if (rotationStarted)
						{
							comObj.CalProgress.Write(
								String.Format(", rotation = {0:0.0}", 
								accumRotation/angleConvertToInt));
						}
					}
				}
			}
		} // End Collect()


		////////////////////////////////////////////////////////
		// Event handler when new data comes in. Exit to application
		// while Mag Cal is running.
		////////////////////////////////////////////////////////
		public void NotifyCollect()
		{
			if (CollectMode == eCalibrateModes.CAL_MODE_VREF)
			{
				int VtanP, VtanR, VxTilt, VyTilt, VzTilt;
				double Vk, Vm, Vn, Vs;
				VtanP = Hi[NumVectors].tanP;
				VtanR = Hi[NumVectors].tanR;
				VxTilt = Hi[NumVectors].magX;
				VyTilt = Hi[NumVectors].magY;
				VzTilt = Hi[NumVectors].magZ +
					OldZrefOffset;
				// tan45 is the raw count that stands for tan(45 deg) = 1, so dividing gives the
				// true tangent of pitch and roll.
				Vk = VtanP / tan45;
				Vm = VtanR / tan45;
				Vn = Math.Sqrt(1.0 + Vm*Vm);
				Vs = Math.Sqrt(1.0 + Vk*Vk + Vm*Vm);
				// Rotates the raw field into level N/E/V axes from tan pitch (Vk) and tan roll
				// (Vm); the formula matches the one in Normalize.
				short CompX = (short)
					((VxTilt + Vm * (Vm*VxTilt - Vk*VyTilt) - Vk*VzTilt)/
					(Vn * Vs) + 0.5);
				short CompY = (short)
					((VyTilt - Vm * VzTilt)/Vn + 0.5);
				short CompZ = (short)
					((Vk*VxTilt + Vm*VyTilt + VzTilt)/Vs + 0.5);
				
				NotifyTanP = VtanP;
				NotifyTanR = VtanR;
				NotifyMagX = CompX;
				NotifyMagY = CompY;
				NotifyMagZ = CompZ;

				if (raiseMagCalProgress != null) 	// notify subscribers
					raiseMagCalProgress(comObj.NmeaObj.ComPort);
				return;
			}
			
			if (!is3DCapture)
			{
			// 2D display values are scaled so the smoothed horizontal magnitude maps to 16384;
			// magH must be nonzero here.
			NotifyMagX = 16384 * magX / magH;
			NotifyMagY = 16384 * magY / magH;
			NotifyMagZ = magH;
			}
			else
			{
			NotifyMagX = magX;
			NotifyMagY = magY;
			NotifyMagZ = magZ;
			}

			if (captureDone)
			{
				// Settings are restored before the data is saved or the fit runs; a second attempt
				// follows if the first one left needRestore set.
				RestoreAllSettings();
				if (comObj.NmeaObj.CalObj != null)
					comObj.NmeaObj.CalObj = null;
				if (needRestore)
				{	// In case of pending compass TNT exceptions
					RestoreAllSettings();
				}
				if (comObj.CalDataWr != null)
				{
					// Writes a header in the same tab-separated field order that Test parses: SN,
					// gyro flag, tan45, angle factor, soft-iron flag, then Zref and offsets.
					comObj.CalDataWr.Write(
					String.Format("Revolution Data:\t{0:D}\t",	// All NvRev
						comObj.CompassSN)); 

					comObj.CalDataWr.Write(
					String.Format("{0:0}\t{1:G}\t{2:G}\t{3:G}\t",	
						comObj.IsGyroType ? 1 : 0, tan45, angleConvertToInt, OldDoSoftIron));	

					comObj.CalDataWr.Write(
					String.Format("{0:D}\t{1:D}\t{2:D}\t{3:D}\t{4:D}\r\n",	
						OldMagZreference, OldXoffset, OldYoffset, OldZoffset, OldZrefOffset));
						
				// calibration results:
					for (int i=0; i<NumVectors; i++)
					{
						comObj.CalDataWr.Write(
						String.Format("{0:D}\t{1:D}\t{2:D}\t{3:D}\t{4:D}\r\n", // in Hi
							Hi[i].tanP, Hi[i].tanR, 
							Hi[i].magX, Hi[i].magY, Hi[i].magZ));
					}
					comObj.CalDataWr.Close();
					comObj.CalDataWr = null;
				} // End if saving to data file
				Normalize();
				CalibrateState = CheckCapturedData();
				if (raiseMagCalProgress != null) 	// notify subscribers
					raiseMagCalProgress(comObj.NmeaObj.ComPort);
				if (eCalibrateStates.CAL_CHECK_OK == CalibrateState)
				{
					if ((int)eMagCalTypes.MODULE_CAL == comObj.MagCalType)
					{
						AnalyzeHeadingAccuracy();
					}
					if (is3DCapture)
						Soft3D();
					else if (comObj.MagCalType == (int)eMagCalTypes.COMPASS_CAL ||
						comObj.MagCalType == 4)
						Soft2D();
					else
      					CalibrateState = eCalibrateStates.CAL_RESULTS_READY;
					if (comObj.CalProgress != null)
					{
						DateTime now = DateTime.Now;
						comObj.CalProgress.Write(
							now.ToString("\r\ndd-MMM-yy HH:mm:ss.fff"));
						comObj.CalProgress.Write(
							String.Format(" - Results Ready"));
					}
					if (raiseMagCalResults != null) 	// notify subscribers	
						raiseMagCalResults(comObj.NmeaObj.ComPort);
				} // End if CAL_CHECK_OK
			} // End captureDone
			else	// capture not done
			{
				if (raiseMagCalProgress != null) 	// notify subscribers	
					raiseMagCalProgress(comObj.NmeaObj.ComPort);
				if (eCalibrateStates.CAL_COLLECT_TIMEOUT == CalibrateState)
				{
					captureDone = true;
				}
				else if (CalibrateCmd == eCalibrateCmd.CAL_FINISH_CMD)
				{
					captureDone = true;
				}
				else if (CalibrateCmd == eCalibrateCmd.CAL_TRIGGER_SAMPLE_CMD)
				{
					captureSample = true;
				}
				// Every command is consumed once per notification, so a trigger or finish issued
				// between packets acts exactly once.
				CalibrateCmd = eCalibrateCmd.CAL_NO_CMD;
			}
		} // End NotifyCollect


		////////////////////////////////////////////////////////
		// Verify captured data is reasonable
		////////////////////////////////////////////////////////
		private eCalibrateStates CheckCapturedData()
		{
		if (comObj.CalProgress != null)
			{
				DateTime now = DateTime.Now;
				comObj.CalProgress.Write(
					now.ToString("\r\ndd-MMM-yy HH:mm:ss.fff"));
				comObj.CalProgress.Write(
					String.Format(" - Check Data Set"));
			}
			// Cal types 1 to 3 skip the sample count and range checks entirely.
			if (comObj.MagCalType > 0 && comObj.MagCalType < 4)
			{
				return eCalibrateStates.CAL_CHECK_OK;
			}

			if (is3DCapture && NumVectors < 10)
			{
				return eCalibrateStates.CAL_CHECK_TOO_FEW_SAMPLES;
			}
			else if (!is3DCapture && NumVectors < 7)
			{
				return eCalibrateStates.CAL_CHECK_TOO_FEW_SAMPLES;
			}
			else 
			{
				int uMinMagE = 32767;
				int uMinMagN = 32767;
				int uMinMagV = 32767;
				int uMaxMagE = -32767;
				int uMaxMagN = -32767;
				int uMaxMagV = -32767;
				for (short i=0; i<numNorm; i++)
				{
					if (norm[i].magN < uMinMagN)
						uMinMagN = norm[i].magN;
					if (norm[i].magN > uMaxMagN)
						uMaxMagN = norm[i].magN;
					if (norm[i].magE < uMinMagE)
						uMinMagE = norm[i].magE;
					if (norm[i].magE > uMaxMagE)
						uMaxMagE = norm[i].magE;
					if (norm[i].magV < uMinMagV)
						uMinMagV = norm[i].magV;
					if (norm[i].magV > uMaxMagV)
						uMaxMagV = norm[i].magV;
				}
				if (is3DCapture)
				{
					// In 3D each axis must span at least a third of the smallest total field seen;
					// for example, minMagT 3000 requires a span of 1000 on N, E and V.
					int minRange = (int)minMagT/3;
					if (uMaxMagN - uMinMagN < minRange)
					{
						return eCalibrateStates.CAL_CHECK_RANGE_TOO_LOW;
					}
					else if (uMaxMagE - uMinMagE < minRange)
					{
						return eCalibrateStates.CAL_CHECK_RANGE_TOO_LOW;
					}
					else if (uMaxMagV - uMinMagV < minRange)
					{
						return eCalibrateStates.CAL_CHECK_RANGE_TOO_LOW;
					}
				}
				else
				{
					// In 2D each horizontal axis must span at least the smallest smoothed
					// horizontal magnitude.
					if (uMaxMagN - uMinMagN < minMagH)
					{
						return eCalibrateStates.CAL_CHECK_RANGE_TOO_LOW;
					}
					else if (uMaxMagE - uMinMagE < minMagH)
					{
						return eCalibrateStates.CAL_CHECK_RANGE_TOO_LOW;
					}
				}
				return eCalibrateStates.CAL_CHECK_OK;
			}
		} // End CheckCapturedData
		

		/////////////////////////////////////////////////////////
		// Calculate accuracy for module calibration
		//
		private void AnalyzeHeadingAccuracy()
		{
			if (NumVectors > HdgSampleSeparation)
			{	// There must be at least 2 samples to compare.
				int samplesUsed = NumVectors - HdgSampleSeparation;
				double Sum = 0;
				double SumOfSquares = 0;
				HdgDiffMin = 360; HdgDiffMax = -360;
				for (int jj=HdgSampleSeparation; jj<NumVectors; jj++)
				{	// Calculate difference of heading readings of 
					// samples taken HdgSampleSeparation apart
					CCDheadingDiff[jj] = 
						CCDheading[jj] - 
						CCDheading[jj - HdgSampleSeparation];
					// Differences are wrapped into 0..360 so a step across north is not negative;
					// the statistics assume headings in degrees.
					if (CCDheadingDiff[jj] < 0) 
						CCDheadingDiff[jj] += 360;
					Sum += CCDheadingDiff[jj];
					// Because this is else-if, a value that sets a new minimum is not also checked
					// as a maximum.
					if (CCDheadingDiff[jj] < HdgDiffMin)
					{
						HdgDiffMin = 
						(float)Math.Round(CCDheadingDiff[jj], 2);
					}
					else if (CCDheadingDiff[jj] > HdgDiffMax)
					{
						HdgDiffMax = 
						(float)Math.Round(CCDheadingDiff[jj], 2);
					}
					SumOfSquares += CCDheadingDiff[jj]*CCDheadingDiff[jj];
				}

				// Calculate average diff with 2 decimal precision
				HdgDiffAverage = (float)Math.Round(Sum/samplesUsed, 2);
				HdgDiffMaxMinusMin = 
					(float)Math.Round(HdgDiffMax - HdgDiffMin, 2);
				// Six times the sample standard deviation, from the same n*sum(x^2) - (sum x)^2
				// form; samplesUsed must be at least 2.
				HdgDiff6Sigma = 
					(float)Math.Round(6*Math.Sqrt(
						(samplesUsed*SumOfSquares - Sum*Sum)/
						(samplesUsed*(samplesUsed-1))), 2);

				double RMSerror = 0;
				for (int jj=HdgSampleSeparation; jj<NumVectors; jj++)
				{
					RMSerror += (CCDheadingDiff[jj] - HdgDiffAverage) *
						(CCDheadingDiff[jj] - HdgDiffAverage);
				}
				HdgDiffRMSerror = 
					(float)Math.Round(Math.Sqrt(RMSerror/samplesUsed), 2);
			}
		} // End AnalyzeHeadingAccuracy


		////////////////////////////////////////////////////////
		// Normalize X and Y to I and E for CCD magnetometer pair
		// and normalize accelerometers to radians in N and E directions
		// for tilt compensation.
		////////////////////////////////////////////////////////
		private void Normalize()
		{
			if (comObj.CalProgress != null)
			{
				DateTime now = DateTime.Now;
				comObj.CalProgress.Write(
					now.ToString("\r\ndd-MMM-yy HH:mm:ss.fff"));
				comObj.CalProgress.Write(
					String.Format(" - Normalize"));
			}
			int startOffsetI, startI;

// Vref 2D calibration:
// Take only measurements where magnetic sensor pitch and roll tilt
// are less than some minimum level determined by 
// immunity to motion-induced error. First, project the field vector
// onto the vertical axis: sum->dot(x,Bx). Then, get the average
// of the projections (subtract the level and divide by numGoodVrefMeas).
// Subtract the vertical reference that you obtained from the user and
// store this offset to be later applied to comp_z whnever the vref is
// valid.
if (comObj.CalIs2DwithReference)
{
	double sumDot = 0.0;
	double sumP = 0.0;
	double sumR = 0.0;
	// CalTiltMaxForV is in degrees (the VRef max tilt), since 57.2957795 is 180/pi; Vratio is that
	// tilt's tangent in raw counts.
	short Vratio = (short)(tan45*Math.Tan(comObj.CalTiltMaxForV/
		57.2957795));
	numGoodVrefMeas = 0;
	for (int iv=0; iv<NumVectors; iv++)
	{
		if (Math.Abs(Hi[iv].tanP) < Vratio &&
			Math.Abs(Hi[iv].tanR) < Vratio)
		{
			double VrefPitch = (double)Hi[iv].tanP/tan45;
			sumP += VrefPitch;
			double VrefRoll = (double)Hi[iv].tanR/tan45;
			sumR += VrefRoll;
			double coefDot = Math.Sqrt(1.0 + 
				VrefPitch*VrefPitch + VrefRoll*VrefRoll);
			// The dot product of the field with the unit vertical from pitch and roll gives the
			// vertical field component of each near-level sample.
			sumDot += (((double)Hi[iv].magX * VrefPitch + 
						(double)Hi[iv].magY * VrefRoll + Hi[iv].magZ)/
						coefDot);
			numGoodVrefMeas++;
		}
	}
	if (numGoodVrefMeas != 0)
	{
		double vrefRawVar = (sumP*sumP + sumR*sumR)/
			numGoodVrefMeas/numGoodVrefMeas;
		double vrefTemp = 1.0/Math.Sqrt(1.0 + vrefRawVar);
		// ZrefOffset is the mean vertical component minus the reference, divided by the cosine of
		// the mean tilt so it compensates the tilt.
		ZrefOffset = (short)Math.Round(((sumDot/numGoodVrefMeas) - 
		OldMagZreference)/vrefTemp, 0);
	}
	else
		ZrefOffset = 0;
}

			// Find how many samples to average to get the norm.
			//
			// For P=1 and S=100
			// k   m    P     S  i iEnd  n  0 1 2 3  count
			// 1   3    1->   99  0 5  1-8  A A
			// 3   7   -3->  101  1 8  1-8  A A A
			// 5  11   -5->  103  2 10 2-8   A A A A
			// 5  11   -5->  103  3 12 3-8    A A A A
			// 5  11   -5->  103  4 14 4-8     A A A A A
			// 5  11   -5->  103  5 16 5-8      A A A A A
			// 5  11   -5->  103  6 18 6-8       A A A A A
			// 5  11   -5->  103  7 19 7         A A A B A <- B shortened
			// 3   7   -3->   97  8 18 8-17      A A A B A A <- End of Data

			// For P=50 and S=4
			// k   m   P    S   i  iEnd  n  0  1  2  3 4 5 6 7 8 9 P  count
			// 1   3   50-  4   0  1  1-3  A  A
			// 3   7   46-  8   1      2-4  A  A  A
			// 5  11   42- 12   2-3    3-7  A  A  A  A  A
			// 5  11   42- 12      4  4-8  A  A  A  A  A  A  <- shortened
			// 5  11   42- 12      5  5-9  A  A  A  A  A  A
			// 1  13   0000 4   6      6    A
			int k, P, i, iEnd, m;
			// A moving average over tilt is used only for 2D compass moving capture without gyros;
			// every other case uses a window of one sample.
			if (is3DCapture || isSampleMode || 
					(int)eMagCalTypes.COMPASS_CAL != comObj.MagCalType ||
					0 != gyrosEnabled)
				P = 0;
			else
				P = comObj.NumAvg2Dtilt;
			// m is the full window width: P neighbours on each side plus the centre sample.
			m = 2*P + 1;
			
			////////////////////////////////////////////////////////
			// Normalize X and Y to I and E for CCD magnetometer pair
			////////////////////////////////////////////////////////
			k = iEnd = 1;		// k increments by 2 until it reaches m
			startOffsetI = 0;
			for (startI = 0; startI < NumVectors; startI++)
			{
				sumTanP = sumTanR = 0;
				for (i=startOffsetI; i<iEnd; i++)
				{
    					sumTanP += Hi[i].tanP;
	    				sumTanR += Hi[i].tanR;
				}
				norm[startI].tanP = (sumTanP)/k;
				norm[startI].tanR = (sumTanR)/k;

				if (is3DCapture || 
					(int)eMagCalTypes.COMPASS_CAL != comObj.MagCalType)
				{
					norm[startI].magN = Hi[startI].magX;
					norm[startI].magE = Hi[startI].magY;
					norm[startI].magV = Hi[startI].magZ;
				}
				else
				{
				double Nrm_k, Nrm_m, Nrm_n, Nrm_s;
				// Tilt is averaged over the window while the magnetic values come from the single
				// centre sample.
				Nrm_k = (double)sumTanP/tan45/k;
				Nrm_m = (double)sumTanR/tan45/k;
				Nrm_n = Math.Sqrt(1.0 + Nrm_m*Nrm_m);
				Nrm_s = Math.Sqrt(1.0 + Nrm_k*Nrm_k + Nrm_m*Nrm_m);
				magX = Hi[startI].magX;
				magY = Hi[startI].magY;
				magZ = Hi[startI].magZ;
				if (comObj.CalIs2DwithReference)
					magZ -= ZrefOffset;
				norm[startI].magN = (int)
					((magX + Nrm_m * (Nrm_m*magX - Nrm_k*magY) - Nrm_k*magZ)/
					(Nrm_n * Nrm_s) + 0.5);
				norm[startI].magE = (int)
					((magY - Nrm_m * magZ)/Nrm_n + 0.5);
				norm[startI].magV = (int)
					((Nrm_k*magX + Nrm_m*magY + magZ)/Nrm_s + 0.5);

				}

				// The window grows by two per step until it reaches width m, staying centred while
				// the start is pinned at zero.
				if (k < m) k += 2;
				// Always shift starting pointer until we run out of points
				// But always start at 0 until we have enough samples buffered
				if (startI >= P) startOffsetI++;
				iEnd = startOffsetI+k;
				// Near the end of the data the window shrinks by two per step, keeping it centred
				// and inside the samples.
				if (iEnd > NumVectors)
				{
					startOffsetI++;  iEnd -= 2; k -= 2; m-=2;
				}
			}
			numNorm = NumVectors;
		} // End Normalize


		////////////////////////////////////////////////////////
		// Calculate optimal compensation:
		// Minimize Variation: Square root of the product of the 
		//                     sum of squares and the sum of field 
		//                     magnitudes squared   
		//                    (See Eq.4.51 in THEORY_OF_OPERATION.doc.)
		////////////////////////////////////////////////////////
		private void Variation()	// Can use normalized or raw data
		{
			if (comObj.CalProgress != null)
			{
				DateTime now = DateTime.Now;
				comObj.CalProgress.Write(
					now.ToString("\r\ndd-MMM-yy HH:mm:ss.fff"));
				comObj.CalProgress.Write(
					String.Format(" - Calculate Optimal Compensation"));
			}

			short J;
			double sumRawMagnitude, sumRawMag_3, sumRawMag_z, sumRawMag_6,
					sumHorzOffMagnitude, sumOffMag_xy, 
					sumOffMagnitude, sumOffMag_3, 
					sumNormMagnitude, sumNormMag_3, sumNormMag_z, sumNormMag_6;
			double sumPitch, sumRoll;
			int offMag_x, offMag_y, offMag_z;
			int all_x, all_y, all_z;
			int mag_3, mag_6;

			sumRawMagnitude = sumRawMag_3 = sumRawMag_z = sumRawMag_6 = 0;
			sumHorzOffMagnitude = sumOffMag_xy = 0;
			sumOffMagnitude = sumOffMag_3 = 0;
			sumNormMagnitude = sumNormMag_3 = sumNormMag_z = sumNormMag_6 = 0;
			sumPitch = sumRoll = 0;
			for (J=0; J<NumVectors; J++)
			{
	// Find averages of all pitch and roll readings to plot capture metrics
				sumPitch += Hi[J].tanP;
				// Roll is accumulated with the opposite sign to pitch, so AvgRoll reports the
				// negated mean of tanR.
				sumRoll -= Hi[J].tanR;
				// Init with the raw CCD vector
				all_x = offMag_x = Hi[J].magX; 
				all_y = offMag_y = Hi[J].magY;
				all_z = offMag_z = Hi[J].magZ;
				// apply the previous soft-iron gains
				if (is3DCapture)
				{
					if (OldDoSoftIron != 0 && Old3DSoftIron != 0)
					{
						// Old gains are fixed point with 16384 meaning 1.0; adding 8192 before
						// dividing by 16384 rounds to the nearest count. For example, a gain of
						// 16384 and a reading of 100 gives back 100.
						all_x = (OldXgain * offMag_x + 
									OldXYgain * offMag_y +
									OldXZgain * offMag_z +
									8192)/16384;
						all_y = (OldYXgain * offMag_x + 
									OldYgain * offMag_y+
									OldYZgain * offMag_z +
									8192)/16384;
						all_z = (OldZXgain * offMag_x + 
									OldZYgain * offMag_y + 
									OldZgain * offMag_z +
									8192)/16384;
					}
				}
				else if (OldDoSoftIron != 0 && Old3DSoftIron == 0)
				{
					all_x = (OldXgain * offMag_x + 
								OldXYgain * offMag_y +
								8192)/16384;
					all_y = (OldYXgain * offMag_x + 
								OldYgain * offMag_y +
								8192)/16384;
				}
	// Add squared magnitudes for raw data before subtracting hard-iron offset
				mag_6 = all_z*all_z;
				mag_3 = all_x*all_x + all_y*all_y + mag_6;
				sumRawMag_3 += mag_3;
				sumRawMagnitude += Math.Sqrt(mag_3);
				sumRawMag_6 += mag_6;
				sumRawMag_z += all_z;
				// hard iron correction (zero field)
				offMag_x -= HardOffsetX;
				offMag_y -= HardOffsetY;
	// Add squared magnitudes for horizontally corrected data
				mag_3 = offMag_x*offMag_x + offMag_y*offMag_y + mag_6;
				sumOffMag_xy += mag_3;
				sumHorzOffMagnitude += Math.Sqrt(mag_3);
				if (is3DCapture)
					offMag_z -= HardOffsetZ;
				else if (comObj.CalIs2DwithReference)
					offMag_z -= ZrefOffset;
				mag_6 = offMag_z*offMag_z;
				mag_3 = offMag_x*offMag_x + offMag_y*offMag_y + mag_6;
				sumOffMag_3 += mag_3;
				sumOffMagnitude += Math.Sqrt(mag_3);
				
				// Variation of norm
				offMag_x = norm[J].magN;
				offMag_y = norm[J].magE;
				offMag_z = norm[J].magV;
		// subtract hard-iron offset - only for 2D
				if (!is3DCapture)
				{
					offMag_x -= HardOffsetX;
					offMag_y -= HardOffsetY;
				}
				mag_6 = offMag_z*offMag_z;
				if (is3DCapture)
					mag_3 = offMag_x*offMag_x + offMag_y*offMag_y + mag_6;
				else
				{
				// Continue to view the rotated ellipse in 2D
					all_x = (int)(S11 * offMag_x + S12 * offMag_y + 0.5);
					all_y = (int)(S12 * offMag_x + S22 * offMag_y + 0.5);
					mag_3 = all_x*all_x + all_y*all_y + mag_6;
				}
				sumNormMag_3 += mag_3;
				sumNormMagnitude += Math.Sqrt(mag_3);
				sumNormMag_6 += mag_6;
				sumNormMag_z += offMag_z;

			}
			// multFactor scales every variation to 3000 divided by the mean raw magnitude, so
			// results compare across fields of different strength; for example a mean magnitude of
			// 1500 gives a factor of 2.
			double multFactor = 3000/sumRawMagnitude * numNorm;
			// denom is zero when numNorm is 1, so every variation below needs at least two
			// samples.
			double denom = (double)numNorm*((double)numNorm-1.0);

			// Each variation is the sample standard deviation computed as sqrt((n*sum(x^2) - (sum
			// x)^2) / (n*(n-1))), then scaled and rounded to a short.
			Zvar = (short)(multFactor * Math.Sqrt(
				((numNorm) * sumRawMag_6 - sumRawMag_z * sumRawMag_z)/denom)
				+ 0.5);
			vvar = (short)(multFactor * Math.Sqrt(
				((numNorm) * sumNormMag_6 - sumNormMag_z * sumNormMag_z)/denom)
				+ 0.5);
			OldVar = (short)(multFactor * Math.Sqrt(
				((numNorm) * sumRawMag_3 - sumRawMagnitude
				* sumRawMagnitude)/denom) + 0.5);
			xyVar = (short)(multFactor * Math.Sqrt(
				((numNorm) * sumOffMag_xy - sumHorzOffMagnitude
				* sumHorzOffMagnitude)/denom) + 0.5);
			offVar = (short)(multFactor * Math.Sqrt(
				((numNorm) * sumOffMag_3 - sumOffMagnitude
				* sumOffMagnitude)/denom) + 0.5);
			allVar = (short)(multFactor * Math.Sqrt(
				((numNorm) * sumNormMag_3 - sumNormMagnitude
				* sumNormMagnitude)/denom) + 0.5);
			// 57.29578 converts radians to degrees; dividing the mean tan value by tan45 turns raw
			// counts into a tangent first.
			AvgPitch = 57.29578 * Math.Atan(sumPitch/tan45/numNorm);
			AvgRoll = 57.29578 * Math.Atan(sumRoll/tan45/numNorm);
			HardVar = offVar;
			SoftVar = allVar;
			if (is3DCapture)
			{
				Is3DSoftIron = true;	// horizontal plane for heading calculation
				DoSoftIron = false;		// 2D soft iron calibration not applied
				NewVar = HardVar;
	// 3D soft iron is chosen only when it beats hard-iron-only variation by more than MinDiff and
	// the fit ended in an accepted state.
	if (SoftVar < HardVar - comObj.MinDiff  
		&& (eCalibrateStates.CAL_RESULTS_READY == CalibrateState ||
			eCalibrateStates.CAL_MAX_ITERATIONS == CalibrateState ||
			eCalibrateStates.CAL_STDEV_INCREASING == CalibrateState))
				{
				NewVar = SoftVar;
				DoSoftIron = true;
				}
			}
			else
			{
			Is3DSoftIron = ForceDoSoftIron = DoSoftIron = UseZrefOffset = false;
			if (comObj.CalIs2DwithReference)
			{
				UseZrefOffset = true;
				if (numGoodVrefMeas == 0)
					ZrefOffset = 0;
			}
			// uRatio is the ellipse axis ratio's distance from 1 in units of 1/10000; for example,
			// Ratio 1.05 gives 500, which forces soft iron if MaxRatio is lower.
			long uRatio = (long)(10000.0*Math.Abs(Ratio - 1.0) + 0.5);
			if (uRatio > comObj.MaxRatio)
			{
				ForceDoSoftIron = DoSoftIron = true;
				NewVar = SoftVar;	// Report it anyway
			}
			else if (SoftVar < HardVar - comObj.MinDiff)
			{
				DoSoftIron = true;
				NewVar = SoftVar;
			}
			else
				NewVar = HardVar;
			}
		} // End Variation


		////////////////////////////////////////////////////////
		// Compute phase vector (0000-FFFF) from given x and y using cordic
		// algorithm. Also compute magnitude information. All inputs
		// must fit in 15bits.
		//
		// Uses normalized data
		//
		// On Input: x, y vector in 0-90 deg.
		// On Return: Angle is 0-90 deg and magnitude info in pMagnitude
		////////////////////////////////////////////////////////
		private int CordicAtan(int x, int y, ref int pMagnitude)
		{
		// Look up table isn't necessary, especially as loop terminates
		// and higher ordered calculations aren't used as often as the
		// lower ordered ones. Compare 16 entry cordic algorithm to 65536
		// entry lookup table. Cordic has 8 bit accuracy with 45-135 
		// correction. Cordic table is upper 16 bits of
		// atan(i,j)*65536/(2*pi)
		// The heading angle is in lower 8 bits unless correction is applied.
		// Heading angle = angle*360/256 deg.
		//
			int quadFlip = 16384;
			int flipDir = 1;
			int iScaled;
			int jScaled;
		// Handle zero case to avoid divide by zero (none of the below catch it.
			if (x == 0)
			{	// Is J zero too
				if (y >= 0)
				{
					pMagnitude = y;
					return 0x4000;
				}
				else
				{
					pMagnitude = -y;
					return -0x4000;
				}
			}
			if (y == 0)
			{	// Is I zero too? Done above.
				if (x >= 0)
				{
					pMagnitude = x;
					return 0x0000;
				}
				else
				{
					pMagnitude = -x;
					return -0x8000;
				}
			}
		// First need to reduce angle into first quadrant. First check for 
		// 45 degree angle to check for an addition overflow. If we overflow
		// go for the attempted closer answer of <45 deg and pad 90 at 
		// the end
			if (x > 0)
			{
				if (y > 0)
				{
					// Exact diagonals are returned directly; 362/256 is about 1.414 (sqrt 2), and
					// 0x2000 is 45 degrees in 65536-per-turn units.
					if (x == y)		// Handle 45 deg. manually
					{
						pMagnitude = 362 * x >> 8;
						return 0x2000;
					}
					else if (x > y)
					{
						quadFlip = 0;
						flipDir = 1;
						iScaled = x;
						jScaled = y;
					}
					else	// Flip j:i 
					{
						quadFlip = 16384;
						flipDir = -1;
						iScaled = y;
						jScaled = x;
					}
				}
				else	// possible wrap around 270-360 and hit at exactly -45
				{
					if (x == -y)		// Handle -45 deg. manually
					{
						pMagnitude = 362 * x >> 8;
						return -0x2000;
					}
					else if (x > -y)
					{
						quadFlip = 0;
						flipDir = -1;
						iScaled = x;
						jScaled = -y;
					}
					else	// Flip i:-j 
					{
						quadFlip = -16384;
						flipDir = 1;
						iScaled = -y;
						jScaled = x;
					}
				}
			}
	// Zero case handled and first quadrant covered. Now check x < 0
			else if (y > 0)
			{	// Could get a wrap around for 270-360 here
				if (-x == y)		// Handle 135 deg. manually
				{
					pMagnitude = 362 * -x >> 8;
					return 0x6000;
				}
				else if (-x > y)
				{
					quadFlip = -32768;
					flipDir = -1;
					iScaled = -x;
					jScaled = y;
				}
				else	// Flip j:i 
				{
					quadFlip = 16384;
					flipDir = 1;
					iScaled = y;
					jScaled = -x;
				}
			}
			else // x and y < 0
			{	// No wrap around for 270-360 because below diag
				if (x == y)
				{		// Handle -135 deg. manually
					pMagnitude = 362 * -x >> 8;
					return -0x6000;
				}
				else if (x < y)
				{
					quadFlip = -32768;
					flipDir = 1;
					iScaled = -x;
					jScaled = -y;
				}
				else	// Flip i:j 
				{
					quadFlip = -16384;
					flipDir = -1;
					iScaled = -y;
					jScaled = -x;
				}
			}
			int a;
			int i, j, k;
			int numTimes = 16;		// one iteration per dAngle entry
		// Prepare for first iteration - values are in 16 bits
			x = iScaled + jScaled;
			y = jScaled - iScaled;
			a = dAngle[0];		// + dAngle[0], - dAngle[0]=0=FFFF this a >>= 2
			// Each step rotates by atan(2^-j) toward y = 0; the loop ends early when y reaches
			// exactly zero.
			for (j=1; (y != 0) && (j < numTimes); j++)
			{
				i = x>>j;
				k = y>>j;
				if (y >= 0)
				{
					a += dAngle[j];
					x += k;
					y -= i;
				}
				else
				{
					a -= dAngle[j];
					x -= k;
					y += i;
				}
			}
	// shift 14 to normalize then shift 2 to get 24576>>2 for 45 degree number
	// shift only 11 then shift 2 to get 3072 to check for remainder
	// This compensates limited accuracy in cordic angle algorithm
			if (a < 0) a = 0;	// last b is negative creating -a
			// The internal angle carries two extra bits; this rounds them before dividing by 4 to
			// 65536-per-turn units.
			if ((a & 2) == 2) a += 4;	// 45 deg hits on 3072
			// The 2-bit adjustment lets exact 45-degree sums land on the right value before the
			// scale drops.
			a /= 4;			// switch to radians to multiply by A/3000
			// 39797/65536 is about 0.607, the CORDIC gain correction; combined with the first
			// 45-degree step's sqrt(2), it gives the vector length.
			pMagnitude = 39797 * x >> 16;
	// quadFlip handled the quadrant shift and/or negation to put it back into
	// the correct quartile, 360 deg
			if (flipDir > 0)
				return quadFlip + a;
			else
				return quadFlip - a;
		} // End CordicAtan
	

		////////////////////////////////////////////////////////
		// We will consider the measurements accurate to within +/- 0.5 LSB
		// so we don't need to add 0.5 for rounding,.
		//
		// Calculate R := A x B
		// A = (1..6, 1..6), B = (1..6, 1..6), R = (1..6, 1..6)
		////////////////////////////////////////////////////////
		private void AxB(double[,] A, double[,] B, double[,] R)
		{
			for (short i = 1; i <= 6; i++)
			{
				for (short j = 1; j <= 6; j++)
				{
					R[i,j] = 0;
					for (short k = 1; k <= 6; k++)
					{
						R[i,j] += A[i,k] * B[k,j];
					}
				} // for
			} // for
		} // End AxB


		////////////////////////////////////////////////////////
		//
		// Calculate R := A(transpose) x B,
		// a special case of AxB using A(transpose) for A.
		// A = (1..6, 1..6), B = (1..6, 1..6), R = (1..6, 1..6) 
		////////////////////////////////////////////////////////
		private void A_TxB(double[,] A, double[,] B, double[,] R)
		{
			for (short i = 1; i <= 6; i++)
			{
				for (short j = 1; j <= 6; j++)
				{
					R[i,j] = 0;
					for (short k = 1; k <= 6; k++)
					{
						R[i,j] += A[k,i] * B[k,j];
					} // for
				} // for
			} // for
		} // End A_TxB


		////////////////////////////////////////////////////////
		// Return a lower triangular 6x6 matrix L with B = L x L(transpose)
		// Cholesky decomposition of positive, symmetric matrix B
		// (See Numerical Recipes in C, section 2.9)
		// B := A x A(transpose), A = (1..6,1..6) L := (1..6,1..6)
		////////////////////////////////////////////////////////
		private short Cholesky(double[,] A, double[,] L)
		{
			int j, i, k;
			double sum;
// Note, MCU index begins at 1, C index begins at 0.
			double[] p = new double[7];

			for (j = 1; j <= 6; j++)
			{
				for (i = j; i <= 6; i++)
				{
					// Only the upper triangle of A is read; the lower triangle is overwritten with
					// the L factors, so A is destroyed.
					sum = A[j,i];
					for (k = j-1; k >= 1; k--)
						sum -= A[j,k] * A[i,k];

					if (j != i)
						A[i,j] = sum / p[j];
					else
					{
						// A diagonal that is zero or negative means the matrix is not positive
						// definite, and -1 is returned with L unfilled.
						if (sum <= 0.0)
						{
							return -1;
						}
						p[j] = Math.Sqrt(sum);
					}
				} // for i
			} // for j

			for (j = 1; j <= 6; j++)
			{
				for (i = j; i <= 6; i++)
				{
					if (i == j)
						L[i,i] = p[i];
					else
					{
						L[i,j] = A[i,j];
						L[j,i] = 0.0;
					}
				} // for i
			} // for j

			return 0;
		}	// End Cholesky


		////////////////////////////////////////////////////////
		//
		// Invert an nxn matrix using the Gauss-Jordan Method
		// (See Numerical Methods in C, section 2.1)
		// (1..6,1..6 x 1..2*(nn+1)), B = (1..6,1..6), InvB = (1..6,1..6)
		//
		// Only partial (row) pivoting is used, so this has limited accuracy.
    	////////////////////////////////////////////////////////
		private short Inverse(double[,]B, double[,]InvB, int nn)
		{
		// Create augmented matrix A = [B;I] from input matrix B and 
		// identity matrix I 
			int pivotRow, k, j, i, a;
			// The augmented matrix puts B in columns 1..nn, leaves column nn+1 empty, and places
			// the identity in columns nn+2..2nn+1.
			int n = 2 * nn + 1;
			double Temp;
			double[,] A = new double[7,14];

		// Setup local matrix A to be solved as augmented matrix.
			for (i = 1; i <= nn; i++)
			{
				for (j = 1; j <= nn; j++)
					A[i,j] = B[i,j];
				for (j = nn+1; j <= n; j++)
					A[i,j] = 0.0;
				A[i,i+nn+1] = 1.0;
			}

			for (i = 1; i <= nn; i++)
			{
				double maxA = Math.Abs(A[i,i]);
				pivotRow = i;
				for (j = i; j <= nn; j++)
				{
					if (maxA < Math.Abs(A[j,i]))
					{
						maxA = Math.Abs(A[j,i]);
						pivotRow = j;
					}
				}

				// A pivot below 1e-19 treats the matrix as singular; the state is set to
				// CAL_MATRIX_INVERSE_ERROR.
				if (maxA < 1.0e-19)
				{
					CalibrateState = eCalibrateStates.CAL_MATRIX_INVERSE_ERROR;				
					return -1;
				}

				if (pivotRow != i)
				{
					for (j = i; j <= n; j++)
					{
						Temp = A[pivotRow,j];
						A[pivotRow,j] = A[i,j];
						A[i,j] = Temp;
					}
				}

				Temp = A[i,i];
				for (j = n; j >= i; j--)
				{
					A[i,j] /= Temp;
				}

				for (j = 1; j <= nn; j++)
				{
					if (j != i)
					{
						Temp = A[j,i];
						for (k = n; k >= i; k--)
						{
							A[j,k] -= Temp * A[i,k];
						}
					}
				}
			} // for i

		// Copy the inverted matrix to the output matrix
		for (a = 1; a <= nn; a++)
		{
			// The inverse is read from columns nn+2..2nn+1, skipping the empty column.
			for (k = nn+2, j = 1; k <= n; k++, j++)
			{
				InvB[a,j] = A[a,k];
			}
		}

		return 0;
		} // End Inverse


////////////////////////////////////////////////////////
// Apply rotations on sides of sqaure matrix
////////////////////////////////////////////////////////
private void Rotate(double[,] a, int i, int j, int k, int m, 
	double tau, double s)
{
    double local_g, local_h; // Local rotation variables

    local_g = a[i,j];
    local_h = a[k,m];
    a[i,j] = local_g - s * (local_h + local_g * tau);
    a[k,m] = local_h + s * (local_g - local_h * tau);
} // End Rotate


////////////////////////////////////////////////////////
// Given a symmetric, positive definite matrix A [nxn]
// return it's eigenvalues in vector d [n]
// return its eigenvectors in v [nxn]
//
// Calculated nn x nn eigenvalues and eigenvectors using
// the Jacobi method (see Numerical Recipes in C, section 11.1).
// index 6 used as the parameter for nn.
//
// For a symmetric positive definite matrix, such as the 
// overdetermined case of X(transpose)X, the Jacobi method
// never fails to converge. Although it is not as fast as
// Choleski for solving linear systems of equations, it is
// more robust and we use it in the other places where non-
// symmetric matrices occur.
////////////////////////////////////////////////////////
private short Jacobi(double[,] a, double[] d, double[,] v, int nn)
{
	int j, i, ip, iq;
	const int MAX_ITERATE = 50;

	int n = nn-1;
	double tresh, theta, tau, t, sm, s, h, g, c;

	double[] b = new double[7];
	double[] z = new double[7];
	int nrot;

// Populate with identity matrix starting with row and col 1
	for (ip = 1; ip <= nn; ip++)
	{
		for (iq = 1; iq <= nn; iq++)
			v[ip,iq] = 0.0;
		v[ip,ip] = 1.0;
	}

// Init D to A's data, b to A's data and z to 0
	for (ip = 1; ip <= nn; ip++)
	{
		b[ip] = d[ip] = a[ip,ip];
		z[ip] = 0.0;
	}

	nrot = 0;

	for (i = 1; i <= MAX_ITERATE; i++)
	{
		sm = 0.0;
		for (ip = 1; ip <= n; ip++)
		{
			for (iq = ip+1; iq <= nn; iq++)
				sm += Math.Abs(a[ip,iq]);
		}

		if (sm == 0.0)
		{
			return 0;
		}

		// As in the Jacobi method, the first three sweeps rotate only large off-diagonal elements;
		// later sweeps rotate any nonzero one.
		if (i < 4)
			tresh = sm/180.0;
		else
			tresh = 0.0;

		for (ip = 1; ip <= n; ip++)
		{
			for (iq = ip + 1; iq <= nn; iq++)
			{
				g = 100.0*Math.Abs(a[ip,iq]);
				// After four sweeps, off-diagonals too small to change the diagonal in floating
				// point are zeroed without rotating.
				if (i > 4 && 
					Math.Abs(d[ip])+g == Math.Abs(d[ip]) && 
					Math.Abs(d[iq])+g == Math.Abs(d[iq]))
				{
					a[ip,iq] = 0.0;
				}
				else if ( Math.Abs(a[ip,iq]) > tresh)
				{
					h = d[iq] - d[ip];
					if (Math.Abs(h) + g == Math.Abs(h))
						t = a[ip,iq]/h;
					else
					{
						theta = 0.5*h/(a[ip,iq]);
						t = 1.0/(Math.Abs(theta) + Math.Sqrt(1.0+theta*theta));
						if (theta < 0.0)
							t = -t;
					}

					c = 1.0/Math.Sqrt(1.0+t*t);
					s = t*c;
					tau = s/(1.0+c);

					h = t*a[ip,iq];
					z[ip] -= h;
					z[iq] += h;
					d[ip] -= h;
					d[iq] += h;

					a[ip,iq] = 0.0;

					for (j = 1; j <= ip-1; j++)
					{
						Rotate(a, j,ip, j,iq, tau, s);
					}
					for (j = ip+1; j <= iq-1; j++)
					{
						Rotate(a, ip,j, j,iq, tau, s);
					}
					for (j = iq+1; j <= nn; j++)
					{
						Rotate(a, ip,j, iq,j, tau, s);
					}
					for (j = 1; j <= nn; j++)
					{
						Rotate(v, j,ip, j,iq, tau, s);
					}
					++nrot;
				} // else
			} // for iq
		} // for ip

		for (ip = 1; ip <= nn; ip++)
		{
			b[ip] += z[ip];
			d[ip] = b[ip];
			z[ip] = 0.0;
		}
	} // for MAX_ITERATE

	// Not converging in 50 sweeps sets the calibration state and returns -1.
	CalibrateState = eCalibrateStates.CAL_JACOBI_ITERATION_ERROR;
	return -1;
} // End Jacobi


////////////////////////////////////////////////////////
// Build the 6x6 scatter matrix S = X(transpose) x X for the
// 2D conic fit, one row of X per normalized sample:
// [ N*N, N*E, E*E, N, E, 1 ]
////////////////////////////////////////////////////////
private short Compute_S(double[,] S)
{
	// X rows start at 1 so index k = i + 1; row 0 and column 0 stay unused, matching the 1-based
	// matrix helpers that consume S.
	int[,] X = new int[numNorm + 1, 7];
	int i, j, k;

	for (i = 0; i < numNorm; i++)
	{
		k = i + 1;
		// Products of two sample components are held in int, so each component must stay within
		// about 46340 in magnitude or the square overflows before the cast to double.
		X[k,1] = norm[i].magN * norm[i].magN;
		X[k,2] = norm[i].magN * norm[i].magE;
		X[k,3] = norm[i].magE * norm[i].magE;
		X[k,4] = norm[i].magN;
		X[k,5] = norm[i].magE;
		X[k,6] = 1;
	}

	for (i = 1; i <= 6; i++)
	{
		for (j = 1; j <= 6; j++)
		{
			S[i,j] = 0.0;
			for (k = 1; k <= numNorm; k++)
				S[i,j] += (double)X[k,i] * (double)X[k,j];
		}
	}
	return 0;
} // End Compute_S

////////////////////////////////////////////////////////
// Performs singular value decomposition of a matrix S for the 3D soft 
// iron calibration algorithm with a little modification.
// ( see Singular Value Decomposition in the book, Numerical Recipes in C ),
//
// S is of dimension m x n
// U overwrites S
// V is of dimension n x n
// SVD decomposes matrix S into U * W * This.V (This.V is transpose of V)
// Columns of U are cloumn orthogonal with non-zero elements.
// W = diag(w1, ..., wn) are singular values, elements all 0 or >= 0.
// No value of wj is allowed to be less than 0.
// W and V THIS are orthogonal - on return, S is overwritten by U.
// Solutions of singular matrices have extraneous column solutions.
// Singular value decomposition gives consistent (but non-unique) solutions.
// Assume columns of V are mutually orthogonal (i.e. form orthonormal bases)
// so that we can solve for others if some terms in W are 0 or small.
////////////////////////////////////////////////////////
private short Svd(double[,] A, int m, int n, double[] W, double[,] V)
{
	int  flag, i, its, j, jj, k, l = 0, nm = 0;
	float anorm = 0.0f;
	double c, f, h, s, x, y, z;

	const int MAX_ITERATIONS = 30; // Was defined as 7 earlier.

	double[] rv1 = new double[n + 1];
	double g = 0.0, scale = 0.0;
	for (i = 1; i <= n; i++)
	{
		l = i + 1;
		rv1[i] = scale * g;
		g = s = scale = 0.0;
		if (i <= m)
		{
			for (k=i; k<=m; k++) scale += Math.Abs(A[k,i]);
			if (scale > 0.0)
			{
				for (k = i; k <= m; k++)
				{
					A[k,i] /= scale;
					s += A[k,i]*A[k,i];
				}
				f = A[i,i];
				// Householder reflection: the sign is chosen opposite to f so f - g does not
				// cancel.
				g = -SIGN(Math.Sqrt(s), f);
				h = f*g-s;
				A[i,i] = f-g;
				for (j=l; j<=n; j++)
				{
					for (s = 0.0, k=i; k<=m; k++) s += A[k,i]*A[k,j];
					f=s/h;
					for (k=i; k<=m; k++) A[k,j] += f*A[k,i];
				}
				for (k=i; k<=m; k++) A[k,i] *= scale;
			}
		}
		W[i]=scale *g;
		g=s=scale=0.0;
		if (i <= m && i != n)
		{
			for (k=l;k<=n;k++) scale += Math.Abs(A[i,k]);
			if (scale > 0.0)
			{
				for (k=l;k<=n;k++)
				{
					A[i,k] /= scale;
					s += A[i,k]*A[i,k];
				}
				f=A[i,l];
				g = -SIGN(Math.Sqrt(s),f);
				h=f*g-s;
				A[i,l]=f-g;
				for (k=l;k<=n;k++) rv1[k]=A[i,k]/h;
				for (j=l;j<=m;j++)
				{
					for (s=0.0,k=l;k<=n;k++) s += A[j,k]*A[i,k];
					for (k=l;k<=n;k++) A[j,k] += s*rv1[k];
				}
				for (k=l;k<=n;k++) A[i,k] *= scale;
			}
		}
		// anorm is held as float so the convergence tests below compare at single precision.
		anorm = Math.Max(anorm, (float)Math.Abs(W[i]) + (float)Math.Abs(rv1[i]));
	}
	//Accumulation of right-hand transformations.
	for (i=n;i>=1;i--)
	{
		if (i < n)
		{
			if (g != 0.0)
			{
				for (j=l;j<=n;j++)
					V[j,i]=(A[i,j]/A[i,l])/g;
					// Double division to avoid possible underflow
				for (j=l;j<=n;j++)
				{
					for (s=0.0,k=l;k<=n;k++) s += A[i,k]*V[k,j];
					for (k=l;k<=n;k++) V[k,j] += s*V[k,i];
				}
			}
			for (j=l;j<=n;j++) V[i,j]=V[j,i]=0.0;
		}
		V[i,i]=1.0;
		g=rv1[i];
		l=i;
	}
	// Accumulation of left-hand transformation
	for (i=Math.Min(m,n);i>=1;i--)
	{
		l=i+1;
		g=W[i];
		for (j=l;j<=n;j++) A[i,j]=0.0;
		if (g !=0)
		{
			g=1.0/g;
			for (j=l;j<=n;j++)
			{
				for (s=0.0,k=l;k<=m;k++) s+=A[k,i]*A[k,j];
				f=(s/A[i,i])*g;
				for (k=i;k<=m;k++) A[k,j] += f*A[k,i];
			}
			for (j=i;j<=m;j++) A[j,i] *= g;
		}
		else for (j=i;j<=m;j++) A[j,i]=0.0;
		A[i,i] += 1.0;
	}
	// Diagonalization of splitting
	for (k=n;k>=1;k--)
	{
		//Loop over singular values.
		for (its=1;its <= MAX_ITERATIONS; its++)
		{
			//Loop over allowed iterations.
			flag=1;
			//Test for splitting.
			for (l=k;l>=1;l--)
			{
				nm=l-1;
			// Note. rv1[1] is always zero, so can never fail. Loop never reaches 0.
				if ((float)(anorm + (float)Math.Abs(rv1[l])) == anorm)
				{
					flag=0;
					break;
				}
			}
			if (nm != 0 && (float)(anorm + (float)Math.Abs(W[nm])) == anorm) break;
			if (flag != 0)
			{
				// Cancelation of rv1[l] if l>1.
				c=0.0;
				s=1.0;
				for (i=l;i<=k;i++)
				{
					f=s*rv1[i];
					rv1[i]=c*rv1[i];
					if ((float)(anorm + (float)Math.Abs(f)) == anorm) break;
					g=W[i];
					h=pythag(f,g);
					W[i]=h;
					h=1.0/h;
					c=g*h;
					s = -f*h;
					for (j=1;j<=m;j++)
					{
						y=A[j,nm];
						z=A[j,i];
						A[j,nm]=y*c+z*s;
						A[j,i]=z*c-y*s;
					}
				}
			}
			z=W[k];
			if (l == k)
			{
				//Convergence.
				if (z < 0.0)
				{
				// Singular value is made nonnegative.
						W[k] = -z;
						for (j=1;j<=n;j++) V[j,k] = -V[j,k];
				}
				break;
			}
			// Returns -2 when a singular value fails to converge in MAX_ITERATIONS; Soft3D maps -2
			// to the convergence error.
			if (its == MAX_ITERATIONS) return (short)-2;
			x=W[l];
			// Shift from bottom of 2x2 minor
			nm=k-1;
			y=W[nm];
			g=rv1[nm];
			h=rv1[k];
			f=((y-z)*(y+z)+(g-h)*(g+h))/(2.0*h*y);
			g=pythag(f,1.0);
			f=((x-z)*(x+z)+h*((y/(f+SIGN(g,f)))-h))/x;
			c=s=1.0;
			// Next QR transformation
			for (j=l;j<=nm;j++)
			{
				i=j+1;
				g=rv1[i];
				y=W[i];
				h=s*g;
				g=c*g;
				z=pythag(f,h);
				rv1[j]=z;
				c=f/z;
				s=h/z;
				f=x*c+g*s;
				g=g*c-x*s;
				h=y*s;
				y*=c;
				for (jj=1;jj<=n;jj++)
				{
					x=V[jj,j];
					z=V[jj,i];
					V[jj,j]=x*c+z*s;
					V[jj,i]=z*c-x*s;
				}
				z=pythag(f,h);
				W[j]=z;
				// Rotation can be arbitrary if z = 0
				if (z != 0)
				{
					z=1.0/z;
					c=f*z;
					s=h*z;
				}
				f=c*g+s*y;
				x=c*y-s*g;
				for (jj=1;jj<=m;jj++)
				{
					y=A[jj,j];
					z=A[jj,i];
					A[jj,j]=y*c+z*s;
					A[jj,i]=z*c-y*s;
				}
			}
			rv1[l]=0.0;
			rv1[k]=f;
			W[k]=x;
		}
	}
	return 0;
} // End Svd
private double SIGN(double a, double b)
	{return ((b) >= 0.0 ? Math.Abs(a) : -Math.Abs(a));}
private double pythag(double a, double b)
{
	double absa, absb;
	absa=Math.Abs(a);
	absb=Math.Abs(b);
	// Divides by the larger magnitude first so the square does not overflow or underflow.
	if (absa > absb)
		return absa*Math.Sqrt(1.0+(absb/absa)*(absb/absa));
	else
		return (absb == 0.0 ? 0.0 : absb*Math.Sqrt(1.0+(absa/absb)*(absa/absb)));
}


		////////////////////////////////////////////////////////
		// Fit an ellipsoid (SVD) and a sphere (Gauss-Newton) to the
		// 3D data to get soft-iron gains and hard-iron offsets.
		////////////////////////////////////////////////////////
		private void Soft3D()
		{
			if (comObj.CalProgress != null)
			{
				DateTime now = DateTime.Now;
				comObj.CalProgress.Write(
					now.ToString("\r\ndd-MMM-yy HH:mm:ss.fff"));
				comObj.CalProgress.Write(
					String.Format(" - Compute 3D Model"));
			}

			int i, j, k;
			int rowCount = NumVectors+1;
			int n, e, v;
			double[,] M = new double[rowCount,7];
			double[] rowm = new double[rowCount];
			double[] W = new double[7];
			double[,] V = new double[7,7];
			double[] B = new double[7]; 
			double[] A = new double[7];
			double[,] Q = new double[7,7];
			double[,] G = new double[7,7];
			double[,] G_inv = new double[7,7];
			double[,] V_inv = new double[7,7];
			double[] eigenValue = new double[7];
			double[,] eigenVector = new double[7,7];

			double prev3D_OffX, prev3D_OffY, 
				prev3D_OffZ, est3D_val, sumSquares, mean_r, var_r, 
				f_R, prev3D_r_aspectRatio;

			prev3D_OffX = prev3D_OffY = prev3D_OffZ = 0.0;
			var_r = f_R = prev3D_r_aspectRatio = 1.0e20;

			// Any error inside the loop changes this state; the loop checks it after each sphere
			// fit to stop early.
			CalibrateState = eCalibrateStates.CAL_CALCULATE;

			for (k=0; k<comObj.Soft3dMaxIter; k++)
			{
				// Iteration 0 fits only a sphere to the raw data, which gives the hard-iron-only
				// offsets; later iterations first fit an ellipsoid.
				if (k > 0)
				{
					mean_r = 0.0;
					for (i=0; i<NumVectors; i++)
					{					
						n = Hi[i].magX-SoftOffsetX; 
						e = Hi[i].magY-SoftOffsetY; 
						v = Hi[i].magZ-SoftOffsetZ;
						// The sum of squares is held in int, so per-axis values must stay below
						// about 26000 to avoid overflow.
						j = n*n + e*e + v*v;
						mean_r += Math.Sqrt(j);
					} 
					mean_r /= (double)NumVectors;

					double sqr=mean_r*mean_r;

					// Build M matrix and rowm 
					for (i = 1; i < rowCount; i++)
					{
						n = Hi[i-1].magX-SoftOffsetX; 
						e = Hi[i-1].magY-SoftOffsetY; 
						v = Hi[i-1].magZ-SoftOffsetZ;

						rowm[i] = n*n + e*e + v*v;

						// Ellipsoid design rows: the first five are quadratic forms with zero
						// trace, and the sixth scales by the mean radius squared.
						M[i,1] = n*n + e*e - 2*v*v;
						M[i,2] = n*n - 2*e*e + v*v;
						M[i,3] = 4*n*e;
						M[i,4] = 2*n*v;
						M[i,5] = 2*e*v;
						M[i,6] = sqr;
					} // End for i


					int m=rowCount-1, n2=6;

					// Apply SVD on M  = U*W*V'
					// M[m,n2] = U;
					short svdResult = Svd(M,m,n2,W,V);
					if (svdResult < 0)
					{
						if (-1 == svdResult)
							CalibrateState = eCalibrateStates.CAL_NO_MEMORY;				
						else
							CalibrateState = 
							eCalibrateStates.CAL_SVD_CONVERGENCE_ERROR;				
						break;
					}

					// Every singular value must be strictly positive, since the solution divides
					// by W.
					for (i=1; i<=n2; i++)
					{
						if (!(W[i] > 0.0))
							break;
					}
					if (i <= n2)
					{
						CalibrateState = 
						eCalibrateStates.CAL_SVD_CONVERGENCE_ERROR;				
						break;
					}

				//	B = UT*rowm
					for (i=1; i<=n2; i++)
					{
						 B[i] = 0.0;
						for (j=1; j < rowCount; j++)
							B[i] += M[j,i]*rowm[j];
					}
				//	A = V*B/W
					for (i=1; i<=n2; i++)
					{
						A[i] = 0.0;
						for (j=1; j<=n2; j++)
							A[i] += V[i,j] * B[j] / W[j];
					}

					// Q rebuilds the symmetric ellipsoid shape matrix from the solved
					// coefficients; its trace is kept at 3.
					Q[1,1] = 1.0-A[1]-A[2]; 
					Q[2,2] = 1.0-A[1]+2.0*A[2];
					Q[3,3] = 1.0+2.0*A[1]-A[2]; 
					Q[1,2] = Q[2,1] = -2.0*A[3];
					Q[1,3] = Q[3,1] = -A[4];
					Q[2,3] = Q[3,2] = -A[5];

					if (Jacobi(Q, eigenValue, eigenVector, 3) < 0)
					{
						break; // while
					}

					// Negative eigenvalues are clamped to 0; G_inv below then divides by zero for
					// that axis.
					for (i=1; i<=3; i++)
						eigenValue[i] = eigenValue[i] > 0 ? Math.Sqrt(eigenValue[i]) : 0.0;
							
					for (i=1; i<=3; i++) {
						for (j=1; j<=3; j++)
							G[i,j] = eigenValue[i] * eigenVector[j,i];
					}

					// SoftGain = V * sqrt(Lambda) * V', the symmetric square root of Q, which maps
					// the ellipsoid onto a sphere.
					for (i=1; i<=3; i++) {
						for (j=1; j<=3; j++)
						{
							SoftGain[i-1,j-1] = 0.0;
							for (n=1; n<=3; n++)
							{
								SoftGain[i-1,j-1] += 
									eigenVector[i,n] * G[n,j];
							}
						}
					}

					// Compute Compensated field
					for (i=0; i<NumVectors; i++)
					{
						n = Hi[i].magX-SoftOffsetX; 
						e = Hi[i].magY-SoftOffsetY; 
						v = Hi[i].magZ-SoftOffsetZ;
						norm[i].magN = (short)(SoftGain[0,0] * n + 
							SoftGain[0,1] * e + SoftGain[0,2] * v + 0.5);
						norm[i].magE = (short)(SoftGain[1,0] * n + 
							SoftGain[1,1] * e + SoftGain[1,2] * v + 0.5);
						norm[i].magV = (short)(SoftGain[2,0] * n + 
							SoftGain[2,1] * e + SoftGain[2,2] * v + 0.5);
					}

					// V_inv is the inverse square root, used to map the sphere centre back to raw
					// sensor axes.
					for (i=1; i<=3; i++) 
					{
						for (j=1; j<=3; j++)
							G_inv[i,j] = eigenVector[j,i] / eigenValue[i];
					}

					for (i=1; i<=3; i++) {
						for (j=1; j<=3; j++)
						{
							V_inv[i,j] = 0.0;
							for (n=1; n<=3; n++)
								V_inv[i,j] += eigenVector[i,n] * G_inv[n,j];
						}
					}
				} // End if k
				else  
				{
					for (i=1; i<=3; i++) {
						for (j=1; j<=3; j++)
						{
							if (i==j)
								V_inv[i,j] = 1.0;
							else
								V_inv[i,j] = 0.0;
						}
					}
				}

				double[] K = new double[5];
				double x0, y0, z0, R;
				x0 = y0 = z0 = 0.0;
				// The sphere fit starts at the origin with radius 10000; up to 10 Gauss-Newton
				// steps, stopping when every step is under 0.01.
				R = 10000.0;

				for (i=0; i<10; i++)
				{
					if (-1 == Spherical_dK(x0, y0, z0, R, K))
						break;

					x0 += K[1];
					y0 += K[2];
					z0 += K[3];
					R += K[4];
					if (Math.Abs(K[1]) < 0.01 && Math.Abs(K[2]) < 0.01 && 
						Math.Abs(K[3]) < 0.01 && Math.Abs(K[4]) < 0.01)
						break;
				} // for i
				
				if (eCalibrateStates.CAL_CALCULATE != CalibrateState)
					break;

				double dist;
				sumSquares = est3D_val = 0.0;
				for (i=0; i<numNorm; i++)
				{
					n = norm[i].magN - (short)(x0 + 0.5);
					e = norm[i].magE - (short)(y0 + 0.5);
					v = norm[i].magV - (short)(z0 + 0.5);
					dist = n*n + e*e + v*v;
					sumSquares += dist;
					est3D_val += Math.Sqrt(dist);
				}

				// Std dev
				f_R = Math.Sqrt((numNorm*sumSquares - est3D_val*est3D_val)/
					numNorm/(numNorm-1));

				// Each pass adds the centre found in compensated space, mapped back to raw axes,
				// to the running offset.
				prev3D_OffX += V_inv[1,1]*x0+V_inv[1,2]*y0+V_inv[1,3]*z0;
				prev3D_OffY += V_inv[2,1]*x0+V_inv[2,2]*y0+V_inv[2,3]*z0;
				prev3D_OffZ += V_inv[3,1]*x0+V_inv[3,2]*y0+V_inv[3,3]*z0;

				SoftOffsetX = (short)(prev3D_OffX + 0.5);
				SoftOffsetY = (short)(prev3D_OffY + 0.5);
				SoftOffsetZ = (short)(prev3D_OffZ + 0.5);

				// The first pass's offsets and spread are kept as the hard-iron-only result.
				if (0 == k)
				{
					HardOffsetX = SoftOffsetX;
					HardOffsetY = SoftOffsetY;
					HardOffsetZ = SoftOffsetZ;
					var_r = f_R;
				}
	
				circleR = (short)(R + 0.5);

				if (comObj.CalProgress != null)
				{
					comObj.CalProgress.Write(
						String.Format(
						"\r\nIter {0:D}\tStdev {1:G}\tOffsets: {2:D},{3:D},{4:D}\t{5:D}",
						 k, f_R, SoftOffsetX, SoftOffsetY, SoftOffsetZ, circleR));
				}

				// Convergence means the per-pass centre correction totals under one count, checked
				// from the third pass on.
				if (k > 1 && 
					(Math.Abs(x0) + Math.Abs(y0) + Math.Abs(z0)) < 1.0)
				{
					CalibrateState = eCalibrateStates.CAL_RESULTS_READY;
					break;
				}

				// break if too many iterations or if spread increasing
				if (k > 0)
				{
					// The fit stops when the spread grows by more than 2 counts over the best
					// seen.
					if (f_R < prev3D_r_aspectRatio)
					{
						prev3D_r_aspectRatio = f_R;
					}
					else if (f_R > prev3D_r_aspectRatio+2.0)
					{
						CalibrateState = 
							eCalibrateStates.CAL_STDEV_INCREASING;
						break;
					}
				}
			} // End for k

			if (comObj.CalProgress != null)
			{
				comObj.CalProgress.Write(
					String.Format("\r\n"));
			}

			// k equals Soft3dMaxIter only when the loop ran out without a break.
			if (comObj.Soft3dMaxIter == k)
				CalibrateState = eCalibrateStates.CAL_MAX_ITERATIONS;
						
			Variation();

			if (comObj.CalResults != null)
			{
				comObj.CalResults.Write(
					String.Format("\r\nHard-iron only Offsets:\t{0:D}\t{1:D}\t{2:D}\tStdev:\t{3:G}\r\n",
					HardOffsetX, HardOffsetY, HardOffsetZ, var_r));
			}

			if (k > 0)
			{
				// Gains are converted to fixed point with 16384 meaning 1.0; SoftGain stays zero
				// unless some pass got past the SVD.
				UsrXgain = (short)(SoftGain[0,0] * 16384.0 + 0.5);
				UsrXYgain = (short)(SoftGain[0,1] * 16384.0 + 0.5);
				UsrXZgain = (short)(SoftGain[0,2] * 16384.0 + 0.5);
				UsrYXgain = (short)(SoftGain[1,0] * 16384.0 + 0.5);
				UsrYgain = (short)(SoftGain[1,1] * 16384.0 + 0.5);
				UsrYZgain = (short)(SoftGain[1,2] * 16384.0 + 0.5);
				UsrZXgain = (short)(SoftGain[2,0] * 16384.0 + 0.5);
				UsrZYgain = (short)(SoftGain[2,1] * 16384.0 + 0.5);
				UsrZgain = (short)(SoftGain[2,2] * 16384.0 + 0.5);

				double s1 = Math.Abs(1.0 - eigenValue[1]);
				double s2 = Math.Abs(1.0 - eigenValue[2]);
				double s3 = Math.Abs(1.0 - eigenValue[3]);
				// Ratio reports the eigen gain closest to 1.
				if (s1 < s2)
					if (s1 < s3)
						Ratio = eigenValue[1];
					else
						Ratio = eigenValue[3];
				else if (s2 < s3)
					Ratio = eigenValue[2];
				else
					Ratio = eigenValue[3];

				if (comObj.CalResults != null)
				{
					comObj.CalResults.Write(
						String.Format("\r\nSoft-iron Offsets:\t{0:D}\t{1:D}\t{2:D}",
						SoftOffsetX, SoftOffsetY, SoftOffsetZ));
					comObj.CalResults.Write(
						String.Format("\tStdev:\t{0:G}\tIterations:\t{1:D}\r\n",
						f_R, k));
					comObj.CalResults.Write(
						String.Format("\r\nGain Compensation Matrix\r\n"));
					for (i=0; i<3; i++)
					{
						for (j=0; j<3; j++)
						{
							comObj.CalResults.Write(
							String.Format("\t{0:G}", 
							SoftGain[i,j]));
						}
						comObj.CalResults.Write(
							String.Format("\r\n"));
					}
					comObj.CalResults.Write(
						String.Format("\r\nEllipsoid Correction Gains\r\n"));
					for (j=1; j<4; j++)
					{
						comObj.CalResults.Write(
						String.Format("\t{0:G}",eigenValue[j]));
					}
					comObj.CalResults.Write(
						String.Format("\r\nSingular Values (W)\r\n"));
					for (i=1; i<=6; i++)
					{
						comObj.CalResults.Write(
						String.Format("\t{0:G}",W[i]));
					}
					comObj.CalResults.Write(
						String.Format("\r\n"));
				} // End if write debug data
			} // End if valid 3D results
		} // End Soft3D


////////////////////////////////////////////////////////
//          Spherical calibration
//
// Note this calibration algorithm is similar to Levenberg-Marquardt
// Spherical check for accuracy with debug software.
// Inputs: x,y,z are centers of sphere
// Outputs: dK is a 5 element array containing dx, dy, dz, dR, and the center 
//          offset in x,y,z and in 3D radius.
//          
// Jt*J = | A -C |, B = Jt*K
//        |-C  D |
// (Jt*J)^-1 * B = | A^-1 + A^-1*C*E^-1*C'*A^-1 |   |Jt*Km|
//                 |-E^-1*C'*A^-1       E^-1   | x |R*Jt |
//
// A is 4x4, C is 4x1, D is scalar, B is 5x1, and E = D-C' A^-1C is 1x1
// Compute solution Y (5x1) = (Jt*J)^-1 * B
////////////////////////////////////////////////////////
		// Inputs x, y, z and R are doubles
		// Output K is a (1..4) array of doubles 
		private short Spherical_dK(double x0, double y0, double z0, double R, 
			double[] K)
		{
			double[,] J = new double[numNorm + 1,6];
			double[,] work = new double[7,7];
			double[,] JtJ_inverse = new double[7,7];
			double[] JtK_R = new double[5];

			int i, j, k, m;
			double x, y, z, r;
			for (i=0; i<numNorm; i++)
			{
				k = i + 1;
				x = x0 - norm[i].magN;
				y = y0 - norm[i].magE;
				z = z0 - norm[i].magV;
				r = Math.Sqrt(x*x + y*y + z*z);
				// The Jacobian of distance to the centre; r = 0 when a sample sits exactly on the
				// centre, giving NaN.
				J[k,1] = x/r;
				J[k,2] = y/r;
				J[k,3] = z/r;
				J[k,4] = -1.0;
				J[k,5] = R-r;
			}

			// JtK = transpose J times J
			for (j=1; j<=4; j++)
			{
				JtK_R[j] = 0.0;
				for (k=1; k<=numNorm; k++)
					JtK_R[j] += J[k,j]*J[k,5];
				for (m=1; m<=4; m++) 
				{
					work[j,m] = 0.0;
					for (k=1; k<=numNorm; k++)
						work[j,m] += J[k,j]*J[k,m];
				}
			}

			// Only the 4x4 normal matrix is inverted; the fifth column holds the residuals R - r,
			// which form the right-hand side.
			if (Inverse(work, JtJ_inverse, 4) < 0)
				return -1;


			for (j=1; j<=4; j++)
			{
				K[j] = 0.0;
				for (k=1; k<=4; k++)
				{
					K[j] += JtJ_inverse[j,k]*JtK_R[k];
				}
			}

			return 0;
		} // End Spherical_dK


////////////////////////////////////////////////////////
// Apply Gauss-Newton algorithm to 2D problem (asphericity
// along the X axis for 2D).
// Best-fit ellipse function:
// A * x**2 + 2 * B * x * y + C * y**2 + 2 * D * x + 2 * E * y + F == 0
// Compute tme matrix:    g = F - [D E]*[A B]^-1 * [D]
//                                         [B C]      [E]
//
// Transformation matrix: T = [1 0]T^-1  =[1 0]
//                            [0 g]       [0 g]
//
// Rotation matrix:       G = [A B]
//                            [B C]
//
// Final compensation:    sqrtGain = (T*R)T^-1 = sqrt(G)
//
// Compensated Field:     x' = [uncomp_x - [D]T^-1 * sqrt(Gain)
////////////////////////////////////////////////////////
 private void Soft2D()
 {
 if (comObj.CalProgress != null)
 {
	DateTime now = DateTime.Now;
	comObj.CalProgress.Write(
			now.ToString("\r\ndd-MMM-yy HH:mm:ss.fff"));
	 comObj.CalProgress.Write(
		String.Format(" - Compute 2D Model"));
 }

	 short J;
	 double[] W = new double[7];

    double[,] S = new double[7,7];
	 double[,] L = new double[7,7];
	 double[,] L_inv = new double[7,7];
	 double[,] eigenVector = new double[7,7];

	 // compute scatter matrix
	 if (Compute_S(S) < 0) return;

	 // decompose S
    if (Cholesky(S, L) < 0) return;

    // invert L
    if (Inverse(L, L_inv, 6) < 0) return;

	 // Apply the ellipse constraint: S = C * L_inv(transpose)
    for (J=1; J<=6; J++)
        S[1,J] = -2.0*L_inv[J,3];
    for (J=1; J<=6; J++)
        S[2,J] = L_inv[J,2];
    for (J=1; J<=6; J++)
        S[3,J] = -2.0*L_inv[J,1];
    for (short i=4; i<=6; i++)
    {
        for (J=1; J<=6; J++)
            S[i,J] = 0.0;
    }

    // L = L_inv * C * L_inv(transpose)
    AxB(L_inv, S, L);

    if (Jacobi(L, W, eigenVector, 6) < 0) return;

    // back-transform the eigenvectors
    A_TxB(L_inv, eigenVector, S);

    // normalize eigenvectors
    for (J=1; J<=6; J++)
    {
        double tempnorm = 0.0;
	     for (short i=1; i<=6; i++)
      	  tempnorm += S[i,J]*S[i,J];

        for (short i=1; i<=6; i++)
      	  S[i,J] = S[i,J]/Math.Sqrt(tempnorm);
    }

    // find the right eigenvector 
    // (last negative eigenvalue larger than DELTA)
    short solutionCol = 0;
    
    // The last eigenvalue below -1e-19 picks the ellipse solution; with none, solutionCol stays 0 and
    // column 0 is read unset.
    for (J=1; J<=6; J++)
    {
        if (W[J]<0 && -W[J]>1.0e-19)
            solutionCol = J;
    }
    // Best Fit 2D Ellipse coefficients
    Coef_A = S[1 ,solutionCol];
    Coef_B = S[2 ,solutionCol];
    Coef_C = S[3 ,solutionCol];
    Coef_D = S[4 ,solutionCol];
    Coef_E = S[5 ,solutionCol];
    Coef_F = S[6 ,solutionCol];

    // Scaling A - C by 100000 treats the axes as at 45 degrees when A and C are almost equal,
    // avoiding atan of a huge ratio.
    double twotheta = 100000.0*(Coef_A - Coef_C);
    if (Math.Abs(Coef_B) > Math.Abs(twotheta))
    {
        Theta = 0.785398163;
        if (Coef_B*twotheta < 0)
            Theta = -Theta;
    }
    else
        Theta = Math.Atan(Coef_B / (Coef_A - Coef_C)) / 2.0;
	 double sint = Math.Sin(Theta);
	 double cost = Math.Cos(Theta);
    Theta *= 57.2957795;

    double temp_const4 = Math.Sqrt(Coef_B*Coef_B + 
						(Coef_A-Coef_C)*(Coef_A-Coef_C));
    // RR is the ratio of the quadratic-form eigenvalues, which equals the axis length ratio
    // squared.
    double RR = (Coef_A+Coef_C+temp_const4)/(Coef_A+Coef_C-temp_const4);
    bool major2 = RR > 1.0;
    bool minor2 = Coef_C/Coef_A > 1;
    // Ratio is flipped so it matches whichever axis is major in the original orientation.
    if (minor2 == major2)
       Ratio = Math.Sqrt(RR);
    else
       Ratio = Math.Sqrt(1.0/RR);

	S11 = cost * cost + Ratio * sint * sint;
	S12 = cost * sint * (1.0 - Ratio);
	S22 = sint * sint + Ratio * cost * cost;
	// Dividing by sqrt(det) gives the gain matrix unit determinant, so the area is kept; for
	// example, Ratio 1 gives S11 = S22 = 1 and S12 = 0.
	double r_det = Math.Sqrt(S11*S22 - S12*S12);
	S11 /= r_det;
	S12 /= r_det;
	S22 /= r_det;

    temp_const4 = 4.0*Coef_A*Coef_C-Coef_B*Coef_B;
    // The ellipse centre solves the gradient of the conic being zero; the 2.0 factors match B
    // holding the xy coefficient.
    double x0 = (Coef_B*Coef_E-2.0*Coef_C*Coef_D)/temp_const4;
    double y0 = (Coef_B*Coef_D-2.0*Coef_A*Coef_E)/temp_const4;
	 SoftOffsetX = HardOffsetX = (short)(x0 + 0.5);
	 SoftOffsetY = HardOffsetY = (short)(y0 + 0.5);
	 SoftOffsetZ = HardOffsetZ = 0;
	 ellipse_P = (short)(cost * x0 + sint * y0 + 0.5);
	 ellipse_Q = (short)(-sint * x0 + cost * y0 + 0.5);
	 double over_temp = sint*sint + RR * cost*cost;
	 double offset_corr = x0*y0*(RR-1)*2.0*sint*cost;
	 double offset_corr2 = y0*y0*(cost*cost+RR*sint*sint);
	 temp_const4 = Math.Sqrt(over_temp*(x0*x0 - Coef_F/Coef_A) 
				+ offset_corr + offset_corr2);
    ellipse_a = (short)(temp_const4*0.5 + 0.5);
    ellipse_b = (short)(Ratio*ellipse_a + 0.5);
    ellipse_h = (short)(r_det*temp_const4 + 0.5);

    // Compute compensation gains
    UsrXgain = (short)(S11*16384.0+0.5);
    UsrXYgain = (short)(S12*16384.0+0.5);
    UsrYXgain = (short)(S12*16384.0+0.5);
    UsrYgain = (short)(S22*16384.0+0.5);

	 Variation();

    if (comObj.CalResults != null)
    {
		comObj.CalResults.Write(
			String.Format("\r\nBest-fit 2D ellipse coefficients:\r\n"));
		comObj.CalResults.Write(
			String.Format("\r\nA = {0:G4},\tB = {1:G4},\tC = {2:G4}\r",
			Coef_A, Coef_B, Coef_C));
		comObj.CalResults.Write(
			String.Format("\r\nD = {0:G4},\tE = {1:G4},\tF = {2:G4}\r\n",
			Coef_D, Coef_E, Coef_F));
		comObj.CalResults.Write(
			String.Format(
			"\r\nAxis rotation, ratio = {0:0.0}, {1:0.0000}\r\n",
			Theta, Ratio));
		comObj.CalResults.Write(
			String.Format(
			"\r\nCollected data average pitch, roll =  {0:0.00}, {1:0.00}\r\n",
			AvgPitch, AvgRoll));
		comObj.CalResults.Write(
			String.Format("\r\nGain Compensation Matrix:\r\n"));
		comObj.CalResults.Write(
			String.Format("\r\n\t{0:G5}\t{1:G5}\r\n\t{2:G5}\t{3:G5}\r\n",
			S11, S12, S12 , S22));
		comObj.CalResults.Write(
			String.Format("\r\nTilt Max For Vref = {0:D}, Num Good Vref Meas = {1:D}\r\n",
			comObj.CalTiltMaxForV, numGoodVrefMeas));
		comObj.CalResults.Write(
			String.Format("\r\nCal Is 2D with Ref = {0:D}, Mag V Reference = {1:D}\r\n",
			comObj.CalIs2DwithReference, OldMagZreference));
		comObj.CalResults.Write(
			String.Format("\r\nOld X, Y, Z offsets: {0:D}, {1:D}, {2:D}\r",
			OldXoffset,OldYoffset,OldZrefOffset));
		comObj.CalResults.Write(
			String.Format("\r\nNew X, Y, Z offsets: {0:D}, {1:D}, {2:D}\r\n",
			HardOffsetX+OldXoffset,
            HardOffsetY+OldYoffset,
			ZrefOffset+OldZrefOffset));
		comObj.CalResults.Write(
			String.Format("\r\nVariations: z = {0:D}, v = {1:D}, xy = {2:D}, all = {3:D}\r\n",
			Zvar, vvar, xyVar, allVar));
		comObj.CalResults.Write(
			String.Format("\r\nOldVar = {0:D}, NewVar = {1:D}, HardVar = {2:D}, SoftVar = {3:D}\r\n",
			OldVar, NewVar, HardVar, SoftVar));
		comObj.CalResults.Write(
			String.Format("\r\nUse Soft Iron = {0:D}, Force Soft Iron = {1:D}, MaxRatio = {2:D}\r\n",
			DoSoftIron, ForceDoSoftIron, comObj.MaxRatio));
    } // End if Results

	 CalibrateState = eCalibrateStates.CAL_RESULTS_READY;
 } // End Soft2D


        ////////////////////////////////////////////////////////
        // Remove the specified count from the collected samples
        // for the compass calibration procedure.
		// Note this function is not used for Vref Calibration.
        ////////////////////////////////////////////////////////
        public eReqStatus DiscardMagCalSamples(short count)
        {
	        if (comObj == null) return eReqStatus.TUNE_NO_IO_OBJECT;
			if (count < 0) return eReqStatus.TUNE_DATA_BAD;
			// Discarding more than were collected clears the collection rather than going
			// negative.
			if (NumVectors <= count)
				NumVectors = 0;
			else
				NumVectors -= count;
			return eReqStatus.TUNE_SUCCESS;
        } // End DiscardMagCalSamples

	} // End MagCal Class
} // End Compass Namespace
