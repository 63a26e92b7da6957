// Stand-in for the boards the program talks to over the serial port: a DMC14 Profibus board (LPC)
// with a DMC02 base board (Atmel) behind it, or a DMC02 alone. It opens a pseudo-terminal, links it
// under the port name given on the command line (e.g. /dev/ttyUSB7, which Mono's
// SerialPort.GetPortNames lists) and answers from its own state, loaded from device.dat and written
// to the state file after every change. Both bootloaders speak the ISP protocol of the ISP
// programmer stand-ins (stubs/ISP/IspLink.cs).
//
//   mono DeviceStandIn.exe --port /dev/ttyUSB7 [--board dmc14|dmc02] [--data device.dat] [--state file]
//   (default data file: device.dat beside the exe; default state file: /tmp/device-<port>.state)
//
// A line "quit" on its standard input ends it.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;

namespace DeviceStandIn
{
    internal static class Native
    {
        [DllImport("libc", SetLastError = true)] public static extern int openpty(out int master, out int slave, IntPtr name, IntPtr termp, IntPtr winp);
        [DllImport("libc")] public static extern IntPtr ptsname(int fd);
        [DllImport("libc", SetLastError = true)] public static extern IntPtr read(int fd, byte[] buf, IntPtr count);
        [DllImport("libc", SetLastError = true)] public static extern IntPtr write(int fd, byte[] buf, IntPtr count);
        [DllImport("libc")] public static extern int tcgetattr(int fd, byte[] termios);
        [DllImport("libc")] public static extern int tcsetattr(int fd, int action, byte[] termios);
        [DllImport("libc")] public static extern void cfmakeraw(byte[] termios);
        [DllImport("libc")] public static extern uint cfgetospeed(byte[] termios);
        [DllImport("libc", SetLastError = true)] public static extern int symlink(string target, string link);
        [DllImport("libc")] public static extern IntPtr readlink(string path, byte[] buf, IntPtr size);
    }

    internal abstract class Board
    {
        protected readonly Device Dev;
        public bool Boot;            // in the bootloader
        public bool Synced;          // bootloader synchronised
        public int Speed;            // speed this board talks at
        public string Version;       // application firmware version
        public string BootVersion;
        public byte[] Flash;         // null: the factory firmware of the data file
        public int Oscillator;
        protected readonly StringBuilder LineBuffer = new StringBuilder();
        protected abstract string VersionMarker { get; }
        protected abstract string DerivedVersion(int sum);

        protected Board(Device dev) { Dev = dev; }

        public abstract void Out(string text);
        protected abstract void ReceiveApp(char c);

        public void Receive(char c)
        {
            if (Boot) ReceiveBoot(c); else ReceiveApp(c);
        }

        public void Reset(bool boot)
        {
            Boot = boot || (Flash != null && Flash.All(b => b == 0xFF));
            Synced = false;
            Speed = Dev.PowerOnSpeed;
            LineBuffer.Length = 0;
            if (!Boot && Flash != null) Version = VersionFromFlash();
            ResetApp();
            Dev.Dirty = true;
        }

        protected virtual void ResetApp() { }

        private string VersionFromFlash()
        {
            string text = Encoding.ASCII.GetString(Flash);
            int at = text.IndexOf(VersionMarker, StringComparison.Ordinal);
            if (at >= 0)
            {
                string v = new string(text.Substring(at + VersionMarker.Length).TakeWhile(ch => ch > ' ' && ch < 127).Take(8).ToArray());
                if (v.Length > 0) return v;
            }
            return DerivedVersion(Flash.Sum(b => (int)b));
        }

        private void ReceiveBoot(char c)
        {
            if (c == '?' && LineBuffer.Length == 0)
            {
                Speed = Dev.LineSpeed();   // the bootloader takes the speed of the sync character
                Synced = true;
                Out("Synchronized\r\n");
                return;
            }
            if (!Synced || Dev.LineSpeed() != Speed) return;
            if (c != '\r' && c != '\n') { LineBuffer.Append(c); return; }
            string line = LineBuffer.ToString().Trim();
            LineBuffer.Length = 0;
            if (line.Length == 0) return;
            string[] arg = line.Split(' ');
            switch (arg[0])
            {
                case "Synchronized": Out("OK\r\n"); break;
                case "X": Oscillator = int.Parse(arg[1]); Out("OK\r\n"); Dev.Dirty = true; break;
                case "V": Out("OK " + BootVersion + "\r\n"); break;
                case "I": Out("OK " + Dev.DeviceId + "\r\n"); break;
                case "E": Flash = Enumerable.Repeat((byte)0xFF, Device.FlashSize).ToArray(); Out("OK\r\n"); Dev.Dirty = true; break;
                case "K":
                    int used = Flash == null ? 0 : Array.FindIndex(Flash, b => b != 0xFF);
                    Out(Flash != null && used < 0 ? "OK\r\n" : "ERR 8 not blank at " + used.ToString("X8") + "\r\n");
                    break;
                case "W": Out(WriteFlash(arg) + "\r\n"); Dev.Dirty = true; break;
                case "G": Out("OK\r\n"); Reset(false); break;
                default: Out("ERR 1 unknown command " + arg[0] + "\r\n"); break;
            }
        }

        private string WriteFlash(string[] arg)
        {
            if (arg.Length != 4 || arg[2].Length % 2 != 0) return "ERR 4 malformed write";
            int address = int.Parse(arg[1], NumberStyles.HexNumber), sum = 0;
            byte[] data = new byte[arg[2].Length / 2];
            for (int i = 0; i < data.Length; i++) { data[i] = byte.Parse(arg[2].Substring(i * 2, 2), NumberStyles.HexNumber); sum += data[i]; }
            if ((sum & 0xFF) != int.Parse(arg[3], NumberStyles.HexNumber)) return "ERR 2 checksum";
            if (Flash == null) return "ERR 9 not erased at " + address.ToString("X8");
            if (address < 0 || address + data.Length > Flash.Length) return "ERR 5 address out of range " + address.ToString("X8");
            for (int i = 0; i < data.Length; i++)
            {
                Flash[address + i] &= data[i];   // flash cells can only be cleared
                if (Flash[address + i] != data[i]) return "ERR 9 not erased at " + (address + i).ToString("X8");
            }
            return "OK";
        }
    }

    internal sealed class Dmc02 : Board
    {
        public readonly Board Front;   // the DMC14 in front, or null
        public char Monitor;            // running monitor frame, or 0
        private string m_Menu = "";     // pending menu input
        private int m_NewConfig;

        public Dmc02(Device dev, Board front) : base(dev) { Front = front; }
        protected override string VersionMarker { get { return "DMC-02 V"; } }
        protected override string DerivedVersion(int sum) { return "1." + (sum % 100).ToString("00"); }
        protected override void ResetApp() { Monitor = '\0'; m_Menu = ""; }

        public override void Out(string text)
        {
            if (Front == null) Dev.LineWrite(this, text);
            else if (((Dmc14)Front).Transparent && !Front.Boot) Dev.LineWrite(Front, text);
        }

        protected override void ReceiveApp(char c)
        {
            if (Monitor != '\0') { Monitor = '\0'; if (c == '\x1b') return; }
            if (c == '\x1b') { m_Menu = ""; return; }
            if (m_Menu.Length > 0) { Menu(c); return; }
            switch (c)
            {
                case 'v': Out("\r\nv:DMC-02 V" + Version + "\x1b[0m\r\n"); break;
                case 'b': m_Menu = "b"; Out("\r\nbaud 0=9600 1=19200 2=38400 3=57600 ? "); break;
                case 'B': m_Menu = "B"; Out("\r\nstart bootloader (y/n) ? "); break;
                case 'Z': m_Menu = "Z"; Out("\r\nclear final positions (y/n) ? "); break;
                case 'X': m_Menu = "X"; Out("\r\nreset counters (y/n) ? "); break;
                case 'F': m_Menu = "F"; Out("\r\nR=read 0..5=output config u/d=AIN offset +/-=AIN gain ? "); break;
                case 'i': case 'o': case 'd': case 'k': case 'e':
                    if (c == 'e' && Dev.Get("sensor") != "EM6") { Out("\r\ne:illegal\r\n"); break; }
                    Monitor = c; Out(Frame(c)); break;
                case 'K':
                    Out(Dev.Get("sensor") == "EM6" ? "\r\nK:EM6-Sensor " + Dev.Get("final") + "\r\n" : "\r\nK:WS-Unit\r\n"); break;
                case 's': Out("\r\ns:" + Dev.Get("norm") + "\r\n"); break;
                case 'E': Out("\r\nE:\r\n" + string.Concat(Enumerable.Range(0, 16).Select(r => Dev.EepromRow(r) + "\r\n"))); break;
                case 'm': Out("\r\n" + Dev.Dump().Replace("\n", "\r\n")); break;
                case 'D': Out("\r\nBootloader " + BootVersion + "\r\n"); break;
                case 'x': case '\r': case '\n': case ' ': break;
                default: Out("\r\n" + c + ":illegal\r\n"); break;
            }
        }

        private void Menu(char c)
        {
            string menu = m_Menu;
            m_Menu = "";
            switch (menu)
            {
                case "b":
                    int[] speeds = { 9600, 19200, 38400, 57600 };
                    if (c < '0' || c > '3') { Out("\r\nwrong baud\r\n"); break; }
                    Out("\r\nb:OK\r\n");
                    Speed = speeds[c - '0'];
                    Dev.Dirty = true;
                    break;
                case "B": if (c == 'y') { Out("\r\nbootloader\r\n"); Reset(true); } break;
                case "Z": if (c == 'y') { Dev.Set("final", "00000000 0000 00000000 0000 00 " + Dev.Get("final").Split(' ').Last()); Out("\r\nOK\r\n"); } break;
                case "X": if (c == 'y') { Dev.Set("counters", "0 0 0 0 0 0 0"); Out("\r\nOK\r\n"); } break;
                case "F":
                    if (c == 'R') Out("\r\nAINC_GAIN: " + Signed("ain.gain") + "\r\nAINC_OFFS: " + Signed("ain.offset") + "\r\nConf: " + Dev.Get("config") + "\r\nBridge: " + Dev.Get("bridge") + "\r\n");
                    else if (c >= '0' && c <= '5') { m_NewConfig = c - '0'; m_Menu = "Fc"; }
                    else if (c == 'u' || c == 'd' || c == '+' || c == '-') m_Menu = "F" + c;
                    break;
                case "Fc": if (c >= '0' && c <= '5') m_Menu = "Fc" + c; break;
                case "Fu": case "Fd": case "F+": case "F-": if (c >= '0' && c <= '9') m_Menu = menu + c; break;
                default:
                    if (c != 'y') break;
                    if (menu.StartsWith("Fc")) { Dev.Set("config", m_NewConfig.ToString()); Dev.Set("bridge", menu.Substring(2)); }
                    else Dev.Set(menu[1] == 'u' || menu[1] == 'd' ? "ain.offset" : "ain.gain", (menu[1] == 'd' || menu[1] == '-' ? "-" : "") + menu.Substring(2));
                    Out("\r\nOK\r\n");
                    break;
            }
        }

        private string Signed(string key) { return int.Parse(Dev.Get(key)).ToString("+0;-0;+0"); }

        /// <summary>One monitor frame: header, uppercase hex bytes, ESC.</summary>
        public string Frame(char c)
        {
            string data;
            switch (c)
            {
                case 'i': data = Dev.Get("input"); break;
                case 'o':
                    var o = Hex(Dev.Get("output"));
                    int setpoint = ((o[11] << 8) | o[12]) + (int.Parse(Dev.Get("ain.offset")) * 4 + int.Parse(Dev.Get("ain.gain")) * 2) * 64;
                    o[11] = (byte)(setpoint >> 8); o[12] = (byte)setpoint;
                    data = string.Join(" ", o.Concat(new[] { byte.Parse(Dev.Get("config")), byte.Parse(Dev.Get("bridge")) }).Select(b => b.ToString("X2")).ToArray());
                    break;
                case 'd': data = string.Join(" ", Dev.Get("counters").Split(' ').Select(n => int.Parse(n).ToString("X4")).ToArray()); break;
                case 'k': data = (Dev.Get("sensor") == "EM6" ? "EM6 " : "WS ") + Dev.Get("record"); break;
                default:
                    string[] f = Dev.Get("em6").Split(' ');
                    string serial = Encoding.ASCII.GetString(Dev.Eeprom, 44, 9);
                    return "\r\ne:\r\n" + f[0] + " " + f[1] + "\r\n" + f[2] + " " + f[3] + " " + f[4] + "\r\n" + f[5] + " " + f[6] + " " + f[7] + "\r\n" + f[8] + " " + f[9] + "\r\n" + serial + " " + f[10] + "\r\n\x1b\r\n";
            }
            return "\r\n" + c + ":" + data + "\x1b\r\n";
        }

        internal static byte[] Hex(string text) { return text.Split(' ').Select(h => byte.Parse(h, NumberStyles.HexNumber)).ToArray(); }
    }

    internal sealed class Dmc14 : Board
    {
        public Dmc02 Back;
        public bool Transparent;
        private int m_Escapes;

        public Dmc14(Device dev) : base(dev) { }
        protected override string VersionMarker { get { return "FW Version "; } }
        protected override string DerivedVersion(int sum) { return "2." + (sum % 100).ToString("00"); }
        protected override void ResetApp() { Transparent = false; m_Escapes = 0; }
        public override void Out(string text) { Dev.LineWrite(this, text); }

        protected override void ReceiveApp(char c)
        {
            if (Transparent)
            {
                m_Escapes = c == '\x1b' ? m_Escapes + 1 : 0;
                Back.Receive(c);
                if (m_Escapes >= 3) { Transparent = false; m_Escapes = 0; Dev.Dirty = true; }
                return;
            }
            if (c == '\x1b') { LineBuffer.Length = 0; return; }
            if (c != '\r' && c != '\n') { LineBuffer.Append(c); return; }
            string line = LineBuffer.ToString().Trim();
            LineBuffer.Length = 0;
            if (line.Length == 0) return;
            if (line == "D") { Transparent = true; Back.Monitor = '\0'; Dev.Dirty = true; Out("\r\n"); return; }
            if (line.StartsWith("ER ")) { Out(ReadParameter(line) + "\r\n"); return; }
            if (line.StartsWith("EW")) { Out(WriteParameter(line.Substring(2)) + "\r\n"); return; }
            Out("\r\nAvailable commands:\r\n  v            this help\r\n  D            dial through to the base board (ESC ESC ESC returns)\r\n" +
                "  ER s i       read parameter (slot, index)\r\n  EWssiinn..cs write parameter\r\n\r\nMaticC DMC14 FW Version " + Version + "\r\n");
        }

        private string ReadParameter(string line)
        {
            string[] arg = line.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
            int slot, index;
            if (arg.Length != 3 || !int.TryParse(arg[1], out slot) || !int.TryParse(arg[2], out index)) return "04:";
            string value = Dev.Parameter(slot, index);
            if (value == null) return "05:";
            int sum = slot + index + value.Length + value.Sum(ch => (int)ch);
            return "00:" + slot.ToString("X2") + index.ToString("X2") + value.Length.ToString("X2") + "=" + string.Concat(value.Select(ch => ((int)ch).ToString("X2"))) + (sum & 0xFF).ToString("X2");
        }

        private string WriteParameter(string hex)
        {
            try
            {
                int slot = int.Parse(hex.Substring(0, 2), NumberStyles.HexNumber), index = int.Parse(hex.Substring(2, 2), NumberStyles.HexNumber);
                int count = int.Parse(hex.Substring(4, 2), NumberStyles.HexNumber);
                if (hex.Length != 6 + count * 2 + 2) return "04:";
                var value = new StringBuilder();
                int sum = slot + index + count;
                for (int i = 0; i < count; i++) { char ch = (char)int.Parse(hex.Substring(6 + i * 2, 2), NumberStyles.HexNumber); value.Append(ch); sum += ch; }
                if ((sum & 0xFF) != int.Parse(hex.Substring(6 + count * 2, 2), NumberStyles.HexNumber)) return "02:";
                string old = Dev.Parameter(slot, index);
                if (old == null) return "05:";
                if (Dev.ReadOnly.Contains(slot + " " + index)) return "01:";
                Dev.Set("param " + slot + " " + index, value.ToString());
                return "00:";
            }
            catch (FormatException) { return "04:"; }
            catch (ArgumentOutOfRangeException) { return "04:"; }
        }
    }

    internal sealed class Device
    {
        public const int FlashSize = 65536;
        private readonly Dictionary<string, string> m_Values = new Dictionary<string, string>();
        public readonly HashSet<string> ReadOnly = new HashSet<string>();
        public byte[] Eeprom = new byte[256];
        public int PowerOnSpeed;
        public string DeviceId;
        public bool Dirty = true;
        private readonly string m_StateFile, m_Board;
        private int m_Master;
        private Board m_Top;
        private Dmc02 m_Dmc02;
        private Dmc14 m_Dmc14;

        private Device(string dataFile, string stateFile, string board)
        {
            m_StateFile = stateFile;
            m_Board = board;
            var rows = new List<byte>();
            foreach (string raw in File.ReadAllLines(dataFile))
            {
                string line = raw.Trim();
                int eq = line.IndexOf('=');
                if (line.Length == 0 || line[0] == '#' || eq < 0) continue;
                string key = line.Substring(0, eq).Trim(), value = line.Substring(eq + 1).Trim();
                if (key == "eeprom") { rows.AddRange(Dmc02.Hex(value)); continue; }
                if (key.StartsWith("param ") && value.EndsWith(" readonly")) { value = value.Substring(0, value.Length - 9); ReadOnly.Add(key.Substring(6)); }
                m_Values[key] = value;
            }
            rows.CopyTo(0, Eeprom, 0, Math.Min(256, rows.Count));
            foreach (int[] part in new[] { new[] { 0, 36 }, new[] { 37, 43 }, new[] { 44, 53 }, new[] { 54, 60 } })
            {
                byte check = 0;
                for (int i = part[0]; i < part[1]; i++) check ^= Eeprom[i];
                Eeprom[part[1]] = check;
            }
            PowerOnSpeed = int.Parse(Get("speed"));
            DeviceId = Get("dmc14.deviceid");
            m_Dmc14 = board == "dmc14" ? new Dmc14(this) { Version = Get("dmc14.version"), BootVersion = Get("dmc14.bootloader") } : null;
            m_Dmc02 = new Dmc02(this, m_Dmc14) { Version = Get("dmc02.version"), BootVersion = Get("dmc02.bootloader") };
            if (m_Dmc14 != null) m_Dmc14.Back = m_Dmc02;
            m_Top = (Board)m_Dmc14 ?? m_Dmc02;
            m_Dmc02.Reset(false);
            if (m_Dmc14 != null) m_Dmc14.Reset(false);
        }

        /// <summary>Row r (16 bytes) of the EEPROM as uppercase hex bytes.</summary>
        public string EepromRow(int r) { return string.Join(" ", Eeprom.Skip(r * 16).Take(16).Select(b => b.ToString("X2")).ToArray()); }

        public string Get(string key) { string v; return m_Values.TryGetValue(key, out v) ? v : ""; }
        public void Set(string key, string value) { m_Values[key] = value; Dirty = true; }

        public string Parameter(int slot, int index)
        {
            string v;
            if (!m_Values.TryGetValue("param " + slot + " " + index, out v)) return null;
            return v == "@version" ? m_Dmc14.Version : v;
        }

        /// <summary>The speed the program has set on its side of the line (the pty keeps one termios).</summary>
        public int LineSpeed()
        {
            byte[] termios = new byte[128];
            Native.tcgetattr(m_Master, termios);
            switch (Native.cfgetospeed(termios))
            {
                case 13: return 9600;
                case 14: return 19200;
                case 15: return 38400;
                case 4097: return 57600;
                case 4098: return 115200;
                default: return 0;
            }
        }

        /// <summary>Output of the board the program talks to; at another speed it arrives as nothing.</summary>
        public void LineWrite(Board from, string text)
        {
            if (from.Speed != LineSpeed()) return;
            byte[] bytes = Encoding.GetEncoding(28591).GetBytes(text);
            Native.write(m_Master, bytes, (IntPtr)bytes.Length);
        }

        private void Input(char c)
        {
            if (c == '\x1f' || c == '\x1e') { if (m_Dmc14 != null) m_Dmc14.Reset(c == '\x1f'); return; }
            // Input at the wrong speed is dropped whole here, whereas a real serial line would
            // pass wrong bytes on to the board; this check is skipped while the top board is in
            // its bootloader, which accepts every speed until it syncs.
            if (!m_Top.Boot && LineSpeed() != m_Top.Speed) return;   // garbled at another speed
            m_Top.Receive(c);
        }

        public string Dump()
        {
            var sb = new StringBuilder();
            sb.Append("board = " + m_Board + "\n");
            foreach (var b in new Board[] { m_Dmc14, m_Dmc02 })
            {
                if (b == null) continue;
                string n = b == m_Dmc14 ? "dmc14" : "dmc02";
                sb.Append(n + ".mode = " + (b.Boot ? "boot" : "application") + "\n" + n + ".speed = " + b.Speed + "\n" + n + ".version = " + b.Version + "\n");
                if (b.Flash != null) sb.Append(n + ".flash = " + b.Flash.Count(x => x != 0xFF) + " bytes programmed, sum " + b.Flash.Sum(x => (int)x).ToString("X8") + "\n");
                if (b.Oscillator > 0) sb.Append(n + ".oscillator = " + b.Oscillator + "\n");
            }
            if (m_Dmc14 != null) sb.Append("dmc14.transparent = " + m_Dmc14.Transparent + "\n");
            foreach (var kv in m_Values.Where(kv => !kv.Key.EndsWith("version") && kv.Key != "speed")) sb.Append(kv.Key + " = " + kv.Value + "\n");
            for (int r = 0; r < 16; r++) sb.Append("eeprom = " + EepromRow(r) + "\n");
            return sb.ToString();
        }

        private void Save()
        {
            if (!Dirty) return;
            Dirty = false;
            File.WriteAllText(m_StateFile + ".tmp", Dump());
            File.Copy(m_StateFile + ".tmp", m_StateFile, true);
            File.Delete(m_StateFile + ".tmp");
        }

        public static int Main(string[] args)
        {
            string port = "/dev/ttyUSB7", board = "dmc14", data = null, state = null;
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                switch (args[i])
                {
                    case "--port": port = args[i + 1]; break;
                    case "--board": board = args[i + 1].ToLowerInvariant(); break;
                    case "--data": data = args[i + 1]; break;
                    case "--state": state = args[i + 1]; break;
                }
            }
            if (data == null) data = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device.dat");
            if (state == null) state = Path.Combine(Path.GetTempPath(), "device-" + Path.GetFileName(port) + ".state");
            var dev = new Device(data, state, board);
            int slave;
            if (Native.openpty(out dev.m_Master, out slave, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero) != 0) { Console.Error.WriteLine("openpty failed"); return 1; }
            byte[] termios = new byte[128];
            Native.tcgetattr(slave, termios);
            Native.cfmakeraw(termios);
            Native.tcsetattr(slave, 0, termios);
            string pts = Marshal.PtrToStringAnsi(Native.ptsname(dev.m_Master));
            if ((long)Native.readlink(port, new byte[256], (IntPtr)256) > 0) File.Delete(port);   // an earlier link
            if (Native.symlink(pts, port) != 0) { Console.Error.WriteLine("cannot link " + port + " (errno " + Marshal.GetLastWin32Error() + ")"); return 1; }
            Console.WriteLine(board.ToUpperInvariant() + " stand-in on " + port + " -> " + pts + ", state in " + state);
            lock (dev) dev.Save();

            new Thread(() =>
            {
                while (true)
                {
                    Thread.Sleep(250);
                    lock (dev)
                    {
                        if (dev.m_Dmc02.Monitor != '\0' && !dev.m_Dmc02.Boot) dev.m_Dmc02.Out(dev.m_Dmc02.Frame(dev.m_Dmc02.Monitor));
                    }
                }
            }) { IsBackground = true }.Start();

            new Thread(() =>
            {
                string line;
                while ((line = Console.ReadLine()) != null)
                {
                    lock (dev)
                    {
                        if (line == "quit") { File.Delete(port); Environment.Exit(0); }
                    }
                }
            }) { IsBackground = true }.Start();

            byte[] buffer = new byte[4096];
            while (true)
            {
                long n = (long)Native.read(dev.m_Master, buffer, (IntPtr)buffer.Length);
                if (n <= 0) { Thread.Sleep(10); continue; }
                lock (dev)
                {
                    for (int i = 0; i < n; i++) dev.Input((char)buffer[i]);
                    dev.Save();
                }
            }
        }
    }
}
