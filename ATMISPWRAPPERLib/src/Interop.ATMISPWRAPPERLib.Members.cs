/*
 * Declares the coclass interface ATMProg, which shares IATMProg's GUID so that new ATMProg()
 * yields an ATMProgClass. It also declares a hidden event interface that ties the _IATMProgEvents
 * source to an event provider, whose Finalize unadvises the remaining sinks and releases the
 * connection point.
 */
namespace ATMISPWRAPPERLib
{
	/// <summary>
	/// Coclass interface of the programmer: New ATMProg creates an ATMProgClass.
	/// </summary>
	[System.Runtime.InteropServices.ComImport()]
	[System.Runtime.InteropServices.Guid("099DA8B3-0BEC-4DBE-B244-625B80FB88CE")]
	[System.Runtime.InteropServices.CoClass(typeof(ATMISPWRAPPERLib.ATMProgClass))]
	public interface ATMProg : ATMISPWRAPPERLib.IATMProg, ATMISPWRAPPERLib._IATMProgEvents_Event
	{
	}

	/// <summary>
	/// ComEventInterface names the source interface and the provider type, so adding or removing a
	/// CompletionPercentChanged handler goes through the provider rather than straight to the COM
	/// object.
	/// </summary>
	[System.Runtime.InteropServices.ComImport()]
	[System.Runtime.InteropServices.Guid("3C9D2E41-6F0B-4E88-A1D5-7B2F0C9E4A16")]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
	[System.Runtime.InteropServices.ComEventInterface(typeof(ATMISPWRAPPERLib._IATMProgEvents), typeof(ATMISPWRAPPERLib._IATMProgEvents_EventProvider))]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
	public interface _IATMProgEvents_Event
	{
		event ATMISPWRAPPERLib._IATMProgEvents_CompletionPercentChangedEventHandler CompletionPercentChanged;
	}

	/// <summary>
	/// Finalize detaches every sink still advised.
	/// </summary>
	internal sealed partial class _IATMProgEvents_EventProvider
	{
		private void Finalize()
		{
			lock (this)
			{
				if (m_ConnectionPoint == null) return;
				foreach (ATMISPWRAPPERLib._IATMProgEvents_SinkHelper sinkHelper in m_aEventSinkHelpers) m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
				System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
				// Clearing both fields makes a later run stop at the null check above.
				m_ConnectionPoint = null;
				m_aEventSinkHelpers = null;
			}
		}
	}
}
