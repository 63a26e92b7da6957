/*
 * Imports the creatable COM class, so constructing it creates the unmanaged object, and each
 * extern member forwards to it through the member with the same DISPID. The class also names the
 * outgoing interface on which the object makes its progress callbacks. The null-separated string
 * ends in a double null, as the attribute expects.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

namespace LPCISPWRAPPERLib
{
	[ComImport]
	[ComSourceInterfaces("LPCISPWRAPPERLib._ILPCProgEvents\0\0")]
	[Guid("838523B9-3936-444A-8749-26BAC4C0054E")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	public partial class LPCProgClass : ILPCProg, LPCProg, _ILPCProgEvents_Event
	{
		/// <summary>
		/// extern with InternalCall and the Runtime code type means there is no managed body; the
		/// runtime makes the COM call, and a failing HRESULT from the object is raised as an
		/// exception rather than returned.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int ispInit();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(2)]
		public virtual extern int ispDeinit();

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string GetErrorText([In] int lErr);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string GetVersion();

		/// <summary>
		/// The hex file name goes in as a BSTR, and the result text comes back in the out parameter
		/// alongside the int return value.
		/// </summary>
		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int ispParseHexFile([In][MarshalAs(UnmanagedType.BStr)] string bstrHexFile, [MarshalAs(UnmanagedType.BStr)] out string bstrResult);

		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int ispOpenPort([In][MarshalAs(UnmanagedType.BStr)] string bstrPortName, [In] int lSpeed);

		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int ispSyncTarget();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(8)]
		public virtual extern int ispSetOscFrequency([In] int lOscFrequency);

		[DispId(9)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int ispReadBootloaderVersion([MarshalAs(UnmanagedType.BStr)] out string bstrBootLoaderVersion);

		[DispId(10)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int ispReadDeviceId([MarshalAs(UnmanagedType.BStr)] out string bstrDeviceId);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(11)]
		public virtual extern int ispEraseDevice();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(12)]
		public virtual extern int ispProgramDevice();

		/// <summary>
		/// Same signature as the callback on the event interface but under DISPID 13 here, so
		/// calling it is a separate incoming call into the object and not the event itself.
		/// </summary>
		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void _CompletionPercentChanged([In] int lPercent);

		/// <summary>
		/// Takes no arguments and returns nothing, so the caller gets no status back from it.
		/// </summary>
		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ispAsyncCancel();
	}
}
