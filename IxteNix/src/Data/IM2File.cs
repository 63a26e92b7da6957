/*
 * Reads and writes a line-based text format: a bracketed GUID header line followed by Name="Value"
 * lines, where '#' starts a comment. GUIDFromFile pulls the header out, LoadFromFile turns the
 * Name=Value lines into an NVP array, and SaveToFile writes a header and pairs in the layout both
 * readers expect. All three use Encoding.Default, and both readers report a missing file before
 * any reading starts.
 */
using System;
using System.Collections.Generic;
using SyviRen.Tools;

namespace IxteNix.Data
{
    public class IM2File
    {
        /// <summary>
        /// Returns the text of the first line containing "[{" with its first and last characters
        /// cut off, so "[{A1}]" yields "{A1}"; returns an empty string when no such line exists.
        /// </summary>
        public string GUIDFromFile(string sFileName)
        {
            String sResult = "";

            if (!System.IO.File.Exists(sFileName))
            {
                throw new Exception("File not found!\n" + sFileName);
            }

            try
            {
                System.IO.StreamReader srFile = new System.IO.StreamReader(sFileName, System.Text.Encoding.Default);
                while (!srFile.EndOfStream)
                {
                    // Trimming first puts the brackets at the line ends, which the Substring below
                    // relies on; a '#' comment after the header is removed and the rest trimmed
                    // again for the same reason.
                    String currentLine = srFile.ReadLine().Trim();
                    if (currentLine.IndexOf('#') >= 0)
                        currentLine = currentLine.Substring(0, currentLine.IndexOf('#')).Trim();
                    if (currentLine.Contains("[{"))
                    {
                        sResult = currentLine.Substring(1, currentLine.Length - 2);
                        break;
                    }
                }
                srFile.Close();
            }
            catch (Exception ex)
            {
                throw new Exception("Error reading from File!\r\n" + sFileName, ex);
            }

            return sResult;
        }

        /// <summary>
        /// Loads all NVPs from a IM2-File into the given array
        /// </summary>
        /// <param name="sFileName">Name of the file containg the NVP</param>
        /// <param name="bCheck">Throw an exception if a key occurs more than once</param>
        public NVP[] LoadFromFile(string sFileName, bool bCheck = true)
        {
            Dictionary<String, String> dicMerkmale = new Dictionary<string, string>();
            NVP[] arrMerkmale = null;
            if (!System.IO.File.Exists(sFileName))
            {
                throw new Exception("File not found!\n" + sFileName);
            }

            try
            {
                System.IO.StreamReader srFile = new System.IO.StreamReader(sFileName, System.Text.Encoding.Default);
                while (!srFile.EndOfStream)
                {
                    String currentLine = srFile.ReadLine();
                    // A '#' anywhere, even inside a quoted value, cuts off the rest of the line.
                    if (currentLine.IndexOf('#') >= 0)
                        currentLine = currentLine.Substring(0, currentLine.IndexOf('#')).Trim();
                    // Lines without '=' are skipped, which includes the GUID header; the key ends
                    // at the first '=', so a value may itself contain '='.
                    if (currentLine.Contains("="))
                    {
                        String sKey = currentLine.Substring(0, currentLine.IndexOf('=')).Trim();
                        String sValue = FormatTools.RemoveQuotes(currentLine.Substring(currentLine.IndexOf('=') + 1)).Trim();
                        // Every key except S1I220SI0 gets its commas turned into dots and one
                        // leading plus dropped, so "+1,5" is stored as "1.5".
                        if (!sKey.Equals("S1I220SI0"))
                        {
                            sValue = sValue.Replace(',', '.');
                            if (sValue.StartsWith("+")) sValue = sValue.Substring(1);
                        }
                        try
                        {
                            dicMerkmale.Add(sKey, sValue);
                        }
                        catch (Exception ex)
                        {
                            // With bCheck false a repeated key keeps its first value; with bCheck
                            // true the error is wrapped again by the outer catch with the file
                            // name.
                            if (bCheck) throw new Exception("Error adding key " + sKey + " to dictionary!", ex);
                        }
                    }
                }
                srFile.Close();
            }
            catch (Exception ex)
            {
                throw new Exception("Error reading from File!\r\n" + sFileName, ex);
            }

            arrMerkmale = new NVP[dicMerkmale.Count];
            int i = 0;
            foreach (KeyValuePair<string, string> oDE in dicMerkmale)
            {
                arrMerkmale[i] = new NVP(oDE.Key, oDE.Value);
                i++;
            }
            return arrMerkmale;
        }
        /// <summary>
        /// Saves the content of the parameter to a agreed IM2-File.
        /// </summary>
        /// <param name="sFileName">Name of the file the data should be saved within.</param>
        /// <param name="sGUID">GUID written as the header line.</param>
        /// <param name="anvp">Parameter to save the values from.</param>
        public void SaveToFile(string sFileName, string sGUID, NVP[] anvp)
        {
            try
            {
                // The file is overwritten, and each value is written between quotes as it is,
                // without escaping.
                System.IO.StreamWriter swFile = new System.IO.StreamWriter(sFileName, false, System.Text.Encoding.Default);
                string sLine = "[" + sGUID + "]";
                swFile.WriteLine(sLine);
                foreach (NVP nvp in anvp)
                {
                    sLine = nvp.Name + "=\"" + nvp.Value + "\"";
                    swFile.WriteLine(sLine);
                }

                swFile.Close();
            }
            catch (Exception ex)
            {
                throw new Exception("Error writing to File!\r\n" + sFileName, ex);
            }
        }
    }
}
