/*
 * Handler signature for the event, hidden from COM.
 */
using System.Runtime.InteropServices;

namespace LPCISPWRAPPERLib
{
	[ComVisible(false)]
	public delegate void _ILPCProgEvents_CompletionPercentChangedEventHandler([In] int lPercent);
}
