/*
 * Reads device, order and motor data for serial numbers from the SAM and Ifax services through
 * PridatraService<SAMClient> proxies, and turns it into name/value collections for nameplates and
 * device parameters. Most methods open their own proxy, make their remote calls and close it, and
 * on failure abort it and wrap the error in a new exception that names the order or serial.
 * DeviceReadFromSerialNumber supplies the order number, position and server codes that the
 * attribute methods start from. GetIfxOrderAttributesFromOrderNumber builds the base dictionary
 * that the two serial-based attribute methods extend. GetNPDeviceAttributesFromSerialNumber
 * derives fields step by step, so later steps read keys written by earlier ones.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;
using IxteNix.Business;
using IxteNix.Data;
using IxteNix.ExRT;
using IxteNix.Orders;
using SyviRen;
using static SAM.AppServices;
using static SAMBase.SAM.Defines;
using SAMServices.SAMClient;

namespace IxteNix.Serials {
    /// <summary>
    /// Enthält Methoden, um den Status von Gerätenummern abzufragen
    /// </summary>
    public static class Device {

        /// <summary>
        /// Holt alle Geräte der angegebenen Auftragsnummer aus Ifax
        /// </summary>
        /// <param name="iOrderNumber">Auftragsnummer</param>
        /// <returns>Array mit Geräten des Auftrags als XXXDeviceList-Struktur</returns>
        public static XXXDeviceList[] DeviceReadAllFromOrderNumber(int iOrderNumber) {
            // The proxy is opened before the try block, so a failure in Open is not wrapped by the
            // catch below.
            PridatraService<SAMClient> serialProxy = new PridatraService<SAMClient>();
            serialProxy.Proxy.Open();
            try {
                // hole Seriennummern aus Ifax
                string host = Config.ReadString("dPlatform.Global.DefaultSerialsHost");
                // Unlike the other reads, which use ReadStringOrException, a missing or empty host
                // setting falls back to a fixed host name here.
                if (string.IsNullOrEmpty(host)) {
                    host = "serialhost.example";
                }
                var serials = serialProxy.Proxy.SNR_SerialsReadFromOrder("", host, iOrderNumber);
                serialProxy.Proxy.Close();
                // An order with no serials counts as a failure; the catch wraps this message in
                // the order-number message.
                if (serials.Length == 0) {
                    throw new Exception("Die Abfrage nach der Auftragsnummer " + iOrderNumber + " lieferte keine Ergebnisse!");
                }
                // The array is sized for every serial as an upper bound, and n counts the
                // actuators written. Resize then trims it, so 5 serials with 3 actuators give a
                // length of 3.
                XXXDeviceList[] devices = new XXXDeviceList[serials.Length];
                int n = 0;
                for (int i = 0; i < serials.Length; i++) {
                    // The Serial wrapper is used only to read the three properties passed below.
                    Serial serial = new Serial(serials[i]);
                    // Types that cannot be read become Unknown and are skipped, so only
                    // actuators are listed.
                    if (ToEnum(serials[i].Type, ArticleType.Unknown) == ArticleType.Actuator) {
                        devices[n++] = new XXXDeviceList(serials[i].SerialNumber, serials[i].Article,
                            serial.GetProperty("$$CTN"), serial.GetProperty("$$CTE"), serial.GetProperty("$$CTM"));
                    }
                }
                Array.Resize(ref devices, n);
                // Array.Sort orders the devices by the comparison that XXXDeviceList defines.
                Array.Sort(devices);
                return devices;
            }
            catch (Exception ex) {
                if (serialProxy != null) {
                    serialProxy.Proxy.Abort();
                }
                throw new Exception("Geräte zur Auftragsnummer " + iOrderNumber + " können nicht abgerufen werden!", ex);
            }
        }
        
        /// <summary>
        /// Holt die Daten eines Geräts anhand der Seriennummer aus Ifax
        /// </summary>
        /// <param name="sSerialNumber">Seriennummer</param>
        /// <returns>Daten des Geräts</returns>
        public static SerialDO DeviceReadFromSerialNumber(string sSerialNumber) {
            PridatraService<SAMClient> serialProxy = null;
            serialProxy = new PridatraService<SAMClient>(); ;
            serialProxy.Proxy.Open();
            try {
                // hole Seriennummern aus Ifax
                SerialDO serial = serialProxy.Proxy.SNR_SerialsReadSingle("", Config.ReadStringOrException("dPlatform.Global.DefaultSerialsHost"), sSerialNumber);
                serialProxy.Proxy.Close();
                // A null reply becomes an exception, so callers such as the attribute methods can
                // use serial.OrderNumber, PositionNumber, CP and CM without null checks.
                if (serial == null) {
                    throw new Exception("Die Abfrage nach der Gerätenummer " + sSerialNumber + " lieferte keine Ergebnisse!");
                }
                return serial;
            }
            catch (Exception ex) {
                if (serialProxy != null) {
                    serialProxy.Proxy.Abort();
                }
                throw new Exception("Daten für das Gerät mit der Seriennummer " + sSerialNumber + " können nicht abgerufen werden!", ex);
            }
        }

		/// <summary>
		/// Converts the order characteristics of one order position into an NVPDictionary. For each
		/// characteristic the key decides whether the value text VT or the raw value V is stored,
		/// and a few keys get extra entries or rewrites. No proxy is opened here, and any failure
		/// is wrapped with the order number.
		/// </summary>
		public static NVPDictionary GetIfxOrderAttributesFromOrderNumber(int iOrdernumber, int iPosition) {
			try {
				var orderchars = Orders.Orders.GetIfxOrderFromOrderNumber(iOrdernumber, iPosition);
				NVPDictionary r = new NVPDictionary();
				foreach (var c in orderchars) {
					string key = c.N;
					// Characteristics whose name contains "???" are dropped entirely.
					if (key.Contains("???"))
						continue;
					if (key.Equals("ZSART")) {
						r.Add(key, c.VT);
					} else if (key.Equals("EXZUL")) {
						// EXZUL keeps V under its own name and VT under EXZULINT, which the ZSART
						// rule below reads.
						r.Add(key, c.V);
						r.Add(key + "INT", c.VT);
					} else if (key.Equals("ZSART2")) {
						r.Add(key, c.VT);
					} else if (key.Equals("SBAUC")) {
						r.Add(key, c.VT);
					} else if (key.Equals("BSNR")) {
						r.Add(key, c.VT);
						// BSNRMOT is VT from its fifth character on, so "ABCD1234" gives "1234". A
						// VT shorter than 4 characters makes Substring throw, and the catch wraps
						// that error.
						r.Add(key + "MOT", c.VT.Substring(4));
					} else if (key.Equals("EX")) {
						// EX is normalised to "Ja" or "Nein"; later checks in this file test for
						// "JA" or "NEIN" in upper case and depend on it.
						r.Add(key, c.V.Equals("1") ? "Ja" : "Nein");
					} else if (key.Equals("KAEIN")) {
						r.Add(key, c.VT);
					} else if (key.Equals("OEL")) {
						r.Add(key, c.VT);
					} else if (key.Equals("LAZU")) {
						// A raw value of "0" stores an empty string. Otherwise repeated double
						// spaces collapse, and the loop is needed because one Replace turns three
						// spaces into two, so "a   b" becomes "a b" only after two passes.
						if (!c.V.Equals("0")) {
							string val = c.VT;
							while (val.Contains("  "))
								val = val.Replace("  ", " ");
							r.Add(key, val);
						} else {
							r.Add(key, "");
						}
					} else {
						// Keys not listed above keep the raw value V.
						r.Add(key, c.V);
					}
				}
				// For an ARTIKEL not starting with "2S", with EX "Ja" and an EXZULINT not
				// containing "IEC", a ZSART longer than 2 characters has its first two characters
				// replaced by "0123". "AB-X" becomes "0123-X".
				if (!r.GetValue("ARTIKEL").StartsWith("2S")) {
					if (r.GetValue("EX").ToUpper().Contains("JA")) {
						string zsart = r.GetValue("ZSART");
						string exzul = r.GetValue("EXZULINT", false);
						if (zsart.Length > 2 && !exzul.ToUpper().Contains("IEC")) {
							zsart = "0123" + zsart.Substring(2);
							r.SetValue("ZSART", zsart);
						}
					}
				}
				return r;
			} catch (Exception ex) {
				throw new Exception("Error during retrieving data for Order Number " + iOrdernumber, ex);
			}
		}

        /// <summary>
        /// Holt die Montageplatz-Parameter eines Auftrags für eine Serialnummer
        /// </summary>
        /// <param name="sSerialNumber">Serialnummer</param>
		/// <param name="iOrderNumber">Auftragsnummer</param>
        /// <param name="transformationName">Name der zu verwendenden Ifax-Transformation</param>
        /// <returns>NVP-Liste mit Attributes bzw Negativ</returns>
        public static NVPDictionary GetPaintDeviceAttributesFromSerialNumber(string sSerialNumber, out int iOrderNumber, string transformationName = "") {
            string currentAttribute = "";
            // Builds the base attributes for the order position of a serial and appends the
            // optional transformed characteristics and the order reference.
            // DeviceReadFromSerialNumber opens and closes a second proxy of its own while this one
            // is open.
            PridatraService<SAMClient> proxy = new PridatraService<SAMClient>();
			proxy.Proxy.Open();
			try {
                SerialDO serial = DeviceReadFromSerialNumber(sSerialNumber);
                // The out parameter is set only once the serial is read; if that read throws, the
                // method exits through the catch.
                iOrderNumber = serial.OrderNumber;
                ORD_PositionCharsTransformed positionAttributes = null;
                // With an empty transformation name the remote call is skipped and
                // positionAttributes stays null, so only the base attributes are returned.
                if (!string.IsNullOrEmpty(transformationName)) {
                    positionAttributes = proxy.Proxy.ORD_ERP_PositionCharsTransformed(
                        "",
                        Servers.GetIfaxServer(serial.CP),
                        iOrderNumber,
                        serial.PositionNumber,
                        transformationName,
                        true,
                        true);
                }
                // The proxy is closed before the dictionary is built, because the attribute read
                // below does not use it.
                proxy.Proxy.Close();

                // Hole NVPDictionary mit Ifax-Merkmalen
                NVPDictionary daten = GetIfxOrderAttributesFromOrderNumber(iOrderNumber, serial.PositionNumber);

                if (positionAttributes != null) {
                    foreach (var item in positionAttributes.Characteristics) {
                        daten.Add(item.N, item.V);
                    }
                }

                // Order number and position are stored as text, for example 4711 becomes "4711".
                daten.Add("tOrder", "" + iOrderNumber);
                daten.Add("tOrderPosition", "" + serial.PositionNumber);
                return daten;
            }
            catch (Exception ex) {
                if (proxy != null) {
                    proxy.Proxy.Abort();
                }
                if (string.IsNullOrEmpty(currentAttribute)) {
                    throw new Exception("Error during retrieving data for Serial Number " + sSerialNumber, ex);
                }
                throw new Exception("Error during retrieving data for Serial Number " + sSerialNumber + " while processing attribute [" + currentAttribute + "]", ex);
            }
        }
            /// <summary>
        /// Holt Negativ-Parameter eines Auftrags für eine Serialnummer
        /// </summary>
        /// <param name="sSerialNumber">Seriennummer</param>
		/// <param name="iOrderNumber">Auftragsnummer</param>
        /// <param name="transformationName">Name der zu verwendenden Ifax-Transformation</param>
        /// <returns>NVP-Liste mit Attributes bzw Negativ</returns>
        public static NVPDictionary GetNPDeviceAttributesFromSerialNumber(string sSerialNumber, out int iOrderNumber, string transformationName = "") {
            // currentAttribute names the derived field being worked on, and the catch adds it to
            // the error message. It is set for WERKSNR and ARTIKEL and reset to empty afterwards.
            string currentAttribute = "";
            PridatraService<SAMClient> proxy = new PridatraService<SAMClient>();
			proxy.Proxy.Open();
			try {
                SerialDO serial = DeviceReadFromSerialNumber(sSerialNumber);
                iOrderNumber = serial.OrderNumber;
                // Order info and transformed characteristics are read from the server given by
                // serial.CM.
                string serverMontage = Servers.GetIfaxServer(serial.CM);
                string serverArchive = Servers.GetIfaxServer(serial.CP);
                ORD_Info infoArchive = proxy.Proxy.ORD_GetOrderInfo("", serverMontage, iOrderNumber, true, true);
                ORD_PositionCharsTransformed positionAttributes = null;
                if (!string.IsNullOrEmpty(transformationName)) {
                    positionAttributes = proxy.Proxy.ORD_ERP_PositionCharsTransformed(
                        "",
                        serverMontage,
                        iOrderNumber,
                        serial.PositionNumber,
                        transformationName,
                        true,
                        true);
                }
                proxy.Proxy.Close();

                // Hole NVPDictionary
                NVPDictionary daten;
                daten = GetIfxOrderAttributesFromOrderNumber(iOrderNumber, serial.PositionNumber);
                // For orders archived in PAS, a second attribute read overwrites every key
                // starting with "MOT-". It fills AUSL only when the current AUSL is empty.
                if (infoArchive.IsArchivedInPAS) {
                    NVPDictionary iorder = GetIfxOrderAttributesFromOrderNumber(iOrderNumber, serial.PositionNumber);
                    for (int i = 0; i < iorder.Count(); i++) {
                        string key = iorder.GetKey(i);
                        string val = iorder.GetValue(i);
                        if (key.StartsWith("MOT-")) {
                            daten.Remove(key);
                            daten.Add(key, val);
                        }
                        if (key.Equals("AUSL")) {
                            if (string.IsNullOrEmpty(daten.GetValue(key, false))) {
                                daten.Remove(key);
                                daten.Add(key, val);
                            }
                        }
                    }
                }

                if (positionAttributes != null) {
                    foreach (var item in positionAttributes.Characteristics) {
                        daten.Add(item.N, item.V);
                    }
                }

                daten.Add("tOrder", "" + iOrderNumber);
                daten.Add("tOrderPosition", "" + serial.PositionNumber);

                // Each serial property is added under its own name. $$CTE, $$CTM and $$CTN are
                // also copied to readable aliases, and NAMEPLATECUSTOMERTEXT is checked by the
                // Spanish nameplate rule below.
                if (serial.Properties != null) {
                    foreach (SerialPropDO prop in serial.Properties) {
                        daten.Add(prop.Name, prop.Value);
                        if (prop.Name.Equals("$$CTE")) {
                            daten.Add("EXTRAPLATECUSTOMERTEXT", prop.Value);
                        }
                        if (prop.Name.Equals("$$CTM")) {
                            daten.Add("MARKING", prop.Value);
                        }
                        if (prop.Name.Equals("$$CTN")) {
                            daten.Add("NAMEPLATECUSTOMERTEXT", prop.Value);
                        }
                    }
                }

                daten.Add("JAHR", "" + System.DateTime.Now.Year);
                // The week is taken from the current culture's calendar, with weeks starting on
                // Monday and week 1 holding the first day of the year. JAHRC then reads
                // week/two-digit year, so week 3 in a year ending in 09 gives "03/09".
                var weeknumber = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(System.DateTime.Now, CalendarWeekRule.FirstDay, DayOfWeek.Monday);
                daten.Add("JAHRC", string.Format("{0:D2}/{1:D2}",weeknumber,DateTime.Now.Year % 100));
                daten.Add("LEER", " ");
                currentAttribute = "WERKSNR";
                // WERKSNR is the serial without its first two characters, so "AB12345" gives
                // "12345". A shorter serial throws and is reported with the attribute WERKSNR.
                daten.SetValue("WERKSNR", sSerialNumber.Substring(2));

                currentAttribute = "ARTIKEL";
                // ARTIKEL must be set. Every "EX" is removed, KEY01 is appended after a space, and
                // spaces just before the first hyphen are dropped. For example, "SA 10 EX" with
                // KEY01 "-F1" becomes "SA 10 -F1" and then "SA 10-F1".
                string artikel = daten.GetValue("ARTIKEL");
                if (string.IsNullOrEmpty(artikel)) {
                    throw new Exception("The attribute Artikel [ARTIKEL] is empty!");
                }
                if (artikel.Contains("EX")) {
                    artikel = artikel.Replace("EX", "").Trim();
                }
                artikel = artikel + " " + daten.GetValue("KEY01");
                // After each removal the hyphen moves one place left, so decrementing i keeps it
                // pointing at the hyphen.
                for (int i = artikel.IndexOf("-"); i > 0 && artikel.Substring(i - 1, 1).Equals(" "); i--) {
                    artikel = artikel.Substring(0, i - 1) + artikel.Substring(i);
                }
                artikel = artikel.Replace("  ", " ");
                daten.SetValue("ARTIKEL", artikel);

                currentAttribute = "";
                // For 60 Hz motors, DREHZA takes the DREH60 value unless ARTIKEL contains "DP". A
                // set STELL is divided by 1.2 and rounded to whole units, so "30" becomes "25",
                // and an unparsable STELL aborts. The variable artikel is reused as a scratch
                // holder from here on.
                if (daten.GetValue("MOT-FREQ").Contains("60")) {
                    if (!daten.GetValue("ARTIKEL", true).Contains("DP")) {
                        daten.SetValue("DREHZA", daten.GetValue("DREH60", true));
                    }
                    artikel = daten.GetValue("STELL", false);
                    if (!string.IsNullOrEmpty(artikel)) {
                        float f1;
                        if (float.TryParse(artikel, out f1)) {
                            daten.SetValue("STELL", string.Format("{0:0}", f1 / 1.2));
                        } else {
                            throw new Exception("Error parsing value for [STELL] as float: " + artikel);
                        }
                    }
                }
                try {
                    // TEMP is split at its first two hyphens. "-25-+60" gives TEMP-MINUS "25" and
                    // TEMP-PLUS "+60". Without a second hyphen the Substring length becomes
                    // negative and throws, and the catch reports the raw value.
                    artikel = daten.GetValue("TEMP");
                    int i = artikel.IndexOf("-");
                    int j = i + 1 + artikel.Substring(i + 1).IndexOf("-");
                    daten.Add("TEMP-MINUS", artikel.Substring(i + 1, j - i - 1));
                    daten.Add("TEMP-PLUS", artikel.Substring(j + 1));
                } catch (Exception tex) {
                    throw new Exception("Illegal value for field temperature range [TEMP]: " + artikel, tex);
                }

                artikel = daten.GetValue("SCHUTZ");
                // SCHUTZ keeps its third and fourth characters, so "IP65" becomes "65"; anything
                // shorter than 4 characters aborts.
                if (artikel.Length >= 4) {
                    daten.SetValue("SCHUTZ", artikel.Substring(2, 2));
                } else {
                    throw new Exception("Illegal value for field Schutzart [SCHUTZ]: " + artikel);
                }

                // The rest of the method works on the dictionary returned by Motor.Convert, so
                // every later key is read from that result.
                daten = Motor.Convert(daten);

                artikel = daten.GetValue("BETR");
                if (string.IsNullOrEmpty(artikel)) {
                    throw new Exception("Empty or illegal value for field Thermal operation mode [BETR]: " + artikel);
                }
                // S2 is tested first. "S2 30" becomes "S2 30 min" and "S4 25" becomes "S4 25% ED".
                if (artikel.Contains("S2")) {
                    artikel = artikel + " min";
                }
                else if (artikel.Contains("S4")) {
                    artikel = artikel + "% ED";
                }
                daten.SetValue("BETR", artikel);
                artikel = daten.GetValue("BETR");
                // BETREX starts from the finished BETR. For drives whose ANTART contains "REGEL"
                // and that have EX "Ja", a set BETRCH is appended, so "S4 25% ED" with "600" gives
                // "S4 25% ED 600 c/h".
                if (daten.GetValue("ANTART").ToUpper().Contains("REGEL") && daten.GetValue("EX").ToUpper().Contains("JA")) {
                    string c = daten.GetValue("BETRCH");
                    if (!string.IsNullOrEmpty(c)) {
                        artikel += " " + c + " c/h";
                    }
                }
                daten.SetValue("BETREX", artikel);

                artikel = daten.GetValue("SWINK", false);
                // Without SWINK, SPEED is the speed, for example "1400 1/min.". Otherwise it is
                // the time and angle, such as "25 s/ 90°", using STELL after any 60 Hz adjustment
                // above.
                if (string.IsNullOrEmpty(artikel)) {
                    artikel = daten.GetValue("DREHZA") + " 1/min.";
                    daten.SetValue("SPEED", artikel);
                } else {
                    artikel = daten.GetValue("STELL") + " s/ " + daten.GetValue("SWINK") + "°";
                    daten.SetValue("SPEED", artikel);
                }

                artikel = daten.GetValue("BSNRMOT", false);
                if (!string.IsNullOrEmpty(artikel)) {
                    artikel = artikel.Replace(" ", "");
                    daten.SetValue("BSNRMOT", artikel);
                }

                // TYPT is built from its two parts, which are then removed so only the combined
                // value remains.
                daten.SetValue("TYPT", daten.GetValue("TYPT1", false) + daten.GetValue("TYPT2", false));
                daten.Remove("TYPT1");
                daten.Remove("TYPT2");

                //IA/IN-Ausgabe anpassen
                if (daten.GetValue("EX").ToUpper().Contains("JA")) {
                    if (daten.GetValue("acSP").ToUpper().StartsWith("KD")) {
                        if ("1K2KTK".Contains(daten.GetValue("MOT-TSCHUTZ").ToUpper())) {
                            daten.SetValue("tMOT-IA-IN", "IA/IN=" + daten.GetValue("MOT-IA-IN"));
                            daten.SetValue("tMOT-AUSL", "tA=" + daten.GetValue("AUSL") + " s");
                            daten.SetValue("tMOT-TSCHUTZ", "PTC DIN 44082-" + daten.GetValue("MOT-SCHTEMP"));
                            daten.SetValue("tMOT-TSCHUTZ1", "PTC DIN 44082-" + daten.GetValue("MOT-SCHTEMP"));
                        } else {
                            daten.SetValue("tMOT-IA-IN", "");
                            daten.SetValue("tMOT-AUSL", "");
                        }
                    } else {
                        daten.SetValue("tMOT-IA-IN", "");
                        daten.SetValue("tMOT-AUSL", "");
                    }
                } else {
                    daten.SetValue("tMOT-IA-IN", "");
                    daten.SetValue("tMOT-AUSL", "");
                }

                // Spanische Regelantriebe
                if (daten.GetValue("SCHILD").ToUpper().Contains("EN_ES") && daten.GetValue("EX").ToUpper().Contains("NEIN") && !string.IsNullOrEmpty(daten.GetValue("REGELM", false))) {
                    if (!string.IsNullOrEmpty(daten.GetValue("NAMEPLATECUSTOMERTEXT", false))) {
                        throw new Exception("Regelantrieb mit Spanischem Typenschild kann keinen Zusatztext enthalten!");
                    }
                    daten.SetValue("NAMEPLATECUSTOMERTEXT", "Modulating torque: " + daten.GetValue("REGELM") + " Nm");
                    daten.Remove("REGELM");
                }

                // For EX drives a set BETRLM replaces REGELM when REGELM is empty or BETRLM is
                // smaller. TryParse leaves unparsable values at 0, so REGELM "100" with BETRLM
                // "80" gives "80", while a non-numeric REGELM counts as 0 and is kept.
                if (daten.GetValue("EX").ToUpper().Contains("JA")) {
                    string regelm = daten.GetValue("REGELM", false);
                    string btrlm = daten.GetValue("BETRLM", false);
                    int nreg = 0, nbtr = 0;
                    int.TryParse(regelm, out nreg);
                    int.TryParse(btrlm, out nbtr);
                    if (!string.IsNullOrEmpty(btrlm)) {
                        if (nbtr < nreg || string.IsNullOrEmpty(regelm)) {
                            daten.SetValue("REGELM", btrlm);
                        }
                    }
                }

                return daten;
            }
            catch (Exception ex) {
                if (proxy != null) {
                    proxy.Proxy.Abort();
                }
                if (string.IsNullOrEmpty(currentAttribute)) {
                    throw new Exception("Error during retrieving data for Serial Number " + sSerialNumber, ex);
                }
                throw new Exception("Error during retrieving data for Serial Number " + sSerialNumber + " while processing attribute [" + currentAttribute + "]", ex);
            }
        }

        /// <summary>
        /// Holt alle Parameter aus SAM
        /// </summary>
        /// <param name="sSerialNumber">Gerätenummer</param>
        /// <returns>Daten-Pool des Geräts aus SAM</returns>
        public static DataPoolDO DeviceReadDataPool(string sSerialNumber) {
            // The finally block closes the proxy after the return value has been read, and also
            // after the catch has aborted it.
            PridatraService<SAMClient> serialProxy = null;
            serialProxy = new PridatraService<SAMClient>(); ;
            serialProxy.Proxy.Open();
            try {
                // hole Daten-Pool aus SAM
                return serialProxy.Proxy.SNR_DataPoolRead("", Config.ReadStringOrException("dPlatform.Global.DefaultSerialsHost"), sSerialNumber, ActionType.None, 0);
            }
            catch (Exception ex) {
                if (serialProxy != null) {
                    serialProxy.Proxy.Abort();
                }
                throw new Exception("Daten für das Gerät mit der Seriennummer " + sSerialNumber + " können nicht abgerufen werden!", ex);
            }
            finally {
                serialProxy.Proxy.Close();
            }
        }

        /// <summary>
        /// Holt Parameter aus SAM
        /// </summary>
        /// <param name="sSerialNumber">Seriennummer</param>
        /// <returns>Parameterliste des Geräts</returns>
        public static NVP[] GetDeviceParametersFromSerialNumber(string sSerialNumber) {

            // One proxy serves all three remote reads, and the finally block closes it on every
            // path.
            PridatraService<SAMClient> proxy = new PridatraService<SAMClient>();
            proxy.Proxy.Open();

            try {
                SerialDO serial = proxy.Proxy.SNR_SerialsReadSingle("", Config.ReadStringOrException("dPlatform.Global.DefaultSerialsHost"), sSerialNumber);
                if (serial == null) {
                    throw new NullReferenceException("Serial object for " + sSerialNumber + " is empty");
                }
                // Only position 1 is accepted, and the position reads below pass position 1
                // directly.
                if (serial.PositionNumber != 1) {
                    throw new Exception(string.Format("Actuator {0} in commission {1} is not in position 1", sSerialNumber, serial.OrderNumber));
                }

                var ncPL = proxy.Proxy.ORD_ERP_PositionCharsTransformed("", Servers.GetIfaxServer(serial.CP), serial.OrderNumber, 1, "TR1101", true, true);
                var ncA = proxy.Proxy.ORD_ERP_PositionMotorData("", Servers.GetIfaxServer(serial.CP), serial.OrderNumber, 1, true, true);
                if (ncPL == null) {
                    throw new NullReferenceException("Transformed properties array TR1101 for " + sSerialNumber + " is empty");
                }
                if (ncA == null) {
                    throw new NullReferenceException("Motor data for " + sSerialNumber + " is empty");
                }
                // dcA collects motor characteristics plus serial properties and is the source for
                // the d-coded entries below.
                NVPDictionary dcA = new NVPDictionary();
                foreach (ORD_Char c in ncA.Characteristics) {
                    dcA.Add(c.N, c.V);
                }
                if (serial.Properties != null) {
                    foreach (SerialPropDO prop in serial.Properties) {
                        dcA.Add(prop.Name, prop.Value);
                    }
                }

                // GetNVPFromAcPL prepares the transformed values and rejects error markers before
                // they are merged into dcPL.
                var nvPs = NVPTools.MergeNVPArray(GetNVPFromAcPL(ncPL));
                var dcPL = new NVPDictionary();
                foreach (var nvp in nvPs) {
                    dcPL.Add(nvp.Name, nvp.Value);
                }

                // d11000 aus $$CTN
                string WerknNr = serial.SerialNumber.Substring(2);
                dcPL.Add("d11000", dcA.GetValue("$$CTN", false));
                dcPL.Add("d14100", "" + serial.OrderNumber);
                dcPL.Add("d34100", WerknNr);
                dcPL.Add("d14B00", dcA.GetValue("MOT-TYPE"));
                dcPL.Add("d14D00", WerknNr);
                dcPL.Add("d14C00", dcA.GetValue("MOT-IDISO"));
                dcPL.Add("d14200", dcA.GetValue("MOT-SPANNUNG"));
                string sval = dcA.GetValue("MOT-ART");
                string motart;
                // MOT-ART is reduced to its leading "3" or "1", with "3" tested first, or kept as
                // "DC". Any other value aborts.
                if (sval.StartsWith("3")) {
                    motart = "3";
                }
                else if (sval.StartsWith("1")) {
                    motart = "1";
                }
                else if (sval == "DC") {
                    motart = "DC";
                }
                else {
                    throw new Exception("Ungültiger Wert für das Merkmal 'MOT-ART': " + sval);
                }
                dcPL.Add("d14300", motart);
                dcPL.Add("d14400", dcA.GetValue("MOT-FREQ"));
                dcPL.Add("d14500", dcA.GetValue("MOT-N-STROM"));
                dcPL.Add("d14600", dcA.GetValue("MOT-A-STROM"));
                dcPL.Add("d14700", dcA.GetValue("MOT-N-LEIST"));
                dcPL.Add("d14800", dcA.GetValue("MOT-N-CPHI"));
                // The motart variable is reused for the thermal-protection flag. 1K and 2K give
                // "1", while 1T, TK and "--" give "0". These are exact matches, so any other
                // spelling aborts.
                sval = dcA.GetValue("MOT-TSCHUTZ");
                if (sval == "1K" || sval == "2K") {
                    motart = "1";
                }
                else if (sval == "1T" || sval == "TK" || sval == "--") {
                    motart = "0";
                }
                else {
                    throw new Exception("Ungültiger Wert für das Merkmal 'MOT-TSCHUTZ': " + sval);
                }
                dcPL.Add("d14F00", motart);
                dcPL.Add("d14900", dcA.GetValue("MOT-N-DREH"));

                // All three date parameters take the current date in yyyy-MM-dd form.
                dcPL.Add("d31700", DateTime.Now.ToString("yyyy-MM-dd"));
                dcPL.Add("d31800", DateTime.Now.ToString("yyyy-MM-dd"));
                dcPL.Add("d33300", DateTime.Now.ToString("yyyy-MM-dd"));
                return dcPL.ToArray();
            }
            catch (Exception ex) {
                throw new Exception("Error retrieving Parameter from SAM server!", ex);
            }
            finally {
                proxy.Proxy.Close();
            }
        }

        /// <summary>
        /// Erzeugt die NVP-Liste aus den transformierten Merkmalen und bereitet einzelne Werte auf
        /// </summary>
        /// <param name="trns">ORD_PositionCharsTransformed mit Konfigurationsparametern</param>
        /// <returns>Konfigurations- und Berechnungsparameter</returns>
        private static NVP[] GetNVPFromAcPL(ORD_PositionCharsTransformed trns) {
            // Values are changed on the characteristic objects themselves, so the edits also show
            // in trns.
            List<NVP> results = new List<NVP>();
            foreach (var c in trns.Characteristics) {
                if (c.N.Equals("d13600")) {
                    c.V = c.V + " "; //damit Letterbox im D1113 nicht links rausgeschnitten wird
                }
                // Every parameter whose name starts with d11F has underscores turned into spaces.
                if (c.N.StartsWith("d11F")) {
                    c.V = c.V.Replace("_", " ");
                }
                // A value starting with "%E*" marks a transformation error. The text after those
                // three characters is reported with the parameter name, and the whole conversion
                // stops.
                if (c.V.StartsWith("%E*")) {
                    throw new Exception("Ifax-Transform-Error '" + c.V.Substring(3) + "' im Konfigurationsparameter '" + c.N + "'");
                }
                results.Add(new NVP(c.N, c.V));
            }
            return results.ToArray();
        }
    }
}
