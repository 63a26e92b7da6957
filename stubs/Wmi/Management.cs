// Stand-in for WMI (System.Management), which Mono does not implement.
// Answers the one query the program makes: Win32_PnPEntity of the serial-port setup class
// {4D36E978-E325-11CE-BFC1-08002BE10318}, one entry per port of this machine
// (SerialPort.GetPortNames), named like Windows does: "<description> (<port>)".
using System.Collections;
using System.Collections.Generic;
using System.IO.Ports;
using System.Text.RegularExpressions;

namespace System.Management
{
    public class ManagementObjectSearcher
    {
        private const string PortsClassGuid = "{4D36E978-E325-11CE-BFC1-08002BE10318}";
        private readonly string queryString;

        public ManagementObjectSearcher(string queryString)
        {
            this.queryString = queryString;
        }

        public ManagementObjectCollection Get()
        {
            var result = new List<ManagementObject>();
            Match m = Regex.Match(queryString, @"^\s*select\s+\*\s+from\s+(\w+)(?:\s+where\s+ClassGuid\s*=\s*'([^']*)')?\s*$", RegexOptions.IgnoreCase);
            if (!m.Success)
                throw new ManagementException("Invalid query");
            if (!m.Groups[1].Value.Equals("Win32_PnPEntity", StringComparison.OrdinalIgnoreCase))
                throw new ManagementException("Invalid class");
            if (m.Groups[2].Success && !m.Groups[2].Value.Equals(PortsClassGuid, StringComparison.OrdinalIgnoreCase))
                return new ManagementObjectCollection(result);
            foreach (string port in SerialPort.GetPortNames())
            {
                var o = new ManagementObject();
                o.Properties["Name"] = Describe(port) + " (" + port + ")";
                o.Properties["ClassGuid"] = PortsClassGuid;
                result.Add(o);
            }
            return new ManagementObjectCollection(result);
        }

        private static string Describe(string port)
        {
            if (port.Contains("ttyUSB")) return "USB Serial Port";
            if (port.Contains("ttyACM")) return "USB Serial Device";
            return "Communications Port";
        }
    }

    public class ManagementObjectCollection : IEnumerable, IDisposable
    {
        private readonly List<ManagementObject> items;

        internal ManagementObjectCollection(List<ManagementObject> items)
        {
            this.items = items;
        }

        public int Count { get { return items.Count; } }

        public IEnumerator GetEnumerator()
        {
            return items.GetEnumerator();
        }

        public void Dispose()
        {
        }
    }

    public class ManagementObject
    {
        internal readonly Dictionary<string, object> Properties = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

        public object this[string propertyName]
        {
            get
            {
                object value;
                if (!Properties.TryGetValue(propertyName, out value))
                    throw new ManagementException("Not found");
                return value;
            }
        }
    }

    public class ManagementException : SystemException
    {
        public ManagementException(string message) : base(message)
        {
        }
    }
}
