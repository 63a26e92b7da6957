/*
 * Receives the control's COM event calls and wraps each string argument in its event object. It
 * then hands that object to the owning AxTerminalCtrl's matching Raise method, with that control
 * as the sender.
 */
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

using AxTERMINALLIBLib;


namespace AxTERMINALLIBLib
{
	/// <summary>
	/// ClassInterfaceType.None exposes only _ITerminalCtrlEvents to COM.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxTerminalCtrlEventMulticaster : TERMINALLIBLib._ITerminalCtrlEvents
	{
		private AxTerminalCtrl parent;
    
		public AxTerminalCtrlEventMulticaster(AxTerminalCtrl parent)
		{
			this.parent = parent;
		}
    
		public virtual void LineReceived(string bstrLine)
		{			
			_ITerminalCtrlEvents_LineReceivedEvent e = new _ITerminalCtrlEvents_LineReceivedEvent(bstrLine);
			parent.RaiseOnLineReceived(parent, e);
		}

		public virtual void UserInput(string bstrInput)
		{			
			_ITerminalCtrlEvents_UserInputEvent e = new _ITerminalCtrlEvents_UserInputEvent(bstrInput);
			parent.RaiseOnUserInput(parent, e);
		}
	}
}
