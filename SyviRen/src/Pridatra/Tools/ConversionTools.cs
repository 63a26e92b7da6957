using System;

namespace SyviRen.Pridatra.Tools
{
    /// <summary>
    /// Buffers are hex strings with two hex characters per byte, and Offset counts bytes, so the
    /// character index is Offset*2. Multi-byte values are stored most significant byte first.
    /// Readers return 0 or false when the offset lies past the end. Writers replace characters in
    /// place and keep the buffer length.
    /// </summary>
    public static class ConversionTools
    {
        public const string sInvalidVal = "--//--";

        public static string ArrayFromString(string sIn)
        {
            string sOut = "";
            for (int i = 0; i < sIn.Length; i++)
            {
                // Only the low 8 bits of each character survive the cast. The trailing "00" is the
                // terminator that StringFromArray stops at, so "AB" gives "414200".
                byte b = (byte)sIn[i];
                sOut = sOut + b.ToString("X2");
            }
            return sOut + "00";
        }

        public static bool BitFromArray(string s, int Offset, int bit)
        {
            if ((Offset * 2 + 2) > s.Length)
            {
                // Return default value
                return false;
            }
            else
            {
                // The mask is 2^bit, so bit runs 0..7. For example, byte "A5" with bit 2 gives
                // 0xA5 & 0x04 = 4, which is true.
                return ((int.Parse(s.Substring(Offset * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier) & Convert.ToInt64(Math.Round(Math.Pow(2, bit)))) > 0);
            }
        }

        public static string BitToArray(string s, int Offset, int bit, bool Value)
        {
            string sReturn = "";
            string hex = s.Substring(Offset * 2, 2);
            if (hex == "")
            {
                return sReturn;
            }
            byte b = (byte)int.Parse(hex, System.Globalization.NumberStyles.AllowHexSpecifier);
            if (Value == true)
            {
                // Sets the bit. For example, 0x0E with bit 0 gives 0x0F.
                b = (byte)(b | (long)Math.Round(Math.Pow(2, bit)));
            }
            else
            {
                // Clears the bit. For example, 0x0F with bit 0 gives 0x0E.
                b = (byte)(b & ~(long)Math.Round(Math.Pow(2, bit)));
            }
            hex = HexString(b, 2);
            return s.Substring(0, Offset * 2) + hex + s.Substring(Offset * 2 + 2);
        }

        /// <summary>
        /// Returns the Byte value specified by Offset from a data array in
        /// as HEX ASCII string in sArray.
        /// </summary>
        /// <param name="s"></param>
        /// <param name="Offset"></param>
        /// <returns></returns>
        public static byte ByteFromArray(string s, int Offset)
        {
            string HexByte;
            // A byte past the end of the buffer reads as 0.
            if ((Offset * 2 + 2) <= s.Length)
            {
                HexByte = s.Substring(Offset * 2, 2);
            }
            else
            {
                HexByte = "00";
            }
            return (byte)int.Parse(HexByte, System.Globalization.NumberStyles.AllowHexSpecifier);
        }

        /// <summary>
        /// Stores the given Byte Value in the data array in sArray.
        /// as HEX ASCII string in specified Offset.
        /// </summary>
        /// <param name="s"></param>
        /// <param name="Offset"></param>
        /// <param name="Value"></param>
        /// <returns></returns>
        public static string ByteToArray(string s, int Offset, byte Value)
        {
            string sValue = HexString(Value, 2);
            return (s.Substring(0, Offset * 2) + sValue + s.Substring(Offset * 2 + 2));
        }

        //------------------------------------------------------------------------
        public static int StringToInt32Def(string sIn, int i32Default)
        {
            int iOut = i32Default;
            int iVal;
            if (Int32.TryParse(sIn, out iVal))
            {
                iOut = iVal;
            }
            return iOut;
        }

        //------------------------------------------------------------------------
        public static string GroupInTwo(string sIn)
        {
            string sOut = "";
            // Expects an even length, since an odd tail makes Substring throw. The output keeps a
            // trailing blank: "0A1B" gives "0A 1B ".
            for (int i = 0; i < sIn.Length; i = i + 2)
            {
                sOut = sOut + sIn.Substring(i, 2) + " ";
            }
            return sOut;
        }

        /// <summary>
        /// Converts an 64 bit integer value into a HEX representation.
        /// </summary>
        /// <param name="Value">
        /// integer value
        /// </param>
        /// <param name="Digits">
        /// Digits specifies how many hex digits will be returned in the result
        /// 0: Digits will be calculated as needed
        /// >0: Digits will be zero padded if To few
        /// </param>
        /// <returns>
        /// converted value as HEX string
        /// </returns>
        public static string HexString(long Value, int Digits)
        {
            // Digits 0 gives the minimal form. Otherwise the value is left-padded with zeros, so
            // 10 with 4 gives "000A". The result is empty when the hex form is longer than Digits:
            // 0x1234 with 2 gives "". A negative long prints as 16 hex digits.
            string ts = "";
            int tDigits = Digits;
            if (tDigits == 0)
            {
                return Value.ToString("X");
            }
            if (tDigits > 0)
            {
                string t = Value.ToString("X");
                short ss = (short)(Digits - t.Length + 1);
                if (ss > 0)
                {
                    ts = new string('0', Digits);
                    ts = ts.Substring(0, ss - 1) + t + ts.Substring(ss - 1 + t.Length);
                    return ts;
                }
                else
                {
                    return ts;
                }
            }
            return ts;
        }

        /// <summary>
        /// Converts a Byte array into a HEX string value.
        /// </summary>
        /// <param name="sData">
        /// data byte aray
        /// </param>
        /// <param name="count">
        /// number of items in byte array
        /// </param>
        /// <returns>
        /// converted value as HEX string
        /// </returns>
        public static string HexStringFromByteArray(ref byte[] sData, int count)
        {
            string sTemp = "";
            for (int i = 0; i < count; i++)
            {
                // count must not exceed sData.Length. Each byte adds two digits.
                sTemp = sTemp + HexString(sData[i], 2);
            }
            return sTemp;
        }

        public static byte[] HexStringToByteArray(ref string InString)
        {
            // Convert a hex string into a byte array
            int n = InString.Length;
            // An odd length is padded on the right through the ref argument, so the caller's
            // string changes. "ABC" becomes "ABC0", which gives { 0xAB, 0xC0 }.
            if ((n % 2) > 0)
            {
                InString = InString + "0";
                n = n + 1;
            }
            int i;
            // n / 2 - 1 + 1 is simply n / 2 bytes.
            byte[] buf = new byte[n / 2 - 1 + 1];
            for (i = 0; i <= (n - 2); i += 2)
            {
                buf[i / 2] = (byte)int.Parse(InString.Substring(i, 2), System.Globalization.NumberStyles.AllowHexSpecifier);
            }
            return buf;
        }

        /// <summary>
        /// Converts a 16 bit integer value from the specified Offset of a data array
        /// into a signed integer (16 Bit) value .
        /// </summary>
        /// <param name="sArray">
        ///Data array as HEX ASCII string 
        /// </param>
        /// <param name="iOffset">
        ///Offset for 16 bit integer value 
        /// </param>
        /// <returns>
        /// signed integer 16 bit value
        /// </returns>
        public static short IntegerFromArray(string sArray, int iOffset)
        {
            try
            {
                string HexInt;
                if ((iOffset * 2 + 4) <= sArray.Length)
                {
                    HexInt = sArray.Substring(iOffset * 2, 4);
                }
                else
                {
                    HexInt = "0000";
                }

                // Four hex digits parse as 0..65535 in an int. The sign is restored by hand below:
                // "FFFE" gives 65534, minus 0x10000, which is -2.
                int iReturn = int.Parse(HexInt, System.Globalization.NumberStyles.AllowHexSpecifier);
                if (iReturn > 0x7FFF)
                {
                    return (short)(iReturn - 0x10000);
                }
                else
                {
                    return (short)iReturn;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Converts a 16-bit integer value into a 4 digit HEX representation in 
        /// the given buffer.
        /// </summary>
        /// <param name="s">
        /// buffer as HEXstring
        /// </param>
        /// <param name="Offset">
        /// Offset in byte units (16 bit?)
        /// </param>
        /// <param name="Value">
        /// 16-bit input value
        /// </param>
        /// <returns>
        /// converted buffer
        /// </returns>
        public static string IntegerToArray(string s, int Offset, short Value)
        {
            string sValue;
            sValue = HexString((ushort)Value, 4);
            return (s.Substring(0, Offset * 2) + sValue + s.Substring(Offset * 2 + 4));
        }

        /// <summary>
        /// Converts a long Value as returned from a Pridatra into a 
        /// readable string which represents the amount of time
        /// </summary>
        /// <param name="l"></param>
        /// <returns></returns>
        public static string Long2Time(int l)
        {
            // Counts 365-day years, with no leap days. For example, 90061 seconds gives "0 y 1 d
            // 01:01:01".
            int iSec;
            int iMin;
            int iHour;
            int iDay;
            int iYears;

            iSec = l % 60;
            l = l / 60;
            iMin = l % 60;
            l = l / 60;
            iHour = l % 24;
            l = l / 24;
            iDay = l % 365;
            iYears = l / 365;

            return iYears.ToString() + " y " + iDay.ToString() + " d " + iHour.ToString("00") + ":" + iMin.ToString("00") + ":" + iSec.ToString("00");
        }

        /// <summary>
        /// Converts a 32-bit integer value from the specified Offset of a data
        /// array into a signed integer (32 Bit) value.
        /// </summary>
        /// <param name="sArray">
        ///data array as HEX ASCII string 
        /// </param>
        /// <param name="iOffset">
        ///Offset for 32 bit integer value 
        /// </param>
        /// <returns>
        /// signed integer 32 bit value
        /// </returns>
        public static int LongFromArray(string sArray, int iOffset)
        {
            string HexLong;
            try
            {
                if ((iOffset * 2 + 8) <= sArray.Length)
                {
                    HexLong = sArray.Substring(iOffset * 2, 8);
                }
                else
                {
                    HexLong = "00000000";
                }

                // With the hex specifier, int.Parse reads eight digits as two's complement, so
                // "FFFFFFFF" gives -1.
                return int.Parse(HexLong, System.Globalization.NumberStyles.AllowHexSpecifier);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static float ReScale(float sVal, float inMin, float inMax, float outMin, float outMax)
        {
            // The input is clamped to [inMin, inMax] and then mapped linearly. For example, 5 in
            // 0..10 onto 0..100 gives 50. Equal inMin and inMax give NaN, because the division
            // becomes 0/0.
            sVal = (sVal < inMin ? inMin : sVal);
            sVal = (sVal > inMax ? inMax : sVal);
            return ((sVal - inMin) / (inMax - inMin) * (outMax - outMin) + outMin);
        }

        /// <summary>
        /// Converts a 32-bit integer value into a 8 digit HEX representation in 
        /// the given buffer.
        /// </summary>
        /// <param name="s">
        /// buffer as HEXstring 
        /// </param>
        /// <param name="Offset">
        /// Offset in byte units
        /// </param>
        /// <param name="Value">
        ///32-bit input value
        /// </param>
        /// <returns>
        /// converted buffer
        /// </returns>
        public static string LongToArray(string s, int Offset, int Value)
        {
            string sValue;
            sValue = HexString((uint)Value, 8);
            return (s.Substring(0, Offset * 2) + sValue + s.Substring(Offset * 2 + 8));
        }

        public static string String2Time(string s)
        {
            // Convert a string representing seconds into a readable string representing the amount of time
            try
            {
                // Parses with the current culture. Non-integer text throws from int.Parse.
                return Long2Time(int.Parse(s));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Converts the hex representation of a character string stored in the 
        /// supplied data array into a normal string (8bit character set)  
        /// </summary>
        /// <param name="sIn">
        /// source array
        /// </param>
        /// <returns>
        /// converted string
        /// </returns>
        public static string StringFromArray(string sIn)
        {
            byte b;
            string sOut = "";
            try
            {
                // Bytes map to characters 0..255, and reading stops at the first 00 byte. Without
                // a 00 byte the result is empty, so text stored by ArrayFromString carries its
                // terminator.
                if (sIn.Length % 2 != 0)
                {
                    throw new Exception("Illegal input data length");
                }
                for (int i = 0; i < sIn.Length / 2; i++)
                {
                    b = (byte)int.Parse(sIn.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier);
                    if (b == 0)
                    {
                        return sOut;
                    }
                    else
                    {
                        sOut = sOut + ((char)b).ToString();
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return "";
        }

        /// <summary>
        /// Converts a hex formatted 16 bit string value stored in a HEX ASCII data
        /// array into a word (16 bit) value.
        /// </summary>
        /// <param name="s">
        ///Data array in HEX format 
        /// </param>
        /// <param name="Offset">
        ///16 bit Offset in ASCII (HEX) Characters? 
        /// </param>
        /// <returns>
        /// The converted 16 bit value
        /// </returns>
        public static ushort WordFromArray(string s, int Offset)
        {
            string HexWord;
            // Offset counts bytes here as well, because the character index is Offset*2.
            if ((Offset * 2 + 4) <= s.Length)
            {
                HexWord = s.Substring(Offset * 2, 4);
            }
            else
            {
                HexWord = "0000";
            }
            // Unsigned, unlike IntegerFromArray: "FFFE" stays 65534.
            return (ushort)int.Parse(HexWord, System.Globalization.NumberStyles.AllowHexSpecifier);
        }

        /// <summary>
        /// Converts a 16 bit integer value into the hex-character representation (4 Bytes) of a 16 bit value integer into the Offset specified.
        /// </summary>
        /// <param name="s">
        /// data array in HEX format 
        /// </param>
        /// <param name="Offset">
        ///Offset in ASCII (HEX)-character space 
        /// </param>
        /// <param name="Value">
        ///16 bit unsigned integer value
        ///</param>
        /// <returns>
        /// The modified data array
        /// </returns>
        public static string WordToArray(string s, int Offset, ushort Value)
        {
            string sValue;
            sValue = HexString(Value, 4);
            return (s.Substring(0, Offset * 2) + sValue + s.Substring(Offset * 2 + 4));
        }

        /// <summary>
        /// Converts a string into a double value accepting comma or dot as numeric input
        /// i.e. works independent from the current Culture
        /// </summary>
        /// <param name="sIn">
        /// Input string
        /// </param>
        /// <returns>
        /// Converted double value
        /// </returns>
        public static double StringToDouble(string sIn)
        {
            try
            {
                // Commas become dots before an invariant parse, so "3,5" gives 3.5. Text with
                // grouping separators, such as "1.000,5", fails and is rethrown with the input
                // text.
                sIn = sIn.Trim().Replace(",", ".");
                return System.Double.Parse(sIn, System.Globalization.CultureInfo.InvariantCulture);
            }
            catch (Exception ex)
            {
                throw new Exception("Error converting string to double value: " + sIn, ex);
            }
        }

    }
}
