/*
 * Declares managed COM interop views of the host application's type library. It holds integer
 * enums for display, access, download level, status and document type, and three IDispatch event
 * interfaces for display, sketch recompute and view notifications, each paired with delegates of
 * matching signature. It also declares the DashStyle object and its DashStyles collection. None of
 * these members has a managed body: each is marked InternalCall with runtime code type, so the
 * runtime routes every call through IDispatch using the DispId shown. Callers get a DashStyles
 * collection, look up or Add a DashStyle by name, then read or set its dash and gap pattern.
 */
namespace SolidEdgeFramework
{
	using System;
	using System.Collections;
	using System.Reflection;
	using System.Runtime.InteropServices;
	using System.Runtime.InteropServices.ComTypes;
	using System.Runtime.CompilerServices;
	using System.Diagnostics.CodeAnalysis;

	/// <summary>
	/// Only the first member has an explicit value and the rest count up from it, so
	/// igNotSpecifiedDisplay is -1, igContentsDisplay 0 and igIconDisplay 1.
	/// </summary>
	public enum DisplayTypeConstant
	{
		igNotSpecifiedDisplay = -1,

		igContentsDisplay,

		igIconDisplay
	}

	/// <summary>
	/// Members take the default values 0, 1 and 2 in declared order; since these integers cross the
	/// COM boundary, reordering members would change which access mode the host receives.
	/// </summary>
	public enum DocumentAccess
	{
		igReadWrite,

		igReadOnly,

		igReadExclusive
	}

	/// <summary>
	/// Values run 0 to 2 in declared order: igAll level is 0, first level 1 and top level 2.
	/// </summary>
	public enum DocumentDownloadLevel
	{
		SEECDownloadAllLevel,

		SEECDownloadFirstLevel,

		SEECDownloadTopLevel
	}

	/// <summary>
	/// Seven states numbered 0 through 6, with igStatusUnknown last at 6 rather than at a negative
	/// sentinel.
	/// </summary>
	public enum DocumentStatus
	{
		igStatusAvailable,

		igStatusInWork,

		igStatusInReview,

		igStatusReleased,

		igStatusBaselined,

		igStatusObsolete,

		igStatusUnknown
	}

	/// <summary>
	/// Numbering starts at 1, not 0, and each later member adds one: igDraftDocument is 2,
	/// igUnknownDocument 5, igSyncPartDocument 8 and igPartViewerDocument 12. A value of 0
	/// therefore matches no member.
	/// </summary>
	public enum DocumentTypeConstants
	{
		igPartDocument = 1,

		igDraftDocument,

		igAssemblyDocument,

		igSheetMetalDocument,

		igUnknownDocument,

		igWeldmentDocument,

		igWeldmentAssemblyDocument,

		igSyncPartDocument,

		igSyncSheetMetalDocument,

		igSyncAssemblyDocument,

		igAssemblyViewerDocument,

		igPartViewerDocument
	}

	/// <summary>
	/// Members are bound by DispId through IDispatch, so the DispId values 1 to 4, not the
	/// declaration order, decide which callback the host invokes.
	/// </summary>
	[ComImport]
	[Guid("791849E2-A4AA-11D1-AECC-08003616CE02")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
	public interface DISEhDCDisplayEvents
	{
		/// <summary>
		/// BeginDisplay and EndDisplay take no arguments, unlike the second pair below, which
		/// receive the hDC integer and the ModelToDC and Rect arrays.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(1)]
		void BeginDisplay();

		[DispId(2)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void EndDisplay();

		/// <summary>
		/// Both arrays are passed by reference as SAFEARRAYs; their shape and element type are set
		/// by the host, not by this declaration.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void BeginhDCMainDisplay([In] int hDC, [In] ref Array ModelToDC, [In] ref Array Rect);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void EndhDCMainDisplay([In] int hDC, [In] ref Array ModelToDC, [In] ref Array Rect);
	}

	/// <summary>
	/// Each delegate repeats the parameter list of the like-named interface method, including ref
	/// on the arrays, so a handler sees the same arguments the sink receives. ComVisible(false)
	/// keeps the delegates out of any type library exported to COM.
	/// </summary>
	[ComVisible(false)]
	public delegate void DISEhDCDisplayEvents_BeginDisplayEventHandler();

	[ComVisible(false)]
	public delegate void DISEhDCDisplayEvents_BeginhDCMainDisplayEventHandler([In] int hDC, [In] ref Array ModelToDC, [In] ref Array Rect);

	[ComVisible(false)]
	public delegate void DISEhDCDisplayEvents_EndDisplayEventHandler();

	[ComVisible(false)]
	public delegate void DISEhDCDisplayEvents_EndhDCMainDisplayEventHandler([In] int hDC, [In] ref Array ModelToDC, [In] ref Array Rect);

	/// <summary>
	/// Unlike the move and up handlers, the drag handler carries an extra short DragState between
	/// the window and the key-point type. Window and graphic arguments arrive as IDispatch pointers
	/// marshaled to object.
	/// </summary>
	[ComVisible(false)]
	public delegate void DISEMouseEvents_MouseDragEventHandler([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In][MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] short DragState, [In] int lKeyPointType, [In][MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

	[ComVisible(false)]
	public delegate void DISEMouseEvents_MouseMoveEventHandler([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In][MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In][MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

	[ComVisible(false)]
	public delegate void DISEMouseEvents_MouseUpEventHandler([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In][MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In][MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

	/// <summary>
	/// Lacks the FNonExtensible flag that the display and view event interfaces carry.
	/// </summary>
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[Guid("270F89D0-0824-4AAD-932F-52EAA954F81E")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface DISESketchRecomputeEvents
	{
		/// <summary>
		/// The four DispIds are consecutive, starting at 1610678272; a sink must keep these exact
		/// values to be called.
		/// </summary>
		[DispId(1610678272)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void BeforeRecompute([In][MarshalAs(UnmanagedType.IDispatch)] object Sketch);

		[DispId(1610678273)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void AfterRecompute([In][MarshalAs(UnmanagedType.IDispatch)] object Sketch);

		/// <summary>
		/// Entity and Sketch both arrive as IDispatch pointers marshaled to object.
		/// </summary>
		[DispId(1610678274)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void AfterSketchIsModified([In] SeModifySketchFlag ModifySkFlag, [In][MarshalAs(UnmanagedType.IDispatch)] object Entity, [In][MarshalAs(UnmanagedType.IDispatch)] object Sketch);

		/// <summary>
		/// Takes no sketch argument, unlike the other three methods.
		/// </summary>
		[DispId(1610678275)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void BeforeSketchIsDeleted();
	}

	[ComVisible(false)]
	public delegate void DISESketchRecomputeEvents_AfterRecomputeEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Sketch);

	[ComVisible(false)]
	public delegate void DISESketchRecomputeEvents_AfterSketchIsModifiedEventHandler([In] SeModifySketchFlag ModifySkFlag, [In][MarshalAs(UnmanagedType.IDispatch)] object Entity, [In][MarshalAs(UnmanagedType.IDispatch)] object Sketch);

	[ComVisible(false)]
	public delegate void DISESketchRecomputeEvents_BeforeRecomputeEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Sketch);

	[ComVisible(false)]
	public delegate void DISESketchRecomputeEvents_BeforeSketchIsDeletedEventHandler();

	/// <summary>
	/// All three notifications take no arguments, so a handler gets no data about what changed.
	/// </summary>
	[ComImport]
	[Guid("5BDAAD32-966B-11D1-AECB-08003616CE02")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
	public interface DISEViewEvents
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Changed();

		[DispId(2)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Destroyed();

		[DispId(3)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void StyleChanged();
	}

	[ComVisible(false)]
	public delegate void DISEViewEvents_ChangedEventHandler();

	[ComVisible(false)]
	public delegate void DISEViewEvents_DestroyedEventHandler();

	[ComVisible(false)]
	public delegate void DISEViewEvents_StyleChangedEventHandler();

	/// <summary>
	/// The dash and gap pattern is read and written only as a whole through SetDashGap and
	/// GetDashGap; DashGapCount has a getter only.
	/// </summary>
	[ComImport]
	[Guid("7BB29E6A-123B-4F55-BED8-3B553B82869C")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface DashStyle
	{
		[DispId(101)]
		string Name
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(101)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(101)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		[DispId(104)]
		int Units
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(104)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(104)]
			[param: In]
			set;
		}

		[DispId(105)]
		int DashGapCount
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(105)]
			get;
		}

		/// <summary>
		/// The element count goes in nCount and the values in dDashGap; GetDashGap hands both back
		/// the same way through out parameters.
		/// </summary>
		[DispId(106)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void SetDashGap([In] int nCount, [In] ref Array dDashGap);

		[DispId(107)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void GetDashGap(out int pnCount, out Array dDashGap);

		[DispId(108)]
		bool Center
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(108)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(108)]
			[param: In]
			set;
		}

		[DispId(109)]
		double PercentStartEndDash
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(109)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(109)]
			[param: In]
			set;
		}

		/// <summary>
		/// AttributeSets and the indexer use DispIds 65529 and 65532, outside the 101 to 109 range
		/// of the style's own properties.
		/// </summary>
		[DispId(65529)]
		object AttributeSets
		{
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(65529)]
			get;
		}

		/// <summary>
		/// IndexerName renames the compiled indexer to IsAttributeSetPresent, so C# callers write
		/// style[name] while other languages see a property of that name; the getter returns a bool
		/// for the given name.
		/// </summary>
		[IndexerName("IsAttributeSetPresent")]
		[DispId(65532)]
		bool this[[In][MarshalAs(UnmanagedType.BStr)] string Name]
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(65532)]
			get;
		}
	}

	/// <summary>
	/// DefaultMember("Item") pairs with Item's DispId 0, making Item the default member, so
	/// late-bound callers can index the collection directly.
	/// </summary>
	[ComImport]
	[Guid("DB38638D-C898-42BC-8B0D-338E01B26FB3")]
	[DefaultMember("Item")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface DashStyles : IEnumerable
	{
		[DispId(3)]
		int Count
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(3)]
			get;
		}

		[DispId(4)]
		object Parent
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(4)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}

		[DispId(10)]
		object Application
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(10)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}

		/// <summary>
		/// Index is marshaled as a VARIANT, so the call accepts whatever index type the host
		/// supports rather than fixing int or string.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(0)]
		[return: MarshalAsAttribute(UnmanagedType.Interface)]
		DashStyle Item([In][MarshalAsAttribute(UnmanagedType.Struct)] object Index);

		/// <summary>
		/// DispId -4 is the standard enumerator id; the custom marshaler wraps the host's
		/// IEnumVARIANT as an IEnumerator, which lets foreach walk the styles. The new modifier
		/// hides IEnumerable.GetEnumerator with this marshaled version.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(-4)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
		[return: MarshalAsAttribute(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();

		/// <summary>
		/// Add and Remove both identify a style by its name string.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(100)]
		[return: MarshalAsAttribute(UnmanagedType.Interface)]
		DashStyle Add([In][MarshalAsAttribute(UnmanagedType.BStr)] string Name);

		[DispId(101)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Remove([In][MarshalAsAttribute(UnmanagedType.BStr)] string Name);
	}
}
