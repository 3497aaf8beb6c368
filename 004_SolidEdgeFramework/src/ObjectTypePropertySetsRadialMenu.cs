/*
 * Declares late-bound COM bindings into the Solid Edge framework type library: a collection of
 * query results, the document property hierarchy, a radial-menu customization collection, and
 * several enums whose values are sent across the COM boundary. Each interface is an IDispatch
 * interface, so every member call is matched to the server by its DispId, not by its position in
 * the interface. Property data is reached from the top down: PropertySets.Item returns a
 * Properties group, and that group's Item, Add or PropertyByID returns a single Property. Both
 * collection levels have a Save. The enum values must match the numbers the server expects, so
 * none of them may be renumbered.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace SolidEdgeFramework
{
	/// <summary>
	/// A read-only collection of IDispatch objects. Unlike the other collections here, it does not
	/// extend IEnumerable and has no GetEnumerator, so foreach cannot walk it; loop with Count and
	/// Item(int) instead. DefaultMember("Item") together with DispId 0 on Item makes Item the
	/// default member for late-bound callers, but C# code still has to call Item explicitly.
	/// </summary>
	[ComImport]
	[Guid("120662E2-4190-11D2-9948-080036947803")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[DefaultMember("Item")]
	public interface QueryObjects
	{
		[DispId(1)]
		Application Application
		{
			// The accessor is marked InternalCall with a Runtime code type, so it has no managed
			// body; the CLR's COM interop layer supplies it and forwards it through IDispatch
			// using DispId 1.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(1)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(2)]
		int Count
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(2)]
			get;
		}

		/// <summary>
		/// The index here is a plain int, not a VARIANT as in the other collections. The result is
		/// an untyped IDispatch, so the caller must cast it to the interface it expects.
		/// </summary>
		[DispId(0)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object Item([In] int Index);

		/// <summary>
		/// Parent is marshaled as IDispatch and typed object, so it needs a cast before any typed
		/// member can be used.
		/// </summary>
		[DispId(3)]
		object Parent
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(3)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}
	}

	/// <summary>
	/// Type codes whose numbers are fixed by the server. The values are sparse, unordered and often
	/// negative, so range checks or arithmetic on them have no meaning; compare only against the
	/// named members.
	/// </summary>
	public enum ObjectType
	{
		igReference = -768828720,
		igHorizontalRelation2d = -280074960,
		igVerticalRelation2d = -83892864,
		igPointOnRelation2d = 273497200,
		igParallelRelation2d = 463670656,
		igPerpendicularRelation2d = 640124384,
		igKeyPointRelation2d = 768508992,
		igIntersectRelation2d = 1166881824,
		igSetRelation2d = 769466240,
		igTangentRelation2d = 709097856,
		igFixRelation2d = -902087584,
		igHorizontalAlignRelation2d = -401894992,
		igVerticalAlignRelation2d = -1179755088,
		igConcentricRelation2d = 1679388272,
		igSymmetricRelation2d = -1337543808,
		igOffsetRelation2d = 296913277,
		igEqualRelation2d = -1337543803,
		igColinearRelation2d = -1337543801,
		igFilletRelation2d = -367594016,
		igChamferRelation2d = 1650559520,
		igLinkRelation2d = 1650559521,
		igSheetView = -945616692,
		igDimension = 488188096,
		igLeader = 1421415312,
		igDatumFrame = -1727514096,
		/// <summary>
		/// This hidden, restricted member has the same value as igFeatureControlFrame. The two
		/// compare equal, Enum.ToString or Enum.GetName on that value may return either name, and a
		/// switch cannot list both as separate case labels.
		/// </summary>
		[TypeLibVar(TypeLibVarFlags.FRestricted | TypeLibVarFlags.FHidden)]
		igFeatureContolFrame = 77832960,
		igFeatureControlFrame = 77832960,
		igSurfaceFinishTexture = 1546072208,
		igWeldSymbol = -42581280,
		igBalloon = 384307874,
		igCenterMark = 505332096,
		igCenterLine = 505332097,
		igBoltHoleCircle = -1157564964,
		igDatumTarget = 1370023760,
		igDatumPoint = -1927130447,
		igTextBox = 2004510816,
		igTextProfile = 18394125,
		igSmartFrame2d = 1532309040,
		igArc2d = -1654322688,
		igBsplineCurve2d = -1803336960,
		igCircle2d = -1876241792,
		igComplexString2d = 928044128,
		igFittedCurve2d = -822504112,
		igEllipticalArc2d = -566911424,
		igEllipse2d = -1555480560,
		igLine2d = 760091584,
		igLineString2d = -126503776,
		igPoint2d = -1728529392,
		igBoundary2d = 515045920,
		igSymbol2d = 1906059870,
		igHole2d = 82322336,
		igRectangularPattern2d = -318384800,
		igCircularPattern2d = 161169008,
		igImage2d = 2018227021,
		igGroundRelation3d = 1959028688,
		igAxialRelation3d = 1472929712,
		igPlanarRelation3d = -2058948880,
		igPointRelation3d = -31813184,
		igAngularRelation3d = 1290792304,
		igTangentRelation3d = 918452310,
		igCamFollowerRelation3d = -1356510324,
		igGearRelation3d = -1244417873,
		igCenterPlaneRelation3d = -890093169,
		igRigidSetRelation3d = 1917428400,
		igPathRelation3d = -1356510323,
		igConnectRelation3d = 1327415090,
		igPart = -1879909117,
		igSubAssembly = -1879909116,
		igDrawingView = 1298446368,
		igViewPlane = -1454771360,
		igCuttingPlane = -987770656,
		igDetailEnvelope = -1650313040,
		igGroup = -637360432,
		igSubOccurrence = -1020639365,
		igTopologyReference = 1820054840,
		igDividedPart = -1940558319,
		igFamilyMember = 640059719,
		igTube = 1453593158,
		igVariable = 1984425411,
		igRefPlane = 732824896,
		igRefAxis = -961115504,
		igAsmRefPlane = -1442041198,
		igSketch = 1689979564,
		seDVLine2d = 877758166,
		seDVArc2d = -1804156302,
		seDVBSplineCurve2d = 1550814640,
		seDVCircle2d = -2074243498,
		seDVEllipse2d = -429893932,
		seDVLineString2d = 1720171476,
		seDVEllipticalArc2d = -1799795820,
		seDVPoint2d = 206852904,
		seLineSegment = 1453593156,
		seArcSegment = -1796011174,
		seSegmentDirectionRelation3d = 1491687901,
		seSegmentDistanceRelation3d = 1491687902,
		seSegmentRadiusRelation3d = -1607610092,
		seSegmentAngularRelation3d = -1887087796,
		seSegmentPointRelation3d = 1491687900,
		seSegmentTangentRelation3d = 1576341804,
		seOccurrences = -825730197,
		seLayout = 911078209,
		seSelectSet = -586046304,
		seCurveSegment = 1430040056,
		seVirtualComponent = 1890705030,
		seVirtualComponentOccurrence = -1170758697,
		igComponentImage2d = -1362100758,
		igComponentSketch = -1272438573,
		seComponentLayout = 2038767277,
		seConfiguration = 2079619202,
		seAssemblyBodies = 1900166059,
		seAssemblyBody = -1873862129,
		seSubassemblyBodies = -794120783,
		seSubassemblyBody = 1233590176,
		seAssemblyGroup = 676108639,
		seAssemblyGroups = -2004545918,
		igGostWeldSymbol = -94114560,
		igConnector = 1859111096,
		igProfile = 1584866912,
		igProfileSet = -1521484909,
		igOccurrence = 1610764741,
		seSimplifiedAssembly = -1840907999,
		igSketch3D = -2054330988,
		igCircle3D = -1495700349,
		igArc3D = 2034152404,
		igLine3D = 940686830,
		igBSplineCurve3D = 1245532886,
		igCornerAnnotation = 815208865,
		igPoint3D = 1870596239
	}

	/// <summary>
	/// No explicit values are given, so NoToAll is 0 and YesToAll is 1, which makes
	/// default(OverWriteFilesOption) equal to NoToAll.
	/// </summary>
	public enum OverWriteFilesOption
	{
		NoToAll,
		YesToAll
	}

	/// <summary>
	/// The values run from 0 to 3 in declaration order; for example,
	/// sePMISectionDisplayShowCutFacesWithOriginalBodies is 2. Reordering the members would change
	/// the number sent to the server.
	/// </summary>
	public enum PMISectionDisplayModeConstants
	{
		sePMISectionDisplayShowOnlyCutFaces,
		sePMISectionDisplayShowCutFacesAndCutBodies,
		sePMISectionDisplayShowCutFacesWithOriginalBodies,
		sePMISectionDisplayShowOnlyOriginalBodies
	}

	/// <summary>
	/// The top of the property hierarchy. Because it extends IEnumerable and supplies its own
	/// GetEnumerator, foreach works on it and yields each element as object.
	/// </summary>
	[ComImport]
	[Guid("AED8FE5F-3129-11D1-BC83-0800360E1E02")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[DefaultMember("Item")]
	public interface PropertySets : IEnumerable
	{
		[DispId(1)]
		int Count
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(1)]
			get;
		}

		[DispId(3)]
		Application Application
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(3)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		/// <summary>
		/// DispId -4 is the standard COM new-enum id. The custom marshaler wraps the IEnumVARIANT
		/// returned by the server in a managed IEnumerator, and the new modifier makes foreach on a
		/// PropertySets reference bind to this member.
		/// </summary>
		[TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();

		/// <summary>
		/// vIndex is marshaled as a VARIANT (UnmanagedType.Struct), so a boxed int or string can be
		/// passed. Which kinds of key and which index base are accepted is decided by the server;
		/// the result is one Properties group.
		/// </summary>
		[DispId(0)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Properties Item([In][MarshalAs(UnmanagedType.Struct)] object vIndex);

		/// <summary>
		/// The same Save operation is also declared on each Properties group below.
		/// </summary>
		[DispId(5)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Save();

		[DispId(2)]
		object Parent
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(2)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}
	}

	/// <summary>
	/// One named group of properties. It is enumerable through the same DispId -4 and
	/// custom-marshaler pattern as PropertySets, and every lookup or Add on it returns a Property.
	/// </summary>
	[ComImport]
	[Guid("AED8FE61-3129-11D1-BC83-0800360E1E02")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[DefaultMember("Item")]
	public interface Properties : IEnumerable
	{
		[DispId(1)]
		int Count
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(1)]
			get;
		}

		[DispId(2)]
		object Parent
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(2)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}

		[DispId(3)]
		Application Application
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(3)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();

		/// <summary>
		/// The group name comes back as a BSTR, which the marshaler turns into a managed string.
		/// </summary>
		[DispId(6)]
		string Name
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(6)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		[DispId(0)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Property Item([In][MarshalAs(UnmanagedType.Struct)] object vIndex);

		[DispId(5)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Save();

		/// <summary>
		/// Name and Value are both VARIANTs, so the COM type of the value follows the boxed .NET
		/// type that is passed. For example, an int is sent as a 32-bit integer VARIANT and a
		/// string as a BSTR VARIANT. The call returns the newly created Property.
		/// </summary>
		[DispId(8)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Property Add([In][MarshalAs(UnmanagedType.Struct)] object Name, [In][MarshalAs(UnmanagedType.Struct)] object Value);

		/// <summary>
		/// A second lookup beside Item, with its own DispId 9. It also takes its key as a VARIANT
		/// and returns a single Property.
		/// </summary>
		[DispId(9)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Property PropertyByID([In][MarshalAs(UnmanagedType.Struct)] object vIndex);
	}

	/// <summary>
	/// A single property. It has no Item and does not extend IEnumerable, so it carries no
	/// DefaultMember.
	/// </summary>
	[ComImport]
	[Guid("AED8FE63-3129-11D1-BC83-0800360E1E02")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface Property
	{
		[DispId(1)]
		string Name
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(1)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
		}

		/// <summary>
		/// Value is declared as a get_/set_ method pair that shares DispId 2, not as a C# property.
		/// Callers therefore call get_Value() and set_Value(ref v) directly. The result is a
		/// VARIANT boxed to object, so its .NET type depends on what the server stores.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object get_Value();

		/// <summary>
		/// The new value is passed by ref, so it must be held in a variable, and the marshaler can
		/// copy a changed VARIANT back into that variable after the call.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void set_Value([In][MarshalAs(UnmanagedType.Struct)] ref object p0);

		/// <summary>
		/// Type also arrives as a VARIANT boxed to object, so check its runtime type before casting
		/// it.
		/// </summary>
		[DispId(3)]
		object Type
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(3)]
			[return: MarshalAs(UnmanagedType.Struct)]
			get;
		}

		[DispId(6)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Delete();
	}

	/// <summary>
	/// Ten values, 0 through 9. Unknown is 0 and is therefore the default. The remaining names
	/// follow a 3-by-3 grid in row order, so the value is 1 + 3 × row + column with zero-based row
	/// and column; MidMid is 1 + 3 × 1 + 1 = 5, and BottomRight is 1 + 3 × 2 + 2 = 9.
	/// </summary>
	public enum RadialHatchElementCenterLocation
	{
		igRadialHatchElementCenterUnknown,
		igRadialHatchElementCenterTopLeft,
		igRadialHatchElementCenterTopMid,
		igRadialHatchElementCenterTopRight,
		igRadialHatchElementCenterMidLeft,
		igRadialHatchElementCenterMidMid,
		igRadialHatchElementCenterMidRight,
		igRadialHatchElementCenterBottomLeft,
		igRadialHatchElementCenterBottomMid,
		igRadialHatchElementCenterBottomRight
	}

	/// <summary>
	/// An enumerable customization collection whose Parent is typed as Customization, and whose
	/// Item and Create both return RibbonBarTheme. Beyond those, it offers whole-palette file
	/// operations (Load, Save, Dump) and per-environment command slots addressed by a ring and
	/// wedge pair.
	/// </summary>
	[ComImport]
	[Guid("48BF6A82-1E35-4679-9315-C3345BFD819A")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[DefaultMember("Item")]
	public interface RadialMenu : IEnumerable
	{
		/// <summary>
		/// The DispIds in this interface start at 201 and at 403 rather than at 1. They must stay
		/// exactly as the server defines them, because every call is resolved by these numbers.
		/// </summary>
		[DispId(204)]
		Application Application
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(204)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(205)]
		Customization Parent
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(205)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		[DispId(201)]
		int Count
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[DispId(201)]
			get;
		}

		/// <summary>
		/// The index is a VARIANT, as in PropertySets.Item, and the result has the same type that
		/// Create returns.
		/// </summary>
		[DispId(0)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		RibbonBarTheme Item([In][MarshalAs(UnmanagedType.Struct)] object Index);

		[TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();

		/// <summary>
		/// The theme to base the new one on is passed as a VARIANT, and the new RibbonBarTheme is
		/// returned.
		/// </summary>
		[DispId(403)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		RibbonBarTheme Create([In][MarshalAs(UnmanagedType.Struct)] object BasedOffTheme);

		[DispId(404)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Commit();

		/// <summary>
		/// The theme to remove is passed as a VARIANT, in the same argument style as Item and
		/// Create.
		/// </summary>
		[DispId(405)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Remove([In][MarshalAs(UnmanagedType.Struct)] object Theme);

		/// <summary>
		/// The file name is an in/out BSTR passed by ref, so it must be a string variable, and the
		/// server may write a different value back into it. The same applies to SavePallets,
		/// DumpPallets, DumpPallet and every environment-name argument below.
		/// </summary>
		[DispId(406)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void LoadPallets([In][Out][MarshalAs(UnmanagedType.BStr)] ref string strConfigFilename);

		[DispId(407)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void SavePallets([In][Out][MarshalAs(UnmanagedType.BStr)] ref string strConfigFilename);

		[DispId(408)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void DumpPallets([In][Out][MarshalAs(UnmanagedType.BStr)] ref string strLogfileName);

		/// <summary>
		/// Two in/out strings are passed here: the environment name and the log file name. Either
		/// may be rewritten by the call.
		/// </summary>
		[DispId(409)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void DumpPallet([In][Out][MarshalAs(UnmanagedType.BStr)] ref string strEnvironmentName, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string strLogfileName);

		/// <summary>
		/// Takes a command id and an image id for one ring/wedge slot in the named environment.
		/// Ring and wedge are plain ints whose valid ranges are set by the server.
		/// </summary>
		[DispId(410)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void SetCommand([In][Out][MarshalAs(UnmanagedType.BStr)] ref string strEnvironmentName, [In] int ring, [In] int wedge, [In] int cmdID, [In] int imageID);

		/// <summary>
		/// Uses the same environment, ring and wedge addressing as SetCommand, but without the
		/// command and image ids.
		/// </summary>
		[DispId(411)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void RemoveCommand([In][Out][MarshalAs(UnmanagedType.BStr)] ref string strEnvironmentName, [In] int ring, [In] int wedge);

		/// <summary>
		/// Takes two slots, (ring1, wedge1) and (ring2, wedge2), that share one environment name
		/// passed once for both.
		/// </summary>
		[DispId(412)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void SwapCommands([In][Out][MarshalAs(UnmanagedType.BStr)] ref string strEnvironmentName, [In] int ring1, [In] int wedge1, [In] int ring2, [In] int wedge2);
	}
}
