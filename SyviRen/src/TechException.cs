/*
 * Technical failure or timeout of a service call, created by ConvertProxyException.
 */
using System;

namespace SyviRen
{
	public class TechException : PridatraException
	{
		public TechException() { }

		public TechException(string message) : base(message) {}

		public TechException(string message, Exception innerException) : base(message, innerException) { }
	}
}
