/*
 * Defines the handler type for UserInput and its argument, which carries the input text in a
 * public field.
 */
namespace AxTERMINALLIBLib
{
	public delegate void _ITerminalCtrlEvents_UserInputEventHandler(object sender, _ITerminalCtrlEvents_UserInputEvent e);

	public class _ITerminalCtrlEvents_UserInputEvent
	{
		
		public string bstrInput;

		
		public _ITerminalCtrlEvents_UserInputEvent(string bstrInput)
		{
			this.bstrInput = bstrInput;
		}
	}
}
