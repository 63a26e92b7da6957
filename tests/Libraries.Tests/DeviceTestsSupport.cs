using System;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Threading;

namespace Libraries.Tests
{
    /// <summary>Starts the device stand-in (stubs/Device) on a pseudo-terminal linked as a serial port.</summary>
    internal sealed class DeviceStandIn : IDisposable
    {
        private readonly Process m_Process;
        public readonly string Port;
        public readonly string StateFile;

        public DeviceStandIn(string port, string board)
        {
            Port = port;
            StateFile = Path.Combine(Path.GetTempPath(), "libtests-" + Path.GetFileName(port) + ".state");
            string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DeviceStandIn.exe");
            m_Process = Process.Start(new ProcessStartInfo("mono", "\"" + exe + "\" --port " + port + " --board " + board + " --state \"" + StateFile + "\"")
            {
                UseShellExecute = false,
                RedirectStandardInput = true,
                RedirectStandardOutput = true,
            });
            m_Process.StandardOutput.ReadLine();   // the start line comes once the port is linked
        }

        public string State { get { return File.ReadAllText(StateFile); } }

        public void Dispose()
        {
            m_Process.StandardInput.WriteLine("quit");
            if (!m_Process.WaitForExit(3000)) m_Process.Kill();
        }

        /// <summary>An Intel-HEX file of the given image at 0x0000, 16 bytes per record.</summary>
        public static string WriteHex(string name, byte[] image)
        {
            var hex = new StringBuilder();
            for (int at = 0; at < image.Length; at += 16)
            {
                int n = Math.Min(16, image.Length - at), sum = n + (at >> 8) + (at & 0xFF);
                hex.Append(":" + n.ToString("X2") + at.ToString("X4") + "00");
                for (int i = 0; i < n; i++) { hex.Append(image[at + i].ToString("X2")); sum += image[at + i]; }
                hex.Append(((-sum) & 0xFF).ToString("X2") + "\r\n");
            }
            hex.Append(":00000001FF\r\n");
            string file = Path.Combine(Path.GetTempPath(), name);
            File.WriteAllText(file, hex.ToString());
            return file;
        }

        public static byte[] Firmware(string marker, int size)
        {
            var image = new byte[size];
            for (int i = 0; i < size; i++) image[i] = (byte)(i * 7);
            Encoding.ASCII.GetBytes(marker).CopyTo(image, 0x40);
            return image;
        }
    }
}
