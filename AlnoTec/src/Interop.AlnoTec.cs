/*
 * Declares the managed COM interop surface for a dispatch-based control. It has an interface for
 * calls into the control, an interface for the events the control raises, a coclass interface that
 * joins them, and a managed event interface with its delegates. Calls go out as IDispatch Invoke
 * requests keyed by DispId, with their arguments packed into VARIANTs. Events come in when the
 * control invokes _DDaldeRexCtrlEvents methods, and those arguments reach delegates attached
 * through _DDaldeRexCtrlEvents_Event. Nothing here is checked against the control at compile time,
 * so names, DispIds, parameter order and types form the whole contract.
 */
namespace AlnoTec {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Dispatch-only interface, so every call is late-bound through Invoke by DispId. Member order
    /// here does not matter, but each DispId and the Guid must match the control's type library
    /// exactly, or calls reach the wrong member or fail.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.Guid("424803F4-515D-4659-B34E-98828091503D")]
    public interface _DDaldeRexCtrl {
        
        /// <summary>
        /// DispId -552 is the standard reserved dispatch id for a control's About box, so this
        /// reaches the member the control registers under that id rather than a custom number.
        /// InternalCall means there is no managed body, and the runtime supplies the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-552)]
        void AboutBox();
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        void Redraw();
        
        /// <summary>
        /// lMode is passed through as a plain 32-bit integer, and its valid values are defined by
        /// the control, not by this declaration.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2)]
        void ZoomView(int lMode);
        
        /// <summary>
        /// The bool is carried as a VARIANT boolean and converted by the marshaler on the way in.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(3)]
        void LockView(bool bLock);
        
        /// <summary>
        /// The path is marshaled as a BSTR, COM's length-prefixed string. The bool result is the
        /// only outcome reported, and no reason for a failure comes back through this signature.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(4)]
        bool LoadConfigure([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpszPathName);
        
        /// <summary>
        /// Same signature shape as LoadConfigure: a BSTR path in and a bool result out.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(5)]
        bool SaveConfigure([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpszPathName);
        
        /// <summary>
        /// Returns an int of the same kind that every pTool parameter below takes, so a value from
        /// here can be passed to GetNextTool, GetToolName, GetToolType and the other tool methods.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(6)]
        int GetFirstTool();
        
        /// <summary>
        /// Takes a pTool and returns another int of the same kind, so walking the tools means
        /// feeding each result back in. The value that ends the walk comes from the control and is
        /// not declared here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(7)]
        int GetNextTool(int pTool);
        
        /// <summary>
        /// Finds a tool by its BSTR name instead of by walking, and returns the same kind of int
        /// that GetFirstTool and GetNextTool yield.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(8)]
        int GetTool([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpszName);
        
        /// <summary>
        /// The control's BSTR result arrives as a managed string, which is the reverse of GetTool:
        /// one maps an int to a name, the other a name to an int.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(9)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetToolName(int pTool);
        
        /// <summary>
        /// Takes the tool value together with the wanted state, and returns the control's bool
        /// result.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(10)]
        bool EnableTool(int pTool, bool bEnable);
        
        /// <summary>
        /// lStyle is an opaque int in this declaration, and its values are defined by the control.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(11)]
        bool ShowEditor([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpszTitle, int lStyle);
        
        /// <summary>
        /// Takes the same pTool value as the other tool methods and returns only a bool.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(12)]
        bool ShowProperty(int pTool);
        
        /// <summary>
        /// Takes lIndex rather than a pTool, so the target is chosen differently from the tool
        /// methods above.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(13)]
        bool Execute(int lIndex);
        
        /// <summary>
        /// UnmanagedType.Struct marshals putVal as a VARIANT, so the control receives the value
        /// together with its variant type. For example, a boxed int arrives as a 4-byte integer
        /// variant and a string as a BSTR variant. pTool, lID and lIndex together select the
        /// target.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(14)]
        bool SetValue(int pTool, int lID, int lIndex, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object putVal);
        
        /// <summary>
        /// retVal is a VARIANT passed by reference, so the control can replace it. The caller must
        /// pass an assignable object variable, which afterwards holds whatever boxed type the
        /// control wrote.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(15)]
        bool GetValue(int pTool, int lID, int lIndex, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object retVal);
        
        /// <summary>
        /// Width, Height and chNum are by-reference, so the control writes the buffer's dimensions
        /// back into the caller's variables. The returned int is a separate value from those three.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(16)]
        int GetImageBuffer(int pTool, ref int Width, ref int Height, ref int chNum);
        
        /// <summary>
        /// Takes no arguments and returns nothing, so the caller gets no result from this call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(17)]
        void UnloadConfigure();
        
        /// <summary>
        /// Returns an int whose values belong to the control, and none of them are named here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(18)]
        int GetToolType(int pTool);
        
        /// <summary>
        /// Unlike GetImageBuffer, every argument is by value, so nothing is written back and the
        /// bool return is the only result.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(19)]
        bool SetImageBuffer(int pTool, int Width, int Height, int format, int bits);
        
        /// <summary>
        /// The key is marshaled as a BSTR, and no result is returned.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(20)]
        void SetLanguageKey([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpszKey);
        
        /// <summary>
        /// x and y are by-reference doubles converted in place. The caller passes view coordinates
        /// and reads image coordinates from the same variables afterwards.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(21)]
        void ViewToImage(ref double x, ref double y);
        
        /// <summary>
        /// Runs in the opposite direction to ViewToImage with the same in-place contract, so one
        /// pair of variables can be converted back and forth between view and image coordinates.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(22)]
        void ImageToView(ref double x, ref double y);
    }
    
    /// <summary>
    /// The control's coclass interface: the dispatch interface and its events together, with
    /// DaldeRexCtrlClass as the class that "new DaldeRexCtrl()" creates.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("424803F4-515D-4659-B34E-98828091503D")]
    [System.Runtime.InteropServices.CoClass(typeof(DaldeRexCtrlClass))]
    public interface DaldeRexCtrl : _DDaldeRexCtrl, _DDaldeRexCtrlEvents_Event {
    }
    
    /// <summary>
    /// Outgoing event interface, dispatch-only like the control interface. The DispIds here are
    /// numbered separately from _DDaldeRexCtrl, so Draw and Redraw both using 1 is not a clash.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("615951AD-8EF9-4189-84B7-34097500AA39")]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DDaldeRexCtrlEvents {
        
        /// <summary>
        /// hDC is declared as a 32-bit int. ComAliasName only records the original OLE type name
        /// and does not change how the value is marshaled. dScale arrives alongside the pixel sizes
        /// cx and cy.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        void Draw([System.Runtime.InteropServices.ComAliasName("stdole.OLE_HANDLE")] int hDC, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XSIZE_PIXELS")] int cx, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YSIZE_PIXELS")] int cy, double dScale);
        
        /// <summary>
        /// lFlag is unsigned, and x and y are pixel positions according to their OLE aliases.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2)]
        void MouseMove(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        
        /// <summary>
        /// Has the same parameter list as MouseMove. All five mouse events share it, so one method
        /// signature can serve as the handler for any of them, even though each event has its own
        /// delegate type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(3)]
        void LButtonDown(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        
        /// <summary>
        /// Takes the same lFlag, x and y as LButtonDown.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(4)]
        void LButtonUp(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        
        /// <summary>
        /// Has the same parameter list as the left-button events, under its own DispId.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(5)]
        void RButtonDown(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        
        /// <summary>
        /// This is the last event DispId, and it must match the control's event numbering like the
        /// others.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(6)]
        void RButtonUp(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
    }

    /// <summary>
    /// The managed view of _DDaldeRexCtrlEvents. The runtime creates the named provider for a COM
    /// object that implements this interface and routes every add and remove through it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    [System.Runtime.InteropServices.ComEventInterface(typeof(_DDaldeRexCtrlEvents), typeof(_DDaldeRexCtrlEvents_EventProvider))]
    public interface _DDaldeRexCtrlEvents_Event {
        
        /// <summary>
        /// Adding or removing a handler on any of these events is routed to the provider type named
        /// in the ComEventInterface attribute above.
        /// </summary>
        event _DDaldeRexCtrlEvents_DrawEventHandler Draw;
        
        /// <summary>
        /// Each event name here matches a _DDaldeRexCtrlEvents method, and its delegate has that
        /// method's parameters.
        /// </summary>
        event _DDaldeRexCtrlEvents_MouseMoveEventHandler MouseMove;
        
        /// <summary>
        /// Receives the LButtonDown event's lFlag, x and y.
        /// </summary>
        event _DDaldeRexCtrlEvents_LButtonDownEventHandler LButtonDown;
        
        /// <summary>
        /// Receives the LButtonUp event's lFlag, x and y.
        /// </summary>
        event _DDaldeRexCtrlEvents_LButtonUpEventHandler LButtonUp;
        
        /// <summary>
        /// Receives the RButtonDown event's lFlag, x and y.
        /// </summary>
        event _DDaldeRexCtrlEvents_RButtonDownEventHandler RButtonDown;
        
        /// <summary>
        /// Receives the RButtonUp event's lFlag, x and y.
        /// </summary>
        event _DDaldeRexCtrlEvents_RButtonUpEventHandler RButtonUp;
    }

    /// <summary>
    /// The event delegates are hidden from COM (ComVisible false) because they exist only for
    /// managed subscribers. Each parameter list must stay identical to its matching
    /// _DDaldeRexCtrlEvents method, or the event sink cannot forward the call.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DDaldeRexCtrlEvents_DrawEventHandler([System.Runtime.InteropServices.ComAliasName("stdole.OLE_HANDLE")] int hDC, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XSIZE_PIXELS")] int cx, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YSIZE_PIXELS")] int cy, double dScale);

    /// <summary>
    /// Mirrors _DDaldeRexCtrlEvents.LButtonDown: unsigned lFlag followed by pixel x and y.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DDaldeRexCtrlEvents_LButtonDownEventHandler(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    /// <summary>
    /// Mirrors _DDaldeRexCtrlEvents.LButtonUp with the same three parameters.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DDaldeRexCtrlEvents_LButtonUpEventHandler(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    /// <summary>
    /// Mirrors _DDaldeRexCtrlEvents.MouseMove and has the same parameter list as the button
    /// delegates.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DDaldeRexCtrlEvents_MouseMoveEventHandler(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    /// <summary>
    /// Mirrors _DDaldeRexCtrlEvents.RButtonDown with the same three parameters.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DDaldeRexCtrlEvents_RButtonDownEventHandler(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    /// <summary>
    /// Mirrors _DDaldeRexCtrlEvents.RButtonUp. Any change here must be made in the events interface
    /// too.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DDaldeRexCtrlEvents_RButtonUpEventHandler(uint lFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
}
