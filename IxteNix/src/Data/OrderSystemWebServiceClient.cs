/*
 * Wraps the order system web service for planned-order lookups. The constructor reads the service
 * URL and two host names from configuration and throws ArgumentException naming the first one that
 * is null or empty, so a constructed client always has all three. Each PpsGetPlannedOrders call
 * builds a fresh service proxy pointed at the configured URL.
 */
using System;
using System.Linq;
using IxteNix.Ordersystem;

namespace IxteNix.Data
{
    /// <summary>
    /// Configuration Parameters in AppSettings:
    /// dPlatform.Global.WebServiceUrl
    /// dPlatform.Global.DefaultHost
    /// dPlatform.Global.DefaultPASHost
    /// </summary>
    class OrderSystemWebServiceClient
    {
        string _sWebServiceUrl, _sDefaultHost, _sDefaultPASHost;
        OrderSource _OrderSource;

        public OrderSystemWebServiceClient()
        {
            _sWebServiceUrl = SAM.AppServices.Config.ReadStringOrNullNoTrim("dPlatform.Global.WebServiceURL");
            _sDefaultHost = SAM.AppServices.Config.ReadStringOrNullNoTrim("dPlatform.Global.DefaultHost");
            _sDefaultPASHost = SAM.AppServices.Config.ReadStringOrNullNoTrim("dPlatform.Global.DefaultPASHost");

            if (String.IsNullOrEmpty(_sWebServiceUrl))
                throw new ArgumentException("Configuration Parameter not set! dPlatform.Global.WebServiceURL");

            if(String.IsNullOrEmpty(_sDefaultHost))
                throw new ArgumentException("Configuration Parameter not set! dPlatform.Global.DefaultHost");

            if(String.IsNullOrEmpty(_sDefaultPASHost))
                throw new ArgumentException("Configuration Parameter not set! dPlatform.Global.DefaultPASHost");

            // A new client starts with OrderSource.Auto until the property is set.
            _OrderSource = OrderSource.Auto;
        }

        public OrderSource OrderSource
        {
            get { return _OrderSource; }
            set { _OrderSource = value; }
        }

        public int[] PpsGetPlannedOrders(DateTime dt)
        {
            try
            {
                ServiceOrdersystem serviceOrdersystem = new ServiceOrdersystem();
                serviceOrdersystem.Url = _sWebServiceUrl;
                // Asks the default host for the main-position orders of the given date; the other
                // arguments are passed as fixed values.
                return serviceOrdersystem.PpsGetPlannedOrders(_sDefaultHost, dt, false, 0, false, 0, 0, PpsMainSubPosition.MainPosition);
            }
            catch (Exception ex)
            {
                // The date in the message uses the current culture's short date format.
                throw new Exception("Error retrieving data from Webservice for date " + dt.ToShortDateString() + " !", ex);
            }
        }
    }
}
