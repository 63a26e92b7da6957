using System;
using System.Collections.Generic;
using System.ServiceModel;

namespace SyviRen
{
	/// <summary>
	/// Maps proxy types to service name and URL. Registration must happen before any
	/// PridatraService&lt;T&gt; is constructed.
	/// </summary>
	public class PridatraServiceRegistry
	{
		/// <summary>
		/// Static, so one map is shared by every PridatraService&lt;T&gt;; it holds one entry per
		/// proxy type.
		/// </summary>
		static Dictionary<Type, ProxyDescription>	_proxies = new Dictionary<Type, ProxyDescription>();

		internal static ProxyDescription GetProxy(Type proxyType)
		{
			// Returns null for an unregistered type, which the PridatraService constructor turns
			// into an exception.
			if (!_proxies.TryGetValue(proxyType, out ProxyDescription d))
				return null;

			return d;
		}

		public static void RegisterProxy(Type proxyType, string serviceName, string serviceURL)
		{
			// Enforces the same ICommunicationObject constraint that PridatraService<T> places on
			// its type parameter.
			if (!typeof(ICommunicationObject).IsAssignableFrom(proxyType))
				throw new Exception("invalid proxy type");

			var pd = new ProxyDescription()
			{
				ServiceName = serviceName,
				ServiceURL = serviceURL,
			};
			// Registering the same type again replaces its earlier name and URL.
			_proxies[proxyType] = pd;
		}

		internal class ProxyDescription
		{
			public string ServiceName { get; set; }
			public string ServiceURL { get; set; }
		}
	}
}
