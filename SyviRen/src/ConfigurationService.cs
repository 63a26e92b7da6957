/*
 * Looks up named settings, first in an in-memory dictionary and then in the application's
 * appSettings, and caches every appSettings value it finds in that dictionary. Each typed reader
 * goes through ReadStringOrNull and then parses the text. The plain readers return false, 0 or an
 * empty string when a key is absent, while the OrException readers throw. All readers throw when a
 * value cannot be parsed. Host, domain and entry-assembly names are captured once at construction
 * and exposed as properties.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Globalization;
using System.Linq;
using System.Reflection;

namespace SyviRen
{
	public class ConfigurationService
	{
		string			_appName;
		string			_hostName;
		string			_domainName;
		string			_physName;

		/// <summary>
		/// Keyed by trimmed name; holds both values set through SetParameter and appSettings values
		/// cached on first read. Every access locks on the dictionary itself.
		/// </summary>
		Dictionary<string, string>	_params = new Dictionary<string, string>();

		public ConfigurationService()
		{
			// hostname (environment specific)
			_hostName = System.Environment.MachineName;

			// physical name
			_physName = System.Environment.MachineName;

			// domainname (environment specific)
			_domainName = System.Environment.UserDomainName;

			// get app name from assembly
			Assembly a = Assembly.GetEntryAssembly();
			// GetEntryAssembly returns null when there is no managed entry point, and in that case
			// the name becomes an empty string.
			if (a != null)
				_appName = a.GetName().Name;
			else
				_appName = "";
		}

		public IEnumerable<IConfigurationParameter> GetParameters()
		{
			List<IConfigurationParameter> ret = new List<IConfigurationParameter>();
			// Copies the pairs under the lock so callers can enumerate without holding it;
			// appSettings keys that were never read do not appear.
			lock (_params)
				foreach (KeyValuePair<string, string> pair in _params)
				{
					var p = new ConfigParameter(pair.Key, pair.Value);
					ret.Add(p);
				}

			return ret.OrderBy((IConfigurationParameter p) => { return p.Name; });
		}

		public bool ReadBool(string name)
		{
			var val = ReadStringOrNull(name);
			if (val == null)
				return false;

			// Accepts only 0, 1, true or false, ignoring case and surrounding whitespace; anything
			// else throws.
			return ToBool(val, name);
		}

		public bool ReadBoolOrException(string name)
		{
			var val = ReadStringOrNull(name);
			// ThrowNotExisting always throws, so ToBool never receives null here.
			if (val == null)
				ThrowNotExisting(name);
			return ToBool(val, name);
		}

		public double ReadDouble(string name, CultureInfo ci)
		{
			var val = ReadStringOrNull(name);
			if (val == null)
				return 0;

			return ToDouble(val, name, ci);
		}

		public double ReadDoubleOrException(string name, CultureInfo ci)
		{
			var val = ReadStringOrNull(name);
			if (val == null)
				ThrowNotExisting(name);
			return ToDouble(val, name, ci);
		}

		public int ReadInt32(string name)
		{
			var val = ReadStringOrNull(name);
			if (val == null)
				return 0;

			return ToInt32(val, name);
		}

		public int ReadInt32OrException(string name)
		{
			var val = ReadStringOrNull(name);
			if (val == null)
				ThrowNotExisting(name);
			return ToInt32(val, name);
		}
		public string ReadString(string name)
		{
			var val = ReadStringOrNull(name);
			if (val == null)
				return "";

			return val;
		}

		public string ReadStringOrException(string name)
		{
			var val = ReadStringOrNull(name);
			if (val == null)
				ThrowNotExisting(name);
			return val;
		}

		public string ReadStringOrExceptionNoTrim(string name)
		{
			var val = ReadStringOrNullNoTrim(name);
			if (val == null)
				ThrowNotExisting(name);
			return val;
		}

		public string ReadStringOrNull(string name)
		{
			string val = ReadStringOrNullNoTrim(name);
			if (val == null)
				return null;

			return val.Trim();
		}

		public string ReadStringOrNullNoTrim(string name)
		{
			// Names are trimmed, so " Port " and "Port" refer to the same entry; a null or blank
			// name throws ArgumentException.
			string key = (name == null) ? "" : name.Trim();
			if (key == "")
				throw new ArgumentException();

			// first check params
			string val = null;
			// Values set through SetParameter take precedence over the config file because the
			// dictionary is checked first.
			lock (_params)
				_params.TryGetValue(key, out val);

			// read from config file
			if (val == null)
			{
				// The value is cached untrimmed, so the NoTrim readers still see its original
				// whitespace on later reads.
				val = System.Configuration.ConfigurationManager.AppSettings[key];
				if (val != null)
					SetParameter(key, val);	// cache it
			}

			return val;
		}

		public void SetParameter(string name, string value)
		{
			string key = (name == null) ? "" : name.Trim();
			// Null values are rejected, so a null from TryGetValue can only mean the key is
			// missing.
			if ((key == "") || (value == null))
				throw new ArgumentException();

			lock (_params)
				_params[key] = value;
		}

		void ThrowInvalidFormat(string name)
		{
			throw new Exception(string.Format("invalid format of configuration parameter '{0}'", name));
		}

		void ThrowNotExisting(string name)
		{
			throw new Exception(string.Format("missing configuration parameter '{0}'", name));
		}

		bool ToBool(string s, string name)
		{
			// Example: " TRUE " becomes "true" and yields true; "yes" reaches ThrowInvalidFormat.
			s = s.Trim().ToLower();
			if (s == "0")
				return false;
			if (s == "1")
				return true;

			if (s == "true")
				return true;
			if (s == "false")
				return false;

			ThrowInvalidFormat(name);
			return false;
		}

		double ToDouble(string s, string name, CultureInfo ci)
		{
			// With no culture given, the German format applies: "1.234,5" parses to 1234.5,
			// because NumberStyles.Number allows thousands separators, a sign and whitespace.
			if (ci == null)
				ci = new CultureInfo("de-DE");

			double ret;
			if (!double.TryParse(s, NumberStyles.Number, ci, out ret))
				ThrowInvalidFormat(name);

			return ret;
		}

		int ToInt32(string s, string name)
		{
			int ret;
			// Parses with the current culture and integer style only, so "1.5" or a value beyond
			// Int32 range fails and throws.
			if (!Int32.TryParse(s, out ret))
				ThrowInvalidFormat(name);
			return ret;
		}

		public string ApplicationName
		{
			get { return _appName; }
			set
			{
				if (value == null)
					throw new ArgumentNullException();
				_appName = value;
			}
		}

		public string HostName
		{
			get { return _hostName; }
			set
			{
				if (value == null)
					throw new ArgumentNullException();
				_hostName = value;
			}
		}

		/// <summary>
		/// PhysicalName and DomainName are read-only; HostName starts equal to PhysicalName but can
		/// be overwritten.
		/// </summary>
		public string PhysicalName
		{
			get { return _physName; }
		}

		public string DomainName
		{
			get { return _domainName; }
		}

		/// <summary>
		/// Immutable name/value pair that GetParameters builds as a snapshot of the dictionary.
		/// </summary>
		class ConfigParameter : IConfigurationParameter
		{
			string			_name;
			string			_value;

			public ConfigParameter(string name, string value)
			{
				_name = name;
				_value = value;
			}

			public string Name
			{
				get { return _name; }
			}

			public string Value
			{
				get { return _value; }
			}
		}
	}
}
