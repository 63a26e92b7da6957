/*
 * Joins continuation entries into their base entry. After sorting by name, any name longer than
 * five characters whose sixth character isn't '0' has its value appended to the first output entry
 * sharing the same five-character prefix, so ABCDE0="foo" and ABCDE1="bar" become one
 * ABCDE0="foobar". The appended-to objects are the same instances as in the input array, so their
 * values change there too.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace IxteNix.Data
{
    public static class NVPTools
    {

        public static NVP[] MergeNVPArray(NVP[] nvpin)
        {
            List<NVP> ilNVPSorted = new List<NVP>();
            List<NVP> ilNVPOut = new List<NVP>();

            ilNVPSorted.AddRange(nvpin);
            ilNVPSorted.Sort(delegate (NVP n1, NVP n2) { return n1.Name.CompareTo(n2.Name); });

            foreach (NVP nvp in ilNVPSorted)
            {
                if (nvp.Name.Length > 5 && nvp.Name.Substring(5, 1) != "0")
                {
                    try
                    {
                        NVP oNVP = ilNVPOut.Find(delegate (NVP n) { return n.Name.Length > 5 && n.Name.Substring(0, 5).CompareTo(nvp.Name.Substring(0, 5)) == 0; });
                        if (oNVP != null)
                        {
                            if (nvp.Value.Length > 0)
                            {
                                oNVP.Value += nvp.Value;
                            }
                        }
                        else
                        {
                            // With no earlier entry for the prefix, the continuation itself
                            // becomes the base that later ones are appended to.
                            ilNVPOut.Add(nvp);
                        }
                    }
                    catch (Exception ex)
                    {
                        throw new Exception("i='" + nvp.Name + "'", ex);
                    }                    
                }
                else
                {
                    ilNVPOut.Add(nvp);
                }
            }

            return ilNVPOut.ToArray();
        }
    }  
}
