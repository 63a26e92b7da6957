/*
 * Lets .NET code call a COM terminal control and subscribe to its two events. Calls on
 * TerminalCtrlClass reach the COM object through the dispatch IDs declared on ITerminalCtrl. For
 * events, the provider looks up one connection point on the control, and each add_ call creates a
 * new sink helper, advises it on that point, and keeps it with its cookie in a list. When the
 * control fires LineReceived or UserInput on a sink, the sink forwards the string to the one
 * delegate it holds. The remove_ calls find the matching sink and unadvise its cookie, and the
 * last removal releases the connection point, so a later add starts over with a fresh lookup.
 */
namespace TERMINALLIBLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Each instance is advised on the connection point as its own event sink, and the provider
    /// sets only one of its two delegates, so the event it was not made for is ignored.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _ITerminalCtrlEvents_SinkHelper : _ITerminalCtrlEvents {
        public _ITerminalCtrlEvents_LineReceivedEventHandler m_LineReceivedDelegate;
        public _ITerminalCtrlEvents_UserInputEventHandler m_UserInputDelegate;
        /// <summary>
        /// Cookie returned by Advise; the remove_ methods pass it back to Unadvise to detach this
        /// sink.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// Called by the control through the event interface; on a sink made for UserInput the line
        /// delegate is null and the call does nothing.
        /// </summary>
        public void LineReceived(string bstrLine) {
            if ((m_LineReceivedDelegate != null)) {
                m_LineReceivedDelegate(bstrLine);
                return;
            }
        }
        public void UserInput(string bstrInput) {
            if ((m_UserInputDelegate != null)) {
                m_UserInputDelegate(bstrInput);
                return;
            }
        }
        /// <summary>
        /// Internal, so sinks are created only inside this assembly; each starts with cookie 0 and
        /// no delegates until an add_ method fills them in.
        /// </summary>
        internal _ITerminalCtrlEvents_SinkHelper() {
            m_dwCookie = 0;
            m_LineReceivedDelegate = null;
            m_UserInputDelegate = null;
        }
    }
    internal sealed partial class _ITerminalCtrlEvents_EventProvider : _ITerminalCtrlEvents_Event, System.IDisposable {
        /// <summary>
        /// Set once by the constructor; the connection point is looked up from it only when first
        /// needed.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds the live sinks in the order they were added; it is null before the first add and
        /// again after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not connected; the add_ methods use this to decide whether to run Init.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Asks the container for the connection point that matches the fixed interface ID and
        /// starts an empty sink list. It runs only while the connection point is null, so it never
        /// discards live sinks.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            System.Guid g;
            g = new System.Guid(new byte[] {78, 155, 200, 206, 18, 227, 162, 65, 167, 65, 11, 233, 26, 84, 68, 153});
            this.m_ConnectionPointContainer.FindConnectionPoint(ref g, out pCP);
            this.m_ConnectionPoint = pCP;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        public void add_LineReceived(_ITerminalCtrlEvents_LineReceivedEventHandler h) {
            // Locking the provider serializes adds and removes, so Init runs once and the list and
            // the connection point change together.
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _ITerminalCtrlEvents_SinkHelper sh;
                // Each handler gets a new sink, so adding the same delegate twice yields two sinks
                // and two callbacks per event.
                sh = new _ITerminalCtrlEvents_SinkHelper();
                int dwCookie = 0;
                // Advise runs before the sink is stored, so if Advise throws, nothing is added to
                // the list.
                this.m_ConnectionPoint.Advise(sh, out dwCookie);
                sh.m_dwCookie = dwCookie;
                sh.m_LineReceivedDelegate = h;
                this.m_aEventSinkHelpers.Add(sh);
            }
        }
        /// <summary>
        /// Removes only the first sink whose line delegate equals h, where delegate equality
        /// compares target and method; any later duplicates stay subscribed. It does nothing if no
        /// sink was ever added or none matches.
        /// </summary>
        public void remove_LineReceived(_ITerminalCtrlEvents_LineReceivedEventHandler h) {
            lock (this) {
                if ((this.m_aEventSinkHelpers == null)) {
                    return;
                }
                int cnt = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < cnt); index++) {
                    _ITerminalCtrlEvents_SinkHelper sh;
                    sh = ((_ITerminalCtrlEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((sh.m_LineReceivedDelegate != null) 
                                && sh.m_LineReceivedDelegate.Equals(h))) {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(sh.m_dwCookie);
                        // cnt was read before RemoveAt, so a value of 1 means the list is now
                        // empty. For example, with two sinks the first remove leaves the
                        // connection point open, the second releases it, and the next add runs
                        // Init again.
                        if ((cnt == 1)) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        // Leaving at once matters, because after RemoveAt the indexes have shifted
                        // and cnt is stale.
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Follows the same steps as add_LineReceived, but the new sink carries the user-input
        /// delegate.
        /// </summary>
        public void add_UserInput(_ITerminalCtrlEvents_UserInputEventHandler h) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _ITerminalCtrlEvents_SinkHelper sh;
                sh = new _ITerminalCtrlEvents_SinkHelper();
                int dwCookie = 0;
                this.m_ConnectionPoint.Advise(sh, out dwCookie);
                sh.m_dwCookie = dwCookie;
                sh.m_UserInputDelegate = h;
                this.m_aEventSinkHelpers.Add(sh);
            }
        }
        /// <summary>
        /// Mirrors remove_LineReceived but matches on the user-input delegate; both kinds share one
        /// list, so removing the last sink of either kind releases the connection point.
        /// </summary>
        public void remove_UserInput(_ITerminalCtrlEvents_UserInputEventHandler h) {
            lock (this) {
                if ((this.m_aEventSinkHelpers == null)) {
                    return;
                }
                int cnt = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < cnt); index++) {
                    _ITerminalCtrlEvents_SinkHelper sh;
                    sh = ((_ITerminalCtrlEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((sh.m_UserInputDelegate != null) 
                                && sh.m_UserInputDelegate.Equals(h))) {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(sh.m_dwCookie);
                        if ((cnt == 1)) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// The container is cast here, which for a COM object is a QueryInterface; nothing is
        /// connected until the first add_ call.
        /// </summary>
        public _ITerminalCtrlEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        /// <summary>
        /// Calls Finalize directly, then tells the GC not to run the finalizer for this object
        /// again.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
    
    
    [TypeLibType(((short)(4160)))]
    [Guid("489B1C66-9DA1-40C9-8161-1F767FB51A7E")]
    [ComImport()]
    public partial interface ITerminalCtrl {
        
        /// <summary>
        /// DispId -512 is the standard dispatch ID for a font property.
        /// </summary>
        [DispId(-512)]
        [TypeLibFunc(((short)(12)))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void let_Font([MarshalAs(UnmanagedType.Interface)] [In] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);
        
        [DispId(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int OpenDevice();
        
        [DispId(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CloseDevice();
        
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetErrorText();
        
        [DispId(23)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SendText([MarshalAs(UnmanagedType.BStr)] [In] string bstrText);
        
        [DispId(25)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void TerminalOutput([MarshalAs(UnmanagedType.BStr)] [In] string bstrOutput);
        
        /// <summary>
        /// _UserInput and _LineReceived are methods called on the control under DispIds 26 and 24;
        /// they are distinct from the events, which the event interface dispatches as 2 and 1.
        /// </summary>
        [DispId(26)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void _UserInput([MarshalAs(UnmanagedType.BStr)] [In] string bstrInput);
        
        [DispId(24)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void _LineReceived([MarshalAs(UnmanagedType.BStr)] [In] string bstrLine);
    }
    
    [ComSourceInterfaces("TERMINALLIBLib._ITerminalCtrlEvents\0\0")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    [TypeLibType(((short)(2)))]
    [Guid("E154F867-D463-42C1-92BE-BB6AB674A936")]
    public partial class TerminalCtrlClass : ITerminalCtrl, TerminalCtrl, _ITerminalCtrlEvents_Event {
        
        /// <summary>
        /// These extern methods have no .NET body; the runtime routes each call to the COM object,
        /// matched by the same DispIds that ITerminalCtrl uses.
        /// </summary>
        [TypeLibFunc(((short)(12)))]
        [DispId(-512)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void let_Font([MarshalAs(UnmanagedType.Interface)] [In] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);
        
        [DispId(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int OpenDevice();
        
        [DispId(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CloseDevice();
        
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern string GetErrorText();
        
        [DispId(23)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SendText([MarshalAs(UnmanagedType.BStr)] [In] string bstrText);
        
        [DispId(25)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void TerminalOutput([MarshalAs(UnmanagedType.BStr)] [In] string bstrOutput);
        
        [DispId(26)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void _UserInput([MarshalAs(UnmanagedType.BStr)] [In] string bstrInput);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(24)]
        public virtual extern void _LineReceived([MarshalAs(UnmanagedType.BStr)] [In] string bstrLine);
    }
    
    /// <summary>
    /// This is a dispatch-only interface, so the control invokes a sink by DispId 1 or 2 and the
    /// sink's methods are found by those IDs rather than by their order.
    /// </summary>
    [TypeLibType(((short)(4096)))]
    [Guid("CEC89B4E-E312-41A2-A741-0BE91A544499")]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _ITerminalCtrlEvents {
        
        [DispId(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void LineReceived([MarshalAs(UnmanagedType.BStr)] [In] string bstrLine);
        
        [DispId(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void UserInput([MarshalAs(UnmanagedType.BStr)] [In] string bstrInput);
    }

    /// <summary>
    /// These delegate types are hidden from COM; they serve only .NET subscribers and are stored
    /// inside the sink helpers.
    /// </summary>
    [ComVisible(false)]
    public delegate void _ITerminalCtrlEvents_LineReceivedEventHandler([MarshalAs(UnmanagedType.BStr)] [In] string bstrLine);
    [ComVisible(false)]
    public delegate void _ITerminalCtrlEvents_UserInputEventHandler([MarshalAs(UnmanagedType.BStr)] [In] string bstrInput);

    /// <summary>
    /// The values are set explicitly to 0, 1 and 2, so reordering the members does not change the
    /// number each name stands for.
    /// </summary>
    public enum tagHandshakeConstants
    {
        EHandshakeOff = 0,
        EHandshakeHardware = 1,
        EHandshakeSoftware = 2,
    }
}
