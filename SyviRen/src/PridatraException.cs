/*
 * Base type for the service-layer exceptions that ConvertProxyException produces.
 */
using System;

namespace SyviRen
{
	public class PridatraException : Exception
	{
		public PridatraException() { }

		public PridatraException(string message) : base(message) { }

		public PridatraException(string message, Exception innerException) : base(message, innerException) { }
	}
}
