/*
 * Builds a WCF client proxy of type T for a service whose name and URL must already be registered
 * in PridatraServiceRegistry; otherwise the constructor throws. The proxy uses a BasicHttpBinding
 * with message, buffer and reader quota limits raised to int.MaxValue. ConvertProxyException turns
 * failures from proxy calls into UserException, TechException or a plain Exception, each naming
 * the service.
 */
using System;
using System.ServiceModel;

namespace SyviRen
{
	public class PridatraService<T> where T : ICommunicationObject
	{
		T		_proxy;
		string	_serviceName;
		string	_serviceURL;

		public PridatraService()
		{
			// get proxy from registry
			var pd = PridatraServiceRegistry.GetProxy(typeof(T));
			if (pd == null)
				throw new Exception(string.Format("PRIDATRA Service '{0}' not registered in PridatraServiceRegistry", typeof(T).ToString()));
			_serviceName = pd.ServiceName;
			_serviceURL = pd.ServiceURL;

			// prepare to create proxy
			var b = new BasicHttpBinding()
			{
				MaxBufferPoolSize = int.MaxValue,
				MaxReceivedMessageSize = int.MaxValue,
				MaxBufferSize = int.MaxValue,
			};
			b.ReaderQuotas.MaxArrayLength = int.MaxValue;
			b.ReaderQuotas.MaxStringContentLength = int.MaxValue;
			EndpointAddress ep = new EndpointAddress(_serviceURL);

			// create the proxy
			_proxy = (T)Activator.CreateInstance(typeof(T), b, ep);
		}

		public Exception ConvertProxyException(Exception exc)
		{
			// convert proxy exceptions to client-side exceptions corresponding
			// to software layers
			if (exc is FaultException<global::Pridatra.ServiceInterface.ServiceError>)
			{
				var ee = (FaultException<global::Pridatra.ServiceInterface.ServiceError>)exc;
				// Only the first error detail decides the category, and the service name shown
				// here comes from the fault rather than the registry.
				global::Pridatra.ServiceInterface.ServiceErrorDetail ed = ee.Detail.ErrorDetails[0];

				switch (ed.Typ)
				{
					case global::Pridatra.ServiceInterface.ServiceErrorDetail.ExceptionTyp.ET_User:
						return new UserException(string.Format("Fehler aus dem Service '{0}': {1}", ee.Detail.ServiceName, ed.ExMessage));

					case global::Pridatra.ServiceInterface.ServiceErrorDetail.ExceptionTyp.ET_Tech:
						return new TechException(string.Format("Technischer Fehler im Service '{0}':\r\n {1}", ee.Detail.ServiceName, ServiceExceptionDetails(ee.Detail)));
				}

				// Detail types other than user or tech fall through to a generic software error
				// carrying the full details.
				return new Exception(string.Format("Software-Fehler im Service '{0}':\r\n {1}", ee.Detail.ServiceName, ServiceExceptionDetails(ee.Detail)));
			}

			if (exc is FaultException)
				return new Exception(string.Format("Fehler aus dem Service '{0}' (s. Details). Zusätzlich auch noch Verstoß gegen Error-Contract!", _serviceName), exc);

			// Timeouts become TechException with the original exception kept as inner exception.
			if (exc is TimeoutException)
				return new TechException(string.Format("Timeout beim Aufruf des Service '{0}'. Bitte benachrichtigen Sie die IT-Abteilung.", _serviceName), exc);

			return new Exception(string.Format("Fehler beim Aufruf des Service '{0}' (s. Details).", _serviceName), exc);
		}

		string ServiceExceptionDetails(global::Pridatra.ServiceInterface.ServiceError err)
		{
			string ret = "";

			var ed = err.ErrorDetails[0];
			// The first detail is written as a separator line, then "Class at Source", then its
			// message; deeper details are appended as "Class: Message".
			ret += "-----------\r\n" + string.Format("{0} at {1}\r\n{2}\r\n", ed.ExClass, ed.ExSource, ed.ExMessage);

			if (err.ErrorDetails.Count > 1)
			{
				ret += "-----------\r\n  mit Fehler aus tieferen Schichten:\r\n";
				for (int nex = 1; nex < err.ErrorDetails.Count; ++nex)
				{
					var e = err.ErrorDetails[nex];
					ret += string.Format("{0}: {1}", e.ExClass, e.ExMessage);
				}
			}

			return ret;
		}

		public T Proxy { get { return _proxy; } }
	}
}
