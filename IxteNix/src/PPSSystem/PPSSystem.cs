/*
 * Returns the planned order numbers for a date through a new OrderSystemWebServiceClient per call,
 * so missing configuration and service errors both surface wrapped in one exception.
 */
using System;
using IxteNix.Data;
using IxteNix.Ordersystem;

namespace IxteNix.PPSSystem
{
    public static class PPSSystem
    {
        public static int[] GetPlannedOrders(DateTime dt)
        {
            try
            {
                OrderSystemWebServiceClient service = new OrderSystemWebServiceClient();
                int[] orderNumbers = service.PpsGetPlannedOrders(dt);
                return orderNumbers;
            }
            catch (Exception e)
            {
                throw new Exception("Error during retrieving order numbers for specific date!", e);
            }
        }
    }
}
