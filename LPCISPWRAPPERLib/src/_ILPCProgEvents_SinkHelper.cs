/*
 * Sink object handed to the connection point: COM calls CompletionPercentChanged on it, and it
 * forwards the percent to the stored delegate while that delegate is not null.
 */
using System.Runtime.InteropServices;

namespace LPCISPWRAPPERLib
{
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _ILPCProgEvents_SinkHelper : _ILPCProgEvents
	{
		public _ILPCProgEvents_CompletionPercentChangedEventHandler m_CompletionPercentChangedDelegate;

		/// <summary>
		/// Cookie from Advise, later passed to Unadvise.
		/// </summary>
		public int m_dwCookie;

		public void CompletionPercentChanged(int lPercent)
		{
			if (m_CompletionPercentChangedDelegate != null)
			{
				m_CompletionPercentChangedDelegate(lPercent);
			}
		}

		internal _ILPCProgEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_CompletionPercentChangedDelegate = null;
		}
	}
}
