/*
 * Reads the compass's stored axis-orientation word and splits it into forward, right and down
 * sides. It then measures which side actually faces down from a raw accelerometer sample, and can
 * write a new orientation built from that measured down side. The constructor does all device I/O
 * in sequence and stops at the first request whose status is not TUNE_SUCCESS, leaving later
 * fields at their defaults, with ReturnStatus holding the last status. SetMountingOrientation
 * relies on MeasSideDown set by the constructor, and on the AlignOptions table to supply the
 * right-side nibble.
 */
using System;

namespace Compass
{
    public class MountingOrientation
    {
        /// <summary>
        /// ERROR marks an orientation word not found in AlignOptions, or a nibble with no side
        /// code; FRONT is the first member, so it is the value of any side field never assigned.
        /// </summary>
        public enum eCompassSides { FRONT, BACK, LEFT, RIGHT, TOP, BOTTOM, ERROR };
        private enum eAxis { X, Y, Z };

        // Variables to hold the orientation values
        public int GetAxisOrient;
        /// <summary>
        /// Word built and written by SetMountingOrientation; it is left holding a partial
        /// down-plus-forward value when no table entry matched.
        /// </summary>
        public int PutAxisOrient;
        public eCompassSides GetSideForward;
        public eCompassSides GetSideRight;
        public eCompassSides GetSideDown;

        /// <summary>
        /// Assigned only when the BNR reply has raw accel data; otherwise it keeps its default
        /// value.
        /// </summary>
        public eCompassSides MeasSideDown;

        public eReqStatus ReturnStatus;

        // Array containing all of the "AlignOptions" integers that work with
        // our mounting orientation steps
        public int[] AlignOptions = new int[] { 0x421, 0x2C1, 0xCA1, 0xA41, 0x4A9, 0xAC9, 0xC29, 0x249,
                                                0x142, 0x9C2, 0x492, 0xC12, 0x1CA, 0x94A, 0xC9A, 0x41A,
                                                0x12C, 0xA1C, 0x9AC, 0x29C, 0x924, 0xA94, 0x1A4, 0x214 };


        // Constructor - decodes the GetAxisOrient integer to determine side down,
        // side forward, and side right
        public MountingOrientation(CompassCom comObj)
        {
            // Each device call below must succeed before the next runs; on failure the constructor
            // returns at once and ReturnStatus records the failing status.
            ReturnStatus = comObj.GetCompassParameter(eTNT_ID.ID_wAxisOrient, ref GetAxisOrient);
            if (eReqStatus.TUNE_SUCCESS != ReturnStatus)
                return;

            // Decoding goes on even for a word not in the table, but every side is then reported
            // as ERROR instead of trusting the nibbles.
            bool foundOrient = false;
            foreach (int orient in AlignOptions)
            {
                if (orient == GetAxisOrient)
                    foundOrient = true;
            }

            // The low nibble is forward, the next is right and the third is down. For 0x421 that
            // gives forward 1 = FRONT, right 2 = RIGHT and down 4 = BOTTOM by returnSides.
            int sideForwardInt = GetAxisOrient & 0x000F;
            int sideRightInt = (GetAxisOrient & 0x00F0) >> 4;
            int sideDownInt = (GetAxisOrient & 0x0F00) >> 8;

            GetSideForward = foundOrient ? returnSides(sideForwardInt) : eCompassSides.ERROR;
            GetSideRight = foundOrient ? returnSides(sideRightInt) : eCompassSides.ERROR;
            GetSideDown = foundOrient ? returnSides(sideDownInt) : eCompassSides.ERROR;

            ReturnStatus = comObj.PutCompassParameter(eTNT_ID.ID_fSendTiltRef, 1);
            if (eReqStatus.TUNE_SUCCESS != ReturnStatus)
                return;

            // Saves the current BNR flags so the temporary value 4 written next can be put back
            // after the sample.
            int tempBNRFlags = 0;
            ReturnStatus = comObj.GetCompassParameter(eTNT_ID.ID_cBNRflags, ref tempBNRFlags);
            if (eReqStatus.TUNE_SUCCESS != ReturnStatus)
                return;

            ReturnStatus = comObj.PutCompassParameter(eTNT_ID.ID_cBNRflags, 4);
            if (eReqStatus.TUNE_SUCCESS != ReturnStatus)
                return;

            // Fills comObj.mBNR, whose raw accel fields are read below.
            ReturnStatus = comObj.GetBNR();
            if (eReqStatus.TUNE_SUCCESS != ReturnStatus)
                return;

            // Restores the saved flags; it is reached only when every request above succeeded,
            // since any failure returns first.
            comObj.PutCompassParameter(eTNT_ID.ID_cBNRflags, tempBNRFlags);

            if (comObj.mBNR.hasRawAccelData)
            {
                eAxis sideDownAxis;
                int measSideDown = comObj.mBNR.accelAnow;

                // The axis with the largest absolute acceleration is taken as the one pointing
                // down, with A, B and C standing for X, Y and Z. A tie for largest, such as |A| =
                // |B| > |C|, falls through to Z.
                if (Math.Abs(comObj.mBNR.accelAnow) > Math.Abs(comObj.mBNR.accelBnow) &&
                    Math.Abs(comObj.mBNR.accelAnow) > Math.Abs(comObj.mBNR.accelCnow))
                {
                    sideDownAxis = eAxis.X;
                    measSideDown = comObj.mBNR.accelAnow;
                }

                else if (Math.Abs(comObj.mBNR.accelBnow) > Math.Abs(comObj.mBNR.accelAnow) &&
                         Math.Abs(comObj.mBNR.accelBnow) > Math.Abs(comObj.mBNR.accelCnow))
                {
                    sideDownAxis = eAxis.Y;
                    measSideDown = comObj.mBNR.accelBnow;
                }

                else
                {
                    sideDownAxis = eAxis.Z;
                    measSideDown = comObj.mBNR.accelCnow;
                }

                // The sign picks one of the two faces on that axis: negative X gives FRONT,
                // negative Y RIGHT and negative Z TOP; zero counts as positive.
                if(measSideDown < 0)
                {
                    switch (sideDownAxis)
                    {
                        case eAxis.X:
                            MeasSideDown = eCompassSides.FRONT;
                            break;

                        case eAxis.Y:
                            MeasSideDown = eCompassSides.RIGHT;
                            break;

                        case eAxis.Z:
                            MeasSideDown = eCompassSides.TOP;
                            break;
                    }
                }

                else
                {
                    switch(sideDownAxis)
                    {
                        case eAxis.X:
                            MeasSideDown = eCompassSides.BACK;
                            break;

                        case eAxis.Y:
                            MeasSideDown = eCompassSides.LEFT;
                            break;

                        case eAxis.Z:
                            MeasSideDown = eCompassSides.BOTTOM;
                            break;
                    }
                }


            }

        }

        /// <summary>
        /// Puts a down nibble from MeasSideDown and a forward nibble from sideForward together,
        /// then takes the right nibble from the first AlignOptions entry with the same down and
        /// forward. Returns true only when an entry matched and the write succeeded.
        /// </summary>
        public bool SetMountingOrientation(CompassCom comObj, eCompassSides sideForward)
        {
            // First, get the value for the "downs" side:
            switch (MeasSideDown)
            {
                // These are the same codes returnSides decodes, shifted into the third nibble; a
                // side with no case, such as ERROR, leaves the down nibble 0.
                case eCompassSides.FRONT:
                    PutAxisOrient = 0x100;
                    break;
                case eCompassSides.BACK:
                    PutAxisOrient = 0x900;
                    break;
                case eCompassSides.RIGHT:
                    PutAxisOrient = 0x200;
                    break;
                case eCompassSides.LEFT:
                    PutAxisOrient = 0xA00;
                    break;
                case eCompassSides.BOTTOM:
                    PutAxisOrient = 0x400;
                    break;
                case eCompassSides.TOP:
                    PutAxisOrient = 0xC00;
                    break;
                default:
                    PutAxisOrient = 0;
                    break;
            }

            // An ERROR forward side adds nothing, leaving forward nibble 0, which no table entry
            // has, so the search below fails.
            switch (sideForward)
            {
                case eCompassSides.FRONT:
                    PutAxisOrient += 1;
                    break;
                case eCompassSides.BACK:
                    PutAxisOrient += 9;
                    break;
                case eCompassSides.LEFT:
                    PutAxisOrient += 10;
                    break;
                case eCompassSides.RIGHT:
                    PutAxisOrient += 2;
                    break;
                case eCompassSides.BOTTOM:
                    PutAxisOrient += 4;
                    break;
                case eCompassSides.TOP:
                    PutAxisOrient += 12;
                    break;
            }

            bool foundOrient = false;
            foreach (int s in AlignOptions)
            {
                // Masking with 0x0F0F drops the right nibble so only down and forward are
                // compared. Example: BOTTOM down gives 0x400, FRONT forward makes 0x401, 0x421 &
                // 0x0F0F = 0x401 matches, and OR-ing in 0x020 yields 0x421.
                if ((s & 0x0F0F) == PutAxisOrient)
                {
                    foundOrient = true;
                    PutAxisOrient |= (s & 0x00F0);
                    break;
                }
            }

            // Nothing is written when no entry matches, as happens when forward is the same face
            // as down or its opposite.
            if (foundOrient)
            {
                ReturnStatus = comObj.PutCompassParameter(eTNT_ID.ID_wAxisOrient, PutAxisOrient);
                if (eReqStatus.TUNE_SUCCESS != ReturnStatus)
                    return false;
            }

            return foundOrient;
        }

        // Maps a 4-bit side code of the axis orientation word to a compass side
        private static eCompassSides returnSides(int side)
        {
            // Opposite faces differ by 8 (1 and 9, 2 and 10, 4 and 12); any other code, including
            // 0 from an empty nibble, returns ERROR.
            switch (side)
            {
                case 1:
                    return eCompassSides.FRONT;
                case 9:
                    return eCompassSides.BACK;
                case 2:
                    return eCompassSides.RIGHT;
                case 10:
                    return eCompassSides.LEFT;
                case 4:
                    return eCompassSides.BOTTOM;
                case 12:
                    return eCompassSides.TOP;
                default:
                    return eCompassSides.ERROR;
            }
        }
    }
}
