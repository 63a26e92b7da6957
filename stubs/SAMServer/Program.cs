// Stand-in for the SAM application server: hosts the SAM WCF service (BasicHttpBinding) on
// loopback. Run as "mono SAMServer.exe [url]"; tests call Server.Start(url) in-process.
using System;
using System.Configuration;
using System.ServiceModel;
using System.Threading;

namespace SAMServer
{
    public static class Server
    {
        static ServiceHost _host;
        static PpsOrdersystem _ordersystem;

        public static void Main(string[] args)
        {
            string url = args.Length > 0 ? args[0] : ConfigurationManager.AppSettings["ListenURL"];
            Start(url);
            Console.WriteLine("SAM stand-in listening on " + url);
            Thread.Sleep(Timeout.Infinite);
        }

        /// <summary>
        /// Starts the SAM service at url (e.g. http://127.0.0.1:8733/SAMService) with the data of
        /// SAMData.xml beside this assembly.
        /// </summary>
        public static void Start(string url)
        {
            var binding = new BasicHttpBinding() { MaxReceivedMessageSize = int.MaxValue };
            _host = new ServiceHost(new SAMService(), new Uri(url));
            _host.AddServiceEndpoint(typeof(SAMServices.SAMClient.ISAMService), binding, "");
            _host.Open();
            // the order system is served beside the SAM service, at <scheme://host:port of the SAM URL>/OrderSystem
            _ordersystem = new PpsOrdersystem(new Uri(new Uri(url), "/OrderSystem").ToString());
            _ordersystem.Start();
        }

        public static void Stop()
        {
            if (_ordersystem != null)
                _ordersystem.Stop();
            _ordersystem = null;
            if (_host != null)
                _host.Close();
            _host = null;
        }
    }
}
