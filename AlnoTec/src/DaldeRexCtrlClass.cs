/*
 * Exposes a COM control to managed code. The class has no managed logic: because the type is
 * marked ComImport, every method and event is an extern that the runtime forwards through COM
 * interop to the object registered under the class GUID. Methods bind to the control's dispatch
 * members by DispId. Strings travel as BSTRs, and the values passed to SetValue and GetValue
 * travel as VARIANTs. Tools are addressed by int handles that GetFirstTool, GetNextTool and
 * GetTool return and that the other tool methods take back as pTool.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace AlnoTec
{
	/// <summary>
	/// The GUID must match the control's registered class. ComSourceInterfaces names the outgoing
	/// event interface in a double-null-terminated string. ClassInterfaceType.None means callers
	/// reach the object only through the interfaces listed on the declaration.
	/// </summary>
	[ComImport]
	[Guid("EF35DD99-A441-4cd5-B6EA-92FE2B3175B5")]
	[ComSourceInterfaces("AlnoTec._DDaldeRexCtrlEvents\0\0")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
	[ClassInterface(ClassInterfaceType.None)]
	public class DaldeRexCtrlClass : _DDaldeRexCtrl, DaldeRexCtrl, _DDaldeRexCtrlEvents_Event
	{
		/// <summary>
		/// Every member repeats these MethodImpl flags, which leave the body to the runtime. The
		/// DispId alone selects which member of the control is invoked, so renumbering one silently
		/// calls a different member.
		/// </summary>
		[DispId(-552)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void AboutBox();

		[DispId(1)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Redraw();

		[DispId(2)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ZoomView(int lMode);

		[DispId(3)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void LockView(bool bLock);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool LoadConfigure([MarshalAs(UnmanagedType.BStr)] string lpszPathName);

		[DispId(5)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool SaveConfigure([MarshalAs(UnmanagedType.BStr)] string lpszPathName);

		/// <summary>
		/// To enumerate tools, call GetFirstTool and then pass each returned handle back into
		/// GetNextTool; the value that ends the walk is whatever the control returns.
		/// </summary>
		[DispId(6)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int GetFirstTool();

		[DispId(7)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int GetNextTool(int pTool);

		/// <summary>
		/// Looks up a tool handle by name; the name crosses as a BSTR, and the int comes back from
		/// the control as it is.
		/// </summary>
		[DispId(8)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int GetTool([MarshalAs(UnmanagedType.BStr)] string lpszName);

		[DispId(9)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string GetToolName(int pTool);

		[DispId(10)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool EnableTool(int pTool, bool bEnable);

		[DispId(11)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool ShowEditor([MarshalAs(UnmanagedType.BStr)] string lpszTitle, int lStyle);

		[DispId(12)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool ShowProperty(int pTool);

		[DispId(13)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool Execute(int lIndex);

		/// <summary>
		/// putVal is marshalled as a VARIANT, so it must hold a type that a VARIANT can carry; the
		/// bool result comes straight from the control.
		/// </summary>
		[DispId(14)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool SetValue(int pTool, int lID, int lIndex, [MarshalAs(UnmanagedType.Struct)] object putVal);

		/// <summary>
		/// retVal is passed by reference as a VARIANT, so the caller must supply a variable, and
		/// the control writes the value it reads into that variable.
		/// </summary>
		[DispId(15)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool GetValue(int pTool, int lID, int lIndex, [MarshalAs(UnmanagedType.Struct)] ref object retVal);

		/// <summary>
		/// Width, Height and chNum are written back through ref parameters, and the int result is
		/// returned from the control unchanged.
		/// </summary>
		[DispId(16)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int GetImageBuffer(int pTool, ref int Width, ref int Height, ref int chNum);

		[DispId(17)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void UnloadConfigure();

		[DispId(18)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int GetToolType(int pTool);

		[DispId(19)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool SetImageBuffer(int pTool, int Width, int Height, int format, int bits);

		[DispId(20)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetLanguageKey([MarshalAs(UnmanagedType.BStr)] string lpszKey);

		/// <summary>
		/// Converts a point in place: x and y are read on entry and overwritten with the converted
		/// values. ImageToView below has the same in-place shape.
		/// </summary>
		[DispId(21)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ViewToImage(ref double x, ref double y);

		[DispId(22)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ImageToView(ref double x, ref double y);

		/// <summary>
		/// These extern events have no managed add or remove bodies. They implement
		/// _DDaldeRexCtrlEvents_Event, the same interface that _DDaldeRexCtrlEvents_EventProvider
		/// implements with connection-point sinks.
		/// </summary>
		public virtual extern event _DDaldeRexCtrlEvents_DrawEventHandler Draw;

		public virtual extern event _DDaldeRexCtrlEvents_MouseMoveEventHandler MouseMove;

		public virtual extern event _DDaldeRexCtrlEvents_LButtonDownEventHandler LButtonDown;

		public virtual extern event _DDaldeRexCtrlEvents_LButtonUpEventHandler LButtonUp;

		public virtual extern event _DDaldeRexCtrlEvents_RButtonDownEventHandler RButtonDown;

		public virtual extern event _DDaldeRexCtrlEvents_RButtonUpEventHandler RButtonUp;
	}
}
