// Stand-in for the TerminalCtrl ActiveX control (TERMINALLIBLib.TerminalCtrl, CLSID
// e154f867-d463-42c1-92be-bb6ab674a936) that AxTERMINALLIBLib.AxTerminalCtrl hosts. Mono's AxHost
// never creates an ActiveX control, so the AxTerminalCtrl constructor hands itself to Attach, which
// makes this object the host's control (an RCW over its COM callable wrapper, as AxHost expects),
// lets the host run its own AttachInterfaces, and raises the control events through the host's
// AxTerminalCtrlEventMulticaster. The control opens the serial port named by DeviceName with the
// speed and framing of CommDCB, writes SendText and typed keys (F1..F10 send the macros), shows
// what arrives, and raises LineReceived on the UI thread for every received line (CR/LF and
// terminal escape sequences removed, empty lines skipped).
using System;
using System.IO.Ports;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using AxTERMINALLIBLib;
using TERMINALLIBLib;

namespace TerminalStandIn
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class TerminalCtrlStandIn : ITerminalCtrl, _ITerminalCtrlEvents_Event, IMessageFilter
    {
        private const string EscapeSequence = "\x1b(\\[[0-9;]*[A-Za-z])?";
        private readonly AxTerminalCtrl m_Host;
        private readonly AxTerminalCtrlEventMulticaster m_Events;
        private readonly TextBox m_Screen = new TextBox();
        private readonly Timer m_Poll = new Timer();
        private readonly StringBuilder m_Received = new StringBuilder();
        private SerialPort m_Port;
        private string m_Error = "";
        private bool m_Raising;

        public static void Attach(AxTerminalCtrl host)
        {
            if (Type.GetType("Mono.Runtime") == null) return;
            var standIn = new TerminalCtrlStandIn(host);
            object ocx = Marshal.GetTypedObjectForIUnknown(Marshal.GetIUnknownForObject(standIn), typeof(TerminalCtrlClass));
            typeof(AxHost).GetField("instance", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(host, ocx);
            typeof(AxHost).GetField("runningOnWindows", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, true);
            typeof(AxTerminalCtrl).GetMethod("AttachInterfaces", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(host, null);
        }

        private TerminalCtrlStandIn(AxTerminalCtrl host)
        {
            m_Host = host;
            m_Events = new AxTerminalCtrlEventMulticaster(host);
            TerminalLines = 25;
            m_Screen.Multiline = true;
            m_Screen.ReadOnly = true;
            m_Screen.ScrollBars = ScrollBars.Vertical;
            m_Screen.Dock = DockStyle.Fill;
            m_Screen.Font = new System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9f);
            m_Screen.BackColor = System.Drawing.Color.Black;
            m_Screen.ForeColor = System.Drawing.Color.LightGray;
            m_Screen.KeyPress += (s, e) => { e.Handled = true; _UserInput(e.KeyChar.ToString()); };
            m_Screen.KeyDown += (s, e) =>
            {
                if (e.KeyCode < Keys.F1 || e.KeyCode > Keys.F10) return;
                string macro = (string)GetType().GetProperty("TerminalMacro" + (e.KeyCode - Keys.F1 + 1).ToString("00")).GetValue(this, null);
                if (!string.IsNullOrEmpty(macro)) _UserInput(macro.Replace("\\r", "\r"));
            };
            host.Controls.Add(m_Screen);
            Application.AddMessageFilter(this);
            host.Disposed += (s, e) => { Application.RemoveMessageFilter(this); CloseDevice(); };
            m_Poll.Interval = 20;
            m_Poll.Tick += (s, e) => Poll();
        }

        public stdole.IFontDisp Font { get; set; }
        public uint BackColor { get; set; }
        public uint ForeColor { get; set; }
        public string DeviceName { get; set; }
        public string CommDCB { get; set; }
        public int DTREnable { get; set; }
        public int RTSEnable { get; set; }
        public tagHandshakeConstants Handshaking { get; set; }
        public int TerminalLines { get; set; }
        public int TerminalColumns { get; set; }
        public int TreadCrAsCrLf { get; set; }
        public string TerminalMacro01 { get; set; }
        public string TerminalMacro02 { get; set; }
        public string TerminalMacro03 { get; set; }
        public string TerminalMacro04 { get; set; }
        public string TerminalMacro05 { get; set; }
        public string TerminalMacro06 { get; set; }
        public string TerminalMacro07 { get; set; }
        public string TerminalMacro08 { get; set; }
        public string TerminalMacro09 { get; set; }
        public string TerminalMacro10 { get; set; }

        public void let_Font(stdole.IFontDisp ppFont) { Font = ppFont; }

        /// <summary>Returns non-zero when the port is open, 0 with GetErrorText saying why not.</summary>
        public int OpenDevice()
        {
            CloseDevice();
            try
            {
                string[] dcb = CommDCB.Split(',');
                var parity = "noems".IndexOf(char.ToLowerInvariant(dcb[1].Trim()[0]));
                m_Port = new SerialPort(DeviceName, int.Parse(dcb[0]), (Parity)parity, int.Parse(dcb[2]), dcb[3].Trim() == "2" ? StopBits.Two : StopBits.One);
                m_Port.Handshake = Handshaking == tagHandshakeConstants.EHandshakeHardware ? Handshake.RequestToSend : Handshaking == tagHandshakeConstants.EHandshakeSoftware ? Handshake.XOnXOff : Handshake.None;
                m_Port.DtrEnable = DTREnable == 1;
                m_Port.RtsEnable = RTSEnable == 1;
                m_Port.Encoding = Encoding.GetEncoding(28591);
                m_Port.Open();
            }
            catch (Exception ex)
            {
                m_Port = null;
                m_Error = "Cannot open " + DeviceName + " (" + CommDCB + "): " + ex.Message;
                return 0;
            }
            m_Received.Length = 0;
            m_Poll.Start();
            return 1;
        }

        public void CloseDevice()
        {
            m_Poll.Stop();
            if (m_Port != null) { m_Port.Close(); m_Port = null; }
        }

        public string GetErrorText() { return m_Error; }

        public void SendText(string bstrText)
        {
            if (m_Port == null) { m_Error = "Device not open"; return; }
            m_Port.Write(bstrText);
        }

        public void TerminalOutput(string bstrOutput) { Show(bstrOutput); }

        public event TERMINALLIBLib._ITerminalCtrlEvents_LineReceivedEventHandler LineReceived;
        public event TERMINALLIBLib._ITerminalCtrlEvents_UserInputEventHandler UserInput;

        public void _UserInput(string bstrInput)
        {
            SendText(bstrInput);
            m_Events.UserInput(bstrInput);
            if (UserInput != null) UserInput(bstrInput);
        }

        public void _LineReceived(string bstrLine)
        {
            m_Events.LineReceived(bstrLine);
            if (LineReceived != null) LineReceived(bstrLine);
        }

        private void Show(string text)
        {
            m_Screen.AppendText(Regex.Replace(text, EscapeSequence, "").Replace("\r\n", "\n").Replace("\r", TreadCrAsCrLf != 0 ? "\n" : "").Replace("\n", Environment.NewLine));
            string[] lines = m_Screen.Lines;
            if (lines.Length > TerminalLines * 4) m_Screen.Lines = lines.Skip(lines.Length - TerminalLines * 4).ToArray();
        }

        /// <summary>
        /// Keys sent to the host window (focused by Focus()) go to the screen instead: Mono's AxHost
        /// cannot pre-process keyboard messages.
        /// </summary>
        public bool PreFilterMessage(ref Message m)
        {
            if (m.Msg < 0x100 || m.Msg > 0x109 || !m_Host.IsHandleCreated || m.HWnd != m_Host.Handle) return false;
            m_Screen.Focus();
            if (m.Msg == 0x102 && m_Port != null) _UserInput(((char)m.WParam.ToInt32()).ToString());
            return true;
        }

        /// <summary>Runs on the UI thread: shows new data and raises LineReceived per complete line.</summary>
        private void Poll()
        {
            if (m_Raising || m_Port == null) return;
            if (m_Port.BytesToRead > 0)
            {
                string text = m_Port.ReadExisting();
                Show(text);
                m_Received.Append(text);
            }
            m_Raising = true;
            try
            {
                while (true)
                {
                    string all = m_Received.ToString();
                    int end = TreadCrAsCrLf != 0 ? all.IndexOfAny(new[] { '\r', '\n' }) : all.IndexOf('\n');
                    if (end < 0) break;
                    m_Received.Remove(0, end + 1);
                    string line = Regex.Replace(all.Substring(0, end), EscapeSequence + "|\r", "");
                    if (line.Length > 0) _LineReceived(line);
                    if (m_Port == null) break;
                }
            }
            finally { m_Raising = false; }
        }
    }

}
