// Stand-in for the Atmel ISP programmer COM component (ATMISPWRAPPERLib.ATMProg, coclass
// B2807B8B-DB7E-4ECD-918E-4DDE30535F33). Under Mono there is no COM class factory, so a module
// initializer registers an object creation callback for ATMProgClass: New ATMProgClass() and
// New ATMProg then get this object through Mono's COM interop, and the program's calls reach it.
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using ATMISPWRAPPERLib;

namespace IspStandIn
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class ATMProgStandIn : IATMProg, _IATMProgEvents_Event
    {
        private const int PageSize = 128;
        private readonly IspLink m_Link = new IspLink();

        [ModuleInitializer]
        internal static void Register()
        {
            IspLink.RegisterOnMono(typeof(ATMProgClass), () => new ATMProgStandIn());
        }

        public int ispInit() { return 0; }
        public int ispDeinit() { m_Link.Close(); return 0; }
        public string GetErrorText(int lErr) { return m_Link.ErrorText(lErr); }
        public string GetVersion() { return "ATMProg stand-in 1.0"; }
        public int ispParseHexFile(string bstrHexFile, out string bstrResult) { return m_Link.ParseHexFile(bstrHexFile, PageSize, out bstrResult); }
        public int ispOpenPort(string bstrPortName, int lSpeed) { return m_Link.Open(bstrPortName, lSpeed); }
        public int ispSyncTarget() { return m_Link.Sync(0); }

        public event _IATMProgEvents_CompletionPercentChangedEventHandler CompletionPercentChanged;

        public void _CompletionPercentChanged(int lPercent)
        {
            var handler = CompletionPercentChanged;
            if (handler != null) handler(lPercent);
        }

        public int ispReadBootloaderVersion(out string bstrBootLoaderVersion) { return m_Link.Command("V\r", 1000, out bstrBootLoaderVersion); }
        public int ispEraseDevice() { string data; return m_Link.Command("E\r", 5000, out data); }

        public int ispBlankCheckDevice(out string bstrResult)
        {
            int ret = m_Link.Command("K\r", 5000, out bstrResult);
            bstrResult = ret == 0 ? "blank" : m_Link.ErrorText(ret);
            return ret;
        }

        public int ispProgramDevice() { return m_Link.Program(PageSize, _CompletionPercentChanged); }
        public void ispAsyncCancel() { m_Link.Cancel = true; }
        public int ispEnterAppliMode() { string data; return m_Link.Command("G\r", 1000, out data); }

    }
}
