/*
 * Normalizes text values: serial numbers get a fixed "DA" plus seven-digit form, decimal strings
 * are formatted to a given digit count, and commas or double quotes are replaced or removed. The
 * methods are independent and keep no state.
 */
using System;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.Drawing.Printing;

namespace SyviRen.Tools
{
    public static class FormatTools
    {
        public static string FormatSerialNumber(string sSerialNumberIn)
        {
            string sReturn = sSerialNumberIn.Trim().ToUpper();
            int iIn;
            // A leading "DA" is optional, so " da1234567" and "1234567" both end as "DA1234567";
            // input shorter than two characters after trimming makes Substring throw before this
            // check.
            if (sReturn.Substring(0, 2).Equals("DA"))
            {
                if (!Int32.TryParse(sReturn.Substring(2), out iIn))
                {
                    throw new ArgumentException("Illegal serial number specified: " + sSerialNumberIn);
                }
            }
            else
            {
                if (!Int32.TryParse(sReturn, out iIn))
                {
                    throw new ArgumentException("Illegal serial number specified: " + sSerialNumberIn);
                }
            }
            // Only 1000000 to 7000000 pass, so every accepted number already has seven digits.
            if (iIn < 1000000 || iIn > 7000000)
            {
                throw new ArgumentException("Illegal serial number specified: " + sSerialNumberIn);
            }
            sReturn = "DA" + String.Format("{0:0000000}", iIn);
            return sReturn;
        }

        //-------------------------------------
        public static string CommaToDot(string sIn)
        {
            if (!String.IsNullOrEmpty(sIn))
            {
                return sIn.Replace(",", ".");
            }
            else
            {
                return "";
            }
        }
        //-------------------------------------
        public static string DecimalDigits(string sIn, int digits)
        {
            Double dVal = 0;
            // Parsing and the F format both follow the current culture; "3.14159" with 2 digits
            // gives "3.14" where the dot is the decimal separator.
            if (!Double.TryParse(sIn, out dVal))
            {
                throw new Exception("Error parsing text '" + sIn + "' as double value!");
            }
            return String.Format("{0:F" + digits.ToString() + "}", dVal);
        }
        //-------------------------------------
        public static string RemoveQuotes(string sIn)
        {
            string sOut = "";
            // Splitting on the quote and joining the pieces drops every double quote, so a"b"c
            // becomes abc.
            string[] parts = sIn.Split(new Char[] { '\"' });
            foreach (string piece in parts)
            {
                sOut = sOut + piece;
            }
            return sOut;
        }
    }
}
