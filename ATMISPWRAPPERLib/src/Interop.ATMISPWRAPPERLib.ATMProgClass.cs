/*
 * Declares the managed view of a COM programming component: a creatable coclass, its dual
 * interface of fourteen dispatch members, and its outgoing events interface with a matching
 * delegate. Every member is an extern InternalCall stub, so the runtime forwards each call to the
 * underlying COM object and marshals BSTR arguments and results to managed strings. Progress
 * reports travel the other way: the COM object fires CompletionPercentChanged on _IATMProgEvents,
 * and managed handlers receive it through the CompletionPercentChanged event. Member declarations,
 * DispIds and Guids here must match the COM type library, because a mismatch only shows up at run
 * time.
 */
namespace ATMISPWRAPPERLib
{

	/// <summary>
	/// The ComImport class can be created with new (FCanCreate), and the runtime activates the COM
	/// object by the Guid on this class. ClassInterfaceType.None means callers reach the object
	/// only through the interfaces it implements. ComSourceInterfaces names _IATMProgEvents as the
	/// source of events, and each name in that list ends with a null character.
	/// </summary>
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Runtime.InteropServices.Guid("B2807B8B-DB7E-4ECD-918E-4DDE30535F33")]
	[System.Runtime.InteropServices.ComSourceInterfaces("ATMISPWRAPPERLib._IATMProgEvents\0\0")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComImport()]
	public class ATMProgClass : ATMISPWRAPPERLib.IATMProg, ATMISPWRAPPERLib.ATMProg, ATMISPWRAPPERLib._IATMProgEvents_Event
	{
		/// <summary>
		/// There is no PreserveSig, so a failing HRESULT from the COM side is thrown as a
		/// COMException. The int returned here is therefore the method's own result value, not the
		/// HRESULT, and the same holds for every int-returning member below.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(1)]
		public virtual extern int ispInit();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(2)]
		public virtual extern int ispDeinit();
		/// <summary>
		/// Takes an int code and returns the component's text for it; the BSTR is converted to a
		/// managed string, so callers get a string rather than a native pointer.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		public virtual extern string GetErrorText([System.Runtime.InteropServices.In] int lErr);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(4)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		public virtual extern string GetVersion();
		/// <summary>
		/// The file path goes in as a BSTR, and bstrResult comes back as an out BSTR that the
		/// caller receives as a string, arriving together with the returned int.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(5)]
		public virtual extern int ispParseHexFile([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrHexFile, [System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string bstrResult);
		/// <summary>
		/// bstrPortName and lSpeed are passed through unchanged with no check on the managed side,
		/// so any range rules are those of the COM object.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(6)]
		public virtual extern int ispOpenPort([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrPortName, [System.Runtime.InteropServices.In] int lSpeed);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(7)]
		public virtual extern int ispSyncTarget();
		/// <summary>
		/// This is an ordinary incoming method with DispId 8. It is distinct from the outgoing
		/// CompletionPercentChanged event, which has DispId 1 on _IATMProgEvents.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(8)]
		public virtual extern void _CompletionPercentChanged([System.Runtime.InteropServices.In] int lPercent);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(9)]
		public virtual extern int ispReadBootloaderVersion([System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string bstrBootLoaderVersion);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(10)]
		public virtual extern int ispEraseDevice();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(11)]
		public virtual extern int ispBlankCheckDevice([System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string bstrResult);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(12)]
		public virtual extern int ispProgramDevice();
		/// <summary>
		/// Returns void, so there is no result code to check; a failing HRESULT still surfaces as
		/// an exception.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(13)]
		public virtual extern void ispAsyncCancel();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(14)]
		public virtual extern int ispEnterAppliMode();

		/// <summary>
		/// Handlers added here are routed through _IATMProgEvents_Event, the same interface that
		/// _IATMProgEvents_EventProvider implements with connection-point Advise and Unadvise
		/// calls.
		/// </summary>
		[method: System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		public virtual extern event ATMISPWRAPPERLib._IATMProgEvents_CompletionPercentChangedEventHandler CompletionPercentChanged;
	}

	/// <summary>
	/// The interface is dual, so it can be called through its vtable or through IDispatch by
	/// DispId. For a ComImport interface, the declaration order of members fixes the vtable slots,
	/// so reordering, inserting or removing members here breaks calls even when the names still
	/// match.
	/// </summary>
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
	[System.Runtime.InteropServices.Guid("099DA8B3-0BEC-4DBE-B244-625B80FB88CE")]
	[System.Runtime.InteropServices.ComImport()]
	public interface IATMProg
	{
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(1)]
		int ispInit();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(2)]
		int ispDeinit();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		string GetErrorText([System.Runtime.InteropServices.In] int lErr);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(4)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
		string GetVersion();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(5)]
		int ispParseHexFile([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrHexFile, [System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string bstrResult);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(6)]
		int ispOpenPort([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrPortName, [System.Runtime.InteropServices.In] int lSpeed);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(7)]
		int ispSyncTarget();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(8)]
		void _CompletionPercentChanged([System.Runtime.InteropServices.In] int lPercent);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(9)]
		int ispReadBootloaderVersion([System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string bstrBootLoaderVersion);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(10)]
		int ispEraseDevice();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(11)]
		int ispBlankCheckDevice([System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string bstrResult);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(12)]
		int ispProgramDevice();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(13)]
		void ispAsyncCancel();
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(14)]
		int ispEnterAppliMode();
	}

	/// <summary>
	/// This interface is IDispatch-only, so the COM object raises events by calling Invoke with
	/// DispId 1 rather than through a vtable. A sink therefore only needs that DispId to line up.
	/// </summary>
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
	[System.Runtime.InteropServices.Guid("8A68FA6C-957A-4F0F-B3D6-B477E9D1F0FF")]
	[System.Runtime.InteropServices.ComImport()]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	public interface _IATMProgEvents
	{
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(1)]
		void CompletionPercentChanged([System.Runtime.InteropServices.In] int lPercent);
	}
	/// <summary>
	/// ComVisible(false) keeps the delegate itself out of COM. Its single int parameter mirrors
	/// CompletionPercentChanged, so a handler receives the same lPercent value the COM object sent.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _IATMProgEvents_CompletionPercentChangedEventHandler([System.Runtime.InteropServices.In] int lPercent);
}
