/*
 * Declares the managed side of a COM automation interface for sensors, plus the integer enums
 * passed through it. Each interface is a dispatch-only import, so every call becomes an IDispatch
 * invoke keyed by the DispId on the member, not by its position in the interface. The two
 * collection interfaces create sensors and hand back each one as an untyped IDispatch object,
 * which the caller casts to Sensor to read its status and value or edit its settings. The enum
 * values travel across the boundary as plain 32-bit integers, so each one must match the number
 * the server expects.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace SolidEdgeFramework {

	/// <summary>
	/// Collection of sensors, bound through the GUID above. Casting a COM object to this type makes
	/// the runtime ask the object for that interface, so the cast fails if the server does not
	/// expose it. DefaultMember lets late-bound languages write collection(index) in place of
	/// collection.Item(index).
	/// </summary>
	[ComImport]
	[Guid( "C1F9AE38-ACC2-11D3-B960-0004AC969177" )]
	[TypeLibType( TypeLibTypeFlags.FDispatchable )]
	[InterfaceType( ComInterfaceType.InterfaceIsIDispatch )]
	[DefaultMember( "Item" )]
	public interface Sensors : global::System.Collections.IEnumerable {
        /// <summary>
        /// Returned as a 32-bit integer, so the count can't go above Int32.MaxValue.
        /// </summary>
        [DispId(5)]
        int Count { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(5)]
			[return: MarshalAs(UnmanagedType.I4)]
			get; }

        /// <summary>
        /// DispId 0 makes this the default member of the dispatch interface. The index is
        /// marshalled as a VARIANT, so a boxed int 1 travels as VT_I4. The result comes back as a
        /// bare IDispatch object that the caller must cast, for example to Sensor.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(0)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object Item([In] [MarshalAs(UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// DispId -4 is the standard new-enum slot. The custom marshaler wraps the IEnumVARIANT the
        /// server returns so that foreach over this collection works in .NET. The new modifier
        /// hides IEnumerable.GetEnumerator, so the marshalled version is the one bound through this
        /// interface.
        /// </summary>
        [TypeLibFunc( TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden )]
        [DispId(-4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new global::System.Collections.IEnumerator GetEnumerator();
        /// <summary>
        /// Application and Parent are read-only and come back as untyped IDispatch objects, so
        /// callers cast them before use.
        /// </summary>
        [DispId(3)]
        object Application { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(3)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get; }

        [DispId(4)]
        object Parent { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(4)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get; }

        /// <summary>
        /// Arguments are passed by position as VARIANTs, so their order and types here must stay as
        /// the server declares them. Swapping LowerRange and UpperRange would still compile but
        /// would send each value to the other slot. The three enum arguments go across as their
        /// integer values, so seSensorOperatorBetween is sent as 5.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(21)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object AddVariableSensor([In] [MarshalAs(UnmanagedType.IDispatch)] object variable, [In] [MarshalAs(UnmanagedType.BStr)] string Name, [In] [MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism);
        
        /// <summary>
        /// Takes the two elements as IDispatch objects; a plain .NET object that is not a COM
        /// object can't be marshalled to that type. Otherwise this matches AddVariableSensor,
        /// except that the two elements come before the name.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(22)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object AddMinimumDistanceSensor([In] [MarshalAs(UnmanagedType.IDispatch)] object Element1, [In] [MarshalAs(UnmanagedType.IDispatch)] object Element2, [In] [MarshalAs(UnmanagedType.BStr)] string Name, [In] [MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism);
        
        /// <summary>
        /// Element is a by-reference VARIANT, so a C# caller has to pass a variable, and the server
        /// may write back through it. The sensor and selection kinds lead the list, ahead of the
        /// name.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(24)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object AddSurfaceAreaSensor([In] SurfaceAreaSensorAreaTypeConstants iSensorType, [In] SurfaceAreaSensorSelectionTypeConstants iSelectionType, [In] [MarshalAs(UnmanagedType.BStr)] string Name, [In] [MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism, [In, MarshalAs(UnmanagedType.Struct)] ref object Element);
	}

	/// <summary>
	/// Separate dispatch interface under its own GUID. Its shared members reuse the same DispIds as
	/// Sensors (5, 0, -4, 3, 4, 21, 22, 24), so late-bound calls with those ids act alike on both.
	/// It adds DispId 23 for the checker sensor.
	/// </summary>
	[ComImport]
	[TypeLibType( TypeLibTypeFlags.FDispatchable )]
	[InterfaceType( ComInterfaceType.InterfaceIsIDispatch )]
	[DefaultMember("Item")]
	[Guid("ACDAC91E-C5F0-11D3-A98B-00C04F79B2B4")]
	public interface SheetMetalSensors : global::System.Collections.IEnumerable
	{
        [DispId(5)]
        int Count { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(5)]
			[return: MarshalAs(UnmanagedType.I4)]
			get; }

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(0)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object Item([In] [MarshalAs(UnmanagedType.Struct)] object Index);
        
        [TypeLibFunc( TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden )]
        [DispId(-4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new global::System.Collections.IEnumerator GetEnumerator();
        [DispId(3)]
        object Application { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(3)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get; }

        [DispId(4)]
        object Parent { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(4)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get; }

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(21)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object AddVariableSensor([In] [MarshalAs(UnmanagedType.IDispatch)] object variable, [In] [MarshalAs(UnmanagedType.BStr)] string Name, [In] [MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(22)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object AddMinimumDistanceSensor([In] [MarshalAs(UnmanagedType.IDispatch)] object Element1, [In] [MarshalAs(UnmanagedType.IDispatch)] object Element2, [In] [MarshalAs(UnmanagedType.BStr)] string Name, [In] [MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism);
        
        /// <summary>
        /// A single Threshold replaces the range and threshold pair, and there is no operator or
        /// display type. Element is marked Optional here, unlike the Element of
        /// AddSurfaceAreaSensor, so late-bound callers may leave it out.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(23)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object AddSheetMetalCheckerSensor([In] SheetMetalSensorFeatureTypeConstants LeftFeatureType, [In] SheetMetalSensorFeatureTypeConstants RightFeatureType, [In] [MarshalAs(UnmanagedType.BStr)] string Name, [In] [MarshalAs(UnmanagedType.BStr)] string Description, [In] double Threshold, [In] SensorUpdateMechanismConstants UpdateMechanism, [In] [Optional, MarshalAs(UnmanagedType.Struct)] ref object Element);
        
        /// <summary>
        /// The attributes are listed in a different order from the other members. Attribute order
        /// has no effect, so the call still binds to DispId 24 with the same argument layout as
        /// Sensors.AddSurfaceAreaSensor.
        /// </summary>
        [DispId(24)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        object AddSurfaceAreaSensor([In] SurfaceAreaSensorAreaTypeConstants iSensorType, [In] SurfaceAreaSensorSelectionTypeConstants iSelectionType, [In] [MarshalAs(UnmanagedType.BStr)] string Name, [In] [MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism, [In, MarshalAs(UnmanagedType.Struct)] ref object Element);
	}

	/// <summary>
	/// Single sensor, reached by casting an object returned from Item, the enumerator or an Add
	/// method. Read-only members expose the kind, status and current reading. The read-write
	/// members carry the settings that the Add methods take as arguments.
	/// </summary>
	[ComImport]
	[Guid( "EFC0D740-ACBF-11D3-B960-0004AC969177" )]
	[TypeLibType( TypeLibTypeFlags.FDispatchable )]
	[InterfaceType( ComInterfaceType.InterfaceIsIDispatch )]
	public interface Sensor {
        [DispId(21)]
        SensorTypeConstants SensorType { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(21)]
			[return: MarshalAs(UnmanagedType.I4)]
			get; }

        [DispId(22)]
        SensorStatusConstants Status { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(22)]
			[return: MarshalAs(UnmanagedType.I4)]
			get; }
		
        /// <summary>
        /// VariantBool means the server sends -1 for true and 0 for false, and the marshaler turns
        /// these into a .NET bool.
        /// </summary>
        [DispId(23)]
        bool IsInRange { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(23)]
			[return: MarshalAs(UnmanagedType.VariantBool)]
			get; }
		
        [DispId(24)]
        double CurrentValue { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(24)]
			[return: MarshalAs(UnmanagedType.R8)]
			get; }
		
        /// <summary>
        /// The getter and setter share DispId 25. Dispatch tells them apart by the property-get and
        /// property-put flags, not by the id, so both must keep the same number.
        /// </summary>
        [DispId(25)]
        string Name {
			[DispId(25)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(25)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set; }
		
        [DispId(26)]
        string Description {
			[DispId(26)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(26)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set; }
		
        /// <summary>
        /// The setter has no MarshalAs, so the double goes across as the default 8-byte real, which
        /// matches the R8 the getter declares. The range and threshold properties that follow use
        /// the same layout.
        /// </summary>
        [DispId(27)]
        double LowerRange {
			[DispId(27)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.R8)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(27)]
			[param: In]
			set; }
		
        [DispId(28)]
        double UpperRange {
			[DispId(28)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.R8)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(28)]
			[param: In]
			set; }
		
        /// <summary>
        /// The getter returns the enum as I4, and the setter sends its integer value. A value
        /// outside the declared members still compiles and is passed through unchanged.
        /// </summary>
        [DispId(29)]
        SensorOperatorConstants Operator {
			[DispId(29)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.I4)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(29)]
			[param: In]
			set; }
		
        [DispId(30)]
        double MinimumThreshold {
			[DispId(30)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.R8)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(30)]
			[param: In]
			set; }
		
        [DispId(31)]
        double MaximumThreshold {
			[DispId(31)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.R8)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(31)]
			[param: In]
			set; }
		
        [DispId(32)]
        SensorDisplayTypeConstants DisplayType {
			[DispId(32)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.I4)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(32)]
			[param: In]
			set; }
		
        [DispId(33)]
        SensorUpdateMechanismConstants UpdateMechanism {
			[DispId(33)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.I4)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(33)]
			[param: In]
			set; }
        
        /// <summary>
        /// Update and Delete take no arguments and return nothing, so the only sign that a call
        /// failed is whatever the interop layer raises for an error result.
        /// </summary>
        [DispId(34)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Update();
        
        [DispId(35)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Delete();
        
        /// <summary>
        /// Read-only property under DispId 65529, returned untyped like Application and Parent.
        /// </summary>
        [DispId(65529)]
        object AttributeSets { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(65529)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get; }

		/// <summary>
		/// IndexerName gives the indexer the metadata name IsAttributeSetPresent, which late-bound
		/// callers use. In C# it is still written as sensor["name"]. It is read-only and returns a
		/// VARIANT_BOOL turned into bool.
		/// </summary>
		[IndexerName("IsAttributeSetPresent")]
		[DispId(65532)]
		bool this[[In] [MarshalAs(UnmanagedType.BStr)] string Name] { [DispId(65532)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.VariantBool)]
			get; }
	}

    /// <summary>
    /// For each member of this and the enums below, the numeric value is what crosses the COM
    /// boundary; the names exist only on the .NET side. Renumbering a member changes what the
    /// server receives.
    /// </summary>
    public enum SensorDisplayTypeConstants
    {
        seSensorDisplayTypeInvalid = 0,
        seSensorDisplayTypeHorizontalRange = 1,
        seSensorDisplayTypeTrueFalse = 2
    }

    /// <summary>
    /// Zero is the Invalid member, so default(SensorOperatorConstants) and an unset field both come
    /// out as seSensorOperatorInvalid.
    /// </summary>
    public enum SensorOperatorConstants
    {
        seSensorOperatorInvalid = 0,
        seSensorOperatorGreaterThan = 1,
        seSensorOperatorLessThan = 2,
        seSensorOperatorEqualTo = 3,
        seSensorOperatorNotEqualTo = 4,
        seSensorOperatorBetween = 5,
        seSensorOperatorNotBetween = 6
    }

    /// <summary>
    /// Unlike the other sensor enums, this one has no Invalid member, so zero and
    /// default(SensorStatusConstants) read as seSensorStatusUpToDate.
    /// </summary>
    public enum SensorStatusConstants
    {
        seSensorStatusUpToDate = 0,
        seSensorStatusOutOfDate = 1,
        seSensorStatusInError = 2
    }

    /// <summary>
    /// The values are not contiguous: 2 through 5 have no name here, so a sensor reporting one of
    /// them shows up as a bare number in ToString.
    /// </summary>
    public enum SensorTypeConstants
    {
        seSensorTypeInvalid = 0,
        seSensorTypeVariable = 1,
        seSensorTypeMinimumDistance = 6,
        seSensorTypeUser = 7
    }

    public enum SensorUpdateMechanismConstants
    {
        seSensorUpdateMechanismInvalid = 0,
        seSensorUpdateMechanismAutomatic = 1,
        seSensorUpdateMechanismManual = 2
    }

    /// <summary>
    /// Starts at zero with a real feature type, so default(SheetMetalSensorFeatureTypeConstants) is
    /// ExteriorEdges, not an invalid marker.
    /// </summary>
    public enum SheetMetalSensorFeatureTypeConstants
    {
        seSheetMetalSensorFeatureTypeExteriorEdges = 0,
        seSheetMetalSensorFeatureTypeInteriorEdges = 1,
        seSheetMetalSensorFeatureTypeCutouts = 2,
        seSheetMetalSensorFeatureTypeHoles = 3,
        seSheetMetalSensorFeatureTypeDimples = 4,
        seSheetMetalSensorFeatureTypeLouvers = 5,
        seSheetMetalSensorFeatureTypeDrawnCutouts = 6,
        seSheetMetalSensorFeatureTypeBeads = 7
    }

    /// <summary>
    /// Numbered from 1, so zero has no name, and default(ShortCutMenuContextConstants) prints as 0.
    /// </summary>
    public enum ShortCutMenuContextConstants
    {
        seShortCutForGraphicLocate = 1,
        seShortCutForView = 2,
        seShortCutForFeaturePathFinder = 3,
        seShortCutForFeaturePathFinderDocument = 4,
        seShortCutNone = 5,
        seShortCutSimulationPathfinder = 6
    }

    /// <summary>
    /// Four select commands share the value 45000, so they compare equal, and ToString or
    /// Enum.GetName on 45000 returns only one of those names, with no guarantee of which. Code that
    /// needs to know which document kind was meant can't recover it from the value alone.
    /// </summary>
    public enum SolidEdgeCommandConstants
    {
        seAssemblyPlacePartCommand = 32791,
        sePartSelectCommand = 45000,
        sePartInsertPartCommand = 40254,
        seSheetMetalSelectCommand = 45000,
        seAssemblySelectCommand = 45000,
        seDraftSelectCommand = 45000,
        seConvertCommand = 10452,
        seRefreshViewCommand = 32876,
        seSurfaceVisualCommand = 11129,
    }
}
