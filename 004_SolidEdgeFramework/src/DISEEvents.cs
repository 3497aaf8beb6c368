namespace SolidEdgeFramework
{
  using System;
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;
  
  
  /// <summary>
  ///Defines a function to be called when a file is about to be saved in a different format.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEBeforeFileSaveAsEvents_OnBeforeFileSaveAsUIEventHandler([In()] [MarshalAs(UnmanagedType.BStr)] string TemplatePath);
  
  /// <summary>
  ///Defines a function to get notification when the bend table is changed.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEBendTableEvents_BendTableStartEventHandler();
  
  /// <summary>
  ///Defines a function to get notification when the bend table is changed.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEBendTableEvents_BendTableEndEventHandler();
  
  /// <summary>
  ///Defines a function to get notification when the bend table is changed.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEBendTableEvents_BendSelectEventHandler([In()] int BendIndex, [In()] int ColumnId);
  
  /// <summary>
  ///Defines a function to get notification when the bend table is changed.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEBendTableEvents_BendUserDataChangedEventHandler([In()] int BendIndex, [In()] int ColumnId);
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandBarButtonEvents interface defines event methods to be implemented by a programming language to be notified when button is selected by user and on-line help is required.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandBarButtonEvents_ClickEventHandler();
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandBarButtonEvents interface defines event methods to be implemented by a programming language to be notified when button is selected by user and on-line help is required.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandBarButtonEvents_HelpEventHandler([In()] int hFrameWnd, [In()] int uHelpCommand);
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandBarButtonEvents interface defines event methods to be implemented by a programming language to be notified when button is selected by user and on-line help is required.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandBarButtonEvents_UpdateUIEventHandler();
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandEvents interface defines event methods to be implemented by a programming language to be notified of various events that occur in  SolidEdgeFramework::DISECommand  objects.  Most of Solid Edge defined commands are either to add ons to a Solid Edge document type or are some fixed behavior interface that a command uses.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandEvents_ActivateEventHandler();
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandEvents interface defines event methods to be implemented by a programming language to be notified of various events that occur in  SolidEdgeFramework::DISECommand  objects.  Most of Solid Edge defined commands are either to add ons to a Solid Edge document type or are some fixed behavior interface that a command uses.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandEvents_DeactivateEventHandler();
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandEvents interface defines event methods to be implemented by a programming language to be notified of various events that occur in  SolidEdgeFramework::DISECommand  objects.  Most of Solid Edge defined commands are either to add ons to a Solid Edge document type or are some fixed behavior interface that a command uses.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandEvents_IdleEventHandler(int lCount, ref bool pbMore);
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandEvents interface defines event methods to be implemented by a programming language to be notified of various events that occur in  SolidEdgeFramework::DISECommand  objects.  Most of Solid Edge defined commands are either to add ons to a Solid Edge document type or are some fixed behavior interface that a command uses.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandEvents_KeyDownEventHandler(ref short KeyCode, short Shift);
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandEvents interface defines event methods to be implemented by a programming language to be notified of various events that occur in  SolidEdgeFramework::DISECommand  objects.  Most of Solid Edge defined commands are either to add ons to a Solid Edge document type or are some fixed behavior interface that a command uses.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandEvents_KeyPressEventHandler(ref short KeyAscii);
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandEvents interface defines event methods to be implemented by a programming language to be notified of various events that occur in  SolidEdgeFramework::DISECommand  objects.  Most of Solid Edge defined commands are either to add ons to a Solid Edge document type or are some fixed behavior interface that a command uses.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandEvents_KeyUpEventHandler(ref short KeyCode, short Shift);
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandEvents interface defines event methods to be implemented by a programming language to be notified of various events that occur in  SolidEdgeFramework::DISECommand  objects.  Most of Solid Edge defined commands are either to add ons to a Solid Edge document type or are some fixed behavior interface that a command uses.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandEvents_TerminateEventHandler();
  
  /// <summary>
  /// The SolidEdgeFramework::DISECommandWindowEvents interface defines event methods to be implemented by a programming language to be notified every time Solid Edge sends a window event.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISECommandWindowEvents_WindowProcEventHandler([In()] [MarshalAs(UnmanagedType.IDispatch)] object pUnkDoc, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pUnkView, [In()] int nMsg, [In()] int wParam, [In()] int lParam, out int lResult);
  
  /// <summary>
  /// Fires after a save, with no arguments; matches AfterSave, which has DispId 3.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISEDocumentEvents_AfterSaveEventHandler();
  
  /// <summary>
  /// Matches BeforeClose, DispId 1; gets no document argument.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISEDocumentEvents_BeforeCloseEventHandler();
  
  /// <summary>
  /// Matches BeforeSave, DispId 2.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISEDocumentEvents_BeforeSaveEventHandler();
  
  /// <summary>
  /// The selection set arrives as a late-bound IDispatch object, so its members are resolved at run
  /// time.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISEDocumentEvents_SelectSetChangedEventHandler([MarshalAs(UnmanagedType.IDispatch)] object SelectSet);
  
  /// <summary>
  /// The document and the feature are IDispatch objects; the feature type is a plain 32-bit
  /// integer.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISEFeatureSelectedFromPFEvents_AfterFeatureSelectedFromPFEventHandler([In()] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In()] [MarshalAs(UnmanagedType.IDispatch)] object SelectedFeature, [In()] int lFeatureType);
  
  /// <summary>
  ///Defines a function to implement actions in a File UI Events function that will either:
  ///    1) Open a Solid Edge document after the user has selected OK (Open button ) from the common dialog box.
  ///    2) Open a Solid Edge document after the user has selected OK (Save button) from the common dialog box.
  ///    3) Open a Solid Edge New document after the user has selected OK (New button) from the common dialog box.
  ///    4) Open a Solid Edge Save Image document after the user has selected OK (Save button ) from the common dialog box.
  ///    5) Open a Solid Edge Place Part document after the user has selected OK (Place button ) from the common dialog box.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEFileUIEvents_OnFileOpenUIEventHandler([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle);
  
  /// <summary>
  ///Defines a function to implement actions in a File UI Events function that will either:
  ///    1) Open a Solid Edge document after the user has selected OK (Open button ) from the common dialog box.
  ///    2) Open a Solid Edge document after the user has selected OK (Save button) from the common dialog box.
  ///    3) Open a Solid Edge New document after the user has selected OK (New button) from the common dialog box.
  ///    4) Open a Solid Edge Save Image document after the user has selected OK (Save button ) from the common dialog box.
  ///    5) Open a Solid Edge Place Part document after the user has selected OK (Place button ) from the common dialog box.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEFileUIEvents_OnFileSaveAsUIEventHandler([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle);
  
  /// <summary>
  ///Defines a function to implement actions in a File UI Events function that will either:
  ///    1) Open a Solid Edge document after the user has selected OK (Open button ) from the common dialog box.
  ///    2) Open a Solid Edge document after the user has selected OK (Save button) from the common dialog box.
  ///    3) Open a Solid Edge New document after the user has selected OK (New button) from the common dialog box.
  ///    4) Open a Solid Edge Save Image document after the user has selected OK (Save button ) from the common dialog box.
  ///    5) Open a Solid Edge Place Part document after the user has selected OK (Place button ) from the common dialog box.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEFileUIEvents_OnFileNewUIEventHandler([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle);
  
  /// <summary>
  ///Defines a function to implement actions in a File UI Events function that will either:
  ///    1) Open a Solid Edge document after the user has selected OK (Open button ) from the common dialog box.
  ///    2) Open a Solid Edge document after the user has selected OK (Save button) from the common dialog box.
  ///    3) Open a Solid Edge New document after the user has selected OK (New button) from the common dialog box.
  ///    4) Open a Solid Edge Save Image document after the user has selected OK (Save button ) from the common dialog box.
  ///    5) Open a Solid Edge Place Part document after the user has selected OK (Place button ) from the common dialog box.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEFileUIEvents_OnFileSaveAsImageUIEventHandler([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle, [In()] [Out()] ref int Width, [In()] [Out()] ref int Height, [In()] [Out()] ref SeImageQualityType ImageQuality);
  
  /// <summary>
  ///Defines a function to implement actions in a File UI Events function that will either:
  ///    1) Open a Solid Edge document after the user has selected OK (Open button ) from the common dialog box.
  ///    2) Open a Solid Edge document after the user has selected OK (Save button) from the common dialog box.
  ///    3) Open a Solid Edge New document after the user has selected OK (New button) from the common dialog box.
  ///    4) Open a Solid Edge Save Image document after the user has selected OK (Save button ) from the common dialog box.
  ///    5) Open a Solid Edge Place Part document after the user has selected OK (Place button ) from the common dialog box.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEFileUIEvents_OnPlacePartUIEventHandler([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle);
  
  /// <summary>
  ///Defines a function to implement actions in a File UI Events function that will either:
  ///    1) Open a Solid Edge document after the user has selected OK (Open button ) from the common dialog box.
  ///    2) Open a Solid Edge document after the user has selected OK (Save button) from the common dialog box.
  ///    3) Open a Solid Edge New document after the user has selected OK (New button) from the common dialog box.
  ///    4) Open a Solid Edge Save Image document after the user has selected OK (Save button ) from the common dialog box.
  ///    5) Open a Solid Edge Place Part document after the user has selected OK (Place button ) from the common dialog box.
  ///</summary>
  [ComVisible(false)]
  public delegate void DISEFileUIEvents_OnCreateInPlacePartUIEventHandler([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle, [Out()] [MarshalAs(UnmanagedType.BStr)] out string Template);
  
  /// <summary>
  /// Defines a function to get notification of the MouseClick event.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISEMouseEvents_MouseClickEventHandler([In()] short sButton, [In()] short sShift, [In()] double dX, [In()] double dY, [In()] double dZ, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In()] int lKeyPointType, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
  
  /// <summary>
  /// Defines a function to get notification of the MouseDblClick event.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISEMouseEvents_MouseDblClickEventHandler([In()] short sButton, [In()] short sShift, [In()] double dX, [In()] double dY, [In()] double dZ, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In()] int lKeyPointType, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
  
  /// <summary>
  /// Defines a function to get notification of the MouseDown event.
  /// </summary>
  [ComVisible(false)]
  public delegate void DISEMouseEvents_MouseDownEventHandler([In()] short sButton, [In()] short sShift, [In()] double dX, [In()] double dY, [In()] double dZ, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In()] int lKeyPointType, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

  /// <summary>
  /// Type 2 makes this a pure dispatch interface. The host reaches each method through IDispatch by
  /// its DispId, not by its place in the list, so a DispId must never be renumbered or reused,
  /// while methods may be reordered freely.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
  [Guid("C2640031-A528-4BBB-BEFF-27CED79C18BF")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISEBeforeFileSaveAsEvents
  {
    /// <summary>
    /// The runtime provides the body; the attributes say how the call is marshalled, so a change to
    /// them alters the wire call itself. The template path arrives as a BSTR and is only read.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1)]
    void OnBeforeFileSaveAsUI([In()] [MarshalAs(UnmanagedType.BStr)] string TemplatePath);
  }
  
  /// <summary>
  /// The value 4224 is FDispatchable together with FNonExtensible: callable through IDispatch, with
  /// no members beyond those listed. Members must match the host's type library exactly.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
  [Guid("52233663-75C7-41EC-893C-9E600130D9BC")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISEBendTableEvents
  {
    /// <summary>
    /// Unlike most members in this file, the four bend table methods are declared without
    /// PreserveSig. Any change should keep their attributes in step with each other and with their
    /// delegates.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(1)]
    void BendTableStart();
    
    /// <summary>
    /// Pairs with BendTableStart, which has DispId 1. The delegates with the same names have the
    /// matching signatures.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(2)]
    void BendTableEnd();
    
    /// <summary>
    /// Both arguments are passed by value as 32-bit integers. A handler gets the bend index and the
    /// column id and has no way to return a value.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(3)]
    void BendSelect([In()] int BendIndex, [In()] int ColumnId);
    
    /// <summary>
    /// Same argument shape as BendSelect; only the DispId tells the two events apart, so the two
    /// must not be swapped.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(4)]
    void BendUserDataChanged([In()] int BendIndex, [In()] int ColumnId);
  }
  
  /// <summary>
  /// The large DispId comes from the type library and must be kept exactly as written. This is an
  /// outgoing call into the host, not an event.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
  [Guid("CA3F01D2-CDCA-11D1-91C2-08003601BE21")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISECommand
  {
    /// <summary>
    /// Takes no arguments and returns nothing, so the caller learns nothing from the call.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1610678280)]
    void Start();
  }
  
  /// <summary>
  /// Button events come in order of DispId: 1 Click, 2 Help, 3 UpdateUI. The delegates of the same
  /// names must keep identical parameter lists.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
  [Guid("1D3DA506-9BFF-11D1-BA96-080036230602")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISECommandBarButtonEvents
  {
    /// <summary>
    /// Carries no arguments, so a handler cannot tell from the call alone which button raised it.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1)]
    void Click();
    
    /// <summary>
    /// The frame window and the help command are both passed as 32-bit integers.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(2)]
    void Help([In()] int hFrameWnd, [In()] int uHelpCommand);
    
    /// <summary>
    /// Takes no arguments; any state the handler needs must come from elsewhere.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(3)]
    void UpdateUI();
  }
  
  /// <summary>
  /// The value 4096 is FDispatchable alone. Unlike most interfaces here it is not marked
  /// non-extensible.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable)]
  [Guid("3B77DE41-6B3E-11D1-919E-08003601BE21")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISECommandEvents
  {
    /// <summary>
    /// DispIds 1 to 7 are fixed. Their order here (Activate, Deactivate, Terminate, Idle, then the
    /// keys) differs from the order of the delegate declarations, which is allowed because dispatch
    /// goes by id.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1)]
    void Activate();
    
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(2)]
    void Deactivate();
    
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(3)]
    void Terminate();
    
    /// <summary>
    /// pbMore is by reference, so whatever the handler assigns to it goes back to the host. lCount
    /// is only read.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(4)]
    void Idle(int lCount, ref bool pbMore);
    
    /// <summary>
    /// KeyCode is by reference, so a handler can replace the key the host sees. Shift is passed by
    /// value and is only read.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(5)]
    void KeyDown(ref short KeyCode, short Shift);
    
    /// <summary>
    /// By reference, so the handler's assignment to KeyAscii is returned to the host.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(6)]
    void KeyPress(ref short KeyAscii);
    
    /// <summary>
    /// Same shape as KeyDown: a writable KeyCode and a read-only Shift.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(7)]
    void KeyUp(ref short KeyCode, short Shift);
  }
  
  /// <summary>
  /// Handlers receive every window message the host forwards, so the work done per call adds up.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
  [Guid("3B77DE45-6B3E-11D1-919E-08003601BE21")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISECommandWindowEvents
  {
    /// <summary>
    /// lResult is an out parameter: in C#, every handler must assign it on every path before
    /// returning. The document and view arrive as IDispatch objects, and the message words are
    /// 32-bit integers.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1)]
    void WindowProc([In()] [MarshalAs(UnmanagedType.IDispatch)] object pUnkDoc, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pUnkView, [In()] int nMsg, [In()] int wParam, [In()] int lParam, out int lResult);
  }
  
  /// <summary>
  /// Events come in order of DispId: BeforeClose, BeforeSave, AfterSave, SelectSetChanged.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
  [Guid("0EA0D1F2-A199-11D1-AECC-08003616CE02")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISEDocumentEvents
  {
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1)]
    void BeforeClose();
    
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(2)]
    void BeforeSave();
    
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(3)]
    void AfterSave();
    
    /// <summary>
    /// This parameter has no In attribute, unlike most parameters here; it is still passed by value
    /// as IDispatch.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(4)]
    void SelectSetChanged([MarshalAs(UnmanagedType.IDispatch)] object SelectSet);
  }
  
  /// <summary>
  /// FDispatchable only, like DISECommandEvents.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable)]
  [Guid("8515ABA6-CC94-40A2-93F1-0FB41A5E347C")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISEFeatureSelectedFromPFEvents
  {
    /// <summary>
    /// Three arguments in fixed order: document, feature, type code. Dispatch relies on their
    /// positions.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1)]
    void AfterFeatureSelectedFromPF([In()] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In()] [MarshalAs(UnmanagedType.IDispatch)] object SelectedFeature, [In()] int lFeatureType);
  }
  
  /// <summary>
  /// Every method returns its file name and title suffix as out BSTRs. A C# handler must assign
  /// each one before returning, and a null string goes back as a null BSTR.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
  [Guid("ECC667A2-A4AA-11D1-AECC-08003616CE02")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISEFileUIEvents
  {
    /// <summary>
    /// Only out parameters, so a handler gets no input and must supply both strings.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1)]
    void OnFileOpenUI([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle);
    
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(2)]
    void OnFileSaveAsUI([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle);
    
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(3)]
    void OnFileNewUI([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle);
    
    /// <summary>
    /// Width, Height and ImageQuality are in and out: they arrive with values and whatever the
    /// handler assigns is sent back. Filename and AppendToTitle are out only.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(4)]
    void OnFileSaveAsImageUI([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle, [In()] [Out()] ref int Width, [In()] [Out()] ref int Height, [In()] [Out()] ref SeImageQualityType ImageQuality);
    
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(5)]
    void OnPlacePartUI([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle);
    
    /// <summary>
    /// Unlike the others, this one also returns a third out string, Template, which must be
    /// assigned as well.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(6)]
    void OnCreateInPlacePartUI([Out()] [MarshalAs(UnmanagedType.BStr)] out string Filename, [Out()] [MarshalAs(UnmanagedType.BStr)] out string AppendToTitle, [Out()] [MarshalAs(UnmanagedType.BStr)] out string Template);
  }
  
  /// <summary>
  /// These are calls into the host, not events. The large DispIds must be kept exactly as written.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
  [Guid("CA3F01D1-CDCA-11D1-91C2-08003601BE21")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISEMouse
  {
    /// <summary>
    /// Takes no arguments and returns nothing.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1610678311)]
    void ClearLocateFilter();
    
    /// <summary>
    /// The filter is passed as a 32-bit integer. The name suggests it adds to what
    /// ClearLocateFilter resets.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1610678312)]
    void AddToLocateFilter([In()] int lFilter);
    
    /// <summary>
    /// All four results are out parameters, filled by the callee: a flag, then X, Y and Z as
    /// doubles.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1610743808)]
    void PointOnGraphic(out int PointOnGraphicFlag, out double PointOnGraphic_X, out double PointOnGraphic_Y, out double PointOnGraphic_Z);
  }
  
  /// <summary>
  /// Every mouse event shares one argument order: button, shift, X, Y, Z, window, key point type,
  /// graphic. Dispatch matches arguments by position, so that order must not change.
  /// </summary>
  [ComImport()]
  [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
  [Guid("3B77DE43-6B3E-11D1-919E-08003601BE21")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface DISEMouseEvents
  {
    /// <summary>
    /// DispId 1. The coordinates are doubles, and the window and graphic arrive as IDispatch
    /// objects.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(1)]
    void MouseDown([In()] short sButton, [In()] short sShift, [In()] double dX, [In()] double dY, [In()] double dZ, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In()] int lKeyPointType, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
    
    /// <summary>
    /// Same argument shape as MouseDown; only DispId 2 tells them apart.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(2)]
    void MouseUp([In()] short sButton, [In()] short sShift, [In()] double dX, [In()] double dY, [In()] double dZ, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In()] int lKeyPointType, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
    
    /// <summary>
    /// DispId 3, with the common argument shape.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(3)]
    void MouseMove([In()] short sButton, [In()] short sShift, [In()] double dX, [In()] double dY, [In()] double dZ, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In()] int lKeyPointType, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
    
    /// <summary>
    /// DispId 4; its delegate must keep the same eight parameters in the same order.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(4)]
    void MouseClick([In()] short sButton, [In()] short sShift, [In()] double dX, [In()] double dY, [In()] double dZ, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In()] int lKeyPointType, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
    
    /// <summary>
    /// DispId 5; same shape as MouseClick.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(5)]
    void MouseDblClick([In()] short sButton, [In()] short sShift, [In()] double dX, [In()] double dY, [In()] double dZ, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In()] int lKeyPointType, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
    
    /// <summary>
    /// Unlike the other mouse events, DragState, a short, sits between the window and
    /// lKeyPointType. Copying the common signature would shift every later argument by one.
    /// </summary>
    [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [DispId(6)]
    void MouseDrag([In()] short sButton, [In()] short sShift, [In()] double dX, [In()] double dY, [In()] double dZ, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In()] short DragState, [In()] int lKeyPointType, [In()] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
  }
}
