/*
 * Declares the dispatch-only callback interface the COM object calls, passing one int.
 */
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace LPCISPWRAPPERLib
{
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[Guid("293AB7C6-7A93-4470-8F04-65D21CF15420")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface _ILPCProgEvents
	{
		/// <summary>
		/// Reached through IDispatch by DISPID 1.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void CompletionPercentChanged([In] int lPercent);
	}
}
