using System;

namespace SyviRen.Tools
{
    public static class MaticTools
    {
        public static string SerialNumber(int i32SerialNumber)
        {
            // Pads to seven digits: 42 gives "0000042".
            return i32SerialNumber.ToString("D7");
        }

        /// <summary>
        /// Convert given string to a valid Matic serial number string id
        /// </summary>
        /// <param name="sSerialNumber"></param>
        /// <returns></returns>
        public static string SerialNumber(string sSerialNumber)
        {
            int i32SerialNumber;

            // Values up to 9999999 still fit the seven-digit form.
            if (!Int32.TryParse(sSerialNumber, out i32SerialNumber) || i32SerialNumber > 9999999)
            {
                throw new ArgumentException("Illegal serial number specified!\r\n" + sSerialNumber);
            }

            return SerialNumber(i32SerialNumber);
        }

        /// <summary>
        /// Parse matic data label into its components S-I-SI
        /// as described in the Matic Service Manual
        /// </summary>
        /// <param name="strKey"></param>
        /// <param name="iS"></param>
        /// <param name="iI"></param>
        /// <param name="iSI"></param>
        public static void ParseSISI(string strKey, ref Int32 iS, ref Int32 iI, ref Int32 iSI)
        {
            // Expects keys like "S12I3SI4", which give iS=12, iI=3, iSI=4. The S value is read
            // from index 1, so the key must start with S. Ranges are S 1..255, I 0..255 and SI
            // 0..10. On a throw, parts parsed earlier may already be written to the ref arguments.
            int iPos1 = strKey.IndexOf("S");
            int iPos2 = strKey.IndexOf("I");
            int iPos4 = strKey.IndexOf("SI");

            if (iPos1 < 0 || iPos2 < 0 || iPos4 < 0)
            {
                throw new ArgumentException("Illegal data key specified!\r\n" + strKey);
            }

            if (!Int32.TryParse(strKey.Substring(1, iPos2 - 1), out iS) || iS > 255 || iS < 1)
            {
                throw new ArgumentException("Illegal data key specified!!\r\n" + strKey);
            }
            if (!Int32.TryParse(strKey.Substring(iPos2 + 1, iPos4 - iPos2 - 1), out iI) || iI > 255 || iI < 0)
            {
                throw new ArgumentException("Illegal data key specified!!\r\n" + strKey);
            }
            if (!Int32.TryParse(strKey.Substring(iPos4 + 2), out iSI) || iSI > 10 || iSI < 0)
            {
                throw new ArgumentException("Illegal data key specified!!\r\n" + strKey);
            }
        }
    }
}
