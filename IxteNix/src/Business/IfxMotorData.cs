/*
 * Fetches the motor characteristics of one part number from the SAM service on the configured
 * default host and copies each returned name/value pair into a new NVPDictionary, or returns null
 * when the service returns no array. The proxy is closed in the finally block on every path. Any
 * failure, including a name that occurs twice, is rethrown wrapped with the part number.
 */
using System;

namespace IxteNix.Business
{
    /// <summary>
    /// IfxMotorData returns motor data of Ifax via Webservice
    /// </summary>
    public static class IfxMotorData
    {
        public static NVPDictionary GetIfxMotorData(string sPartNumber)
        {
            SyviRen.PridatraService<SAMServices.SAMClient.SAMClient> service = new SyviRen.PridatraService<SAMServices.SAMClient.SAMClient>();
            service.Proxy.Open();
            try
            {
                SAMServices.SAMClient.ORD_Char[] ordChars = service.Proxy.ORD_ERP_ArticleMotorData("", SAM.AppServices.Config.ReadStringOrException("dPlatform.Global.DefaultHost"), sPartNumber);
                if (ordChars != null)
                {
                    NVPDictionary oData = new NVPDictionary();
                    foreach (SAMServices.SAMClient.ORD_Char ord_Char in ordChars)
                    {
                        oData.Add(ord_Char.N, ord_Char.V);
                    }
                    return oData;
                }
                else
                    return null;
            }
            catch (Exception ex)
            {
                throw new Exception("Error during retrieving motor data for article number " + sPartNumber, ex);
            }
            finally
            {
                service.Proxy.Close();
            }
        }
    }
}
