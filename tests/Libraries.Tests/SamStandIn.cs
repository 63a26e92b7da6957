using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using SAM;
using SyviRen;

namespace Libraries.Tests
{
    /// <summary>
    /// Shared by all tests that need the SAM application server: starts the stand-in (stubs/SAMServer)
    /// once per run on a free loopback port and starts SAM.AppServices against it as the program does
    /// (configurations "dPlatform" and "dTopfprüfung"), with the login right parameter set.
    /// </summary>
    public static class SamStandIn
    {
        static readonly object _lock = new object();
        static bool _done;

        public static string Url { get; private set; }
        public static TestGUI Gui { get; } = new TestGUI();

        public static void Ensure()
        {
            lock (_lock)
            {
                if (_done)
                    return;
                var l = new TcpListener(IPAddress.Loopback, 0);
                l.Start();
                int port = ((IPEndPoint)l.LocalEndpoint).Port;
                l.Stop();
                Url = string.Format("http://127.0.0.1:{0}/SAMService", port);
                SAMServer.Server.Start(Url);

                var config = new ConfigurationService();
                config.SetParameter("SAMServiceURL", Url);
                AppServices.Startup(true, config, new[] { "dTopfprüfung" }, "dPlatform.LoginRight",
                    null, null, null, "dPlatform.AutoLogoutTimeout", Gui, false);
                _done = true;
            }
        }

        /// <summary>GUI services for AppServices: keeps the shown errors, chooses the domain named DomainName.</summary>
        public class TestGUI : IAppServicesGUI, ConfigurationLoader.IDomainResolver
        {
            public List<string> Errors = new List<string>();
            public string DomainName = "Werk Süd";
            public List<string> OfferedDomains = new List<string>();

            public ConfigurationLoader.IDomainResolver GetDomainResolver() { return this; }
            public void ShowError(Exception exc) { Errors.Add(exc.ToString()); }
            public void ShowError(string errMessage, Exception exc) { Errors.Add(errMessage + " " + exc); }

            public ConfigurationLoader.IDomain Determine(IEnumerable<ConfigurationLoader.IDomain> domains)
            {
                OfferedDomains = domains.Select(d => d.Name).ToList();
                return domains.FirstOrDefault(d => d.Name == DomainName);
            }
        }
    }
}
