// Stand-in for the serial side of the Atmel and LPC ISP programmer components (ATMISPWRAPPERLib,
// LPCISPWRAPPERLib): Intel-HEX parsing and the port to the board in boot mode.
//
// Wire protocol spoken with the bootloader of the device stand-in (stubs/Device), one command per
// line ending in CR, one reply line ending in CR LF:
//   "?" -> "Synchronized" (the bootloader takes the line speed), "Synchronized" -> "OK",
//   "X <kHz>" -> "OK" (oscillator), "V" -> "OK <bootloader version>", "I" -> "OK <device id>",
//   "E" -> "OK" (erase), "K" -> "OK" or "ERR 8 <address>" (blank check),
//   "W <address> <data hex> <sum of the bytes & FF>" -> "OK" or "ERR <code> <text>",
//   "G" -> "OK", then the application starts.
// The real LPC programmer resets the board through DTR/RTS, which a pseudo-terminal cannot carry;
// the byte 0x1F stands for "reset into the bootloader" and 0x1E for "reset into the application".
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.IO.Ports;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;

namespace System.Runtime.CompilerServices
{
    [AttributeUsage(AttributeTargets.Method, Inherited = false)]
    internal sealed class ModuleInitializerAttribute : Attribute { }
}

namespace IspStandIn
{
    internal sealed class IspLink
    {
        internal const int ErrPort = 1, ErrTimeout = 2, ErrTarget = 3, ErrFile = 4, ErrHex = 5, ErrNoData = 6, ErrCancel = 7, ErrNotBlank = 8;
        internal const char ResetToBoot = '\x1f', ResetToApplication = '\x1e';

        private SerialPort m_Port;
        private readonly Dictionary<int, string> m_Errors = new Dictionary<int, string>();
        internal SortedDictionary<int, byte> Image;
        internal volatile bool Cancel;

        /// <summary>
        /// Under Mono, which has no COM class factory, New of coClass then gets the object that create
        /// makes: an object creation callback goes into ExtensibleClassFactory's private table.
        /// </summary>
        internal static void RegisterOnMono(Type coClass, Func<object> create)
        {
            if (Type.GetType("Mono.Runtime") == null) return;
            var table = (Hashtable)typeof(ExtensibleClassFactory).GetField("hashtable", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
            table[coClass] = new ObjectCreationDelegate(aggregator => Marshal.GetIUnknownForObject(create()));
        }

        internal int Fail(int code, string text) { m_Errors[code] = text; return code; }

        internal string ErrorText(int code)
        {
            if (code == 0) return "No error";
            string text;
            return m_Errors.TryGetValue(code, out text) ? text : "Unknown error " + code;
        }

        internal int ParseHexFile(string fileName, int pageSize, out string result)
        {
            result = "";
            if (!File.Exists(fileName)) { result = fileName; return Fail(ErrFile, "Hex file not found: " + fileName); }
            var image = new SortedDictionary<int, byte>();
            int upper = 0, lineNo = 0;
            foreach (string raw in File.ReadAllLines(fileName))
            {
                lineNo++;
                string line = raw.Trim();
                if (line.Length == 0) continue;
                byte[] rec;
                try
                {
                    if (line[0] != ':' || line.Length < 11 || line.Length % 2 == 0) throw new FormatException();
                    rec = new byte[(line.Length - 1) / 2];
                    for (int i = 0; i < rec.Length; i++) rec[i] = Convert.ToByte(line.Substring(1 + i * 2, 2), 16);
                }
                catch (FormatException) { result = "line " + lineNo; return Fail(ErrHex, "Malformed Intel-HEX record in line " + lineNo + ": " + line); }
                int sum = 0;
                foreach (byte b in rec) sum += b;
                if (rec[0] + 5 != rec.Length || (sum & 0xFF) != 0) { result = "line " + lineNo; return Fail(ErrHex, "Bad length or checksum in line " + lineNo + " of " + fileName); }
                int address = (rec[1] << 8) | rec[2];
                switch (rec[3])
                {
                    case 0: for (int i = 0; i < rec[0]; i++) image[upper + address + i] = rec[4 + i]; break;
                    case 1: goto done;
                    case 2: upper = ((rec[4] << 8) | rec[5]) << 4; break;
                    case 4: upper = ((rec[4] << 8) | rec[5]) << 16; break;
                }
            }
            done:
            if (image.Count == 0) return Fail(ErrNoData, "No data records in " + fileName);
            Image = image;
            var pages = new List<string>();
            foreach (int a in image.Keys) if (pages.Count == 0 || pages[pages.Count - 1] != (a / pageSize).ToString()) pages.Add((a / pageSize).ToString());
            result = string.Join(",", pages.ToArray());
            return 0;
        }

        internal int Open(string portName, int speed)
        {
            Close();
            try
            {
                m_Port = new SerialPort(portName, speed, Parity.None, 8, StopBits.One);
                m_Port.Handshake = Handshake.None;
                m_Port.DtrEnable = true;
                m_Port.RtsEnable = true;
                m_Port.Open();
                return 0;
            }
            catch (Exception ex) { m_Port = null; return Fail(ErrPort, "Cannot open port " + portName + " at " + speed + ": " + ex.Message); }
        }

        internal void Close()
        {
            if (m_Port != null) { try { m_Port.Close(); } catch (Exception) { } m_Port = null; }
        }

        internal void Signal(char line)
        {
            if (m_Port != null) { m_Port.Write(line.ToString()); Thread.Sleep(50); }
        }

        /// <summary>Sends one command and returns the data after "OK" (or "" for a bare OK).</summary>
        internal int Command(string command, int timeout, out string data)
        {
            data = null;
            if (m_Port == null) return Fail(ErrPort, "Port not open");
            m_Port.DiscardInBuffer();
            m_Port.Write(command);
            var reply = new StringBuilder();
            int start = Environment.TickCount;
            while (Environment.TickCount - start < timeout)
            {
                if (m_Port.BytesToRead > 0) reply.Append(m_Port.ReadExisting());
                string text = reply.ToString();
                int end = text.IndexOf('\n');
                if (end < 0) { Thread.Sleep(5); continue; }
                string line = text.Substring(0, end).Trim();
                if (line.Length == 0) { reply.Remove(0, end + 1); continue; }
                if (line == "Synchronized" || line == "OK") { data = ""; return 0; }
                if (line.StartsWith("OK ")) { data = line.Substring(3); return 0; }
                return Fail(line.StartsWith("ERR 8 ") ? ErrNotBlank : ErrTarget, "Target answered \"" + line + "\" to " + command.Trim());
            }
            return Fail(ErrTimeout, "No answer from the target to " + command.Trim() + " (is it in boot mode?)");
        }

        internal int Sync(int oscillator)
        {
            string data;
            int ret = Command("?", 400, out data);
            if (ret == 0) ret = Command("Synchronized\r", 400, out data);
            if (ret == 0 && oscillator > 0) ret = Command("X " + oscillator + "\r", 400, out data);
            return ret;
        }

        /// <summary>Sends the parsed image page by page, raising progress 0..100 in between.</summary>
        internal int Program(int pageSize, Action<int> progress)
        {
            if (Image == null) return Fail(ErrNoData, "No hex file parsed");
            Cancel = false;
            var pages = new List<KeyValuePair<int, List<byte>>>();
            int last = int.MinValue;
            foreach (var kv in Image)
            {
                if (kv.Key != last + 1 || kv.Key % pageSize == 0) pages.Add(new KeyValuePair<int, List<byte>>(kv.Key, new List<byte>()));
                pages[pages.Count - 1].Value.Add(kv.Value);
                last = kv.Key;
            }
            progress(0);
            for (int i = 0; i < pages.Count; i++)
            {
                if (Cancel) return Fail(ErrCancel, "Programming cancelled by the user");
                var text = new StringBuilder();
                int sum = 0;
                foreach (byte b in pages[i].Value) { text.Append(b.ToString("X2")); sum += b; }
                string data;
                int ret = Command("W " + pages[i].Key.ToString("X8") + " " + text + " " + (sum & 0xFF).ToString("X2") + "\r", 1000, out data);
                if (ret != 0) return ret;
                progress((i + 1) * 100 / pages.Count);
            }
            return Cancel ? Fail(ErrCancel, "Programming cancelled by the user") : 0;
        }
    }

}
