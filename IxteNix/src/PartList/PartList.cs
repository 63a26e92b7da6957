/*
 * Reads a part list from the configured default host with one STL_GetPartList call, closing the
 * proxy on success and aborting it on failure, with the error wrapped.
 */
using System;
using IxteNix.Business;

namespace IxteNix.PartList
{
    public static class PartList
    {
        public static SAMServices.SAMClient.STL_PartList GetPartList(SAMServices.SAMClient.STL_Source eSource, int iOrder, string sComponent, int iViewNumber)
        {
            SyviRen.PridatraService<SAMServices.SAMClient.SAMClient> service = null;
            service = new SyviRen.PridatraService<SAMServices.SAMClient.SAMClient>();
            // Open runs before the try, so a failure to open is neither wrapped nor followed by
            // Abort.
            service.Proxy.Open();
            try {
                SAMServices.SAMClient.STL_PartList serverReturn  = service.Proxy.STL_GetPartList("", SAM.AppServices.Config.ReadStringOrException("dPlatform.Global.DefaultHost"), eSource, iOrder, 1, sComponent, 0, iViewNumber, "", "", "");
                service.Proxy.Close();
                return serverReturn;
            }
            catch (Exception ex) {
                if (service != null) service.Proxy.Abort();
                throw new Exception("Error getting Partlist!", ex);
            }
        }
    }
}
