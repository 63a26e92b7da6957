/*
 * Declares the LPC programmer's coclass interface LPCProg, so that new LPCProg() yields an
 * LPCProgClass, and the hidden event interface that maps _ILPCProgEvents to its event provider. It
 * also declares the runtime-backed CompletionPercentChanged event on LPCProgClass and the provider
 * members that forward subscriptions and tear down sinks.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace LPCISPWRAPPERLib
{
	/// <summary>
	/// Coclass interface of the programmer: New LPCProg creates an LPCProgClass.
	/// </summary>
	[ComImport]
	[Guid("7C352C61-AA4F-4CFD-BEB5-81FFBC993E1A")]
	[CoClass(typeof(LPCProgClass))]
	public interface LPCProg : ILPCProg, _ILPCProgEvents_Event
	{
	}

	[ComImport]
	[Guid("9B04E7D2-31C8-4F6A-8E25-D4A61F3B7C90")]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[ComEventInterface(typeof(_ILPCProgEvents), typeof(_ILPCProgEvents_EventProvider))]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public interface _ILPCProgEvents_Event
	{
		event _ILPCProgEvents_CompletionPercentChangedEventHandler CompletionPercentChanged;
	}

	public partial class LPCProgClass
	{
		[method: MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern event _ILPCProgEvents_CompletionPercentChangedEventHandler CompletionPercentChanged;
	}

	/// <summary>
	/// The add_/remove_ methods carry the event of the event interface; Finalize detaches every
	/// sink still advised.
	/// </summary>
	internal sealed partial class _ILPCProgEvents_EventProvider
	{
		/// <summary>
		/// The explicit interface event forwards add and remove to add_CompletionPercentChanged and
		/// remove_CompletionPercentChanged, so subscribing through _ILPCProgEvents_Event runs those
		/// methods.
		/// </summary>
		event _ILPCProgEvents_CompletionPercentChangedEventHandler _ILPCProgEvents_Event.CompletionPercentChanged { add { add_CompletionPercentChanged(value); } remove { remove_CompletionPercentChanged(value); } }

		private void Finalize()
		{
			lock (this)
			{
				if (m_ConnectionPoint == null) return;
				// Unadvise uses the cookie that each helper stored, and it runs before the
				// connection point is released.
				foreach (_ILPCProgEvents_SinkHelper sinkHelper in m_aEventSinkHelpers) m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
				Marshal.ReleaseComObject(m_ConnectionPoint);
				m_ConnectionPoint = null;
				m_aEventSinkHelpers = null;
			}
		}
	}
}
