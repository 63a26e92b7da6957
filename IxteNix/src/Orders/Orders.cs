/*
 * Gathers all characteristics of one order position into a flat ORD_Char array.
 * GetIfxOrderFromOrderNumber first calls GetOrderInfoSAM, which uses its own proxy against the
 * serials host, to learn the master and home company numbers. It maps each of these to an Ifax
 * server through Servers. It then reads the order, position characteristics, position motor data
 * and the TR1100 transformed characteristics, and concatenates them in a fixed order without
 * removing duplicate names. Every failure aborts the proxy and is rethrown wrapped with the order
 * number.
 */
using System;
using IxteNix.Business;
using System.Collections.Generic;

namespace IxteNix.Orders
{
    public static class Orders
    {
        public static SAMServices.SAMClient.ORD_Char[] GetIfxOrderFromOrderNumber(int iOrderNumber, int iPosition)
        {
            SyviRen.PridatraService<SAMServices.SAMClient.SAMClient> service = new SyviRen.PridatraService<SAMServices.SAMClient.SAMClient>();

            try
            {
                List<SAMServices.SAMClient.ORD_Char> ord_Chars = new List<SAMServices.SAMClient.ORD_Char>();

                service.Proxy.Open();

                var ordInfo = GetOrderInfoSAM(iOrderNumber);
                // The order and the position characteristics come from the master company's
                // server; motor data and transformed characteristics come from the home company's
                // server.
                var hostMaster = Serials.Servers.GetIfaxServer(ordInfo.CompanyMaster);
                var hostAssembly = Serials.Servers.GetIfaxServer(ordInfo.CompanyHome);

                bool isStandard = true;

                SAMServices.SAMClient.ORD_Order sapOrder = service.Proxy.ORD_ERP_Order("", hostMaster, iOrderNumber, true, true);

                if (sapOrder == null)
                {
                    throw new NullReferenceException("Order data is null or empty");
                }

                // iPosition is one-based, so position 1 reads Positions[0]. An article starting
                // with "2S" is treated as non-standard, and its motor data is neither required nor
                // added.
                if (sapOrder.Positions[iPosition - 1].Article.StartsWith("2S"))
                {
                    isStandard = false;
                }

                SAMServices.SAMClient.ORD_PositionChars posChars = service.Proxy.ORD_ERP_PositionChars("", hostMaster, iOrderNumber, iPosition, true, true);

                SAMServices.SAMClient.ORD_PositionMotorData posMotorData = service.Proxy.ORD_ERP_PositionMotorData("", hostAssembly, iOrderNumber, iPosition, true, true);

                SAMServices.SAMClient.ORD_PositionCharsTransformed posCharsTransformed = service.Proxy.ORD_ERP_PositionCharsTransformed("", hostAssembly, iOrderNumber, iPosition, "TR1100", true, true);

                // The proxy is closed once all four reads are done, before any of the results are
                // checked.
                service.Proxy.Close();

                if (posChars == null)
                {
                    throw new NullReferenceException("PositionChars data is null or empty");
                }

                if (posMotorData == null && isStandard)
                {
                    throw new NullReferenceException("Motor data is null or empty");
                }

                if (posCharsTransformed == null)
                {
                    throw new NullReferenceException("Transformation data is null or empty");
                }

                // The output starts with three entries built here: article description, article
                // number and order number. These are followed by header fields, motor data,
                // transformed characteristics and then plain position characteristics.
                ord_Chars.Add(new SAMServices.SAMClient.ORD_Char { N = "ARTBEZ", V = sapOrder.Positions[iPosition - 1].ArticleDescription });
                ord_Chars.Add(new SAMServices.SAMClient.ORD_Char { N = "ARTIKEL", V = sapOrder.Positions[iPosition - 1].Article });
                ord_Chars.Add(new SAMServices.SAMClient.ORD_Char { N = "ORDERNR", V = iOrderNumber.ToString() });

                foreach (SAMServices.SAMClient.ORD_Char ifxTmp in sapOrder.HeaderFields)
                {                   
                        ord_Chars.Add(ifxTmp);                   
                }

                if (isStandard)
                {
                    foreach (SAMServices.SAMClient.ORD_Char ifxTmp in posMotorData.Characteristics)
                    {
                        ord_Chars.Add(ifxTmp);
                    }
                }

                foreach (SAMServices.SAMClient.ORD_Char ifxTmp in posCharsTransformed.Characteristics)
                {
                    ord_Chars.Add(ifxTmp);
                }

                foreach (SAMServices.SAMClient.ORD_Char ifxTmp in posChars.Characteristics)
                {
                   ord_Chars.Add(ifxTmp);
                }

                return ord_Chars.ToArray();

            }

            catch (Exception ex)
            {
                service.Proxy.Abort();
                throw new Exception("Error during retrieving data for Order Number " + iOrderNumber.ToString(), ex);
            }
        }

        public static SAMServices.SAMClient.ORD_Info GetOrderInfoSAM(int iOrderNumber)
        {
            SyviRen.PridatraService<SAMServices.SAMClient.SAMClient> service = new SyviRen.PridatraService<SAMServices.SAMClient.SAMClient>();
            try
            {
                service.Proxy.Open();
                string sHost = SAM.AppServices.Config.ReadString("dPlatform.Global.DefaultSerialsHost");
                // When the DefaultSerialsHost setting is null or empty, a fixed host name is used
                // instead.
                if (String.IsNullOrEmpty(sHost))
                    sHost = "serials-host.example";
                SAMServices.SAMClient.ORD_Info ordInfo = service.Proxy.ORD_GetOrderInfo("", sHost, iOrderNumber, true, true);
                service.Proxy.Close();
                return ordInfo;
            }
            catch (Exception ex)
            {
                // Abort ends the proxy at once, without the orderly close that a broken channel
                // would refuse.
                service.Proxy.Abort();
                throw new Exception("Error during retrieving data for Order Number " + iOrderNumber.ToString() + " !", ex);
            }
        }
    }
}
