/*
 * Connects COM connection-point events to .NET delegates. The provider holds the COM object's
 * IConnectionPointContainer and finds the connection point on the first handler add. Each handler
 * gets its own sink helper, which the provider Advises and records together with its cookie.
 * Removing a handler Unadvises its sink, removing the last one releases the connection point, and
 * both accessors lock on the provider.
 */
namespace ATMISPWRAPPERLib
{

	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public sealed class _IATMProgEvents_SinkHelper : ATMISPWRAPPERLib._IATMProgEvents
	{
		
		public ATMISPWRAPPERLib._IATMProgEvents_CompletionPercentChangedEventHandler m_CompletionPercentChangedDelegate;
		
		public int m_dwCookie;
		
		public void CompletionPercentChanged(int lPercent)
		{
			// Advise runs before the delegate is stored, so an event arriving in between finds
			// null here and is dropped instead of throwing.
			if (m_CompletionPercentChangedDelegate != null)
				m_CompletionPercentChangedDelegate(lPercent);
		}
		
		internal _IATMProgEvents_SinkHelper() : base()
		{
			m_dwCookie = 0;
			m_CompletionPercentChangedDelegate = null;
		}
	}

	internal sealed partial class _IATMProgEvents_EventProvider : ATMISPWRAPPERLib._IATMProgEvents_Event, System.IDisposable
	{
		
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		
		private System.Collections.ArrayList m_aEventSinkHelpers;
		
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
		
		private void  Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
			System.Guid eventsIid = new System.Guid(new byte[]{108, 250, 104, 138, 122, 149, 15, 79, 179, 214, 180, 119, 233, 209, 240, 255});
			this.m_ConnectionPointContainer.FindConnectionPoint(ref eventsIid, out connectionPoint);
			this.m_ConnectionPoint = connectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}

		public event ATMISPWRAPPERLib._IATMProgEvents_CompletionPercentChangedEventHandler CompletionPercentChanged
		{
			add
			{
				lock (this)
				{
					// m_ConnectionPoint is null both before the first add and after the last
					// remove, so Init also rebuilds the sink list that removal set to null.
					if (m_ConnectionPoint == null)
						Init();
					ATMISPWRAPPERLib._IATMProgEvents_SinkHelper sinkHelper = new ATMISPWRAPPERLib._IATMProgEvents_SinkHelper();
					int cookie = 0;
					this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
					sinkHelper.m_dwCookie = cookie;
					sinkHelper.m_CompletionPercentChangedDelegate = value;
					m_aEventSinkHelpers.Add(sinkHelper);
				}
			}
			remove
			{
				lock (this)
				{
					if (m_aEventSinkHelpers != null)
					{
						int count = m_aEventSinkHelpers.Count;
						// Only the first sink whose delegate equals value is removed, and then the
						// loop breaks, so the indices shifted by RemoveAt are never read. A
						// handler added twice therefore needs two removes.
						for (int i = 0; i < count; i++)
						{
							ATMISPWRAPPERLib._IATMProgEvents_SinkHelper sinkHelper = (ATMISPWRAPPERLib._IATMProgEvents_SinkHelper) m_aEventSinkHelpers[i];
							if (sinkHelper.m_CompletionPercentChangedDelegate != null && sinkHelper.m_CompletionPercentChangedDelegate.Equals(value))
							{
								m_aEventSinkHelpers.RemoveAt(i);
								m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								// count was taken before RemoveAt, so 1 means the list is now
								// empty.
								if (count == 1)
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
						}
					}
				}
			}
		}
		
		public _IATMProgEvents_EventProvider(System.Object pUnk)
		{
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) pUnk;
		}
		
		public void  Dispose()
		{
			Finalize();
			System.GC.SuppressFinalize(this);
		}
	}
}
