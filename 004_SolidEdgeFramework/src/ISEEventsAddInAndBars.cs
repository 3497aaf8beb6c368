/*
 * Declares managed COM interop views of host interfaces, plus delegate types that mirror their
 * callback signatures. Each interface is marked ComImport and IUnknown-based, so the runtime binds
 * calls by vtable slot in declaration order. Each method's marshaling attributes fix how strings
 * (BSTR), objects (IDispatch or VARIANT) and out or ref values cross the boundary. The Ex and Ex2
 * interfaces restate every inherited method with new before adding their own, which keeps their
 * slot layout aligned with the base. The delegates are ComVisible(false), so they serve only
 * managed event wiring and are not exported to COM.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace SolidEdgeFramework
{
	#region Event dispatcher implementation for SolidEdgeFramework._ISESPEvents
	/// <summary>
	/// Handler shape for a pre-display callback: the initializer arrives as an IDispatch-marshaled
	/// object and the mode as the eCPDMode enum, passed by value.
	/// </summary>
	[ComVisible(false)]
	public delegate void ISESPEvents_SESP_BeforeCPDDisplayEventHandler([In] [MarshalAs(UnmanagedType.IDispatch)] object pCPDInitializer, [In] eCPDMode eCPDMode);

	/// <summary>
	/// Answers through an out bool, so a handler must assign it on every return path before control
	/// goes back, as C# requires for any out parameter.
	/// </summary>
	[ComVisible(false)]
	public delegate void ISESPEvents_SESP_IsPreCPDEventSupportedEventHandler(out bool pvbPreCPDEventSupported);
	#endregion
	
	#region Interface: ISEShortCutMenuEvents
	/// <summary>
	/// Single-method callback interface bound by vtable rather than by name through IDispatch, so
	/// the signature here must match the native layout exactly.
	/// </summary>
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FOleAutomation)]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("906F7A2E-AC43-409D-9933-C9A88B930C99")]
	public interface ISEShortCutMenuEvents
	{
		/// <summary>
		/// Takes the environment id as a BSTR and the graphic object as IDispatch, and gives
		/// results only through the two out Array parameters; both must be assigned on every
		/// return, including when nothing is added.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void BuildMenu([In] [MarshalAs(UnmanagedType.BStr)] string EnvCatID, [In] ShortCutMenuContextConstants Context, [In] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch, out Array MenuStrings, out Array CommandIDs);
	}
	#endregion
	
	#region Event dispatcher implementation for SolidEdgeFramework._ISEShortCutMenuEvents
	/// <summary>
	/// Mirrors BuildMenu parameter for parameter, including both out arrays, so a handler can
	/// receive exactly the arguments the interface method got.
	/// </summary>
	[ComVisible(false)]
	public delegate void ISEShortCutMenuEvents_BuildMenuEventHandler([In] [MarshalAs(UnmanagedType.BStr)] string EnvCatID, [In] ShortCutMenuContextConstants Context, [In] [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch, out Array MenuStrings, out Array CommandIDs);
	#endregion
	
	#region Interface: ISESketchRecomputeEvents
	/// <summary>
	/// The declared order BeforeRecompute, AfterRecompute, AfterSketchIsModified,
	/// BeforeSketchIsDeleted defines the vtable slots; reordering members would route native calls
	/// to the wrong method.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("AF423276-017D-4DF6-AC19-516F6DBA0642")]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FOleAutomation)]
	public interface ISESketchRecomputeEvents
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		void BeforeRecompute([In] [MarshalAs(UnmanagedType.IDispatch)] object Sketch);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void AfterRecompute([In] [MarshalAs(UnmanagedType.IDispatch)] object Sketch);

		/// <summary>
		/// Carries a SeModifySketchFlag by value plus an entity object and a sketch object, each
		/// marshaled as IDispatch.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void AfterSketchIsModified([In] SeModifySketchFlag ModifySkFlag, [In] [MarshalAs(UnmanagedType.IDispatch)] object Entity, [In] [MarshalAs(UnmanagedType.IDispatch)] object Sketch);

		/// <summary>
		/// Unlike the other three members it takes no arguments, so an implementer receives no
		/// sketch reference in this call.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void BeforeSketchIsDeleted();
	}
	#endregion
	
	#region Event dispatcher implementation for SolidEdgeFramework._ISESketchRecomputeEvents
	/// <summary>
	/// These delegates are listed in a different order than the interface members; as plain managed
	/// types their order has no effect on COM binding.
	/// </summary>
	[ComVisible(false)]
	public delegate void ISESketchRecomputeEvents_AfterRecomputeEventHandler([In] [MarshalAs(UnmanagedType.IDispatch)] object Sketch);

	[ComVisible(false)]
	public delegate void ISESketchRecomputeEvents_AfterSketchIsModifiedEventHandler([In] SeModifySketchFlag ModifySkFlag, [In] [MarshalAs(UnmanagedType.IDispatch)] object Entity, [In] [MarshalAs(UnmanagedType.IDispatch)] object Sketch);

	[ComVisible(false)]
	public delegate void ISESketchRecomputeEvents_BeforeRecomputeEventHandler([In] [MarshalAs(UnmanagedType.IDispatch)] object Sketch);

	[ComVisible(false)]
	public delegate void ISESketchRecomputeEvents_BeforeSketchIsDeletedEventHandler();
	#endregion
	
	#region Interface: ISEViewEvents
	/// <summary>
	/// Three parameterless notifications, so the only information a call carries is which of the
	/// three slots was invoked.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("5BDAAD31-966B-11D1-AECB-08003616CE02")]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FOleAutomation)]
	public interface ISEViewEvents
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Changed();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void Destroyed();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void StyleChanged();
	}
	#endregion
	
	#region Event dispatcher implementation for SolidEdgeFramework._ISEViewEvents
	/// <summary>
	/// One delegate per ISEViewEvents member, each with the same empty parameter list as its
	/// interface method.
	/// </summary>
	[ComVisible(false)]
	public delegate void ISEViewEvents_ChangedEventHandler();

	[ComVisible(false)]
	public delegate void ISEViewEvents_DestroyedEventHandler();

	[ComVisible(false)]
	public delegate void ISEViewEvents_StyleChangedEventHandler();
	#endregion
	
	#region Interface: ISEhDCDisplayEvents
	/// <summary>
	/// Display callbacks come in two pairs: BeginDisplay and EndDisplay with no arguments, and the
	/// hDC pair, which also carries a device context, a ModelToDC double and a Rect int.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("791849E1-A4AA-11D1-AECC-08003616CE02")]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FOleAutomation)]
	public interface ISEhDCDisplayEvents
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		void BeginDisplay();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void EndDisplay();

		/// <summary>
		/// hDC is declared as a 32-bit int; ModelToDC and Rect are [In] ref, so the native side
		/// receives the address of each variable rather than its value.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void BeginhDCMainDisplay([In] int hDC, [In] ref double ModelToDC, [In] ref int Rect);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void EndhDCMainDisplay([In] int hDC, [In] ref double ModelToDC, [In] ref int Rect);
	}
	#endregion
	
	#region Event dispatcher implementation for SolidEdgeFramework._ISEhDCDisplayEvents
	[ComVisible(false)]
	public delegate void ISEhDCDisplayEvents_BeginDisplayEventHandler();

	/// <summary>
	/// Keeps ref on ModelToDC and Rect, matching BeginhDCMainDisplay so a handler can be handed the
	/// same references the interface method received.
	/// </summary>
	[ComVisible(false)]
	public delegate void ISEhDCDisplayEvents_BeginhDCMainDisplayEventHandler([In] int hDC, [In] ref double ModelToDC, [In] ref int Rect);

	[ComVisible(false)]
	public delegate void ISEhDCDisplayEvents_EndDisplayEventHandler();

	[ComVisible(false)]
	public delegate void ISEhDCDisplayEvents_EndhDCMainDisplayEventHandler([In] int hDC, [In] ref double ModelToDC, [In] ref int Rect);
	#endregion
	#region Interface: ISolidEdgeAddIn
	/// <summary>
	/// Interface a managed add-in class can implement; its methods receive the application object,
	/// an environment id with its dispatch object and a first-time flag, and a disconnect mode.
	/// </summary>
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FOleAutomation)]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("D3F30AE5-2582-11D2-BAF9-080036230602")]
	public interface ISolidEdgeAddIn
	{
		/// <summary>
		/// AddInInstance is marshaled as a typed interface (AddIn) instead of IDispatch, so its
		/// members can be called directly without late binding.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void OnConnection([In] [MarshalAs(UnmanagedType.IDispatch)] object Application, [In] SeConnectMode ConnectMode, [In] [MarshalAs(UnmanagedType.Interface)] AddIn AddInInstance);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void OnConnectToEnvironment([In] [MarshalAs(UnmanagedType.BStr)] string EnvCatID, [In] [MarshalAs(UnmanagedType.IDispatch)] object pEnvironmentDispatch, [In] bool bFirstTime);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void OnDisconnection([In] SeDisconnectMode DisconnectMode);
	}
	#endregion
	#region Interface: ISolidEdgeBar
	/// <summary>
	/// AddPage returns an int; RemovePage and SetActivePage each take the document, an int hWnd and
	/// an options int.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("7824063B-7678-11D3-A3E3-0004AC969A5D")]
	[TypeLibType(TypeLibTypeFlags.FOleAutomation)]
	public interface ISolidEdgeBar
	{
		/// <summary>
		/// InstanceHandle and Tooltip lack [In], but both are by-value parameters, so they are
		/// still marshaled inward only.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		int AddPage([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, int InstanceHandle, [In] int nBitmapID, [MarshalAs(UnmanagedType.BStr)] string Tooltip, [In] int nOptions);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void RemovePage([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hWnd, [In] int nOptions);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetActivePage([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hWnd, [In] int nOptions);
	}
	#endregion
	#region Interface: ISolidEdgeBarEx
	/// <summary>
	/// Restates the three base methods with new, in base order, before AddPageEx, because a derived
	/// ComImport interface gets no vtable slots from its base; dropping them would shift AddPageEx
	/// into the first slot.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[Guid("21EBD9BE-7F3C-455D-B1C2-AC4102F389D5")]
	[TypeLibType(TypeLibTypeFlags.FOleAutomation)]
	public interface ISolidEdgeBarEx : ISolidEdgeBar
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		new int AddPage([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, int InstanceHandle, [In] int nBitmapID, [MarshalAs(UnmanagedType.BStr)] string Tooltip, [In] int nOptions);

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void RemovePage([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hWnd, [In] int nOptions);

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void SetActivePage([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hWnd, [In] int nOptions);

		/// <summary>
		/// Same shape as AddPage except the second argument is a resource file name string in place
		/// of the int InstanceHandle.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		int AddPageEx([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [MarshalAs(UnmanagedType.BStr)] string ResourceFilename, [In] int nBitmapID, [MarshalAs(UnmanagedType.BStr)] string Tooltip, [In] int nOptions);
	}
	#endregion
	#region Interface: ISolidEdgeBarEx2
	/// <summary>
	/// Repeats all four Ex members in the same order, then adds three Ex2 variants that each take
	/// an extra Index.
	/// </summary>
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FOleAutomation)]
	[Guid("B7156F1B-03D6-45C1-A923-C461472D843A")]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	public interface ISolidEdgeBarEx2 : ISolidEdgeBarEx
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		new int AddPage([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, int InstanceHandle, [In] int nBitmapID, [MarshalAs(UnmanagedType.BStr)] string Tooltip, [In] int nOptions);

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void RemovePage([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hWnd, [In] int nOptions);

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void SetActivePage([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hWnd, [In] int nOptions);

		[MethodImpl(MethodImplOptions.InternalCall)]
		new int AddPageEx([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [MarshalAs(UnmanagedType.BStr)] string ResourceFilename, [In] int nBitmapID, [MarshalAs(UnmanagedType.BStr)] string Tooltip, [In] int nOptions);

		/// <summary>
		/// Direction, InitialWidth and InitialHeight are optional VARIANTs; when one is omitted, C#
		/// passes Type.Missing, which the marshaler sends as a parameter-not-found VARIANT instead
		/// of a value.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		int AddPageEx2([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [MarshalAs(UnmanagedType.BStr)] string ResourceFilename, [In] int Index, [In] int nBitmapID, [In] [MarshalAs(UnmanagedType.BStr)] string Tooltip, [In] [MarshalAs(UnmanagedType.BStr)] string Title, [In] [MarshalAs(UnmanagedType.BStr)] string Caption, [In] int nOptions, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object Direction, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object InitialWidth, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object InitialHeight);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void RemovePageEx2([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int Index, [In] int hWnd, [In] int nOptions);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetActivePageEx2([In] [MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int Index, [In] int hWnd, [In] int nOptions);
	}
	#endregion
	#region Interface: ISolidEdgeCommandBar
	/// <summary>
	/// Groups are addressed by nTitleID throughout; several methods take an optional
	/// hWndGroupDialog VARIANT, while the button, edit-field, focus and accelerator methods take
	/// the dialog handle as a required int.
	/// </summary>
	[ComImport]
	[Guid("7FB49CDF-9905-49A5-91BB-955C3D5B4B82")]
	[TypeLibType(TypeLibTypeFlags.FOleAutomation)]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	public interface ISolidEdgeCommandBar
	{
		/// <summary>
		/// Takes eight by-value inputs, including four bool flags, and returns an int.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		int AddGroup([In] int nTitleID, [In] int nDialogId, [In] int nBitmapID, [In] [MarshalAs(UnmanagedType.BStr)] string ResourceFilename, [In] bool bExpandable, [In] bool bExpanded, [In] bool bEnabled, [In] bool bRedraw);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void AddCommandBarHeader([In] bool bDoIt, [In] bool bOptions, [In] [MarshalAs(UnmanagedType.BStr)] string DoitText, [In] [MarshalAs(UnmanagedType.BStr)] string OptionsText);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetCommandBarHeaderText([In] [MarshalAs(UnmanagedType.BStr)] string DoitText, [In] [MarshalAs(UnmanagedType.BStr)] string OptionsText);

		/// <summary>
		/// hWndGroupDialog is an optional VARIANT here, as in ShowGroup, HideGroup and
		/// EnsureVisible, so callers can pass only nTitleID.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void RemoveGroup([In] int nTitleID, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object hWndGroupDialog);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void ShowGroup([In] int nTitleID, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object hWndGroupDialog);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void HideGroup([In] int nTitleID, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object hWndGroupDialog);

		/// <summary>
		/// Sets state that IsGroupEnabled reads back as a bool; ExpandGroup and IsGroupExpanded
		/// form the matching pair for expansion.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void EnableGroup([In] int nTitleID, [In] bool bEnabled, [In] bool bDisableAllOthers);

		[MethodImpl(MethodImplOptions.InternalCall)]
		bool IsGroupEnabled([In] int nTitleID);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void ExpandGroup([In] int nTitleID, [In] bool bExpanded, [In] bool bCollapseAllOthers);

		[MethodImpl(MethodImplOptions.InternalCall)]
		bool IsGroupExpanded([In] int nTitleID);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void EnsureVisible([In] int nTitleID, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object hWndGroupDialog);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void ShowGroups();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void HideGroups();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void RemoveGroups();

		/// <summary>
		/// ResourceFilename is an optional VARIANT here, unlike AddGroup, where it is a required
		/// BSTR.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void AddBitmapToButton([In] int hWndGroupDialog, [In] int nButtonID, [In] int nBitmapID, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] object ResourceFilename);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void AddEditField([In] int hWndGroupDialog, [In] int Id);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetCurrentFocus([In] int hWndGroupDialog);

		/// <summary>
		/// Returns the id through an out int, so the method itself has no return value.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetCurrentFocus([In] int hWndGroupDialog, out int Id);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void NextFocus([In] int hWndGroupDialog);

		/// <summary>
		/// Accelerators is [In] ref: the array goes by reference, but [In] limits marshaling to the
		/// inward direction.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetAccelerators([In] int hWndGroupDialog, [In] ref Array Accelerators);
	}
	#endregion
	#region Interface: ISolidEdgeRibbonBar
	/// <summary>
	/// Offers the same edit-field, focus and accelerator calls as the command bar, without the
	/// dialog handle or group id parameters.
	/// </summary>
	[ComImport]
	[Guid("B48CBA07-C2C5-11D3-A3F6-0004AC969A5D")]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[TypeLibType(TypeLibTypeFlags.FOleAutomation)]
	public interface ISolidEdgeRibbonBar
	{
		/// <summary>
		/// Pairs a dialog id with an int InstanceHandle; AddRibbonEx in the extended interface
		/// swaps that handle for a resource file name.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		int AddRibbon([In] int DialogId, int InstanceHandle);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void ShowRibbon();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void HideRibbon();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void RemoveRibbon();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void AddEditField([In] int Id);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetCurrentFocus();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetCurrentFocus(out int Id);

		[MethodImpl(MethodImplOptions.InternalCall)]
		void NextFocus();

		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetAccelerators([In] ref Array Accelerators);
	}
	#endregion
	#region Interface: ISolidEdgeRibbonBarEx
	/// <summary>
	/// Redeclares all nine base methods with new, in base order, ahead of AddRibbonEx so the new
	/// method lands after them in the vtable.
	/// </summary>
	[ComImport]
	[Guid("87BF7BA6-D2C0-4E8C-A187-566A3F8F02D3")]
	[TypeLibType(TypeLibTypeFlags.FOleAutomation)]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	public interface ISolidEdgeRibbonBarEx : ISolidEdgeRibbonBar
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		new int AddRibbon([In] int DialogId, int InstanceHandle);

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void ShowRibbon();

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void HideRibbon();

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void RemoveRibbon();

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void AddEditField([In] int Id);

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void SetCurrentFocus();

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void GetCurrentFocus(out int Id);

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void NextFocus();

		[MethodImpl(MethodImplOptions.InternalCall)]
		new void SetAccelerators([In] ref Array Accelerators);

		/// <summary>
		/// ResourceFilename has no [In] but is a by-value string, so it is marshaled inward as a
		/// BSTR only.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		int AddRibbonEx([In] int DialogId, [MarshalAs(UnmanagedType.BStr)] string ResourceFilename);
	}
	#endregion
}
