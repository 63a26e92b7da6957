// Stand-in for the LPC ISP programmer COM component (LPCISPWRAPPERLib.LPCProg, coclass
// 838523B9-3936-444A-8749-26BAC4C0054E). Under Mono there is no COM class factory, so a module
// initializer registers an object creation callback for LPCProgClass: New LPCProgClass() and
// New LPCProg then get this object through Mono's COM interop, and the program's calls reach it.
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using LPCISPWRAPPERLib;

namespace IspStandIn
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class LPCProgStandIn : ILPCProg, _ILPCProgEvents_Event
    {
        private const int PageSize = 256;
        private readonly IspLink m_Link = new IspLink();
        private int m_Oscillator;

        [ModuleInitializer]
        internal static void Register()
        {
            IspLink.RegisterOnMono(typeof(LPCProgClass), () => new LPCProgStandIn());
        }

        public int ispInit() { return 0; }

        /// <summary>Releasing the ISP lines resets the board into its application.</summary>
        public int ispDeinit() { m_Link.Signal(IspLink.ResetToApplication); m_Link.Close(); return 0; }

        public string GetErrorText(int lErr) { return m_Link.ErrorText(lErr); }
        public string GetVersion() { return "LPCProg stand-in 1.0"; }

        public int ispParseHexFile(string bstrHexFile, out string bstrResult)
        {
            int ret = m_Link.ParseHexFile(bstrHexFile, PageSize, out bstrResult);
            if (ret == 0)
            {
                int first = m_Link.Image.Keys.Min(), last = m_Link.Image.Keys.Max();
                bstrResult = m_Link.Image.Count + " bytes, 0x" + first.ToString("X8") + "-0x" + last.ToString("X8");
            }
            return ret;
        }

        public int ispOpenPort(string bstrPortName, int lSpeed) { return m_Link.Open(bstrPortName, lSpeed); }

        /// <summary>Resets the board into its bootloader through the ISP lines, then synchronises.</summary>
        public int ispSyncTarget() { m_Link.Signal(IspLink.ResetToBoot); return m_Link.Sync(m_Oscillator); }

        public int ispSetOscFrequency(int lOscFrequency) { m_Oscillator = lOscFrequency; return 0; }
        public int ispReadBootloaderVersion(out string bstrBootLoaderVersion) { return m_Link.Command("V\r", 1000, out bstrBootLoaderVersion); }
        public int ispReadDeviceId(out string bstrDeviceId) { return m_Link.Command("I\r", 1000, out bstrDeviceId); }
        public int ispEraseDevice() { string data; return m_Link.Command("E\r", 5000, out data); }
        public int ispProgramDevice() { return m_Link.Program(PageSize, _CompletionPercentChanged); }

        public event _ILPCProgEvents_CompletionPercentChangedEventHandler CompletionPercentChanged;

        public void _CompletionPercentChanged(int lPercent)
        {
            var handler = CompletionPercentChanged;
            if (handler != null) handler(lPercent);
        }

        public void ispAsyncCancel() { m_Link.Cancel = true; }

    }
}
