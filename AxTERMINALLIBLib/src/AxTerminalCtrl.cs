/*
 * Wraps a COM terminal control in a Windows Forms AxHost, so .NET code can set the control's
 * connection and display properties, call its methods and subscribe to its two events. The host
 * supplies the underlying object through AttachInterfaces, which stores it in ocx. Each public
 * property and method then forwards to ocx, and the device-specific ones throw while ocx is still
 * null. CreateSink connects an AxTerminalCtrlEventMulticaster to the control's event interface.
 * That object calls back into RaiseOnLineReceived and RaiseOnUserInput, which invoke the handlers
 * added through the LineReceived and UserInput events. DetachSink disconnects that link again.
 */
using System;
using System.ComponentModel;
using System.Security;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.Win32;
using System.Runtime.CompilerServices;


namespace AxTERMINALLIBLib 
{
	/// <summary>
	/// The class id here is the same value that is passed to the base constructor. DefaultEvent
	/// makes LineReceived the event that a designer picks when the control is double-clicked.
	/// </summary>
	[DesignTimeVisible(true), DefaultEvent("LineReceived"), ClsidAttribute("{e154f867-d463-42c1-92be-bb6ab674a936}")]
	public class AxTerminalCtrl : AxHost 
	{


		/// <summary>
		/// Set by AttachInterfaces, and null until then or when the cast there fails. Every device
		/// property and method tests it before forwarding.
		/// </summary>
		private TERMINALLIBLib.ITerminalCtrl ocx;

		/// <summary>
		/// Created in CreateSink and handed to the connection point, which calls its LineReceived
		/// and UserInput methods when the control fires events.
		/// </summary>
		private AxTerminalCtrlEventMulticaster eventMulticaster;
		/// <summary>
		/// Holds the connection made in CreateSink, so that DetachSink can disconnect it.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// AxHost uses this class id string, given without braces, to create the underlying
		/// control.
		/// </summary>
		public AxTerminalCtrl() : base("e154f867-d463-42c1-92be-bb6ab674a936") 
        { 
			TerminalStandIn.TerminalCtrlStandIn.Attach(this);
		}

		/// <summary>
		/// Mono's AxHost does not implement PropsValid (nor the OLE font and color conversions), so
		/// there the ambient properties keep their base values.
		/// </summary>
		private new bool PropsValid()
		{
			// The runtime check comes first and && short-circuits, so base.PropsValid is never
			// called on Mono.
			return Type.GetType("Mono.Runtime") == null && base.PropsValid();
		}

		[Bindable(BindableSupport.Yes), Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-512), ComAliasName("stdole.IFontDisp")]
		public override System.Drawing.Font Font
		{
			// Reads the font from the control, converted from its OLE font, only when the control
			// is attached and PropsValid holds. Otherwise it returns the value stored on the base
			// class.
			get
			{
				if (ocx != null && this.PropsValid()) 
				{
					return AxHost.GetFontFromIFont(ocx.Font);
				}
				return base.Font;
			}
			set
			{
				// Storing on the base first keeps the value even when no control is attached. The
				// control receives it as an OLE font only if ocx is already set at this moment.
				base.Font = value;
				if (ocx != null)
				{
					ocx.Font = (stdole.IFontDisp)AxHost.GetIFontFromFont(value);
				}
			}
		}

		[Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-501), ComAliasName("System.UInt32")]
		public override System.Drawing.Color BackColor
		{
			get
			{
				// Same fallback as Font: the control's OLE color is converted back to a Color, or
				// else the base value is returned.
				if (ocx != null && this.PropsValid()) 
				{
					return AxHost.GetColorFromOleColor(ocx.BackColor);
				}
				return base.BackColor;
			}
			set
			{
				// Same order as the Font setter: the base keeps the value, and an attached control
				// receives it as an OLE color.
				base.BackColor = value;
				if (ocx != null)
				{
					ocx.BackColor = AxHost.GetOleColorFromColor(value);
				}
			}
		}

		[Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-513), ComAliasName("System.UInt32")]
		public override System.Drawing.Color ForeColor
		{
			get
			{
				// Same fallback as BackColor, reading the control's foreground color instead.
				if (ocx != null && this.PropsValid()) 
				{
					return AxHost.GetColorFromOleColor(ocx.ForeColor);
				}
				return base.ForeColor;
			}
			set
			{
				base.ForeColor = value;
				if (ocx != null)
				{
					ocx.ForeColor = AxHost.GetOleColorFromColor(value);
				}
			}
		}

		/// <summary>
		/// Unlike Font and the colors, the device properties have no base fallback. Reading or
		/// writing one before ocx is attached throws InvalidActiveXStateException, naming the
		/// property and whether it was a get or a set. Each property down to TerminalMacro10
		/// follows this pattern with its own DispId.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(2)] 
		public virtual string DeviceName
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DeviceName",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DeviceName;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DeviceName",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DeviceName = value;
			}
		}


        
		/// <summary>
		/// The string is passed through to the control unchanged, with no checking on this side.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(6)] 
		public virtual string CommDCB
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CommDCB",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.CommDCB;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CommDCB",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.CommDCB = value;
			}
		}

        
		/// <summary>
		/// Typed int rather than bool on this interface, so callers pass whatever integer the
		/// control accepts.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(7)] 
		public virtual int DTREnable
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DTREnable",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DTREnable;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DTREnable",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DTREnable = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(8)] 
		public virtual int RTSEnable
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RTSEnable",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RTSEnable;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RTSEnable",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RTSEnable = value;
			}
		}

        
		/// <summary>
		/// Uses the control's tagHandshakeConstants enumeration directly, so callers need a
		/// reference to TERMINALLIBLib to set it.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(9)] 
		public virtual TERMINALLIBLib.tagHandshakeConstants Handshaking
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Handshaking",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Handshaking;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Handshaking",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Handshaking = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(10)] 
		public virtual int TerminalLines
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalLines",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalLines;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalLines",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalLines = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(11)] 
		public virtual int TerminalColumns
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalColumns",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalColumns;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalColumns",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalColumns = value;
			}
		}

        
		/// <summary>
		/// Also an int passed straight through, like DTREnable and RTSEnable.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(12)] 
		public virtual int TreadCrAsCrLf
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TreadCrAsCrLf",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TreadCrAsCrLf;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TreadCrAsCrLf",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TreadCrAsCrLf = value;
			}
		}

        
		/// <summary>
		/// The ten macro properties use consecutive DispIds, from 13 for TerminalMacro01 up to 22
		/// for TerminalMacro10. They differ only in which control property they forward.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(13)] 
		public virtual string TerminalMacro01
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro01",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro01;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro01",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro01 = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(14)] 
		public virtual string TerminalMacro02
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro02",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro02;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro02",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro02 = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(15)] 
		public virtual string TerminalMacro03
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro03",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro03;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro03",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro03 = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(16)] 
		public virtual string TerminalMacro04
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro04",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro04;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro04",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro04 = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(17)] 
		public virtual string TerminalMacro05
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro05",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro05;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro05",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro05 = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(18)] 
		public virtual string TerminalMacro06
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro06",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro06;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro06",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro06 = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(19)] 
		public virtual string TerminalMacro07
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro07",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro07;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro07",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro07 = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(20)] 
		public virtual string TerminalMacro08
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro08",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro08;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro08",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro08 = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(21)] 
		public virtual string TerminalMacro09
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro09",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro09;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro09",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro09 = value;
			}
		}

        
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(22)] 
		public virtual string TerminalMacro10
		{
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro10",  AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.TerminalMacro10;
			}

			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("TerminalMacro10",  AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.TerminalMacro10 = value;
			}
		}




		/// <summary>
		/// Handlers are combined into onLineReceived while Synchronized holds a lock on this
		/// instance. Because of that lock, concurrent add and remove calls cannot lose a delegate.
		/// </summary>
		public event _ITerminalCtrlEvents_LineReceivedEventHandler LineReceived
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				onLineReceived = (_ITerminalCtrlEvents_LineReceivedEventHandler)Delegate.Combine(onLineReceived, value);
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				onLineReceived = (_ITerminalCtrlEvents_LineReceivedEventHandler)Delegate.Remove(onLineReceived, value);
			}
		}

		/// <summary>
		/// Same synchronized pattern as LineReceived, applied to onUserInput.
		/// </summary>
		public event _ITerminalCtrlEvents_UserInputEventHandler UserInput
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				onUserInput = (_ITerminalCtrlEvents_UserInputEventHandler)Delegate.Combine(onUserInput, value);
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				onUserInput = (_ITerminalCtrlEvents_UserInputEventHandler)Delegate.Remove(onUserInput, value);
			}
		}
		/// <summary>
		/// Null while no handler is subscribed. Delegate.Remove makes it null again when the last
		/// handler is removed, which is why the Raise methods test it.
		/// </summary>
		private _ITerminalCtrlEvents_LineReceivedEventHandler onLineReceived;
		private _ITerminalCtrlEvents_UserInputEventHandler onUserInput;



		/// <summary>
		/// Like the device properties, each method here throws when ocx is null and otherwise
		/// passes its argument straight to the control.
		/// </summary>
		public virtual void SendText(string bstrText)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SendText", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.SendText(bstrText);

		}

		public virtual void TerminalOutput(string bstrOutput)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("TerminalOutput", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.TerminalOutput(bstrOutput);

		}

		/// <summary>
		/// Forwards to the control's own _UserInput method. It does not itself call
		/// RaiseOnUserInput on this wrapper.
		/// </summary>
		public virtual void _UserInput(string bstrInput)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("_UserInput", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx._UserInput(bstrInput);

		}

		public virtual void _LineReceived(string bstrLine)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("_LineReceived", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx._LineReceived(bstrLine);

		}

		/// <summary>
		/// Returns the control's integer result unchanged; no meaning is assigned to it on this
		/// side.
		/// </summary>
		public virtual int OpenDevice()
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("OpenDevice", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.OpenDevice();

		}

		public virtual void CloseDevice()
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("CloseDevice", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.CloseDevice();

		}

		public virtual string GetErrorText()
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetErrorText", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetErrorText();

		}


		/// <summary>
		/// AxHost calls this after the control is created. It wraps this wrapper in a multicaster
		/// and connects that multicaster to the control's _ITerminalCtrlEvents connection point.
		/// </summary>
		protected override void CreateSink()
		{
			try
			{
				eventMulticaster = new AxTerminalCtrlEventMulticaster(this);
				// If this throws, the exception is discarded and cookie is not assigned, so
				// neither event then reaches subscribers.
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(TERMINALLIBLib._ITerminalCtrlEvents));
			}
			catch (Exception) 
			{
			}
		}

        
		/// <summary>
		/// Disconnects the event link. Any exception is discarded, including one from a cookie that
		/// CreateSink never set.
		/// </summary>
		protected override void DetachSink()
		{
			try
			{
				cookie.Disconnect();
			}
			catch (Exception) 
			{
			}
		}

        
		protected override void AttachInterfaces() 
		{
			try{
				// GetOcx returns the created COM object. If the cast fails, the exception is
				// discarded and ocx stays null, so the device members throw and Font and the
				// colors use their base values.
				ocx = (TERMINALLIBLib.ITerminalCtrl)this.GetOcx();
			}
			catch (Exception)
			{
			}
		}
			
		/// <summary>
		/// The multicaster calls this with this control as sender. The null check skips the call
		/// when nobody has subscribed.
		/// </summary>
		internal void RaiseOnLineReceived(object sender, _ITerminalCtrlEvents_LineReceivedEvent e)
		{
			if (onLineReceived != null)
			{
				onLineReceived(sender, e);
			}
		}
			
		/// <summary>
		/// Same as RaiseOnLineReceived, for the UserInput handlers.
		/// </summary>
		internal void RaiseOnUserInput(object sender, _ITerminalCtrlEvents_UserInputEvent e)
		{
			if (onUserInput != null)
			{
				onUserInput(sender, e);
			}
		}
	}

  
}
