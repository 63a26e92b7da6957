/*
 * Loads the company catalog once from the configured serials host when the class is first used,
 * and keeps it keyed by company number; GetIfaxServer returns the Ifax server of a company. A
 * failure in the static constructor, such as two catalog entries with the same number, is written
 * to the console and rethrown. The runtime then reports it as TypeInitializationException on that
 * use and every later use of the class.
 */
using System;
using System.Collections.Generic;

namespace IxteNix.Serials
{
    public static class Servers
    {
        private static Dictionary<int, SAMServices.SAMClient.CompanyDescriptionDO> serverDictionary;

        static Servers()
        {
            SyviRen.PridatraService<SAMServices.SAMClient.SAMClient> service = new SyviRen.PridatraService<SAMServices.SAMClient.SAMClient>();
            try
            {
                service.Proxy.Open();
                var companyDOs = service.Proxy.SNR_CompanyCatalogRead("", SAM.AppServices.Config.ReadStringOrException("dPlatform.Global.DefaultSerialsHost"));
                if (service != null) service.Proxy.Abort();

                serverDictionary = new Dictionary<int, SAMServices.SAMClient.CompanyDescriptionDO>();

                foreach (var companyDO in companyDOs)
                {
                    serverDictionary.Add(companyDO.Number, companyDO);
                }

                service.Proxy.Close();
            }
            catch (Exception ex)
            {
                if (service != null) service.Proxy.Abort();
                Console.WriteLine(ex);
                throw;
            }
        }

        public static string GetIfaxServer(int code)
        {
            try
            {
                if (serverDictionary.ContainsKey(code))
                    return serverDictionary[code].IfaxServer;
                else
                    throw new Exception($"Es konnte kein Standort für den Code {code} ermittelt werden!");
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
