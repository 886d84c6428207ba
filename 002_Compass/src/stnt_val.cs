/*
 * Holds one value record: a status byte, a type character, a target address, and separate get and
 * put slots as both 16-bit numbers and character buffers.
 */
using System;

namespace Compass
{
    public struct sTNT_VAL
    {
        public byte status;
        public char dataType;
        public short targetAdr;
        public UInt16 getVal;
        public UInt16 putVal;
        public char[] getStr;
        public char[] putStr;
        /// <summary>
        /// Zeroes both numbers and allocates new 16-character buffers; a default-constructed struct
        /// would leave getStr and putStr null.
        /// </summary>
        public sTNT_VAL(byte st, char dt, short ta)
        {
            status = st;
            dataType = dt;
            targetAdr = ta;
            getVal = 0;
            putVal = 0;
            getStr = new char[16];
            putStr = new char[16];
        }
    };
}
