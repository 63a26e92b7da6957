/*
 * User-level error reported by a service, created by ConvertProxyException for ET_User faults.
 */
using System;

namespace SyviRen
{
	public class UserException : PridatraException
	{
		public UserException() { }

		public UserException(string message) : base(message) { }

		public UserException(string message, Exception innerException) : base(message, innerException) { }
	}
}
