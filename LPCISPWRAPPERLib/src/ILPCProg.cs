/*
 * Declares the dual COM interface through which managed code calls the unmanaged component; each
 * member is bound by DISPID and gets its body from the runtime, which forwards the call to the COM
 * object. Most members return an int, and strings cross as BSTRs, either as return values or
 * through out parameters that the marshaller turns into managed strings.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace LPCISPWRAPPERLib
{
	/// <summary>
	/// The Guid is the interface ID that COM uses when the object is queried for this interface;
	/// FDual with FDispatchable lets callers reach the members both through the vtable and through
	/// IDispatch.
	/// </summary>
	[ComImport]
	[Guid("7C352C61-AA4F-4CFD-BEB5-81FFBC993E1A")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface ILPCProg
	{
		/// <summary>
		/// Late-bound callers use these DispId numbers, so they must keep matching the component's
		/// type library.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispInit();

		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispDeinit();

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetErrorText([In] int lErr);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetVersion();

		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispParseHexFile([In][MarshalAs(UnmanagedType.BStr)] string bstrHexFile, [MarshalAs(UnmanagedType.BStr)] out string bstrResult);

		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispOpenPort([In][MarshalAs(UnmanagedType.BStr)] string bstrPortName, [In] int lSpeed);

		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispSyncTarget();

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispSetOscFrequency([In] int lOscFrequency);

		[DispId(9)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispReadBootloaderVersion([MarshalAs(UnmanagedType.BStr)] out string bstrBootLoaderVersion);

		[DispId(10)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispReadDeviceId([MarshalAs(UnmanagedType.BStr)] out string bstrDeviceId);

		[DispId(11)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispEraseDevice();

		[DispId(12)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		int ispProgramDevice();

		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void _CompletionPercentChanged([In] int lPercent);

		/// <summary>
		/// Returns void, so unlike the int-returning calls it reports no status to the caller.
		/// </summary>
		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void ispAsyncCancel();
	}
}
