using System;

namespace Compass
{
    public struct NMEA_HDG
    {
        /// <summary>
        /// In these structs, count and timeRcvd are per-sentence bookkeeping fields, separate from
        /// the sensor data.
        /// </summary>
        public int count;
        public DateTime timeRcvd; 

	    public float heading;		// heading, deg
	    public float deviation;		// Magnetic deviation, deg
	    public float variation;		// Magnetic variation, deg
	    public char deviationDir;		// Magnetic deviation direction (E or W)
	    public char variationDir;		// Magnetic variation direction (E or W)
	    /// <summary>
	    /// When noHeading is true, the heading field should not be read as a measurement.
	    /// </summary>
	    public bool noHeading;			// True = heading data field is null
    };

    public struct NMEA_HDT
    {
        public int count;
        public DateTime timeRcvd; 
	    public float heading;		// true heading in deg
	    public bool noHeading;			// True = heading data field is null
    };

    public struct NMEA_XDR
    {
        public int count;
        public DateTime timeRcvd; 
	    public float pitch;		// pitch in deg
        public float roll;		// roll in deg
        public int magX;		// magX in uT
        public int magY;		// magY in uT
        public int magZ;		// magZ in uT
        /// <summary>
        /// Each has flag tells whether the matching value was present in the received sentence. A
        /// false flag means the value field should not be used.
        /// </summary>
        public bool hasPitch;     // True = pitch data available
        public bool hasRoll;      // True = roll data available
        public bool hasMagX;      // True = magX data available
        public bool hasMagY;      // True = magY data available
        public bool hasMagZ;      // True = magZ data available
    };

    public struct WELRAVEX_BIN
    {
        public int count;
        public DateTime timeRcvd; 

        // Flags
	    public bool hasAngleData;		// True = heading, pitch, roll, dipAngle, magH
	    public bool hasNormMagData;		// True = magX, magY, magZ
	    public bool hasNormTiltData;	// True = tiltX, tiltY
	    public bool hasRawGyroData;	// True = gyroA, gyroB
	    public bool hasRawAccelData;	// True = accelAx, accelAy, accelBx, accelBy
	    public bool hasRawMagData;		// True = magA, magB
	    public bool hasRawTiltData;	// True = tiltAp, tiltAm, tiltBp, tiltBm

        // Angle Data (scale by 0.01)
	    public int heading;				// ddd.d
	    public int pitch;					// sdd.d
	    public int roll;					// sdd.d
	    public int dip;					// sdd.d
	    public int magH;					// ddd

    	// Other Data
	    public int accelTotal;			// dddd.dd
	    public int input_mV;
	    public int ambientTemp;

        // Norm Data (scale by 0.01)
	    public int tiltX;					// sdd1d2
	    public int tiltY;					// sdd1d2
	    public int magX;					// sdd1d2
	    public int magY;					// sdd1d2
	    public int magZ;					// sdd1d2

        // Mag and Axis Data
	    public int magN;
	    public int magE;
	    public int magV;

        // Temperature Compensated Raw Sensor Output (scale by 0.0051)
	    public int tiltA;
	    public int tiltB;
	    public int gyroA;
	    public int gyroB;
	    public int accelA;
	    public int accelB;
	    public int accelZ;

        // Uncompensated Raw Sensor Output (scale by 0.0051)
	    public int bridgeMeas;
	    public int rawGyroA;
	    public int rawGyroB;
	    public int gyroAvref;
	    public int gyroBvref;
	    public int gyroAtemp;
	    public int gyroBtemp;
	    public int accelAx;
	    public int accelAy;
	    public int accelBx;
	    public int accelBy;
	    public int accelAvref;
	    public int accelBvref;
	    public int accelAtemp;
	    public int accelBtemp;
	    public int magA;
	    public int magB;
	    public int magC;
	    public int magSumA;
	    public int magSumB;
	    public int magSumC;
	    public int magBridgeVolts;

        // Tilt Sensor Output (scale by 0.0051)
	    public int tiltAp;
	    public int tiltAm;
	    public int tiltBp;
	    public int tiltBm;

        // Tilt Sensor Reference Output (scale by 0.0051)
	    public int tiltRefAp;
	    public int tiltRefAm;
	    public int tiltRefBp;
	    public int tiltRefBm;
    };

    public struct WELRAVEX_BNR
    {
        public int count;
        public DateTime timeRcvd; 
        // Flags
	    public bool hasCompassData;	// True = magHeading, magPitch, magRoll
        public bool hasIMUdata;		// True = compHeading, compPitch, compRoll, incline, 
		// accelXnow, accelYnow, accelZnow, 
		// magXnow, magYnow, magZnow, 
		// gyroXnow, gyroYnow, gyroZnow
	    public bool hasNormMagData;	// True = magX, magY, magZ
	    public bool hasNormTiltData;	// True = tiltX, tiltY
	    public bool hasRawMagData;		// True = magA, magB
	    /// <summary>
	    /// MountingOrientation only reads accelAnow, accelBnow and accelCnow, and only when this
	    /// flag is true.
	    /// </summary>
	    public bool hasRawAccelData;	// True = accelAnow, accelBnow
	    public bool hasRawGyroData;	// True = gyroAnow, gyroBnow
        public bool hasMixData;		// True = bubbleXnow, bubbleYnow

        // Measured Compass Engine Output
	    public int heading;				// ddd.dd
	    public int pitch;					// sdd.dd
	    public int roll;					// sdd.dd
        public int incline;
	    public int dip;					// sdd.dd

	    public int magH;					// ddddd
	    public int magTotal;				// dddd
	    public int accelTotal;			// dddd.dd

        public int input_mV;
	    /// <summary>
	    /// ambientTemp is the one float in this group of integer fields.
	    /// </summary>
	    public float ambientTemp;			// TT.TT

	    public int gyroP;					// dddd
	    public int gyroR;					// dddd
	    public int gyroH;					// dddd

	    public int accelXnow;
	    public int accelYnow;
	    public int accelZnow;
	    public int magXnow;
	    public int magYnow;
	    public int magZnow;
	    public int gyroXnow;
	    public int gyroYnow;
	    public int gyroZnow;

        // Norm Data (scale by 0.0051)
	    public int magX;					// sdd.ddd
	    public int magY;					// sdd.ddd
	    public int magZ;					// sdd.ddd

        // Mag and Axis Data
	    public int magN;					// dddd
	    public int magE;					// sddddddd
	    public int magV;					// sdddd

        // Angle Position
	    public int angleP;				// dddd
	    public int angleR;				// dddd
	    public int angleH;				// dddd
	    public int anglePnow;			// sdddd
	    public int angleRnow;			// sdddd
	    public int angleHnow;			// sdddd

        // Mix Position
	    public int bubbleXnow;			// dddd
	    public int bubbleYnow;			// dddd

        // Uncompensated Raw Sensor Output
	    public int magA;					// ddddd
	    public int magB;					// ddddd
	    public int magC;					// ddddd
	    public int magSumA;				// ddddd
	    public int magSumB;				// ddddd
	    public int magSumC;				// ddddd
	    public int rawAccelA;			// dddddd
	    public int rawAccelB;			// dddddd
	    public int rawAccelC;			// dddddd
	    /// <summary>
	    /// The stated range of 0-4095 fits in 12 bits.
	    /// </summary>
	    public int smoothTemp;			// ddd (0-4095)

        // Temperature Compensated Raw Sensor Output
	    public int accelAnow;			// sddddd
	    public int accelBnow;			// sddddd
	    public int accelCnow;			// sddddd

        public int tiltAp;				// dddddddd
	    public int tiltAm;				// dddddddd
	    public int tiltBp;				// dddddddd
	    public int tiltBm;				// dddddddd

        public int tiltRefAp;			// dddddddd
	    public int tiltRefAm;			// dddddddd
	    public int tiltRefBp;			// dddddddd
	    public int tiltRefBm;			// dddddddd

        public int magBridgeMeas;		// sdddddddd
	    public int tiltTempGain;

        // Uncompensated Raw Sensor Output
	    public int rawGyroA;				// sddddd
	    public int rawGyroB;				// sddddd
	    public int rawGyroC;				// sddddd
        public int gyroAtemp;			// dddddd
	    public int gyroBtemp;			// dddddd
	    public int gyroCtemp;			// dddddd
	
	    public int gyroAnow;			// sddddd
	    public int gyroBnow;			// sddddd
	    public int gyroCnow;			// sddddd

	    public int accelX;               // dddd dddd
	    public int accelY;               // dddd dddd
	    public int groundSpeed;          //  ddddd ddddd
	
	    public int accelZ;               // sddddd
	    public int circlingCorrection;   // dd.dd
	
	    public int statusFlags;
	    public bool isCircling;
	    public bool gyroZwasGTmin;
    };

    public struct WELRAVEX_CAL
    {
        public int count;
        public DateTime timeRcvd; 
	    public int tanP;				// sddddddddddd
	    public int tanR;				// sddddddddddd
	    public int magX;				// sdddddd
	    public int magY;				// sdddddd
	    public int magZ;				// sdddddd
        public float heading;			// heading, deg
	    public bool noHeading;	      // True = heading data field is null
	    public int numSaved;
	    public char calStatus;
    };

    public struct WELRAVEX_CCD
    {
        public int count;
        public DateTime timeRcvd; 
	    public int tanP;				// sddddddddddddddd.dd
	    public int tanR;				// sddddddddddddddd.dd
	    public int magX;				// sdd.ddd
	    public int magY;				// sdd.ddd
	    public int magZ;				// sdd.ddd
	    /// <summary>
	    /// magTotal is unsigned, unlike the other magnitude fields here.
	    /// </summary>
	    public uint magTotal;       // ddd.ddd
        public float heading;			// heading, degrees
        public bool noHeading;      // True = heading data field is null
    };

    public struct WELRAVEX_HTM
    {
        public int count;
        public DateTime timeRcvd; 

        public float heading;			// heading, degrees
	    public float pitch;				// pitch, degrees
	    public float roll;				// roll, degrees
	    public float dipAngle;			// dip/angle, degrees
	    public int magH;				// horizontal component of magnetic field, milliGauss
	    /// <summary>
	    /// The status chars use the same W/V convention for heading, pitch and roll.
	    /// </summary>
	    public char headingStatus;		// heading status: can be W=warning or V=valid
	    public char pitchStatus;		// pitch status: can be W=warning or V=valid
	    public char rollStatus;		// roll status: can be W=warning or V=valid
    };

    public struct WELRAVEX_NCD
    {
        public int count;
        public DateTime timeRcvd; 
	    public int tanP;				// sdddddddddddddd
	    public int tanR;				// sdddddddddddddd
	    public int magN;				// sdd.ddd
	    public int magE;				// sdd.ddd
	    public int magH;
	    public int magV;             // sdd.ddd
        public float heading;			// heading, deg
	    public bool noHeading;      // True = heading data field is null
    };

    public struct WELRAVEX_RCD
    {
        public int count;
        public DateTime timeRcvd; 
	    public int tiltAp;
	    public int tiltAm;
	    public int tiltBp;
	    public int tiltBm;
	    public int magA;
	    public int magB;
	    public int magC;
	    public int magAsr;
	    public int magBsr;
	    public int magCsr;
    };
}
