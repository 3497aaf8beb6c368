/*
 * Declares the COM interface through which .NET code works with a sensor collection. It covers
 * counting, indexed lookup, enumeration, the Application and Parent references, and creation of
 * three kinds of sensor. Calls pass through the runtime's COM interop layer. That layer turns
 * strings into BSTRs, index and element arguments into VARIANTs, and returned objects into
 * IDispatch-backed references. Because the interface is IUnknown-based, the order of its members
 * fixes the vtable slots, so members must not be reordered, inserted between others or removed.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// DefaultMember makes Item the default member, so late-bound callers can index the collection
    /// without naming Item.
    /// </summary>
    [ComImport, Guid("E3F0B476-B19C-11D3-B960-0004AC969177"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FHidden), DefaultMember("Item")]
    public interface _ISensorsAuto
    {
        [DispId(5)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Index is marshalled as a VARIANT, so the caller may pass any value that converts to one;
        /// which keys resolve to a sensor is decided by the COM object.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        object Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// The custom marshaler wraps the COM enumerator returned here as a .NET IEnumerator, which
        /// is what lets foreach walk the collection; the restricted and hidden flags keep it out of
        /// late-bound member lists.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        IEnumerator GetEnumerator();

        [DispId(3)]
        object Application { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

        [DispId(4)]
        object Parent { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

        /// <summary>
        /// The new sensor comes back as an IDispatch reference typed as object, so callers cast it
        /// or use late binding to reach its members.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        object AddVariableSensor([In, MarshalAs(UnmanagedType.IDispatch)] object variable, [In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism);
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        object AddMinimumDistanceSensor([In, MarshalAs(UnmanagedType.IDispatch)] object Element1, [In, MarshalAs(UnmanagedType.IDispatch)] object Element2, [In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism);
        /// <summary>
        /// Element is passed by reference as a VARIANT, so the COM side can both read the value
        /// supplied and write a value back into the caller's variable.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        object AddSurfaceAreaSensor([In] SurfaceAreaSensorAreaTypeConstants iSensorType, [In] SurfaceAreaSensorSelectionTypeConstants iSelectionType, [In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string Description, [In] double LowerRange, [In] double UpperRange, [In] double MinimumThreshold, [In] double MaximumThreshold, [In] SensorOperatorConstants Operator, [In] SensorDisplayTypeConstants DisplayType, [In] SensorUpdateMechanismConstants UpdateMechanism, [In, MarshalAs(UnmanagedType.Struct)] ref object Element);
    }
}
