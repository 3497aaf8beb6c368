/*
 * Declares the COM interface for a sheet metal sensor collection. It has the same counting,
 * lookup, enumeration and navigation members as the general sensor collection, plus a method that
 * creates a sheet metal checker sensor. Arguments and results cross the interop layer as BSTR
 * strings, VARIANT index and element values, and IDispatch object references. Member order defines
 * the vtable slots of this IUnknown-based interface, so AddSheetMetalCheckerSensor must stay
 * between AddMinimumDistanceSensor and AddSurfaceAreaSensor for each call to reach its intended
 * slot.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// With Item as the default member, late-bound code can index the collection directly without
    /// naming the method.
    /// </summary>
    [ComImport, Guid("ACDAC91F-C5F0-11D3-A98B-00C04F79B2B4"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FHidden), DefaultMember("Item")]
    public interface _ISheetMetalSensorsAuto
    {
        [DispId(5)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Index travels as a VARIANT and the result as an IDispatch reference; the COM object
        /// decides which index values it accepts.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        object Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// The enumerator marshaler adapts the COM enumerator into a .NET IEnumerator so the
        /// collection works with foreach, while the restricted and hidden flags hide it from
        /// late-bound member lists.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        IEnumerator GetEnumerator();

        [DispId(3)]
        object Application { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

        [DispId(4)]
        object Parent { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        object AddVariableSensor([In, MarshalAs(UnmanagedType.IDispatch)] object variable, [In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism);
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        object AddMinimumDistanceSensor([In, MarshalAs(UnmanagedType.IDispatch)] object Element1, [In, MarshalAs(UnmanagedType.IDispatch)] object Element2, [In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism);
        /// <summary>
        /// Unlike the other creation methods, this one takes a single Threshold instead of range
        /// and threshold pairs, and it has no operator or display type. Element is marked Optional,
        /// so callers that honour COM optional parameters may leave it out; it is still passed by
        /// reference as a VARIANT.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        object AddSheetMetalCheckerSensor([In] SheetMetalSensorFeatureTypeConstants LeftFeatureType, [In] SheetMetalSensorFeatureTypeConstants RightFeatureType, [In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string Description, [In] double Threshold, [In] SensorUpdateMechanismConstants UpdateMechanism, [MarshalAs(UnmanagedType.Struct), In, Optional] ref object Element);
        /// <summary>
        /// Element is a by-reference VARIANT here and is not marked Optional, so a variable must be
        /// supplied; the COM side may write a value back into it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        object AddSurfaceAreaSensor([In] SurfaceAreaSensorAreaTypeConstants iSensorType, [In] SurfaceAreaSensorSelectionTypeConstants iSelectionType, [In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism, [In, MarshalAs(UnmanagedType.Struct)] ref object Element);
    }
}
