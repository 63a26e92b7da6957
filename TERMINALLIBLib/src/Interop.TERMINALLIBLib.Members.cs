/*
 * Declares the managed side of a COM terminal control: a coclass interface, its event interface,
 * the dispatch interface members and matching members on the runtime-callable class, plus an event
 * provider. Property calls on TerminalCtrlClass have no managed body; the runtime forwards each
 * one to the COM object under the DispId shown, marshaling strings as BSTRs and the font as a COM
 * interface. Adding a handler to LineReceived or UserInput goes through the event provider, which
 * holds sinks on the control's connection point, and the provider's Finalize unadvises those sinks
 * and releases the connection point.
 */
namespace TERMINALLIBLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of the control: New TerminalCtrl creates a TerminalCtrlClass.
    /// </summary>
    [ComImport()]
    [Guid("489B1C66-9DA1-40C9-8161-1F767FB51A7E")]
    [CoClass(typeof(TerminalCtrlClass))]
    public interface TerminalCtrl : ITerminalCtrl, _ITerminalCtrlEvents_Event {
    }

    /// <summary>
    /// Events are declared on this managed interface, and ComEventInterface links it to the
    /// _ITerminalCtrlEvents source interface and to the provider class the runtime creates when a
    /// handler is first added, so client code never touches connection points directly.
    /// </summary>
    [ComImport()]
    [Guid("5E3C5B6A-0D3B-4B7E-9C67-3E2D6A1B7C21")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    [ComEventInterface(typeof(_ITerminalCtrlEvents), typeof(_ITerminalCtrlEvents_EventProvider))]
    [TypeLibType(((short)(16)))]
    public interface _ITerminalCtrlEvents_Event {
        event _ITerminalCtrlEvents_LineReceivedEventHandler LineReceived;
        event _ITerminalCtrlEvents_UserInputEventHandler UserInput;
    }

    public partial interface ITerminalCtrl {
        /// <summary>
        /// Font is marshaled as a COM interface pointer, so the getter returns an IFontDisp wrapper
        /// rather than a System.Drawing.Font, and the setter needs an object implementing
        /// IFontDisp.
        /// </summary>
        [DispId(-512)] stdole.IFontDisp Font { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.Interface)] set; }
        /// <summary>
        /// Colours cross as unsigned 32-bit values, not as System.Drawing.Color, so callers convert
        /// them themselves.
        /// </summary>
        [DispId(-501)] uint BackColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-513)] uint ForeColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// String properties are marshaled as BSTRs: the marshaler allocates and frees the native
        /// copy on each call, so the control only ever sees a copy of the managed string.
        /// </summary>
        [DispId(2)] string DeviceName { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(6)] string CommDCB { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        /// <summary>
        /// DTREnable, RTSEnable and TreadCrAsCrLf are 32-bit integers rather than bool, so callers
        /// pass the numeric values the control expects; a .NET bool cannot be assigned without a
        /// conversion.
        /// </summary>
        [DispId(7)] int DTREnable { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(8)] int RTSEnable { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Handshaking takes the enum type tagHandshakeConstants, which crosses as its underlying
        /// integer; a cast lets any number through unchecked on the managed side.
        /// </summary>
        [DispId(9)] tagHandshakeConstants Handshaking { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// TerminalLines and TerminalColumns are plain ints; the managed side puts no range on
        /// them.
        /// </summary>
        [DispId(10)] int TerminalLines { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(11)] int TerminalColumns { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(12)] int TreadCrAsCrLf { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The ten macro strings use consecutive DispIds, so the id of macro n is 12 + n:
        /// TerminalMacro01 is 13 and TerminalMacro10 is 22.
        /// </summary>
        [DispId(13)] string TerminalMacro01 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(14)] string TerminalMacro02 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(15)] string TerminalMacro03 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(16)] string TerminalMacro04 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(17)] string TerminalMacro05 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(18)] string TerminalMacro06 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(19)] string TerminalMacro07 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(20)] string TerminalMacro08 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(21)] string TerminalMacro09 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(22)] string TerminalMacro10 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
    }

    public partial class TerminalCtrlClass {
        /// <summary>
        /// The class repeats each interface member as virtual extern with the same DispId and
        /// marshaling; with no body in managed code, the runtime routes the call to the COM object,
        /// so the two member lists must stay in step.
        /// </summary>
        [DispId(-512)] public virtual extern stdole.IFontDisp Font { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.Interface)] set; }
        [DispId(-501)] public virtual extern uint BackColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-513)] public virtual extern uint ForeColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(2)] public virtual extern string DeviceName { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(6)] public virtual extern string CommDCB { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(7)] public virtual extern int DTREnable { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(8)] public virtual extern int RTSEnable { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(9)] public virtual extern tagHandshakeConstants Handshaking { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(10)] public virtual extern int TerminalLines { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(11)] public virtual extern int TerminalColumns { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(12)] public virtual extern int TreadCrAsCrLf { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(13)] public virtual extern string TerminalMacro01 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(14)] public virtual extern string TerminalMacro02 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(15)] public virtual extern string TerminalMacro03 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(16)] public virtual extern string TerminalMacro04 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(17)] public virtual extern string TerminalMacro05 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(18)] public virtual extern string TerminalMacro06 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(19)] public virtual extern string TerminalMacro07 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(20)] public virtual extern string TerminalMacro08 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(21)] public virtual extern string TerminalMacro09 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(22)] public virtual extern string TerminalMacro10 { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: MarshalAs(UnmanagedType.BStr)] set; }

        /// <summary>
        /// The InternalCall attribute on the event accessors sends add and remove to the runtime,
        /// which hands them to the event provider of _ITerminalCtrlEvents_Event.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern event _ITerminalCtrlEvents_LineReceivedEventHandler LineReceived;
        [method: MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern event _ITerminalCtrlEvents_UserInputEventHandler UserInput;
    }

    /// <summary>
    /// The event provider's add_/remove_ methods carry the events of the event interface, and
    /// Finalize detaches every sink still advised.
    /// </summary>
    internal sealed partial class _ITerminalCtrlEvents_EventProvider {
        /// <summary>
        /// The explicit interface events forward to add_LineReceived and remove_LineReceived (and
        /// the UserInput pair), so a handler added through _ITerminalCtrlEvents_Event ends in the
        /// same sink bookkeeping that Finalize later walks.
        /// </summary>
        event _ITerminalCtrlEvents_LineReceivedEventHandler _ITerminalCtrlEvents_Event.LineReceived { add { add_LineReceived(value); } remove { remove_LineReceived(value); } }
        event _ITerminalCtrlEvents_UserInputEventHandler _ITerminalCtrlEvents_Event.UserInput { add { add_UserInput(value); } remove { remove_UserInput(value); } }
        /// <summary>
        /// Only the first run that finds a connection point does any work: the null check at the
        /// start returns at once when none was ever obtained or an earlier run already cleared it.
        /// </summary>
        private void Finalize() {
            // Locking on the provider instance serialises this teardown with any other code that
            // locks on the same object.
            lock (this) {
                if (m_ConnectionPoint == null) return;
                // Each sink is unadvised with the cookie stored when it was connected, before the
                // connection point is released, because Unadvise needs the still-live connection
                // point.
                foreach (_ITerminalCtrlEvents_SinkHelper sh in m_aEventSinkHelpers) m_ConnectionPoint.Unadvise(sh.m_dwCookie);
                // ReleaseComObject drops the runtime wrapper's reference at once instead of
                // waiting for its own finalization; nulling both fields afterward makes the early
                // return above take effect on any later call.
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}

namespace stdole {
    using System.Runtime.InteropServices;

    /// <summary>
    /// OLE font dispatch interface the control's Font property uses (from the stdole type library).
    /// </summary>
    [ComImport()]
    [Guid("BEF6E003-A874-101A-8BBA-00AA00300CAB")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IFontDisp {
    }
}
