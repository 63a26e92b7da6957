/*
 * Turns the motor characteristics in an NVPDictionary into the attribute values used for serials,
 * changing the given dictionary in place and returning it. Numeric values are reformatted with
 * CommaToDot and DecimalDigits. Voltage fields for star, delta and star-delta connection are
 * filled according to MOT-SCH-ART, and motor type, operating mode and thermal protection codes are
 * mapped into new t-prefixed keys. SetValue adds keys that don't exist yet, while every
 * single-argument GetValue throws when its key is missing or empty, so those keys are required.
 */
using System;
using System.Linq;
using SyviRen.Tools;
using IxteNix.Business;

namespace IxteNix.Serials
{
    public static class Motor
    {
        /// <summary>
        /// Converts Merkmale from IfaX to Serial-Attributs
        /// </summary>
        /// <param name="oMerkmale"></param>
        /// <exception cref="Exception"></exception>
        public static NVPDictionary Convert(NVPDictionary oMerkmale)
        {
            String sValue = "";

            //******************************************
            //****** Spannungsberechnung ***************
            //******************************************
            sValue = oMerkmale.GetValue("MOT-SCH-ART", false);
            // Voltage and current are read before the connection type is checked, so both must be
            // present even for connection types that don't use them.
            String sSpannung = oMerkmale.GetValue("MOT-SPANNUNG");
            String sStrom = oMerkmale.GetValue("MOT-N-STROM");
            // The current is stored reformatted here; the star-delta branch later overwrites it
            // with a value built from the raw sStrom read above.
            oMerkmale.SetValue("MOT-N-STROM", FormatTools.CommaToDot(FormatTools.DecimalDigits(sStrom, 2)));
            if (!String.IsNullOrEmpty(sValue))
            {
                sValue = sValue.ToUpper();
                if (sValue.Equals("STERN"))
                {
                    // The unused connection side gets "---" as its value.
                    oMerkmale.SetValue("MOT-SPANS", sSpannung);
                    oMerkmale.SetValue("MOT-SPAND", "---");
                }
                else if (sValue.Equals("DREIECK"))
                {
                    oMerkmale.SetValue("MOT-SPANS", "---");
                    oMerkmale.SetValue("MOT-SPAND", sSpannung);
                }
                else if (sValue.Equals("ST.-DR."))
                {
                    float dSp = 0;
                    float dIm = 0;
                    if (!float.TryParse(sSpannung, out dSp)) throw new Exception("Illegal value for [MOT-SPANNUNG]: " + sSpannung);
                    if (!float.TryParse(sStrom, out dIm)) throw new Exception("Illegal value for [MOT-STROM]: " + sStrom);
                    // The voltage is divided by 1.732 and rounded to tens: 400 gives 400 / 1.732 =
                    // 230.9, and 23.09 rounds to 23, so 230. The current is multiplied by 1.732,
                    // so 5 gives 8.66, formatted as "8.7".
                    dSp = (float)(Math.Round((dSp / 1.732 / 10)) * 10);
                    dIm = (float)(dIm * 1.732);
                    // MOT-N-STROM becomes the raw current passed through DecimalDigits with one
                    // digit, a slash and the scaled current, for example "5.0/8.7" for the numbers
                    // above.
                    sStrom = FormatTools.DecimalDigits(sStrom.Trim(), 1) + "/" + (String.Format("{0:0.0}", dIm));

                    oMerkmale.SetValue("MOT-SPANS", sSpannung);
                    oMerkmale.SetValue("MOT-SPAND", String.Format("{0:0}", dSp));
                    oMerkmale.SetValue("MOT-SPANNUNG", FormatTools.CommaToDot(sSpannung + "/" + String.Format("{0:0}", dSp)));
                    oMerkmale.SetValue("MOT-N-STROM", FormatTools.CommaToDot(sStrom));
                    oMerkmale.SetValue("MOT-SYMSTAR", "Y");
                    oMerkmale.SetValue("MOT-SYMDELT1", "<");
                    oMerkmale.SetValue("MOT-SYMDELT2", "-");
                    oMerkmale.SetValue("MOT-SPANS1", sSpannung);
                    oMerkmale.SetValue("MOT-SPAND1", String.Format("{0:0}", dSp));
                    // This last write leaves MOT-SPANNUNG empty; the star and delta voltages stay
                    // in MOT-SPANS/MOT-SPANS1 and MOT-SPAND/MOT-SPAND1.
                    oMerkmale.SetValue("MOT-SPANNUNG", "");
                }
                else if (!(sValue.Equals("DOPPELST") || sValue.Equals("L-WICKL.") || sValue.Equals("DOPPELSC") || sValue.Equals("PERMMAG")))
                {
                    // The codes DOPPELST, L-WICKL., DOPPELSC and PERMMAG pass without any voltage
                    // fields being set; any other code not handled above is rejected.
                    throw new Exception("Illegal value for field Motor-Schaltungs-Art: [MOT-SCH-ART]: " + sValue);
                }
            }
            else if (!oMerkmale.GetValue("MOT-MOTORART").Equals("C"))
            {
                // An empty or absent connection type is allowed only when MOT-MOTORART is "C"; a
                // missing MOT-MOTORART throws from GetValue.
                throw new Exception("Empty value for field Motor-Schaltungs-Art: [MOT-SCH-ART]!\r\n" +
                    "Empty values are only allowed for [MOT-MOTORART]='C'");
            }

            //******************* COSPHI ***********************
            oMerkmale.SetValue("MOT-N-CPHI", FormatTools.CommaToDot(FormatTools.DecimalDigits(oMerkmale.GetValue("MOT-N-CPHI"), 2)));

            //******************* f ***********************
            oMerkmale.SetValue("MOT-FREQ", FormatTools.CommaToDot(oMerkmale.GetValue("MOT-FREQ")));

            //******************* Leistung ****************
            oMerkmale.SetValue("MOT-N-LEIST", FormatTools.CommaToDot(FormatTools.DecimalDigits(oMerkmale.GetValue("MOT-N-LEIST"), 2)));

            //******************************************
            //********** Motorart-Typ konvertieren *****
            //******************************************
            sValue = oMerkmale.GetValue("MOT-ART");
            // An empty value is rejected with the "empty" message, though an empty value would
            // normally already have thrown in GetValue.
            if (sValue.Length > 0)
            {
                // tMOT-ART is the first character, so "3~" gives "3" and "DC" gives "D"; any other
                // value starting with a non-digit throws.
                oMerkmale.SetValue("tMOT-ART", sValue.Substring(0, 1));
                if (char.IsDigit(sValue.ToCharArray()[0]))
                {
                    oMerkmale.SetValue("tMOT-ART", sValue.Substring(0, 1));
                }
                else if (!sValue.Equals("DC"))
                {
                    throw new Exception("Illegal value for field Motor-Art: [MOT-ART]: " + sValue);
                }

            }
            else throw new Exception("Empty value for field Motor-Art: [MOT-ART]: " + sValue);

            //******************************************
            //************ Betriebsart-Typ konvertieren 
            //******************************************
            sValue = oMerkmale.GetValue("MOT-IDISO");
            // Operating mode F maps to an empty tMOT-IDISO; any other value is copied unchanged.
            if (sValue.Equals("F"))
                sValue = "";
            oMerkmale.SetValue("tMOT-IDISO", sValue);


            //******************************************
            //************* Thermoschutz 
            //******************************************
            sValue = oMerkmale.GetValue("MOT-TSCHUTZ");
            if (String.IsNullOrEmpty(sValue))
                throw new Exception("Empty value for field [MOT-TSCHUTZ]: " + sValue);
            // Thermal protection codes map to display text, for example 1K to PTC and TK to
            // PTC/TC; "--" is kept and any other code throws.
            if (sValue.Equals("1T"))
                sValue = "TC";
            else if (sValue.Equals("1K"))
                sValue = "PTC";
            else if (sValue.Equals("2K"))
                sValue = "2xPTC";
            else if (sValue.Equals("TK"))
                sValue = "PTC/TC";
            else if (sValue.Equals("--"))
                sValue = "--";
            else throw new Exception("Illegal value for field [MOT-TSCHUTZ]: " + sValue);
            oMerkmale.SetValue("tMOT-TSCHUTZ", sValue);
            oMerkmale.SetValue("tMOT-TSCHUTZ1", "Schutz / Protection: " + sValue);

            return oMerkmale;
        }
    }
}
