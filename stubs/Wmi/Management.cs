// Stand-in for WMI (System.Management), which Mono does not implement.
// Answers the one query the program makes (the query text is not examined): Win32_PnPEntity of the
// serial-port setup class {4D36E978-E325-11CE-BFC1-08002BE10318}, one entry per port of this machine
// (SerialPort.GetPortNames), named like Windows does: "<description> (<port>)".
using System.Collections;
using System.Collections.Generic;
using System.IO.Ports;

namespace System.Management
{
    public class ManagementObjectSearcher
    {
        public ManagementObjectSearcher(string queryString)
        {
        }

        public ManagementObjectCollection Get()
        {
            var result = new List<ManagementObject>();
            foreach (string port in SerialPort.GetPortNames())
            {
                var o = new ManagementObject();
                o.Properties["Name"] = Describe(port) + " (" + port + ")";
                result.Add(o);
            }
            return new ManagementObjectCollection(result);
        }

        // Nothing is held here; the program releases the real one's resources with it.
        public void Dispose()
        {
        }

        private static string Describe(string port)
        {
            if (port.Contains("ttyUSB")) return "USB Serial Port";
            if (port.Contains("ttyACM")) return "USB Serial Device";
            return "Communications Port";
        }
    }

    public class ManagementObjectCollection : IEnumerable
    {
        private readonly List<ManagementObject> items;

        internal ManagementObjectCollection(List<ManagementObject> items)
        {
            this.items = items;
        }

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
            get { return Properties[propertyName]; }
        }

        public void Dispose()
        {
        }
    }
}
