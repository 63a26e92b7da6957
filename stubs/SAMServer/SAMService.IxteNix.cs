// Stand-in for the SAM application server's serial, order and part-list services (SNR_, ORD_, STL_ operations)
// that the IxteNix library calls. Answers from IxteNixData.xml (companies, serials, orders, articles,
// actions, processes, part lists); actions written are kept in memory and read back.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using SAMServices.SAMClient;
using SyviRen;

namespace SAMServer
{
    public partial class SAMService
    {
        /// <summary>
        /// Each operation looks up the XML through the static IxteNixData, which loads the file
        /// once from SAMService.DataFolder, and runs its work inside Call. Serial, Order and
        /// Position throw UserException when no element has the number asked for, and
        /// CheckIfaxServer throws a plain Exception when no company lists that server. The Actions
        /// list starts with the file's Action elements, which carry no values. SNR_ActionWrite
        /// appends a record only when CheckActionOrder gives ErrCode 0, storing actionNumber as its
        /// number and leaving it not deleted. ActionsRead, DataPoolRead and later order checks then
        /// see that record.
        /// </summary>
        public SerialDO SNR_SerialsReadSingle(string context, string host, string serialNumber)
        {
            return Call(() =>
            {
                return ToSerialDO(IxteNixData.Serial(serialNumber));
            });
        }

        public SerialDO[] SNR_SerialsReadFromOrder(string context, string host, int orderNumber)
        {
            return Call(() =>
            {
                return IxteNixData.Doc.Root.Element("Serials").Elements("Serial")
                    .Where(s => (int)s.Attribute("Order") == orderNumber).Select(ToSerialDO).ToArray();
            });
        }

        public CompanyDescriptionDO[] SNR_CompanyCatalogRead(string context, string host)
        {
            return Call(() =>
            {
                return IxteNixData.Doc.Root.Element("Companies").Elements("Company")
                    .Select(c => new CompanyDescriptionDO { Number = (int)c.Attribute("Number"), IfaxServer = (string)c.Attribute("IfaxServer") }).ToArray();
            });
        }

        public DataPoolDO SNR_DataPoolRead(string context, string host, string serialNumber, ActionType actionType, int actionOrder)
        {
            return Call(() =>
            {
                // the pool: the serial's properties, then the measure values and configuration parameters
                // of its actions (all actions for ActionType.None / order 0, else those of that type / number)
                var values = ToSerialDO(IxteNixData.Serial(serialNumber)).Properties.ToList();
                foreach (var a in IxteNixData.ActionsOf(serialNumber))
                {
                    if (a.Deleted || (actionType != ActionType.None && a.Type != actionType) || (actionOrder != 0 && a.Number != actionOrder))
                        continue;
                    values.AddRange(a.Values.Select(v => new SerialPropDO { Name = v.Key, Value = v.Value }));
                }
                return new DataPoolDO { Values = values.ToArray() };
            });
        }

        public ActionResultDO SNR_ActionCanWrite(string context, string host, string serialNumber, ActionType actionType, int actionOrder, int actionNumber,
            int companyCode, string username, string workstation, string ifaxServer, string actionParam)
        {
            return Call(() =>
            {
                IxteNixData.Serial(serialNumber);
                IxteNixData.CheckIfaxServer(ifaxServer);
                return IxteNixData.CheckActionOrder(serialNumber, actionOrder);
            });
        }

        public ActionResultDO SNR_ActionWrite(string context, string host, string serialNumber, ActionType actionType, int actionOrder, int actionNumber,
            int companyCode, string username, string workstation, int[] errors, KeyValuePair<string, string>[] measureValues,
            KeyValuePair<string, string>[] configParams, string ifaxServer, string actionParam)
        {
            return Call(() =>
            {
                IxteNixData.Serial(serialNumber);
                IxteNixData.CheckIfaxServer(ifaxServer);
                var result = IxteNixData.CheckActionOrder(serialNumber, actionOrder);
                if (result.ErrCode == 0)
                {
                    var values = new List<KeyValuePair<string, string>>();
                    if (measureValues != null) values.AddRange(measureValues);
                    if (configParams != null) values.AddRange(configParams);
                    IxteNixData.Actions.Add(new IxteNixData.ActionRecord
                    {
                        Serial = serialNumber, Type = actionType, Number = actionNumber, Values = values,
                    });
                }
                return result;
            });
        }

        public ActionDO[] SNR_ActionsRead(string context, string host, string serialNumber)
        {
            return Call(() =>
            {
                IxteNixData.Serial(serialNumber);
                return IxteNixData.ActionsOf(serialNumber).Select(a => new ActionDO { ActionNumber = a.Number, Deleted = a.Deleted }).ToArray();
            });
        }

        public ProcessDO SNR_ProcessRead(string context, string host, string serialNumber, ActionType actionType, int actionOrder, string ifaxServer, string actionParam)
        {
            return Call(() =>
            {
                var article = (string)IxteNixData.Serial(serialNumber).Attribute("Article");
                IxteNixData.CheckIfaxServer(ifaxServer);
                var process = IxteNixData.Doc.Root.Element("Processes").Elements("Process")
                    .FirstOrDefault(p => (string)p.Attribute("Article") == article && (string)p.Attribute("Type") == actionType.ToString());
                if (process == null)
                    throw new UserException("Kein Prozess " + actionType + " für Artikel " + article);
                return new ProcessDO { Parameters = process.Elements("P").Select(p => new SerialPropDO { Name = (string)p.Attribute("N"), Value = (string)p.Attribute("V") }).ToArray() };
            });
        }

        public ORD_PositionCharsTransformed ORD_ERP_PositionCharsTransformed(string context, string ifaxServer, int orderNumber, int positionNumber,
            string transformationName, bool readFromCache, bool storeInCache)
        {
            return Call(() =>
            {
                IxteNixData.CheckIfaxServer(ifaxServer);
                var tr = IxteNixData.Position(orderNumber, positionNumber).Elements("Transformation").FirstOrDefault(t => (string)t.Attribute("Name") == transformationName);
                if (tr == null)
                    throw new UserException("Transformation " + transformationName + " für Auftrag " + orderNumber + "/" + positionNumber + " nicht vorhanden");
                return new ORD_PositionCharsTransformed { Characteristics = IxteNixData.Chars(tr) };
            });
        }

        public ORD_PositionMotorData ORD_ERP_PositionMotorData(string context, string ifaxServer, int orderNumber, int positionNumber, bool readFromCache, bool storeInCache)
        {
            return Call(() =>
            {
                IxteNixData.CheckIfaxServer(ifaxServer);
                var md = IxteNixData.Position(orderNumber, positionNumber).Element("MotorData");
                return md == null ? null : new ORD_PositionMotorData { Characteristics = IxteNixData.Chars(md) };
            });
        }

        public ORD_PositionChars ORD_ERP_PositionChars(string context, string ifaxServer, int orderNumber, int positionNumber, bool readFromCache, bool storeInCache)
        {
            return Call(() =>
            {
                IxteNixData.CheckIfaxServer(ifaxServer);
                var ch = IxteNixData.Position(orderNumber, positionNumber).Element("Chars");
                return ch == null ? null : new ORD_PositionChars { Characteristics = IxteNixData.Chars(ch) };
            });
        }

        public ORD_Order ORD_ERP_Order(string context, string ifaxServer, int orderNumber, bool readFromCache, bool storeInCache)
        {
            return Call(() =>
            {
                IxteNixData.CheckIfaxServer(ifaxServer);
                var order = IxteNixData.Order(orderNumber);
                return new ORD_Order
                {
                    HeaderFields = IxteNixData.Chars(order.Element("Header")),
                    Positions = order.Elements("Position").OrderBy(p => (int)p.Attribute("Number"))
                        .Select(p => new ORD_Position { Article = (string)p.Attribute("Article"), ArticleDescription = (string)p.Attribute("Description") }).ToArray(),
                };
            });
        }

        public ORD_Info ORD_GetOrderInfo(string context, string host, int orderNumber, bool readFromCache, bool storeInCache)
        {
            return Call(() =>
            {
                var order = IxteNixData.Order(orderNumber);
                return new ORD_Info
                {
                    CompanyMaster = (int)order.Attribute("CompanyMaster"),
                    CompanyHome = (int)order.Attribute("CompanyHome"),
                    IsArchivedInPAS = (bool)order.Attribute("ArchivedInPAS"),
                };
            });
        }

        public ORD_Char[] ORD_ERP_ArticleMotorData(string context, string host, string articleNumber)
        {
            return Call(() =>
            {
                var article = IxteNixData.Doc.Root.Element("Articles").Elements("Article").FirstOrDefault(a => (string)a.Attribute("Number") == articleNumber);
                return article == null ? null : IxteNixData.Chars(article);
            });
        }

        public STL_PartList STL_GetPartList(string context, string host, STL_Source source, int orderNumber, int positionNumber, string component,
            int level, int viewNumber, string language, string filter, string options)
        {
            return Call(() =>
            {
                var list = IxteNixData.Doc.Root.Element("PartLists").Elements("PartList").FirstOrDefault(l => (string)l.Attribute("Source") == source.ToString()
                    && (int)l.Attribute("Order") == orderNumber && (int)l.Attribute("Position") == positionNumber && (string)l.Attribute("Component") == component);
                if (list == null)
                    throw new UserException("Keine Stückliste für " + component + " in Auftrag " + orderNumber + "/" + positionNumber);
                return new STL_PartList
                {
                    Parts = list.Elements("Part").Select(p => new STL_Part
                    {
                        Article = (string)p.Attribute("Article"), Description = (string)p.Attribute("Description"), Quantity = (int)p.Attribute("Quantity"),
                    }).ToArray(),
                };
            });
        }

        static SerialDO ToSerialDO(XElement s)
        {
            return new SerialDO
            {
                SerialNumber = (string)s.Attribute("Number"),
                Article = (string)s.Attribute("Article"),
                Type = (string)s.Attribute("Type"),
                OrderNumber = (int)s.Attribute("Order"),
                PositionNumber = (int)s.Attribute("Position"),
                CP = (int)s.Attribute("CP"),
                CM = (int)s.Attribute("CM"),
                Properties = s.Elements("Property").Select(p => new SerialPropDO { Name = (string)p.Attribute("Name"), Value = (string)p.Attribute("Value") }).ToArray(),
            };
        }
    }

    /// <summary>
    /// The data file IxteNixData.xml (read once) and the actions: those of the file plus those written since the start.
    /// </summary>
    public static class IxteNixData
    {
        public static readonly XDocument Doc = XDocument.Load(Path.Combine(SAMService.DataFolder, "IxteNixData.xml"));

        public class ActionRecord
        {
            public string Serial;
            public ActionType Type;
            public int Number;
            public bool Deleted;
            public List<KeyValuePair<string, string>> Values = new List<KeyValuePair<string, string>>();
        }

        public static readonly List<ActionRecord> Actions = Doc.Root.Element("Actions").Elements("Action").Select(a => new ActionRecord
        {
            Serial = (string)a.Attribute("Serial"),
            Type = (ActionType)Enum.Parse(typeof(ActionType), (string)a.Attribute("Type")),
            Number = (int)a.Attribute("Number"),
            Deleted = (bool)a.Attribute("Deleted"),
        }).ToList();

        public static ActionRecord[] ActionsOf(string serial)
        {
            return Actions.Where(a => a.Serial == serial).ToArray();
        }

        /// <summary>
        /// An action that names a preceding action (actionOrder) may only be written once that action is done (and not deleted).
        /// </summary>
        public static ActionResultDO CheckActionOrder(string serial, int actionOrder)
        {
            if (actionOrder != 0 && !ActionsOf(serial).Any(a => a.Number == actionOrder && !a.Deleted))
                return new ActionResultDO { ErrCode = 1, ErrMessage = "Aktion " + actionOrder + " für Gerät " + serial + " ist noch nicht ausgeführt" };
            return new ActionResultDO { ErrCode = 0, ErrMessage = "" };
        }

        public static XElement Serial(string serialNumber)
        {
            var s = Doc.Root.Element("Serials").Elements("Serial").FirstOrDefault(e => (string)e.Attribute("Number") == serialNumber);
            if (s == null)
                throw new UserException("Gerätenummer " + serialNumber + " ist nicht vorhanden");
            return s;
        }

        public static XElement Order(int orderNumber)
        {
            var o = Doc.Root.Element("Orders").Elements("Order").FirstOrDefault(e => (int)e.Attribute("Number") == orderNumber);
            if (o == null)
                throw new UserException("Auftrag " + orderNumber + " ist nicht vorhanden");
            return o;
        }

        public static XElement Position(int orderNumber, int positionNumber)
        {
            var p = Order(orderNumber).Elements("Position").FirstOrDefault(e => (int)e.Attribute("Number") == positionNumber);
            if (p == null)
                throw new UserException("Position " + positionNumber + " im Auftrag " + orderNumber + " ist nicht vorhanden");
            return p;
        }

        /// <summary>
        /// Order data is only served for a server of the company catalogue.
        /// </summary>
        public static void CheckIfaxServer(string ifaxServer)
        {
            if (!Doc.Root.Element("Companies").Elements("Company").Any(c => (string)c.Attribute("IfaxServer") == ifaxServer))
                throw new Exception("Ifax-Server " + ifaxServer + " ist nicht erreichbar");
        }

        public static ORD_Char[] Chars(XElement parent)
        {
            return parent.Elements("C").Select(c => new ORD_Char { N = (string)c.Attribute("N"), V = (string)c.Attribute("V"), VT = (string)c.Attribute("VT") }).ToArray();
        }
    }
}
