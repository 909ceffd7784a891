/*
 * Hosts a native ActiveX control on a Windows Forms surface and exposes its methods and events to
 * managed code. AttachInterfaces stores the control's interface in ocx, and CreateSink connects an
 * AxDaldeRexCtrlEventMulticaster to the control's event connection point; DetachSink disconnects
 * it again. Native events reach the multicaster, which packs the arguments into an event-data
 * object and calls the matching internal Raise method on AxDaldeRexCtrl, which invokes the
 * subscribed handlers. Each wrapper method throws InvalidActiveXStateException while ocx is null
 * and otherwise forwards its arguments unchanged. Event subscription uses compare-and-swap loops,
 * so handlers can be added or removed from several threads without a lock.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxAlnoTec
{
	/// <summary>
	/// Callback object the native control invokes through its event interface. Each method wraps
	/// the raw arguments in an event object and forwards it to the owning AxDaldeRexCtrl.
	/// ClassInterfaceType.None exposes only the implemented event interface to COM.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxDaldeRexCtrlEventMulticaster : AlnoTec._DDaldeRexCtrlEvents
	{
		/// <summary>
		/// Owning host, set once by the constructor; every callback forwards to it, so a null
		/// parent would fail with NullReferenceException on the first event.
		/// </summary>
		private AxDaldeRexCtrl parent;
		
		/// <summary>
		/// Created by AxDaldeRexCtrl.CreateSink, which passes itself as the parent.
		/// </summary>
		public AxDaldeRexCtrlEventMulticaster(AxDaldeRexCtrl parent)
		{
			this.parent = parent;
		}
		
		/// <summary>
		/// A new event object is built for each call, and all handlers of one raise share it;
		/// because its fields are public and writable, a change made by one handler is seen by the
		/// handlers that run after it.
		/// </summary>
		public virtual void Draw(int hDC, int cx, int cy, double dScale)
		{
			_DDaldeRexCtrlEvents_DrawEvent eventArgs = new _DDaldeRexCtrlEvents_DrawEvent(hDC, cx, cy, dScale);
			parent.RaiseOnDraw(parent, eventArgs);
		}
		
		/// <summary>
		/// Raises the host's MouseMoveEvent rather than an event named MouseMove, which keeps it
		/// separate from the MouseMove event that Control already defines.
		/// </summary>
		public virtual void MouseMove(uint lFlag, int x, int y)
		{
			_DDaldeRexCtrlEvents_MouseMoveEvent eventArgs = new _DDaldeRexCtrlEvents_MouseMoveEvent(lFlag, x, y);
			parent.RaiseOnMouseMoveEvent(parent, eventArgs);
		}
		
		/// <summary>
		/// The four button callbacks follow the same pattern: lFlag, x and y are copied unchanged
		/// into the event object and passed on with the host as sender.
		/// </summary>
		public virtual void LButtonDown(uint lFlag, int x, int y)
		{
			_DDaldeRexCtrlEvents_LButtonDownEvent eventArgs = new _DDaldeRexCtrlEvents_LButtonDownEvent(lFlag, x, y);
			parent.RaiseOnLButtonDown(parent, eventArgs);
		}
		
		public virtual void LButtonUp(uint lFlag, int x, int y)
		{
			_DDaldeRexCtrlEvents_LButtonUpEvent eventArgs = new _DDaldeRexCtrlEvents_LButtonUpEvent(lFlag, x, y);
			parent.RaiseOnLButtonUp(parent, eventArgs);
		}
		
		public virtual void RButtonDown(uint lFlag, int x, int y)
		{
			_DDaldeRexCtrlEvents_RButtonDownEvent eventArgs = new _DDaldeRexCtrlEvents_RButtonDownEvent(lFlag, x, y);
			parent.RaiseOnRButtonDown(parent, eventArgs);
		}
		
		public virtual void RButtonUp(uint lFlag, int x, int y)
		{
			_DDaldeRexCtrlEvents_RButtonUpEvent eventArgs = new _DDaldeRexCtrlEvents_RButtonUpEvent(lFlag, x, y);
			parent.RaiseOnRButtonUp(parent, eventArgs);
		}
		
	}
	
	/// <summary>
	/// Carries the Draw arguments exactly as the native control supplied them; nothing is checked
	/// or converted, so hDC stays a plain int and dScale a double.
	/// </summary>
	public class _DDaldeRexCtrlEvents_DrawEvent
	{
		public int hDC;
		public int cx;
		public int cy;
		public double dScale;
		
		public _DDaldeRexCtrlEvents_DrawEvent(int hDC, int cx, int cy, double dScale)
		{
			this.hDC = hDC;
			this.cx = cx;
			this.cy = cy;
			this.dScale = dScale;
		}
	}
	
	/// <summary>
	/// Mouse event data: lFlag is unsigned and copied bit for bit, and x and y are kept as
	/// received.
	/// </summary>
	public class _DDaldeRexCtrlEvents_MouseMoveEvent
	{
		public uint lFlag;
		public int x;
		public int y;
		
		public _DDaldeRexCtrlEvents_MouseMoveEvent(uint lFlag, int x, int y)
		{
			this.lFlag = lFlag;
			this.x = x;
			this.y = y;
		}
	}
	
	/// <summary>
	/// Same shape as the mouse-move data; only the type differs, so a handler's signature picks the
	/// button and direction.
	/// </summary>
	public class _DDaldeRexCtrlEvents_LButtonDownEvent
	{
		public uint lFlag;
		public int x;
		public int y;
		
		public _DDaldeRexCtrlEvents_LButtonDownEvent(uint lFlag, int x, int y)
		{
			this.lFlag = lFlag;
			this.x = x;
			this.y = y;
		}
	}
	
	public class _DDaldeRexCtrlEvents_LButtonUpEvent
	{
		public uint lFlag;
		public int x;
		public int y;
		
		public _DDaldeRexCtrlEvents_LButtonUpEvent(uint lFlag, int x, int y)
		{
			this.lFlag = lFlag;
			this.x = x;
			this.y = y;
		}
	}
	
	public class _DDaldeRexCtrlEvents_RButtonDownEvent
	{
		public uint lFlag;
		public int x;
		public int y;
		
		public _DDaldeRexCtrlEvents_RButtonDownEvent(uint lFlag, int x, int y)
		{
			this.lFlag = lFlag;
			this.x = x;
			this.y = y;
		}
	}
	
	public class _DDaldeRexCtrlEvents_RButtonUpEvent
	{
		public uint lFlag;
		public int x;
		public int y;
		
		public _DDaldeRexCtrlEvents_RButtonUpEvent(uint lFlag, int x, int y)
		{
			this.lFlag = lFlag;
			this.x = x;
			this.y = y;
		}
	}
	
	/// <summary>
	/// The handler delegates follow the usual sender-and-event-data pattern. The sender is always
	/// the AxDaldeRexCtrl.
	/// </summary>
	public delegate void _DDaldeRexCtrlEvents_DrawEventHandler(object sender, _DDaldeRexCtrlEvents_DrawEvent e);
	
	/// <summary>
	/// Each delegate pairs with one event data class and one event on AxDaldeRexCtrl.
	/// </summary>
	public delegate void _DDaldeRexCtrlEvents_MouseMoveEventHandler(object sender, _DDaldeRexCtrlEvents_MouseMoveEvent e);
	
	public delegate void _DDaldeRexCtrlEvents_LButtonDownEventHandler(object sender, _DDaldeRexCtrlEvents_LButtonDownEvent e);
	
	public delegate void _DDaldeRexCtrlEvents_LButtonUpEventHandler(object sender, _DDaldeRexCtrlEvents_LButtonUpEvent e);
	
	public delegate void _DDaldeRexCtrlEvents_RButtonDownEventHandler(object sender, _DDaldeRexCtrlEvents_RButtonDownEvent e);
	
	public delegate void _DDaldeRexCtrlEvents_RButtonUpEventHandler(object sender, _DDaldeRexCtrlEvents_RButtonUpEvent e);

	/// <summary>
	/// DefaultEvent makes the Windows Forms designer wire Draw when the control is double-clicked.
	/// The CLSID in ClsidAttribute and the string passed to the base constructor name the same
	/// class and must stay identical.
	/// </summary>
	[DefaultEvent("Draw")]
	[DesignTimeVisible(true)]
	[System.Windows.Forms.AxHost.ClsidAttribute("{ef35dd99-a441-4cd5-b6ea-92fe2b3175b5}")]
	public class AxDaldeRexCtrl : System.Windows.Forms.AxHost
	{
		/// <summary>
		/// Null until AttachInterfaces succeeds; because that method swallows exceptions, a failed
		/// cast leaves it null and every wrapper method then throws InvalidActiveXStateException.
		/// </summary>
		private AlnoTec._DDaldeRexCtrl ocx = null;
		
		/// <summary>
		/// Created in CreateSink and kept in this field so the sink object stays referenced while
		/// the connection is live.
		/// </summary>
		private AxDaldeRexCtrlEventMulticaster eventMulticaster = null;
		
		/// <summary>
		/// Connection handle from CreateSink; DetachSink calls Disconnect on it. It stays null when
		/// connecting fails.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;
		
		/// <summary>
		/// Registers AboutBox with AxHost so the host's About command calls the native dialog
		/// through the same null check as the other methods.
		/// </summary>
		public AxDaldeRexCtrl() : 
				base("ef35dd99-a441-4cd5-b6ea-92fe2b3175b5")
		{
			this.SetAboutBoxDelegate(new System.Windows.Forms.AxHost.AboutBoxDelegate(AboutBox));
		}
		
		/// <summary>
		/// Backing delegates for the six events; each is null while it has no subscribers, and the
		/// Raise methods test for that.
		/// </summary>
		private _DDaldeRexCtrlEvents_DrawEventHandler onDrawEvent;
		
		private _DDaldeRexCtrlEvents_MouseMoveEventHandler onMouseMoveEventEvent;
		
		private _DDaldeRexCtrlEvents_LButtonDownEventHandler onLButtonDownEvent;
		
		private _DDaldeRexCtrlEvents_LButtonUpEventHandler onLButtonUpEvent;
		
		private _DDaldeRexCtrlEvents_RButtonDownEventHandler onRButtonDownEvent;
		
		private _DDaldeRexCtrlEvents_RButtonUpEventHandler onRButtonUpEvent;
		
		/// <summary>
		/// Subscriptions are lock-free: read the current list, build a combined list, then
		/// CompareExchange it in only if the field still holds the list that was read. If another
		/// thread changed it in between, CompareExchange returns that newer list and the loop
		/// retries with it. Combining with a null list yields just the new handler.
		/// </summary>
		public event _DDaldeRexCtrlEvents_DrawEventHandler Draw
		{
			add
			{
				_DDaldeRexCtrlEvents_DrawEventHandler handler = this.onDrawEvent;
				_DDaldeRexCtrlEvents_DrawEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_DrawEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_DrawEventHandler)System.Delegate.Combine(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onDrawEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
			// Delegate.Remove takes out the last matching occurrence; removing the only handler
			// yields null, and removing one that is not subscribed yields the same list, so the
			// exchange succeeds and nothing changes.
			remove
			{
				_DDaldeRexCtrlEvents_DrawEventHandler handler = this.onDrawEvent;
				_DDaldeRexCtrlEvents_DrawEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_DrawEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_DrawEventHandler)System.Delegate.Remove(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onDrawEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
		}
		
		/// <summary>
		/// Same compare-and-swap pattern as Draw, applied to the mouse-move backing field.
		/// </summary>
		public event _DDaldeRexCtrlEvents_MouseMoveEventHandler MouseMoveEvent
		{
			add
			{
				_DDaldeRexCtrlEvents_MouseMoveEventHandler handler = this.onMouseMoveEventEvent;
				_DDaldeRexCtrlEvents_MouseMoveEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_MouseMoveEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_MouseMoveEventHandler)System.Delegate.Combine(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onMouseMoveEventEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
			remove
			{
				_DDaldeRexCtrlEvents_MouseMoveEventHandler handler = this.onMouseMoveEventEvent;
				_DDaldeRexCtrlEvents_MouseMoveEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_MouseMoveEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_MouseMoveEventHandler)System.Delegate.Remove(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onMouseMoveEventEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
		}
		
		/// <summary>
		/// Same add and remove loops as Draw, on the left-button-down field.
		/// </summary>
		public event _DDaldeRexCtrlEvents_LButtonDownEventHandler LButtonDown
		{
			add
			{
				_DDaldeRexCtrlEvents_LButtonDownEventHandler handler = this.onLButtonDownEvent;
				_DDaldeRexCtrlEvents_LButtonDownEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_LButtonDownEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_LButtonDownEventHandler)System.Delegate.Combine(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onLButtonDownEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
			remove
			{
				_DDaldeRexCtrlEvents_LButtonDownEventHandler handler = this.onLButtonDownEvent;
				_DDaldeRexCtrlEvents_LButtonDownEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_LButtonDownEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_LButtonDownEventHandler)System.Delegate.Remove(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onLButtonDownEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
		}
		
		/// <summary>
		/// Same add and remove loops, on the left-button-up field.
		/// </summary>
		public event _DDaldeRexCtrlEvents_LButtonUpEventHandler LButtonUp
		{
			add
			{
				_DDaldeRexCtrlEvents_LButtonUpEventHandler handler = this.onLButtonUpEvent;
				_DDaldeRexCtrlEvents_LButtonUpEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_LButtonUpEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_LButtonUpEventHandler)System.Delegate.Combine(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onLButtonUpEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
			remove
			{
				_DDaldeRexCtrlEvents_LButtonUpEventHandler handler = this.onLButtonUpEvent;
				_DDaldeRexCtrlEvents_LButtonUpEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_LButtonUpEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_LButtonUpEventHandler)System.Delegate.Remove(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onLButtonUpEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
		}
		
		/// <summary>
		/// Same add and remove loops, on the right-button-down field.
		/// </summary>
		public event _DDaldeRexCtrlEvents_RButtonDownEventHandler RButtonDown
		{
			add
			{
				_DDaldeRexCtrlEvents_RButtonDownEventHandler handler = this.onRButtonDownEvent;
				_DDaldeRexCtrlEvents_RButtonDownEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_RButtonDownEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_RButtonDownEventHandler)System.Delegate.Combine(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onRButtonDownEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
			remove
			{
				_DDaldeRexCtrlEvents_RButtonDownEventHandler handler = this.onRButtonDownEvent;
				_DDaldeRexCtrlEvents_RButtonDownEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_RButtonDownEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_RButtonDownEventHandler)System.Delegate.Remove(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onRButtonDownEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
		}
		
		/// <summary>
		/// Same add and remove loops, on the right-button-up field.
		/// </summary>
		public event _DDaldeRexCtrlEvents_RButtonUpEventHandler RButtonUp
		{
			add
			{
				_DDaldeRexCtrlEvents_RButtonUpEventHandler handler = this.onRButtonUpEvent;
				_DDaldeRexCtrlEvents_RButtonUpEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_RButtonUpEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_RButtonUpEventHandler)System.Delegate.Combine(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onRButtonUpEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
			remove
			{
				_DDaldeRexCtrlEvents_RButtonUpEventHandler handler = this.onRButtonUpEvent;
				_DDaldeRexCtrlEvents_RButtonUpEventHandler prevHandler;
				do
				{
					prevHandler = handler;
					_DDaldeRexCtrlEvents_RButtonUpEventHandler newHandler = 
						(_DDaldeRexCtrlEvents_RButtonUpEventHandler)System.Delegate.Remove(prevHandler, value);
					handler = System.Threading.Interlocked.CompareExchange(ref this.onRButtonUpEvent, newHandler, prevHandler);
				}
				while (handler != prevHandler);
			}
		}
		
		/// <summary>
		/// Also reached through the delegate set in the constructor; throws before ocx is attached
		/// like every other wrapper.
		/// </summary>
		public virtual void AboutBox()
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.AboutBox();
		}
		
		public virtual void Redraw()
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Redraw", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.Redraw();
		}
		
		/// <summary>
		/// lMode goes to the native control untouched; its accepted values are defined there, not
		/// here.
		/// </summary>
		public virtual void ZoomView(int lMode)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ZoomView", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ZoomView(lMode);
		}
		
		public virtual void LockView(bool bLock)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LockView", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.LockView(bLock);
		}
		
		/// <summary>
		/// The returned bool is the native control's own result for loading from the given path.
		/// </summary>
		public virtual bool LoadConfigure(string lpszPathName)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadConfigure", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.LoadConfigure(lpszPathName);
		}
		
		public virtual bool SaveConfigure(string lpszPathName)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveConfigure", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.SaveConfigure(lpszPathName);
		}
		
		/// <summary>
		/// Returns an int handle that GetNextTool, GetToolName, EnableTool, ShowProperty and the
		/// value and buffer methods take as pTool.
		/// </summary>
		public virtual int GetFirstTool()
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetFirstTool", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetFirstTool();
		}
		
		/// <summary>
		/// Called with a handle from GetFirstTool or a previous GetNextTool to step through the
		/// tools one at a time.
		/// </summary>
		public virtual int GetNextTool(int pTool)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetNextTool", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetNextTool(pTool);
		}
		
		/// <summary>
		/// Looks a tool up by name and returns the same kind of int handle as GetFirstTool.
		/// </summary>
		public virtual int GetTool(string lpszName)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetTool", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetTool(lpszName);
		}
		
		public virtual string GetToolName(int pTool)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetToolName", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetToolName(pTool);
		}
		
		public virtual bool EnableTool(int pTool, bool bEnable)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableTool", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.EnableTool(pTool, bEnable);
		}
		
		public virtual bool ShowEditor(string lpszTitle, int lStyle)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowEditor", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.ShowEditor(lpszTitle, lStyle);
		}
		
		public virtual bool ShowProperty(int pTool)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowProperty", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.ShowProperty(pTool);
		}
		
		public virtual bool Execute(int lIndex)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Execute", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.Execute(lIndex);
		}
		
		/// <summary>
		/// putVal is an object, so COM interop passes it to the native method as a VARIANT.
		/// </summary>
		public virtual bool SetValue(int pTool, int lID, int lIndex, object putVal)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetValue", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.SetValue(pTool, lID, lIndex, putVal);
		}
		
		/// <summary>
		/// retVal is passed by reference, so the native method can replace the caller's object; the
		/// bool result comes straight from the control.
		/// </summary>
		public virtual bool GetValue(int pTool, int lID, int lIndex, ref object retVal)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetValue", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetValue(pTool, lID, lIndex, ref retVal);
		}
		
		/// <summary>
		/// width, height and chNum are passed by reference, so the native method can overwrite the
		/// caller's variables; the int result is returned as is.
		/// </summary>
		public virtual int GetImageBuffer(int pTool, ref int width, ref int height, ref int chNum)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetImageBuffer", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetImageBuffer(pTool, ref width, ref height, ref chNum);
		}
		
		/// <summary>
		/// Void, like Redraw and LockView, so the caller gets no status back; only the null check
		/// can fail here.
		/// </summary>
		public virtual void UnloadConfigure()
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UnloadConfigure", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.UnloadConfigure();
		}
		
		public virtual int GetToolType(int pTool)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetToolType", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetToolType(pTool);
		}
		
		/// <summary>
		/// All five arguments, including bits, travel as plain ints to the native method.
		/// </summary>
		public virtual bool SetImageBuffer(int pTool, int width, int height, int format, int bits)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetImageBuffer", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.SetImageBuffer(pTool, width, height, format, bits);
		}
		
		public virtual void SetLanguageKey(string lpszKey)
		{
			if (ocx == null)
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetLanguageKey", 
					System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.SetLanguageKey(lpszKey);
		}
		
		/// <summary>
		/// The connection is made against this.ocx, so ocx must already be attached when this runs.
		/// Any exception is swallowed: eventMulticaster may be set while cookie stays null, and
		/// then no native events reach the handlers.
		/// </summary>
		protected override void CreateSink()
		{
			try
			{
				this.eventMulticaster = new AxDaldeRexCtrlEventMulticaster(this);
				this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(AlnoTec._DDaldeRexCtrlEvents));
			}
			catch (System.Exception)
			{
			}
		}
		
		/// <summary>
		/// When CreateSink failed, cookie is null and this call throws NullReferenceException,
		/// which the empty catch absorbs along with any disconnect error.
		/// </summary>
		protected override void DetachSink()
		{
			try
			{
				this.cookie.Disconnect();
			}
			catch (System.Exception)
			{
			}
		}
		
		/// <summary>
		/// GetOcx returns the hosted object; if it does not support AlnoTec._DDaldeRexCtrl the cast
		/// throws, the exception is swallowed, and ocx stays null.
		/// </summary>
		protected override void AttachInterfaces()
		{
			try
			{
				this.ocx = (AlnoTec._DDaldeRexCtrl)this.GetOcx();
			}
			catch (System.Exception)
			{
			}
		}
		
		/// <summary>
		/// Called by the multicaster. With no subscribers nothing happens; otherwise handlers run
		/// synchronously in subscription order on the calling thread, and an exception from a
		/// handler propagates out of this method and the multicaster callback.
		/// </summary>
		internal void RaiseOnDraw(object sender, _DDaldeRexCtrlEvents_DrawEvent e)
		{
			if (onDrawEvent != null)
				onDrawEvent(sender, e);
		}
		
		/// <summary>
		/// Same null check and synchronous invocation as RaiseOnDraw, for the mouse-move handlers.
		/// </summary>
		internal void RaiseOnMouseMoveEvent(object sender, _DDaldeRexCtrlEvents_MouseMoveEvent e)
		{
			if (onMouseMoveEventEvent != null)
				onMouseMoveEventEvent(sender, e);
		}
		
		/// <summary>
		/// Same pattern; the sender passed is the host that the multicaster holds as parent.
		/// </summary>
		internal void RaiseOnLButtonDown(object sender, _DDaldeRexCtrlEvents_LButtonDownEvent e)
		{
			if (onLButtonDownEvent != null)
				onLButtonDownEvent(sender, e);
		}
		
		internal void RaiseOnLButtonUp(object sender, _DDaldeRexCtrlEvents_LButtonUpEvent e)
		{
			if (onLButtonUpEvent != null)
				onLButtonUpEvent(sender, e);
		}
		
		/// <summary>
		/// Same pattern for right-button-down; RaiseOnRButtonUp below completes the six raise
		/// methods.
		/// </summary>
		internal void RaiseOnRButtonDown(object sender, _DDaldeRexCtrlEvents_RButtonDownEvent e)
		{
			if (onRButtonDownEvent != null)
				onRButtonDownEvent(sender, e);
		}
		
		internal void RaiseOnRButtonUp(object sender, _DDaldeRexCtrlEvents_RButtonUpEvent e)
		{
			if (onRButtonUpEvent != null)
				onRButtonUpEvent(sender, e);
		}
		
	}
}
