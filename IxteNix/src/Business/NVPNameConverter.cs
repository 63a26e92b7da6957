/*
 * Renames, in place, each NVP whose name starts with "d" by reading the next four characters as
 * hex view, tab and line numbers, so "d10A3" becomes "S1I10SI3". Names that are too short or not
 * hex stay unchanged, because the parse error is swallowed.
 */
using System;
using System.Globalization;

namespace IxteNix.Business
{
    public class NVPNameConverter
    {
        public static void ConvertToSISI(Data.NVP[] anvp)
        {
            foreach (var oNVP in anvp)
            {
                if (oNVP.Name.Substring(0, 1) == "d")
                {
                    try
                    {
                        int iView = int.Parse(oNVP.Name.Substring(1, 1), NumberStyles.AllowHexSpecifier);
                        int iTab = int.Parse(oNVP.Name.Substring(2, 2), NumberStyles.AllowHexSpecifier);
                        int iLine = int.Parse(oNVP.Name.Substring(4, 1), NumberStyles.AllowHexSpecifier);
                        oNVP.Name = "S" + iView.ToString() + "I" + iTab.ToString() + "SI" + iLine.ToString();
                    }
                    catch (Exception) { }
                }
            }
        }     
    }
}
