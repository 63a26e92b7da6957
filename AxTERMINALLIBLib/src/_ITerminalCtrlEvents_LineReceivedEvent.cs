/*
 * Defines the handler type for LineReceived and its argument, which carries the received line in a
 * public field.
 */
namespace AxTERMINALLIBLib
{
	public delegate void _ITerminalCtrlEvents_LineReceivedEventHandler(object sender, _ITerminalCtrlEvents_LineReceivedEvent e);

	public class _ITerminalCtrlEvents_LineReceivedEvent
	{
		
		public string bstrLine;

		
		public _ITerminalCtrlEvents_LineReceivedEvent(string bstrLine)
		{
			this.bstrLine = bstrLine;
		}
	}
}
