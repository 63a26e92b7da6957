using System;
using System.Collections.Generic;
using System.IO.Ports;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace Libraries.Tests
{
    /// <summary>
    /// The interop parts 001-004 as the forms call them (frmFWDownload, frmFWDownloadWizard,
    /// frmTerminal, frmEM6Data), against the device stand-in. The serial ports need the pty shim
    /// (LD_PRELOAD=stubs/Device/ptyshim.so, set by test.sh).
    /// </summary>
    public class ComTests
    {
        [Fact]
        public void AtmProgProgramsTheDmc02FromAHexFile()
        {
            using (var device = new DeviceStandIn("/dev/ttyUSB41", "dmc02"))
            {
                string hex = DeviceStandIn.WriteHex("libtests-dmc02.hex", DeviceStandIn.Firmware("DMC-02 V1.31", 700));
                using (var port = new SerialPort(device.Port, 19200)) { port.Open(); port.Write("\x1b" + "B"); Thread.Sleep(100); port.Write("y"); Thread.Sleep(200); }

                ATMISPWRAPPERLib.ATMProg isp = new ATMISPWRAPPERLib.ATMProgClass();
                var percents = new List<int>();
                ATMISPWRAPPERLib._IATMProgEvents_CompletionPercentChangedEventHandler handler = p => percents.Add(p);
                isp.CompletionPercentChanged += handler;
                string result;
                Assert.Equal(0, isp.ispInit());
                Assert.Equal(0, isp.ispOpenPort(device.Port, 38400));
                Assert.Equal(0, isp.ispSyncTarget());
                Assert.Equal(0, isp.ispReadBootloaderVersion(out result));
                Assert.Equal("1.30", result);
                Assert.Equal(0, isp.ispEraseDevice());
                Assert.Equal(0, isp.ispBlankCheckDevice(out result));
                Assert.Equal(0, isp.ispParseHexFile(hex, out result));
                Assert.Equal("0,1,2,3,4,5", result);
                Assert.Equal(0, isp.ispProgramDevice());
                Assert.Equal(0, isp.ispEnterAppliMode());
                isp.ispDeinit();
                isp.CompletionPercentChanged -= handler;

                Assert.Equal(0, percents[0]);
                Assert.Equal(100, percents[percents.Count - 1]);
                Assert.Contains("dmc02.version = 1.31", device.State);
            }
        }

        [Fact]
        public void LpcProgProgramsTheDmc14AndCancelsFromTheProgressHandler()
        {
            using (var device = new DeviceStandIn("/dev/ttyUSB42", "dmc14"))
            {
                string hex = DeviceStandIn.WriteHex("libtests-dmc14.hex", DeviceStandIn.Firmware("FW Version 2.77", 2000));
                LPCISPWRAPPERLib.LPCProg isp = new LPCISPWRAPPERLib.LPCProg();
                bool cancel = true;
                int events = 0;
                LPCISPWRAPPERLib._ILPCProgEvents_CompletionPercentChangedEventHandler handler = p => { events++; if (cancel) isp.ispAsyncCancel(); };
                isp.CompletionPercentChanged += handler;
                string result;
                Assert.Equal(0, isp.ispInit());
                Assert.Equal(0, isp.ispParseHexFile(hex, out result));
                Assert.Equal(0, isp.ispOpenPort(device.Port, 57600));
                Assert.Equal(0, isp.ispSetOscFrequency(12000));
                Assert.Equal(0, isp.ispSyncTarget());
                Assert.Equal(0, isp.ispReadDeviceId(out result));
                Assert.Equal("0x0402FF25", result);
                Assert.Equal(0, isp.ispEraseDevice());

                int cancelled = isp.ispProgramDevice();
                Assert.NotEqual(0, cancelled);
                Assert.Contains("cancel", isp.GetErrorText(cancelled));
                Assert.Equal(1, events);

                cancel = false;
                Assert.Equal(0, isp.ispProgramDevice());
                isp.ispDeinit();
                isp.CompletionPercentChanged -= handler;
                Assert.Contains("dmc14.version = 2.77", device.State);
                Assert.Contains("dmc14.mode = application", device.State);
            }
        }

        [Fact]
        public void ParseHexFileReportsAMalformedOrMissingFile()
        {
            ATMISPWRAPPERLib.ATMProg isp = new ATMISPWRAPPERLib.ATMProgClass();
            string result;
            string bad = DeviceStandIn.WriteHex("libtests-bad.hex", new byte[] { 1, 2, 3 }).Replace(".hex", "-bad.hex");
            System.IO.File.WriteAllText(bad, ":0300000001020301\r\n:00000001FF\r\n");
            int code = isp.ispParseHexFile(bad, out result);
            Assert.NotEqual(0, code);
            Assert.Contains("line 1", isp.GetErrorText(code));
            code = isp.ispParseHexFile("/nonexistent/firmware.hex", out result);
            Assert.NotEqual(0, code);
            Assert.Contains("not found", isp.GetErrorText(code));
        }

        [Fact]
        public void TerminalCtrlOnAFormExchangesLinesWithTheDevice()
        {
            using (var device = new DeviceStandIn("/dev/ttyUSB43", "dmc14"))
            using (var form = new Form())
            {
                var terminal = new AxTERMINALLIBLib.AxTerminalCtrl();
                ((System.ComponentModel.ISupportInitialize)terminal).BeginInit();
                form.Controls.Add(terminal);
                ((System.ComponentModel.ISupportInitialize)terminal).EndInit();
                var lines = new List<string>();
                bool sent = false;
                terminal.LineReceived += (s, e) => { Assert.True(sent); lines.Add(e.bstrLine); };

                terminal.CommDCB = "19200,n,8,1";
                terminal.DeviceName = device.Port;
                terminal.TreadCrAsCrLf = 0;
                terminal.DTREnable = 1;
                terminal.RTSEnable = 1;
                terminal.TerminalMacro01 = "v";
                Assert.Equal("v", terminal.TerminalMacro01);
                form.Show();
                Assert.NotEqual(0, terminal.OpenDevice());
                terminal.SendText("ER 1 109" + "\r");
                sent = true;
                int start = Environment.TickCount;
                while (lines.Count == 0 && Environment.TickCount - start < 3000) { Application.DoEvents(); Thread.Sleep(10); }
                terminal.CloseDevice();

                Assert.Equal(new[] { "00:016D07=30323135373334DB" }, lines);

                terminal.DeviceName = "/dev/ttyUSB99";
                Assert.Equal(0, terminal.OpenDevice());
                Assert.Contains("ttyUSB99", terminal.GetErrorText());
            }
        }
    }
}
