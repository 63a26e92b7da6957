/*
 * Connects managed handlers to the COM object's progress callbacks through connection points. The
 * first add looks up the connection point on the object's container. After that, each added
 * handler gets its own sink helper, which is advised separately and kept in a list with its
 * cookie. Removing a handler unadvises its helper, and removing the last one releases the
 * connection point so that a later add starts over. Add and remove both lock on the provider.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace LPCISPWRAPPERLib
{
	internal sealed partial class _ILPCProgEvents_EventProvider : _ILPCProgEvents_Event, IDisposable
	{
		private IConnectionPointContainer m_ConnectionPointContainer;

		private ArrayList m_aEventSinkHelpers;

		private IConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			IConnectionPoint ppCP = null;
			Guid riid = new Guid(new byte[16]
			{
				198,
				183,
				58,
				41,
				147,
				122,
				112,
				68,
				143,
				4,
				101,
				210,
				28,
				241,
				84,
				32
			});
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			m_ConnectionPoint = ppCP;
			m_aEventSinkHelpers = new ArrayList();
		}

		public void add_CompletionPercentChanged(_ILPCProgEvents_CompletionPercentChangedEventHandler handler)
		{
			object lockObject = this;
			Monitor.Enter(lockObject);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_ILPCProgEvents_SinkHelper sinkObject = new _ILPCProgEvents_SinkHelper();
				// Advise runs before the delegate is stored, so a callback that arrives in between
				// reaches a helper with a null delegate and is dropped.
				m_ConnectionPoint.Advise(sinkObject, out var pdwCookie);
				sinkObject.m_dwCookie = pdwCookie;
				sinkObject.m_CompletionPercentChangedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkObject);
			}
			finally
			{
				Monitor.Exit(lockObject);
			}
		}

		public void remove_CompletionPercentChanged(_ILPCProgEvents_CompletionPercentChangedEventHandler handler)
		{
			object lockObject = this;
			Monitor.Enter(lockObject);
			try
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;
				int index = 0;
				if (0 >= count)
				{
					return;
				}
				while (true)
				{
					_ILPCProgEvents_SinkHelper sinkHelper = (_ILPCProgEvents_SinkHelper)m_aEventSinkHelpers[index];
					// Only the first helper whose delegate equals the handler is removed, so a
					// handler added twice needs two removals.
					if (sinkHelper.m_CompletionPercentChangedDelegate != null && sinkHelper.m_CompletionPercentChangedDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
						// count was read before RemoveAt, so for a single handler count is 1, the
						// list is now empty, and the connection point is released.
						if (count <= 1)
						{
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
					index++;
					if (index >= count)
					{
						break;
					}
				}
			}
			finally
			{
				Monitor.Exit(lockObject);
			}
		}

		public _ILPCProgEvents_EventProvider(object rcw)
		{
			m_ConnectionPointContainer = (IConnectionPointContainer)rcw;
		}

		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
}
