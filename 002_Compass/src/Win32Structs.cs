/*
 * Holds Win32 serial baud-rate values, each equal to its rate in bits per second, and an interop
 * struct laying out a 64-bit count as an unsigned low half and a signed high half, kept in field
 * order.
 */
using System;
using System.Runtime.InteropServices;

namespace Compass
{
    public enum WindowsBaudRates
    {
        CBR_110 = 110,
        CBR_300 = 300,
        CBR_600 = 600,
        CBR_1200 = 1200,
        CBR_2400 = 2400,
        CBR_4800 = 4800,
        CBR_9600 = 9600,
        CBR_14400 = 14400,
        CBR_19200 = 19200,
        CBR_38400 = 38400,
        CBR_56000 = 56000,
        CBR_57600 = 57600,
        CBR_115200 = 115200,
        CBR_128000 = 128000,
        CBR_256000 = 256000
    };

    [StructLayout(LayoutKind.Sequential)]
    public struct _LARGE_INTEGER
    {
        /// <summary>
        /// Both fields are 32-bit, so this struct is 8 bytes.
        /// </summary>
        public UInt32 LowPart;
        public Int32 HighPart;
    } // LARGE_INTEGER
}
