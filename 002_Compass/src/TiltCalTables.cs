/*
 * Turns tilt-sweep readings and oven temperature data into three compass calibration tables
 * (temperature normalization, cross-axis compensation and linearization), and moves those tables
 * to and from compass memory with NMEA text commands. The constructor does the whole calculation
 * in a fixed order and appends each stage to the log file at comObj.MatrixFilePath. That order is:
 * zero and gain-balance the sweep data, fit the cross-axis coefficients by least squares,
 * interpolate oven data to the sweep temperatures, then build and check the linearization table.
 * The least-squares fits run through the shared D, DtY and R buffers. PutCalTables sends the Put*
 * tables as one block of 16-bit words starting at 0xA900, and GetCalTables reads the same layout
 * back into the Get* arrays.
 */
using System;
using System.IO;
using System.Text;

namespace Compass
{
    /// <summary>
    /// Computes the calibration tables for the NMEA-2K TNT Compasses: the temperature normalization table,
    /// the cross-axis compensation coefficients for tilt, and the linearization table.
    /// The calibration is performed via the constructor, and the results are stored in the calibration tables
    /// in this class. The calibration tables can be transferred to the compass, or retrieved from the compass.
    /// </summary>
    public class TiltCalTables
    {
        /// <summary>
        /// Normalization rows: row 0 holds temperatures, rows 1 to 6 hold offset and gain pairs for
        /// x, y and z, and row 7 holds the DegCx10 values.
        /// </summary>
        public const Int32 NUM_NORM_ROWS = 8;
        /// <summary>
        /// Number of oven temperature points. The constructor refuses any other count, and it is
        /// the column count of every normalization row.
        /// </summary>
        public const Int32 NUM_TEMPERATURES = 12;
        /// <summary>
        /// Six pairs of rows, one pair per axis and sign in the order x+, x−, y+, y−, z+, z−. The
        /// even row of each pair holds thresholds and the odd row holds gains.
        /// </summary>
        public const Int32 NUM_LIN_ROWS = 12;
        /// <summary>
        /// Only the first NUM_ANGLES/4 = 18 columns of each linearization row are ever filled. With
        /// 5° steps they cover 90° down to 5°.
        /// </summary>
        public const Int32 NUM_ANGLES = 72; // (360/5)
        /// <summary>
        /// Word address where the normalization table starts. PutCalTables writes all tables as one
        /// contiguous block from here.
        /// </summary>
        private const UInt16 normTableStartAdr = 0xA900;
        /// <summary>
        /// 0xA900 + 8 rows × 12 words × 2 bytes = 0xA9C0 holds the temperature count, so the
        /// cross-compensation words start two bytes later, here.
        /// </summary>
        private const UInt16 crossCompStartAdr = 0xA9C2;
        /// <summary>
        /// 0xA9C2 + 12 words × 2 bytes = 0xA9DA, where the 216-word linearization table begins.
        /// </summary>
        private const UInt16 linTableStartAdr = 0xA9DA;
        /// <summary>
        /// 2^15 = 32768, the Q15 scale for gain deltas and cross coefficients; for example, 0.01
        /// becomes 328.
        /// </summary>
        private const double pow15 = 1 << 15;
        public int[] DegCx10 = { -500, -400, -200, 0, 200, 400, 600, 700, 800, 900, 1000, 1100 };
        /// <summary>
        /// Put* arrays are filled by the constructor and sent by PutCalTables. Get* arrays are
        /// filled only by GetCalTables from the compass.
        /// </summary>
        public int[,] PutNormArray = new int[NUM_NORM_ROWS, NUM_TEMPERATURES];
        public int[,] GetNormArray = new int[NUM_NORM_ROWS, NUM_TEMPERATURES];
        public int GetNumTemps;
        /// <summary>
        /// Rows 0–2 hold each axis's rounded zero and Q15 gain delta. Rows 3–5 hold the negated Q15
        /// cross coefficients (Xy, Xz), (Yx, Yz) and (Zx, Zy).
        /// </summary>
        public int[,] PutCrossComp = new int[6, 2];
        public int[,] GetCrossComp = new int[6, 2];
        /// <summary>
        /// Sized for 72 columns, but only columns 0..17 are computed or transferred.
        /// </summary>
        public int[,] PutLinArray = new int[NUM_LIN_ROWS, NUM_ANGLES];
        public int[,] GetLinArray = new int[NUM_LIN_ROWS, NUM_ANGLES];
        public int[] PutGainDelta = new int[3];
        public int[] GetGainDelta = new int[3];
        /// <summary>
        /// Least-squares design matrix. Column 0 is all ones and columns 1 and 2 take the other two
        /// axes' readings; computeXp, computeYp and computeZp each refill it before calling
        /// computeCrossGains.
        /// </summary>
        private double[,] D = new double[NUM_ANGLES, 3];
        private double[,] DtD = new double[3, 3];
        /// <summary>
        /// Holds the adjugate of DtD, not its inverse; computeCrossGains divides by the determinant
        /// only when forming R.
        /// </summary>
        private double[,] InvDtD = new double[3, 3];
        private double[] DtY = new double[3];
        /// <summary>
        /// Result of the latest fit as [intercept, first coefficient, second coefficient]. The next
        /// fit overwrites it, so each compute method copies it out at once.
        /// </summary>
        private double[] R = new double[3];
        private double Xzero, Xy, Xz;
        private double Yzero, Yx, Yz;
        private double Zzero, Zx, Zy;
        private Int32 x_rt_z, y_rt_z, z_rt_z;
        /// <summary>
        /// Indexed [sensor axis, series, angle]: readings minus the rounded zero of that axis,
        /// later scaled in place by the gain balance.
        /// </summary>
        private int[,,] raw = new int[3, 3, NUM_ANGLES];
        /// <summary>
        /// raw after the Q15 cross correction, in the same index order.
        /// </summary>
        private int[,,] cross = new int[3, 3, NUM_ANGLES];
        private double[] scale = new double[3];
        private double[] stdDev = new double[3];
        private double[] highGain = new double[3];
        private double[] lowGain = new double[3];
        private System.IO.StreamWriter sw;
        public StringBuilder CalPutStrings;


        /// <summary>
        /// Runs the whole calibration from tilt[angle, series] readings and the oven table, filling
        /// PutNormArray, PutCrossComp, PutGainDelta and PutLinArray. It requires 360/angleInc = 72
        /// (so angleInc is 5) and 12 oven points. Oven entries 4 and 5 are the interpolation
        /// endpoints, and integer division by their temp_h difference, and temp_v difference when
        /// gain data is present, means those must differ.
        /// </summary>
        public TiltCalTables(CompassCom comObj, Int32 numTemp, sOvenData[] oven, Int32 angleInc, sRawAccel[,] tilt, Int32 compassID )
        {
            UInt16 senseEEpromIncrement;
            Int32 numAngles = 360 / angleInc;
            sw = File.AppendText(comObj.MatrixFilePath);
            sw.Write(System.DateTime.Now.ToString("\r\n====================\r\ndd-MMM-yy HH:mm:ss.fff\r\n"));
            sw.Write(string.Format("Compass ID: {0:D}\r\n", compassID));

            // On a mismatch the log gets a note and is closed, and every Put table keeps its
            // all-zero initial contents.
            if ((NUM_ANGLES != numAngles) || (NUM_TEMPERATURES != numTemp))
            {
                sw.Write("\r\nMismatch in angle or temperature steps\r\n");
                sw.Close();
                return;
            }

            int inter, index, inter_2;

            // Cross-axis compensation coefficients are least-squares fits:
            //      R = Inv(DtD) DtY
            //      Inv(DtD) = adj(DtD) / |DtD|

            // Calculate Tilt Zeroes
            double sumX = 0;
            double sumY = 0;
            double sumZ = 0;
            // Each axis's zero is its mean over the series whose index matches the axis: x over
            // series 0, y over series 1, z over series 2.
            for (int row = 0; row < NUM_ANGLES; row++)
            {
                sumX = sumX + tilt[row, 0].x;
                sumY = sumY + tilt[row, 1].y;
                sumZ = sumZ + tilt[row, 2].z;
            }
            Xzero = sumX / (double)NUM_ANGLES;
            // The rounded zeros are also sent to the compass as PutCrossComp[0..2, 0].
            x_rt_z = (Int32)Math.Round(Xzero);
            Yzero = sumY / (double)NUM_ANGLES;
            y_rt_z = (Int32)Math.Round(Yzero);
            Zzero = sumZ / (double)NUM_ANGLES;
            z_rt_z = (Int32)Math.Round(Zzero);

            //  The Raw[] input array, must be restated in terms of zeroes
            for (int angle = 0; angle < NUM_ANGLES; angle++)
            {
                for (int axis = 0; axis < 3; axis++)
                {
                    // Every series and angle subtracts the same three rounded zeros, so all of raw
                    // shares one origin per axis.
                    raw[0, axis, angle] = tilt[angle, axis].x - (int)Math.Round(Xzero);
                    raw[1, axis, angle] = tilt[angle, axis].y - (int)Math.Round(Yzero);
                    raw[2, axis, angle] = tilt[angle, axis].z - (int)Math.Round(Zzero);
                }
            }

            // Compute gain error of each axis, so we can remove from data prior to further calculations
            double[] sumTempMag = new double[3];
            double[] sumTempNMag = new double[3];
            double gainAdj;

            // For each axis, sums positive and non-positive readings over all three series. Their
            // imbalance measures how much larger one side's span is than the other's.
            for (int axis = 0; axis < 3; axis++)
            {
                sumTempMag[axis] = sumTempNMag[axis] = 0;

                for (int column = 0; column < 3; column++)
                {
                    for (int row = 0; row < NUM_ANGLES; row++)
                    {
                        if (raw[axis, column, row] > 0)
                        {
                            sumTempMag[axis] = sumTempMag[axis] + raw[axis, column, row];
                        }
                        else
                        {
                            sumTempNMag[axis] = sumTempNMag[axis] + raw[axis, column, row];
                        }
                    }
                }

                // For example, positive sum 1100 and negative sum −900 give gainAdj = 200/2000 =
                // 0.1, so highGain is 0.9 and lowGain is 1.1; both sides then scale to 990 and
                // −990.
                gainAdj = (sumTempMag[axis] + sumTempNMag[axis]) /
                          (sumTempMag[axis] - sumTempNMag[axis]);
                highGain[axis] = 1 - gainAdj;
                lowGain[axis] = 1 + gainAdj;
                // Q15 form of the imbalance, for example 0.1 gives 3277. It is later copied into
                // column 1 of PutCrossComp rows 0–2.
                PutGainDelta[axis] = (int)Math.Round(pow15 * gainAdj);
            }

            //apply gain error of each axis tp Raw[] data
            for (int axis = 0; axis < 3; axis++)
            {
                for (int column = 0; column < 3; column++)
                {
                    for (int angle = 0; angle < NUM_ANGLES; angle++)
                    {
                        // Positive readings are scaled by highGain and others by lowGain, so zero
                        // readings stay zero.
                        if (raw[axis, column, angle] > 0)
                        {
                            raw[axis, column, angle] = (int)Math.Round((double)raw[axis, column, angle] * highGain[axis]);
                        }
                        else
                        {
                            raw[axis, column, angle] = (int)Math.Round((double)raw[axis, column, angle] * lowGain[axis]);
                        }
                    }
                }
            }

            // Do cross-field compensation correction for tilting
            for (int row = 0; row < NUM_ANGLES; row++)
            {
                // The ones column gives each fit an intercept, R[0], which is not kept.
                D[row, 0] = 1;
            }
            // Each call overwrites D columns 1–2, DtY and R, then stores its two coefficients in
            // fields, so the ones column must be set before the first call.
            computeXp();
            computeYp();
            computeZp();

            PutCrossComp[0, 0] = x_rt_z;
            PutCrossComp[0, 1] = PutGainDelta[0];
            PutCrossComp[1, 0] = y_rt_z;
            PutCrossComp[1, 1] = PutGainDelta[1];
            PutCrossComp[2, 0] = z_rt_z;
            PutCrossComp[2, 1] = PutGainDelta[2];
            // Negated so that adding the correction in the second pass subtracts the fitted
            // leakage; for example, Xy = 0.01 gives −328.
            PutCrossComp[3, 0] = (int)Math.Round(-Xy * pow15);
            PutCrossComp[3, 1] = (int)Math.Round(-Xz * pow15);
            PutCrossComp[4, 0] = (int)Math.Round(-Yx * pow15);
            PutCrossComp[4, 1] = (int)Math.Round(-Yz * pow15);
            PutCrossComp[5, 0] = (int)Math.Round(-Zx * pow15);
            PutCrossComp[5, 1] = (int)Math.Round(-Zy * pow15);

            sw.Write("\r\nCross-Axis Compensation Coefficients\r\n");
            for (int row = 0; row < 6; row++)
            {
                sw.Write(string.Format("{0:D}\t{1:D}\r\n", PutCrossComp[row, 0], PutCrossComp[row, 1]));
            }

            // setup normalization values
            Int32 senseEEpromTemp = 36;
            Int32 tempDelta, tempDeltaV;
            Int32 inter_tot, temperature;
            sOvenData senseEEprom = new sOvenData();
            int[,,] linData = new int[3, 3, numAngles];
            int[,,] tempError = new int[3, 3, numAngles];

            // The three accumulators start at 36, half of NUM_ANGLES, so the integer division by
            // 72 rounds positive sums to the nearest degree. inter_tot ends as the series-0 mean
            // temperature, temperature as the series-1 mean and senseEEpromTemp as the series-2
            // mean.
            inter_tot = senseEEpromTemp;
            temperature = senseEEpromTemp;
            for (inter = 0; inter < NUM_ANGLES; inter++)
            {
                inter_tot += tilt[inter, 0].t;
                temperature += tilt[inter, 1].t;
                senseEEpromTemp += tilt[inter, 2].t;
            }
            inter_tot /= NUM_ANGLES;
            temperature /= NUM_ANGLES;
            senseEEpromTemp /= NUM_ANGLES;

            // interpolate EEprom to compass temperature
            bool gain_enable = (oven[4].x_g > 0);

            // Linear interpolation between oven entries 4 and 5. x_z, y_z and z_g are interpolated
            // over temp_h, and x_g, y_g and z_z over temp_v, but the second group only when
            // oven[4].x_g is positive.
            Int32 temp_delta_x_z = oven[5].x_z - oven[4].x_z;
            Int32 temp_delta_x_g = oven[5].x_g - oven[4].x_g;
            Int32 temp_delta_y_z = oven[5].y_z - oven[4].y_z;
            Int32 temp_delta_y_g = oven[5].y_g - oven[4].y_g;
            Int32 temp_delta_z_g = oven[5].z_g - oven[4].z_g;
            Int32 temp_delta_z_z = oven[5].z_z - oven[4].z_z;
            tempDelta = oven[5].temp_h - oven[4].temp_h;
            // For example, temp_h 200 and 400 with x_z 1000 and 1100 at inter_tot 250 give 1000 +
            // 50·100/200 = 1025 (integer division truncates).
            senseEEprom.x_z = oven[4].x_z + (inter_tot - oven[4].temp_h) * temp_delta_x_z / tempDelta;
            senseEEprom.y_z = oven[4].y_z + (temperature - oven[4].temp_h) * temp_delta_y_z / tempDelta;
            senseEEprom.z_g = oven[4].z_g + (senseEEpromTemp - oven[4].temp_h) * temp_delta_z_g / tempDelta;

            // same as above, interpolated over temp_v
            tempDeltaV = oven[5].temp_v - oven[4].temp_v;
            if (gain_enable)
            {
                senseEEprom.x_g = oven[4].x_g + (inter_tot - oven[4].temp_v) * temp_delta_x_g / tempDeltaV;
                senseEEprom.y_g = oven[4].y_g + (temperature - oven[4].temp_v) * temp_delta_y_g / tempDeltaV;
                senseEEprom.z_z = oven[4].z_z + (senseEEpromTemp - oven[4].temp_v) * temp_delta_z_z / tempDeltaV;
            }
            else
            {
                // Without gain data these fields are zeroed, and the branch below ignores them.
                senseEEprom.z_z = 0;
                senseEEprom.y_g = 0;
                senseEEprom.x_g = 0;
            }
            // do zero and gain error calculations
            double gain_ratio;

            // For each oven point, row 0 gets the rounded mean of temp_v and temp_h. Each axis
            // then gets an offset row and a Q14 gain row, where 16384 means a ratio of 1.0.
            if (gain_enable)
            {
                for (index = 0; index < NUM_TEMPERATURES; index++)
                {
                    PutNormArray[0, index] = (oven[index].temp_v + oven[index].temp_h + 1) / 2;
                    // Ratio of the gain-minus-zero span at the sweep temperature to the span at
                    // this oven point. For example, 1000 against 1250 gives 0.8, stored as 13107.
                    gain_ratio = (double)(senseEEprom.x_g - senseEEprom.x_z) / (double)(oven[index].x_g - oven[index].x_z);
                    // Offset that moves this oven point's zero onto the sweep-temperature zero
                    // after dividing by the ratio.
                    PutNormArray[1, index] = (Int32)Math.Round(senseEEprom.x_z / gain_ratio - oven[index].x_z);
                    PutNormArray[2, index] = (Int32)Math.Round((double)(1 << 14) * gain_ratio);
                    gain_ratio = (double)(senseEEprom.y_g - senseEEprom.y_z) / (double)(oven[index].y_g - oven[index].y_z);
                    PutNormArray[3, index] = (Int32)Math.Round(senseEEprom.y_z / gain_ratio - oven[index].y_z);
                    PutNormArray[4, index] = (Int32)Math.Round((double)(1 << 14) * gain_ratio);
                    gain_ratio = (double)(senseEEprom.z_g - senseEEprom.z_z) / (double)(oven[index].z_g - oven[index].z_z);
                    PutNormArray[5, index] = (Int32)Math.Round(senseEEprom.z_z / gain_ratio - oven[index].z_z);
                    PutNormArray[6, index] = (Int32)Math.Round((double)(1 << 14) * gain_ratio);
                    PutNormArray[7, index] = DegCx10[index];
                }
            }
            else
            {
                // Without gain data every gain is fixed at 16384 and each offset is the plain
                // difference to the interpolated value; z uses z_g.
                for (index = 0; index < NUM_TEMPERATURES; index++)
                {
                    PutNormArray[0, index] = oven[index].temp_h;
                    PutNormArray[1, index] = senseEEprom.x_z - oven[index].x_z;
                    PutNormArray[2, index] = (1 << 14);
                    PutNormArray[3, index] = senseEEprom.y_z - oven[index].y_z;
                    PutNormArray[4, index] = (1 << 14);
                    PutNormArray[5, index] = senseEEprom.z_g - oven[index].z_g;
                    PutNormArray[6, index] = (1 << 14);
                    PutNormArray[7, index] = DegCx10[index];
                }
            }

            sw.Write("\r\nNormalization Array\r\n");

            // Only rows 0 to 6 are logged; row 7 is not written to the log.
            for (senseEEpromIncrement = 0; senseEEpromIncrement < 7; senseEEpromIncrement++)
            {
                for (index = 0; index < NUM_TEMPERATURES; index++)
                {
                    sw.Write(string.Format("{0:D}\t", PutNormArray[senseEEpromIncrement, index]));
                }
                sw.Write(string.Format("\r\n"));
            }
            // 2nd pass, cross tilt compensation
            //   x = x0 + (Cxy * y1 + Cxz * z1 + 2^14) / 2^15
            //   y = y0 + (Cyx * x1 + Cyz * z1 + 2^14) / 2^15
            //   z = z0 + (Czx * x1 + Czy * y1 + 2^14) / 2^15

            for (inter = 0; inter < numAngles; inter++)
            {
                for (index = 0; index < 3; index++)
                {
                    // Adding 2^14 before dividing by 2^15 rounds the Q15 products. For example,
                    // −328 × 1000 + 16384 = −311616, which integer-divides to −9. Integer division
                    // truncates toward zero, so negative sums round differently from positive
                    // ones.
                    cross[0, index, inter] = (raw[0, index, inter] +
                                        (PutCrossComp[3, 0] * raw[1, index, inter] +
                                         PutCrossComp[3, 1] * raw[2, index, inter] + (1 << 14)) / (1 << 15));
                    cross[1, index, inter] = (raw[1, index, inter] +
                                        (PutCrossComp[4, 0] * raw[0, index, inter] +
                                         PutCrossComp[4, 1] * raw[2, index, inter] + (1 << 14)) / (1 << 15));
                    cross[2, index, inter] = (raw[2, index, inter] +
                                        (PutCrossComp[5, 0] * raw[0, index, inter] +
                                         PutCrossComp[5, 1] * raw[1, index, inter] + (1 << 14)) / (1 << 15));
                }
            }
            sw.Write("\r\nCross tilt compensated data \r\n");
            for (inter = 0; inter < numAngles; inter++)
            {
                for (index = 0; index < 3; index++)
                {
                    for (inter_2 = 0; inter_2 < 3; inter_2++)
                    {
                        sw.Write(string.Format("{0:D}\t", cross[inter_2, index, inter]));
                    }
                }
                sw.Write(string.Format("\r\n"));
            }
            // 3rd pass, linearization table calculations
            //   even rows hold the field thresholds of each axis and sign, for the first 90 degrees in angle steps
            //   odd rows hold the gains that belong to those thresholds

            PutLinArray[0, 0] = (cross[0, 1, 18] + cross[0, 2, 18] + 1) / 2;
            // Column 0 is each axis's peak. With 5° steps, index 18 is 90°, 54 is 270°, and 0 and
            // 36 are 0° and 180°. Each threshold averages two series where the axis peaks, and the
            // negative-side entries are negated so all threshold rows hold magnitudes.
            PutLinArray[2, 0] = -(cross[0, 1, 54] + cross[0, 2, 54] - 1) / 2;
            PutLinArray[4, 0] = (cross[1, 0, 54] + cross[1, 2, 0] + 1) / 2;
            PutLinArray[6, 0] = -(cross[1, 0, 18] + cross[1, 2, 36] - 1) / 2;
            PutLinArray[8, 0] = (cross[2, 0, 0] + cross[2, 1, 0] + 1) / 2;
            PutLinArray[10, 0] = -(cross[2, 0, 36] + cross[2, 1, 36] - 1) / 2;

            /* line 1 */
            for (inter = 1; inter < NUM_ANGLES / 4; inter++)
            {
                // Column n averages the four samples n steps either side of the peak, so
                // thresholds fall as n grows. numAngles − inter wraps below index 0; for example,
                // inter 1 reads index 71. The +2 rounds the division by 4.
                PutLinArray[0, inter] = (cross[0, 1, 18 - inter] + cross[0, 1, 18 + inter] +
                                  cross[0, 2, 18 - inter] + cross[0, 2, 18 + inter] + 2) / 4;
                PutLinArray[2, inter] = -(cross[0, 1, 54 - inter] + cross[0, 1, 54 + inter] +
                                   cross[0, 2, 54 - inter] + cross[0, 2, 54 + inter] - 2) / 4;
                PutLinArray[4, inter] = (cross[1, 0, 54 - inter] + cross[1, 0, 54 + inter] +
                                  cross[1, 2, numAngles - inter] + cross[1, 2, inter] + 2) / 4;
                PutLinArray[6, inter] = -(cross[1, 0, 18 - inter] + cross[1, 0, 18 + inter] +
                                   cross[1, 2, 36 - inter] + cross[1, 2, 36 + inter] - 2) / 4;
                PutLinArray[8, inter] = (cross[2, 0, numAngles - inter] + cross[2, 0, inter] +
                                  cross[2, 1, numAngles - inter] + cross[2, 1, inter] + 2) / 4;
                PutLinArray[10, inter] = -(cross[2, 0, 36 - inter] + cross[2, 0, 36 + inter] +
                                    cross[2, 1, 36 - inter] + cross[2, 1, 36 + inter] - 2) / 4;
            }

            /* line 2 */
            double theta;
            // First-guess gains: 2^29·sin(90° − col·5°) / threshold, so gain × threshold / 2^15 ≈
            // 16384·sin(angle).
            for (inter = 1; inter < NUM_LIN_ROWS; inter += 2)
            {
                for (index = 0; index < NUM_ANGLES / 4; index++)
                {
                    theta = Math.PI * (90 - index * angleInc) / 180;
                    // For example, column 0 with threshold 16000 gives 536870912 / 16000 ≈ 33554.
                    PutLinArray[inter, index] = (Int32)Math.Round(536870912 * Math.Sin(theta) / PutLinArray[inter - 1, index]);
                }
            }

            /* line 3: linearize the cross-compensated fields */
            int val, magnitude, sign_ndx, linearization_ndx, linear_value, sum_sq;
            // Applies the first-guess gains to every cross-compensated reading so the mean field
            // length can be measured.
            for (inter = 0; inter < 3; inter++)
            {
                for (index = 0; index < 3; index++)
                {
                    for (inter_2 = 0; inter_2 < numAngles; inter_2++)
                    {
                        val = cross[inter, index, inter_2];
                        magnitude = (val < 0) ? (0 - val) : val;
                        // sign_ndx picks the even threshold row for this axis and sign; for
                        // example, a negative y reading uses row 4·1 + 2 = 6.
                        sign_ndx = 4 * inter;
                        if (val < 0)
                        {
                            sign_ndx += 2;
                        }

                        // Finds the first column whose threshold the magnitude reaches. Because
                        // thresholds fall with column, this is where the reading's angle sits in
                        // the table.
                        for (linearization_ndx = 0; linearization_ndx < NUM_ANGLES / 4; linearization_ndx++)
                        {
                            if (magnitude >= PutLinArray[sign_ndx, linearization_ndx])
                            {
                                break;
                            }
                        }

                        /* compute new cross-field */
                        if (0 == linearization_ndx)
                        {
                            // At column 0 the magnitude is at or above the peak, so the first gain
                            // is used. If no threshold is reached, the last gain is used.
                            // Otherwise the gain is interpolated between columns idx−1 and idx by
                            // where the magnitude lies between their thresholds.
                            linear_value = PutLinArray[sign_ndx + 1, 0];
                        }
                        else if (NUM_ANGLES / 4 == linearization_ndx)
                        {
                            linear_value = PutLinArray[sign_ndx + 1, NUM_ANGLES / 4 - 1];
                        }
                        else
                        {
                            /* interpolate two points */
                            linear_value = PutLinArray[sign_ndx + 1, linearization_ndx - 1] +
                                           (PutLinArray[sign_ndx, linearization_ndx - 1] - magnitude) *
                                           (PutLinArray[sign_ndx + 1, linearization_ndx] -
                                            PutLinArray[sign_ndx + 1, linearization_ndx - 1]) /
                                           (PutLinArray[sign_ndx, linearization_ndx - 1] -
                                            PutLinArray[sign_ndx, linearization_ndx]);
                        }

                        // Dividing by 2^15 leaves values near 16384·sin of the reading's angle.
                        linData[inter, index, inter_2] = (linear_value * val) / (1 << 15);
                    }
                }
            }

            double sum_mag = 0;
            for (index = 0; index < 3; index++)
            {
                for (val = 0; val < numAngles; val++)
                {
                    sum_sq = 0;
                    for (sign_ndx = 0; sign_ndx < 3; sign_ndx++)
                    {
                        sum_sq += linData[sign_ndx, index, val] * linData[sign_ndx, index, val];
                    }
                    sum_mag += Math.Sqrt(sum_sq);
                }
            }
            /* gain that maps the mean field magnitude to 2^43 */
            sum_mag = (double)(3 * NUM_ANGLES) * (double)(1L << 43) / sum_mag;

            /* line 4: rescale the gains with the normalizing gain */
            for (index = 1; index < NUM_LIN_ROWS; index += 4)
            {
                // index runs through 1, 5 and 9, and each pass updates rows index and index+2, so
                // all six gain rows are recomputed with the normalizing numerator.
                for (inter = 0; inter < NUM_ANGLES / 4; inter++)
                {
                    theta = Math.PI * (90 - inter * angleInc) / 180;
                    PutLinArray[index, inter] = (Int32)Math.Round(sum_mag * Math.Sin(theta) / PutLinArray[index - 1, inter]);
                    PutLinArray[index + 2, inter] = (Int32)Math.Round(sum_mag * Math.Sin(theta) / PutLinArray[index + 1, inter]);
                }
            }

            sw.Write("\r\nLinearization table \r\n");
            // Logs each threshold row on its own line, then each gain row, each gain row starting
            // on a new line.
            for (index = 0; index < NUM_LIN_ROWS; index += 2)
            {
                for (inter = 0; inter < NUM_ANGLES / 4; inter++)
                {
                    sw.Write(string.Format("{0:D}\t", PutLinArray[index, inter]));
                }
                sw.Write(string.Format("\r\n"));
            }

            for (index = 1; index < NUM_LIN_ROWS; index += 2)
            {
                sw.Write(string.Format("\r\n"));
                for (inter = 0; inter < NUM_ANGLES / 4; inter++)
                {
                    sw.Write(string.Format("{0:D}\t", PutLinArray[index, inter]));
                }
            }

            // last pass, do linearization of x y z values, and calculate linearization error

            for (inter = 0; inter < NUM_ANGLES; inter++)
            {
                theta = inter * angleInc * Math.PI / 180;
                /* translate x & y */
                inter_tot = (Int32)Math.Round((double)(1 << 14) * Math.Sin(theta));
                // inter_tot and temperature are reused to hold 16384·sin and 16384·cos of the step
                // angle; for example, step 18 (90°) gives 16384 and 0.
                temperature = (Int32)Math.Round((double)(1 << 14) * Math.Cos(theta));
                // Ideal values for [axis, series]: each axis reads zero in its own series, and the
                // other entries follow ±sin or cos of the step angle.
                tempError[0, 0, inter] =
                tempError[1, 1, inter] =
                tempError[2, 2, inter] = 0;
                tempError[1, 0, inter] = 0 - inter_tot;
                tempError[0, 1, inter] =
                tempError[0, 2, inter] = inter_tot;
                tempError[2, 0, inter] =
                tempError[2, 1, inter] =
                tempError[1, 2, inter] = temperature;
            }
            // Repeats the lookup with the final gains, overwriting linData. tempError becomes the
            // linearized value minus the ideal value.
            for (inter = 0; inter < numAngles; inter++)
            {
                for (index = 0; index < 3; index++)
                {
                    for (inter_2 = 0; inter_2 < 3; inter_2++)
                    {
                        val = cross[inter_2, index, inter];
                        magnitude = (val < 0) ? 0 - val : val;
                        sign_ndx = 4 * inter_2;
                        if (val < 0)
                        {
                            sign_ndx += 2;
                        }
                        linearization_ndx = 0;
                        // The same threshold search as above, written as a while loop.
                        while (linearization_ndx < NUM_ANGLES / 4)
                        {
                            if (magnitude >= PutLinArray[sign_ndx, linearization_ndx])
                            {
                                break;
                            }
                            linearization_ndx++;
                        }
                        if (0 == linearization_ndx)
                        {
                            linear_value = PutLinArray[sign_ndx + 1, 0];
                        }
                        else if (NUM_ANGLES / 4 == linearization_ndx)
                        {
                            linear_value = PutLinArray[sign_ndx + 1, NUM_ANGLES / 4 - 1];
                        }
                        else
                        {
                            /* interpolate two points */
                            linear_value = PutLinArray[sign_ndx + 1, linearization_ndx - 1] +
                                           (PutLinArray[sign_ndx, linearization_ndx - 1] - magnitude) *
                                           (PutLinArray[sign_ndx + 1, linearization_ndx] -
                                            PutLinArray[sign_ndx + 1, linearization_ndx - 1]) /
                                           (PutLinArray[sign_ndx, linearization_ndx - 1] -
                                            PutLinArray[sign_ndx, linearization_ndx]);
                        }

                        /* convert table value to something neater to work with */
                        linData[inter_2, index, inter] = (linear_value * val) / (1 << 15);

                        /* remove first guess linearization value */
                        tempError[inter_2, index, inter] = linData[inter_2, index, inter] - tempError[inter_2, index, inter];
                    }
                }
            }
            // Logs, per angle, the nine error values and then the nine linearized values, in
            // series-major order.
            sw.Write("\r\n\r\nLinearization error \r\n");
            for (inter = 0; inter < numAngles; inter++)
            {
                for (index = 0; index < 3; index++)
                {
                    for (inter_2 = 0; inter_2 < 3; inter_2++)
                    {
                        sw.Write(string.Format("{0:D}\t", tempError[inter_2, index, inter]));
                    }
                }
                sw.Write(string.Format("\r\n"));
            }

            sw.Write("\r\n\r\nLinearized data \r\n");
            for (inter = 0; inter < numAngles; inter++)
            {
                for (index = 0; index < 3; index++)
                {
                    for (inter_2 = 0; inter_2 < 3; inter_2++)
                    {
                        sw.Write(string.Format("{0:D}\t", linData[inter_2, index, inter]));
                    }
                }
                sw.Write(string.Format("\r\n"));
            }
            // Closing here flushes the log.
            sw.Write(string.Format("\r\n")); sw.Close();
        }

        // Functions

        private void computeXp()
        {
            // Fits x from series 0 as intercept + Xy·y + Xz·z, using the y and z readings of the
            // same series as regressors.
            for (int i = 0; i < NUM_ANGLES; i++)
            {
                D[i, 1] = raw[1, 0, i];
                D[i, 2] = raw[2, 0, i];
            }
            for (int i = 0; i < 3; i++)
            {
                DtY[i] = 0;
                for (int j = 0; j < NUM_ANGLES; j++)
                {
                    DtY[i] = DtY[i] + D[j, i] * raw[0, 0, j];
                }
            }
            computeCrossGains();
            Xy = R[1];
            Xz = R[2];
        }

        /// <summary>
        /// Fits y from series 1 as intercept + Yx·x + Yz·z.
        /// </summary>
        private void computeYp()
        {
            for (int i = 0; i < NUM_ANGLES; i++)
            {
                D[i, 1] = raw[0, 1, i];
                D[i, 2] = raw[2, 1, i];
            }
            for (int i = 0; i < 3; i++)
            {
                DtY[i] = 0;
                for (int j = 0; j < NUM_ANGLES; j++)
                {
                    DtY[i] = DtY[i] + D[j, i] * raw[1, 1, j];
                }
            }
            computeCrossGains();
            Yx = R[1];
            Yz = R[2];
        }

        /// <summary>
        /// Fits z from series 2 as intercept + Zx·x + Zy·y.
        /// </summary>
        private void computeZp()
        {
            for (int i = 0; i < NUM_ANGLES; i++)
            {
                D[i, 1] = raw[0, 2, i];
                D[i, 2] = raw[1, 2, i];
            }
            for (int i = 0; i < 3; i++)
            {
                DtY[i] = 0;
                for (int j = 0; j < NUM_ANGLES; j++)
                {
                    DtY[i] = DtY[i] + D[j, i] * raw[2, 2, j];
                }
            }
            computeCrossGains();
            Zx = R[1];
            Zy = R[2];
        }

        /// <summary>
        /// Solves the 3×3 normal equations DtD·R = DtY for the current D and DtY. It uses the
        /// adjugate divided by the determinant, which is valid because DtD is symmetric.
        /// </summary>
        private void computeCrossGains()
        {
            int i, j, k;

            // DtD[i, j] is the dot product of D columns i and j over all 72 angles.
            for (i = 0; i < 3; i++)
            {
                for (j = 0; j < 3; j++)
                {
                    DtD[i, j] = 0;
                    for (k = 0; k < NUM_ANGLES; k++)
                    {
                        DtD[i, j] += D[k, i] * D[k, j];
                    }
                }
            }
            /*
                 * calculate Inverse(DtD)
                 *
                 *  DtD = a b c
                 *        d e f
                 *        g h i
                 *
                 *  adjoint: positive minor matrices with alternating signs
                 *  /e f\   /d f\   /d e\
                 *  \h i/   \g i/   \g h/
                 *  -(/b c\)  /a c\  -(/a b\)
                 *  \h i/   \g i/   \g h/
                 *   /b c\  -(/a c\)  /a b\
                 *   \e f/   \d f/   \d e/
                 */
            InvDtD[0, 0] = DtD[1, 1] * DtD[2, 2] - DtD[1, 2] * DtD[2, 1];
            InvDtD[0, 1] = 0 - DtD[0, 1] * DtD[2, 2] + DtD[0, 2] * DtD[2, 1];
            InvDtD[0, 2] = DtD[0, 1] * DtD[1, 2] - DtD[0, 2] * DtD[1, 1];
            InvDtD[1, 0] = 0 - DtD[1, 0] * DtD[2, 2] + DtD[1, 2] * DtD[2, 0];
            InvDtD[1, 1] = DtD[0, 0] * DtD[2, 2] - DtD[0, 2] * DtD[2, 0];
            InvDtD[1, 2] = 0 - DtD[0, 0] * DtD[1, 2] + DtD[0, 2] * DtD[1, 0];
            InvDtD[2, 0] = DtD[1, 0] * DtD[2, 1] - DtD[1, 1] * DtD[2, 0];
            InvDtD[2, 1] = 0 - DtD[0, 0] * DtD[2, 1] + DtD[0, 1] * DtD[2, 0];
            InvDtD[2, 2] = DtD[0, 0] * DtD[1, 1] - DtD[0, 1] * DtD[1, 0];
            // Determinant by expansion along row 0, using the cofactors stored in column 0 of the
            // adjugate.
            double DetDtD = DtD[0, 0] * InvDtD[0, 0] + DtD[0, 1] * InvDtD[1, 0] + DtD[0, 2] * InvDtD[2, 0];
            for (i = 0; i < 3; i++)
            {
                R[i] = 0;
                for (j = 0; j < 3; j++)
                {
                    // The division by the determinant is applied to each term, so InvDtD itself
                    // keeps the unscaled adjugate.
                    R[i] = R[i] + InvDtD[i, j] * DtY[j] / DetDtD;
                }
            }
        }

        /// <summary>
        /// Reads the normalization, cross-compensation and linearization tables from the compass
        /// into the Get* arrays, advancing the word address in the same order PutCalTables writes.
        /// It stops at the first failed request or malformed reply and returns that status.
        /// </summary>
        public eReqStatus GetCalTables(CompassCom comObj)
        {
            UInt16 userEepromStart = normTableStartAdr;
            eReqStatus reqStatus = eReqStatus.TUNE_SUCCESS;
            int index, inter;
            string[] Results;
            char[] delimiters = { '@', ',', '*' };

            //get normalize table
            for (index = 0; index < NUM_NORM_ROWS && reqStatus == eReqStatus.TUNE_SUCCESS; index++)
            {
                // Requests NUM_TEMPERATURES hex words starting at the current address.
                comObj.NmeaObj.NmeaTextOut = string.Format("@P{0:X}?{1:D}T", userEepromStart, NUM_TEMPERATURES);
                reqStatus = comObj.NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT, eTNT_ID.ID_DataNotKnown);
                if (eReqStatus.TUNE_SUCCESS == reqStatus)
                {
                    Results = comObj.NmeaObj.NmeaTextIn.Split(delimiters);
                    // Values are taken from fields 1 through count, so the split must give exactly
                    // count + 2 fields; otherwise the reply counts as a bad sentence.
                    if (NUM_TEMPERATURES + 2 == Results.Length)
                    {
                        for (inter = 0; inter < NUM_TEMPERATURES; inter++)
                        {
                            // Row 0 (temperatures) is parsed as unsigned 16-bit; other rows as
                            // signed, so "FFFF" becomes −1.
                            if (0 == index)
                                GetNormArray[index, inter] = Convert.ToUInt16(Results[inter + 1], 16);
                            else
                                GetNormArray[index, inter] = Convert.ToInt16(Results[inter + 1], 16);
                        }
                        // 12 words of 2 bytes each advance 24 bytes per row; after 8 rows the
                        // address is 0xA9C0.
                        userEepromStart += 2 * NUM_TEMPERATURES;
                    }
                    else
                        reqStatus = eReqStatus.TUNE_BAD_SENTENCE;
                }
            }

            //get number of linearization temperatures and the cross-axis compensation
            if (eReqStatus.TUNE_SUCCESS == reqStatus)
            {
                // 13 words: the temperature count followed by the 12 cross-compensation words.
                comObj.NmeaObj.NmeaTextOut = string.Format("@P{0:X}?13T", userEepromStart);
                reqStatus = comObj.NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT, eTNT_ID.ID_DataNotKnown);
                if (eReqStatus.TUNE_SUCCESS == reqStatus)
                {
                    Results = comObj.NmeaObj.NmeaTextIn.Split(delimiters);
                    if (15 == Results.Length)
                    {
                        GetNumTemps = Convert.ToInt16(Results[1], 16);
                        for (index = 0; index < 6; index++)
                            for (inter = 0; inter < 2; inter++)
                            {
                                // The three zeros (column 0 of rows 0–2) are unsigned; gain deltas
                                // and cross coefficients are signed.
                                if (0 == inter && index < 3)
                                    GetCrossComp[index, inter] = Convert.ToUInt16(Results[(index * 2) + inter + 2], 16);
                                else
                                    GetCrossComp[index, inter] = Convert.ToInt16(Results[(index * 2) + inter + 2], 16);
                            }
                        // 0xA9C0 + 26 = 0xA9DA, the linearization table start.
                        userEepromStart += 2 * 13;
                    }
                    else
                        reqStatus = eReqStatus.TUNE_BAD_SENTENCE;
                }
            }
            // finally get linearization table
            const Int16 MAX_OUT_LENGTH = 18;
            // 12 rows × 18 columns = 216 words, read 16 at a time.
            const Int16 MAX_TABLE_LENGTH = NUM_LIN_ROWS * MAX_OUT_LENGTH;
            Int16 numEntries = 16;

            index = inter = 0;
            for (int tableOffset = 0; tableOffset < MAX_TABLE_LENGTH && eReqStatus.TUNE_SUCCESS == reqStatus; tableOffset += numEntries)
            {
                // 216 = 13 × 16 + 8, so the last request at offset 208 asks for 8 words.
                if (tableOffset + numEntries > MAX_TABLE_LENGTH)
                    numEntries = (Int16)(MAX_TABLE_LENGTH - tableOffset);
                comObj.NmeaObj.NmeaTextOut = string.Format("@P{0:X}?{1:D}T", userEepromStart, numEntries);
                reqStatus = comObj.NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT, eTNT_ID.ID_DataNotKnown);
                if (eReqStatus.TUNE_SUCCESS == reqStatus)
                {
                    Results = comObj.NmeaObj.NmeaTextIn.Split(delimiters);
                    if ((numEntries + 2) == Results.Length)
                    {
                        for (int inter_2 = 0; inter_2 < numEntries; inter_2++)
                        {
                            // Fills GetLinArray row by row, wrapping to the next row after 18
                            // columns. Values are parsed unsigned.
                            GetLinArray[index, inter] = Convert.ToUInt16(Results[inter_2 + 1], 16);
                            if (++inter >= MAX_OUT_LENGTH)
                            {
                                inter = 0;
                                index++;
                            }
                        }
                        userEepromStart += (UInt16)(sizeof(Int16) * numEntries);
                    }
                    else
                        reqStatus = eReqStatus.TUNE_BAD_SENTENCE;
                }
            }

            return reqStatus;
        }

        /// <summary>
        /// Flattens all Put tables into one word list and writes it from 0xA900 in sentences of up
        /// to 16 words. It stops after the first request that does not succeed and returns its
        /// status.
        /// </summary>
        public eReqStatus PutCalTables(CompassCom comObj)
        {
            CalPutStrings = new StringBuilder(1000 * 16 + 300);

            int[] entries;
            int index, inter;
            const int MAX_OUT_LENGTH = 18;
            const int NUM_ENTRIES = 16;
            // 96 normalization words + 1 count word + 12 cross words + 216 linearization words =
            // 325 words, sent as 21 sentences, the last with 5 words.
            int writeEntries = NUM_NORM_ROWS * NUM_TEMPERATURES + 1 + 6 * 2 + NUM_LIN_ROWS * MAX_OUT_LENGTH;
            UInt16 outerEeprom;
            StringBuilder comStr;
            eReqStatus reqStatus = eReqStatus.TUNE_SUCCESS;

            // write all tables
            entries = new int[writeEntries]; int jj = 0;
            for (index = 0; index < NUM_NORM_ROWS; index++)
                for (inter = 0; inter < NUM_TEMPERATURES; inter++)
                    entries[jj++] = PutNormArray[index, inter];
            // The count word lands at 0xA9C0, between the normalization and cross-compensation
            // tables, matching the read order.
            entries[jj++] = NUM_TEMPERATURES;
            for (index = 0; index < 6; index++)
                for (inter = 0; inter < 2; inter++)
                    entries[jj++] = PutCrossComp[index, inter];
            for (index = 0; index < NUM_LIN_ROWS; index++)
                for (inter = 0; inter < MAX_OUT_LENGTH; inter++)
                    entries[jj++] = PutLinArray[index, inter];

            jj = 0;
            while (jj < writeEntries && eReqStatus.TUNE_SUCCESS == reqStatus)
            {
                int kk = jj + NUM_ENTRIES;
                // Each sentence starts at the word address of its first entry: 0xA900 + 2 × index.
                outerEeprom = (UInt16)(normTableStartAdr + 2 * jj);
                // The Int16 cast makes the 4-digit hex format show two's complement; for example,
                // −1 is written as FFFF.
                comStr = new StringBuilder(string.Format("@P{0:X}={1,4:X4}", outerEeprom, (Int16)(entries[jj++])));
                while (jj < kk && jj < writeEntries)
                    comStr.Append(string.Format(",{0,4:X4}", (Int16)(entries[jj++])));
                comObj.NmeaObj.NmeaTextOut = comStr.ToString();
                reqStatus = comObj.NmeaObj.processCommand(eNmeaCmd.NMEA_WRITE_TEXT, eTNT_ID.ID_DataNotKnown);
                // Copies comStr.Length + 5 characters of the sent buffer into CalPutStrings,
                // including the sentence that failed, if any.
                CalPutStrings.Append(comObj.NmeaObj.OutBuf, 0, comStr.Length + 5);
            }

            return reqStatus;
        }
    }
}
