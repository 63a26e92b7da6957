// Stand-in for the order-system SOAP web service "ServiceOrdersystem" (namespace http://emp.example/) that the
// IxteNix library's generated proxy calls. Serves PpsGetPlannedOrders over HTTP on loopback: the numbers of the
// orders of IxteNixData.xml (kept on the ERP host named there) planned for the given date.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace SAMServer
{
    public class PpsOrdersystem
    {
        static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        static readonly XNamespace Emp = "http://emp.example/";

        readonly HttpListener _listener = new HttpListener();

        /// <param name="url">URL of the service, e.g. http://127.0.0.1:8733/Ordersystem.asmx</param>
        public PpsOrdersystem(string url)
        {
            var uri = new Uri(url);
            // any host name on that port (as the WCF host of the SAM service listens), so that the
            // client's name for this machine (appserver.example) is answered too
            _listener.Prefixes.Add(uri.Scheme + "://*:" + uri.Port + uri.AbsolutePath.TrimEnd('/') + "/");
        }

        public void Start()
        {
            _listener.Start();
            new Thread(() =>
            {
                while (_listener.IsListening)
                {
                    HttpListenerContext ctx;
                    try { ctx = _listener.GetContext(); }
                    catch (Exception) { return; }
                    ThreadPool.QueueUserWorkItem(_ => Answer(ctx));
                }
            }) { IsBackground = true }.Start();
        }

        public void Stop()
        {
            _listener.Stop();
        }

        void Answer(HttpListenerContext ctx)
        {
            XElement body;
            int status = 200;
            try
            {
                var action = (ctx.Request.Headers["SOAPAction"] ?? "").Trim('"');
                var request = XDocument.Load(ctx.Request.InputStream).Root.Element(Soap + "Body").Elements().First();
                if (action != Emp.NamespaceName + request.Name.LocalName || request.Name.LocalName != "PpsGetPlannedOrders")
                    throw new InvalidOperationException("Operation " + action + " is not served");
                body = PpsGetPlannedOrders(request);
            }
            catch (Exception ex)
            {
                status = 500;
                body = new XElement(Soap + "Fault", new XElement("faultcode", "soap:Client"), new XElement("faultstring", ex.Message));
            }
            var envelope = new XDocument(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", body)));
            var bytes = Encoding.UTF8.GetBytes(envelope.Declaration + envelope.ToString(SaveOptions.DisableFormatting));
            ctx.Response.StatusCode = status;
            ctx.Response.ContentType = "text/xml; charset=utf-8";
            ctx.Response.ContentLength64 = bytes.Length;
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
            ctx.Response.Close();
        }

        static XElement PpsGetPlannedOrders(XElement request)
        {
            string ifaxHost = (string)request.Element(Emp + "ifaxHost");
            if (ifaxHost != (string)IxteNixData.Doc.Root.Element("Orders").Attribute("Host"))
                throw new ArgumentException("unknown host " + ifaxHost);
            // the date as the client wrote it (yyyy-MM-ddThh:mm:ss...): its calendar day
            string day = ((string)request.Element(Emp + "date")).Substring(0, 10);
            if ((bool)request.Element(Emp + "useLineNumber") || (bool)request.Element(Emp + "useGroup"))
                throw new NotSupportedException("line numbers and groups are not held by the stand-in");
            var orders = IxteNixData.Doc.Root.Element("Orders").Elements("Order")
                .Where(o => (string)o.Attribute("Planned") == day)
                .Select(o => (int)o.Attribute("Number")).OrderBy(n => n);
            return new XElement(Emp + "PpsGetPlannedOrdersResponse",
                new XElement(Emp + "PpsGetPlannedOrdersResult", orders.Select(n => new XElement(Emp + "int", n))));
        }
    }
}
