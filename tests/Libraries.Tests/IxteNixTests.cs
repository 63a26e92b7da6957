using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading;
using IxteNix.Business;
using IxteNix.Data;
using IxteNix.Serials;
using SAM;
using SAMServices.SAMClient;
using Xunit;

namespace Libraries.Tests
{
    // The public calls of IxteNix against the SAM stand-in and its order-system SOAP service, answering
    // from stubs/SAMServer/IxteNixData.xml. Actions are written for DA1234568 only; DA1234567's are read.
    public class IxteNixServiceTests
    {
        public IxteNixServiceTests()
        {
            SamStandIn.Ensure();
            AppServices.Config.SetParameter("dPlatform.Global.WebServiceURL", new Uri(new Uri(SamStandIn.Url), "/OrderSystem").ToString());
            // Sets the culture of the test thread, which runs the calls. The expected strings with
            // '.' decimals ("2.0/3.5", "1.5") then do not change with the machine's culture.
            Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture;
        }

        /// <summary>
        /// ToDictionary throws on a repeated name, so a parameter set that holds one name twice
        /// fails the test. Names are compared case-sensitively.
        /// </summary>
        static Dictionary<string, string> Map(NVP[] nvps) { return nvps.ToDictionary(n => n.Name, n => n.Value); }

        [Fact]
        public void GetDeviceParametersFromSerialNumber_BuildsParameterSetFromTR1101MotorDataAndSerial()
        {
            // Indexing p throws KeyNotFoundException for a missing name, so each assertion below
            // also checks that the parameter is present.
            var p = Map(Device.GetDeviceParametersFromSerialNumber("DA1234567"));
            Assert.Equal("Linie 1 Halle 3", p["d11F00"]);     // d11F01 merged into d11F00, "_" -> " "
            Assert.False(p.ContainsKey("d11F01"));
            Assert.Equal("Ventil ", p["d13600"]);
            Assert.Equal("Ventil 11", p["d11000"]);           // $$CTN of the serial
            Assert.Equal("4711", p["d14100"]);
            Assert.Equal("1234567", p["d34100"]);
            Assert.Equal("3", p["d14300"]);                   // MOT-ART 3~
            Assert.Equal("1", p["d14F00"]);                   // MOT-TSCHUTZ 1K
            Assert.Equal("VD 00371", p["d14B00"]);
        }

        [Fact]
        public void DeviceReadFromSerialNumber_ReturnsSerial()
        {
            var s = Device.DeviceReadFromSerialNumber("DA1234567");
            // Puts the five fields into arrays so that one assertion covers them all, and a
            // failure shows the whole set at once.
            Assert.Equal(new object[] { 4711, 1, 1000, 2000, "SA 07.2-F10" }, new object[] { s.OrderNumber, s.PositionNumber, s.CP, s.CM, s.Article });
        }

        [Fact]
        public void DeviceReadAllFromOrderNumber_ListsActuatorsSortedBySerial()
        {
            var d = Device.DeviceReadAllFromOrderNumber(4711);
            Assert.Equal(new[] { "DA1234567", "DA1234568" }, d.Select(x => x.SerialNumber).ToArray());
            Assert.Equal(new[] { "Ventil 11", "Halle 3", "V-11" }, new[] { d[0].CTN, d[0].CTE, d[0].CTM });
            // A serial without a CTE value reads as "", not null.
            Assert.Equal("", d[1].CTE);
        }

        [Fact]
        public void GetIfxOrderAttributesFromOrderNumber_MergesOrderDataByItsRules()
        {
            var a = Device.GetIfxOrderAttributesFromOrderNumber(4711, 1);
            Assert.Equal("SA 07.2-F10", a.GetValue("ARTIKEL"));
            Assert.Equal("Stadtwerke Nord", a.GetValue("KUNDE"));   // header
            Assert.Equal("VD 00371", a.GetValue("MOT-TYPE"));        // motor data
            Assert.Equal("Handrad", a.GetValue("ZUSATZ"));           // TR1100
            Assert.Equal("Ja", a.GetValue("EX"));
            Assert.Equal("012345", a.GetValue("ZSART"));             // EX without IEC approval
            Assert.Equal("ATEX II 2G", a.GetValue("EXZULINT"));
            Assert.Equal(" 001 23", a.GetValue("BSNRMOT"));
            Assert.Equal("Lack RAL 5015", a.GetValue("LAZU"));
            // With false, an unknown name gives "" instead of an exception. Compare the checked
            // reads in MissingValues_ThrowUnlessNotChecked.
            Assert.Equal("", a.GetValue("???1", false));
        }

        [Fact]
        public void GetNPDeviceAttributesFromSerialNumber_PreparesNameplateValues()
        {
            int order;
            var a = Device.GetNPDeviceAttributesFromSerialNumber("DA1234567", out order);
            Assert.Equal(4711, order);
            Assert.Equal("SA 07.2-F10 STD", a.GetValue("ARTIKEL"));
            Assert.Equal("1234567", a.GetValue("WERKSNR"));
            // Joins both temperature values, so "20/60" means TEMP-MINUS is "20" and TEMP-PLUS is
            // "60".
            Assert.Equal("20/60", a.GetValue("TEMP-MINUS") + "/" + a.GetValue("TEMP-PLUS"));
            Assert.Equal("68", a.GetValue("SCHUTZ"));
            Assert.Equal("S2 - 15 min 1200 c/h", a.GetValue("BETREX"));
            Assert.Equal("30 s/ 90°", a.GetValue("SPEED"));
            Assert.Equal("SA07.2", a.GetValue("TYPT"));
            Assert.Equal("PTC DIN 44082-130", a.GetValue("tMOT-TSCHUTZ"));
            Assert.Equal("45", a.GetValue("REGELM"));                // smaller of BETRLM and REGELM
            Assert.Equal("Ventil 11", a.GetValue("NAMEPLATECUSTOMERTEXT"));
            Assert.Equal("400", a.GetValue("MOT-SPANS"));             // Motor.Convert
        }

        [Fact]
        public void GetPaintDeviceAttributesFromSerialNumber_AddsTransformation()
        {
            int order;
            var a = Device.GetPaintDeviceAttributesFromSerialNumber("DA1234567", out order, "TR1102");
            Assert.Equal("RAL 5015", a.GetValue("FARBE"));
            Assert.Equal("4711/1", a.GetValue("tOrder") + "/" + a.GetValue("tOrderPosition"));
            Assert.Equal("Lack RAL 5015", a.GetValue("LAZU"));
        }

        [Fact]
        public void DeviceReadDataPool_HoldsSerialProperties()
        {
            var pool = Device.DeviceReadDataPool("DA1234567").Values;
            Assert.Equal("V-11", pool.Single(v => v.Name == "$$CTM").Value);
        }

        [Fact]
        public void ActionWrite_IsReadBackWithItsValues()
        {
            // Writes action 10 for DA1234568, the only serial these tests write to. ActionDone and
            // the data pool must then report it.
            IxteNix.Serials.Action.ActionWrite("DA1234568", ActionType.None, 0, 10, "AMEIER", new int[0],
                new[] { new KeyValuePair<string, string>("TORQUE", "61") }, new[] { new KeyValuePair<string, string>("d14100", "4711") });
            Assert.True(IxteNix.Serials.Action.ActionDone("DA1234568", 10));
            // The written TORQUE value of 61 is read back through the data pool. The article's
            // process, read in ProcessRead_ReturnsProcessOfTheArticle, still gives 60.
            Assert.Equal("61", Device.DeviceReadDataPool("DA1234568").Values.Single(v => v.Name == "TORQUE").Value);
        }

        [Fact]
        public void ActionDone_IgnoresDeletedActions()
        {
            Assert.True(IxteNix.Serials.Action.ActionDone("DA1234567", 10));
            Assert.False(IxteNix.Serials.Action.ActionDone("DA1234567", 20));
        }

        [Fact]
        public void ActionsRead_ReturnsAllActionsWithDeleted()
        {
            var a = IxteNix.Serials.Action.ActionsRead("DA1234567");
            Assert.Equal(new[] { "10:False", "20:True" }, a.Select(x => x.ActionNumber + ":" + x.Deleted).ToArray());
        }

        [Fact]
        public void ProcessRead_ReturnsProcessOfTheArticle()
        {
            var p = IxteNix.Serials.Action.ProcessRead("DA1234567", ActionType.None);
            Assert.Equal("60", p.Parameters.Single(x => x.Name == "TORQUE").Value);
        }

        [Fact]
        public void GetIfaxServer_MapsCompanyCode()
        {
            Assert.Equal("ifax-b.example", Servers.GetIfaxServer(2000));
        }

        [Fact]
        public void GetIfxMotorData_ReturnsArticleMotorData()
        {
            Assert.Equal("400", IxteNix.Business.IfxMotorData.GetIfxMotorData("VD 00371").GetValue("MOT-SPANNUNG"));
            // An unknown article gives null rather than an exception.
            Assert.Null(IxteNix.Business.IfxMotorData.GetIfxMotorData("VD 99999"));
        }

        [Fact]
        public void GetOrderInfoSAM_ReturnsCompaniesAndArchiveState()
        {
            var i = IxteNix.Orders.Orders.GetOrderInfoSAM(4711);
            Assert.Equal(new object[] { 1000, 2000, true }, new object[] { i.CompanyMaster, i.CompanyHome, i.IsArchivedInPAS });
        }

        [Fact]
        public void GetPartList_ReturnsPartsOfComponent()
        {
            var l = IxteNix.PartList.PartList.GetPartList(STL_Source.Order, 4711, "SA 07.2-F10", 1);
            Assert.Equal(new[] { "VD 00371", "Z011.123" }, l.Parts.Select(p => p.Article).ToArray());
        }

        [Fact]
        public void GetPlannedOrders_AsksTheOrderSystemForTheDate()
        {
            Assert.Equal(new[] { 4711, 4712 }, IxteNix.PPSSystem.PPSSystem.GetPlannedOrders(new DateTime(2026, 12, 15)));
        }

        // ---- rules the calls rest on ----

        [Fact]
        public void ActionWithPrecedingActionNotDone_IsRefused()
        {
            // Assert.Throws<Exception> needs exactly System.Exception, not a subclass. Action 20
            // of DA1234567 is deleted, so ActionDone is false for it and action 30 cannot follow
            // it. The reason is in the inner exception.
            var ex = Assert.Throws<Exception>(() => IxteNix.Serials.Action.ActionCanWrite("DA1234567", ActionType.None, 20, 30, "AMEIER"));
            Assert.Contains("noch nicht ausgeführt", ex.InnerException.Message);
            // DA1234568 has no action 99 as predecessor, so ActionWrite throws. The next line
            // checks that action 100 was not stored anyway.
            Assert.Throws<Exception>(() => IxteNix.Serials.Action.ActionWrite("DA1234568", ActionType.None, 99, 100, "AMEIER", null, null, null));
            Assert.DoesNotContain(IxteNix.Serials.Action.ActionsRead("DA1234568"), a => a.ActionNumber == 100);
        }

        [Fact]
        public void DeviceParameters_NeedPositionOneAndAKnownCompany()
        {
            // Each failure arrives wrapped: the outer exception is a plain Exception and the
            // reason is in its InnerException.
            Assert.Contains("not in position 1", Assert.Throws<Exception>(() => Device.GetDeviceParametersFromSerialNumber("DA7654321")).InnerException.Message);
            Assert.Contains("Code 3000", Assert.Throws<Exception>(() => Device.GetDeviceParametersFromSerialNumber("DA5550001")).InnerException.Message);
        }
    }

    // Files and values: IM2 files, NVPDictionary, NVPTools, NVPNameConverter, Motor.Convert.
    public class IxteNixDataTests
    {
        public IxteNixDataTests() { Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture; }

        [Fact]
        public void IM2File_SaveThenLoad()
        {
            // GetTempFileName creates an empty file. The finally block deletes it even when an
            // assertion fails.
            string file = Path.GetTempFileName();
            try
            {
                var im2 = new IM2File();
                im2.SaveToFile(file, "{0A1B}", new[] { new NVP("S1I10SI2", "+1,5"), new NVP("S1I220SI0", "+1,5") });
                Assert.Equal("{0A1B}", im2.GUIDFromFile(file));
                // Both entries were saved as "+1,5". When loaded, the first comes back as "1.5"
                // and the second is left as saved, so the load treats the two names differently.
                Assert.Equal(new[] { "S1I10SI2=1.5", "S1I220SI0=+1,5" }, im2.LoadFromFile(file).Select(n => n.Name + "=" + n.Value).ToArray());
            }
            finally { File.Delete(file); }
        }

        [Fact]
        public void NVPDictionary_SetsAndListsSortedByKey()
        {
            var d = new NVPDictionary();
            d.Add("b", "2");
            // SetValue adds a missing key and replaces the value of an existing one. Here "a" is
            // added and "b" goes from "2" to "3".
            d.SetValue("a", "1");
            d.SetValue("b", "3");
            // ToArray is sorted by key, so "a" comes first although it was added after "b".
            Assert.Equal(new[] { "a=1", "b=3" }, d.ToArray().Select(n => n.Name + "=" + n.Value).ToArray());
        }

        [Fact]
        public void MergeNVPArray_AppendsContinuationsToTheirFirstEntry()
        {
            // The continuations d11F01 and d11F02 are appended to d11F00 in suffix order, not
            // input order. B came before A in the input, yet the result is "ABC". d12000 has no
            // first entry of that group and passes through unchanged.
            var m = NVPTools.MergeNVPArray(new[] { new NVP("d11F01", "B"), new NVP("d11F00", "A"), new NVP("d11F02", "C"), new NVP("d12000", "X") });
            Assert.Equal(new[] { "d11F00=ABC", "d12000=X" }, m.Select(n => n.Name + "=" + n.Value).ToArray());
        }

        [Fact]
        public void ConvertToSISI_RenamesDCodes()
        {
            var a = new[] { new NVP("d10A2", "x"), new NVP("TEMP", "y") };
            // Converts the array in place, so the same array a is checked afterwards. TEMP is not
            // a d-code and keeps its name.
            NVPNameConverter.ConvertToSISI(a);
            Assert.Equal(new[] { "S1I10SI2", "TEMP" }, a.Select(n => n.Name).ToArray());
        }

        [Fact]
        public void MotorConvert_StarDeltaSplitsVoltageAndCurrent()
        {
            var d = MotorData("3~");
            Motor.Convert(d);
            Assert.Equal(new[] { "400", "230", "2.0/3.5", "B", "PTC/TC" },
                new[] { d.GetValue("MOT-SPANS"), d.GetValue("MOT-SPAND"), d.GetValue("MOT-N-STROM"), d.GetValue("tMOT-IDISO"), d.GetValue("tMOT-TSCHUTZ") });
            // The unchecked read gives "", so after Convert MOT-SPANNUNG no longer holds the
            // voltage. The voltage now appears as MOT-SPANS and MOT-SPAND.
            Assert.Equal("", d.GetValue("MOT-SPANNUNG", false));

            // a motor type of one character is valid as well
            d = MotorData("1");
            Motor.Convert(d);
            Assert.Equal("1", d.GetValue("tMOT-ART"));
        }

        /// <summary>
        /// Builds a full set of motor values, with only MOT-ART varying. Each entry is split at
        /// '=', so values must not contain '='. Add throws on a repeated name, so each name may
        /// appear only once.
        /// </summary>
        static NVPDictionary MotorData(string motorType)
        {
            var d = new NVPDictionary();
            foreach (var kv in new[] { "MOT-SCH-ART=ST.-DR.", "MOT-SPANNUNG=400", "MOT-N-STROM=2.0", "MOT-N-CPHI=0.8", "MOT-FREQ=50",
                "MOT-N-LEIST=0.37", "MOT-ART=" + motorType, "MOT-IDISO=B", "MOT-TSCHUTZ=TK" })
                d.Add(kv.Split('=')[0], kv.Split('=')[1]);
            return d;
        }

        // ---- rules ----

        [Fact]
        public void DuplicateKeys_ThrowInDictionaryAndCheckedFileLoad()
        {
            var d = new NVPDictionary();
            d.Add("A", "1");
            // Add refuses an existing key, whereas SetValue replaces its value.
            Assert.Throws<Exception>(() => d.Add("A", "2"));

            string file = Path.GetTempFileName();
            try
            {
                // The file is a "[{G}]" GUID line followed by name="value" lines. A trailing "#
                // ..." after a value is accepted. The file holds key A twice.
                File.WriteAllText(file, "[{G}]\nA=\"1\"\nA=\"2\" # again\n");
                Assert.Throws<Exception>(() => new IM2File().LoadFromFile(file));
                // With checking off, the duplicate is dropped: the first value "1" stays and only
                // one entry is returned.
                Assert.Equal("1", new IM2File().LoadFromFile(file, false).Single().Value);
            }
            finally { File.Delete(file); }
        }

        [Fact]
        public void MissingValues_ThrowUnlessNotChecked()
        {
            var d = new NVPDictionary();
            d.Add("EMPTY", "");
            // A missing key throws, and so does a key whose value is empty (next line). Only the
            // unchecked read returns "".
            Assert.Throws<Exception>(() => d.GetValue("NONE"));
            Assert.Throws<Exception>(() => d.GetValue("EMPTY"));
            Assert.Equal("", d.GetValue("NONE", false));
            d.Add("MOT-SPANNUNG", "400"); d.Add("MOT-N-STROM", "1.0"); d.Add("MOT-MOTORART", "A");
            // Convert names the missing MOT-SCH-ART in its exception message. The other motor
            // values it needs are present here.
            Assert.Contains("MOT-SCH-ART", Assert.Throws<Exception>(() => Motor.Convert(d)).Message);
        }
    }
}
