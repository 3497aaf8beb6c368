namespace SolidEdgeFramework
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Reflection;
	using System;
	
	
	/// <summary>
	/// The CommandBarControl object represents a command in the Solid Edge
	/// user interface, for example, the SAVE command in the File menu or the
	/// SOLID command in the Geometry toolbar.
	/// </summary>
	[Guid("59DE959F-9CA6-11D1-BA97-080036230602")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport()]
	public interface CommandBarControl
	{
		
		/// <summary>
		/// Function: Returns the instance of the Solid Edge application in which
		/// the command bar control operates.
		/// </summary>
		[DispId(0x10010001)]
		System.Object Application
		{
			// Every accessor carries PreserveSig with InternalCall, and the interface is
			// IDispatch-only, so each call goes through late-bound dispatch by DispId. The DispId
			// on the accessor must match the one on the property, or the call reaches a different
			// member.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010001)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}
		
		/// <summary>
		/// Function: Returns or sets whether a separator bar is to appear to the
		/// left of the command bar control.
		///           True: Separator appears.
		///           False (default): Separator does not appear.
		/// </summary>
		[DispId(0x10010002)]
		bool BeginGroup
		{
			// BeginGroup places a separator to the left of this control, not after it.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010002)]
			get;
			// Setters for value types take [param: In] only, because a bool or int passes by value
			// and nothing is copied back.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010002)]
			[param: In]
			set;
		}
		
		/// <summary>
		/// Function: Returns whether the command bar control is a built-in
		/// control or a custom control.
		///           True: Built-in control.
		///           False: Custom control.
		/// </summary>
		[DispId(0x10010003)]
		bool BuiltIn
		{
			// BuiltIn is read-only, so assigning it through this interface does not compile.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010003)]
			get;
		}
		
		/// <summary>
		/// Function: Returns or sets whether a built-in command bar control is
		/// using its original image.
		///           True: Original image.
		///           False: Custom image.
		/// </summary>
		[DispId(0x10010004)]
		bool BuiltInFace
		{
			// Setting a custom face through FaceId or LoadFace makes BuiltInFace false.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010004)]
			get;
			// Setting this to true returns a built-in control to its original image.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010004)]
			[param: In]
			set;
		}
		
		/// <summary>
		/// Function: Returns or sets the text for a custom command bar control.
		/// </summary>
		[DispId(0x10010005)]
		string Caption
		{
			// The getter declares the BSTR return so the runtime converts it to a managed string
			// and frees the COM string.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[DispId(0x10010005)]
			get;
			// String setters marshal the value as a BSTR, the COM string type. Changing the
			// MarshalAs breaks the dispatch call's argument type.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010005)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		
		/// <summary>
		/// Function: Returns or sets the text used in tooltips when the user
		/// resides over the icon corresponding to the command bar control with the
		/// pointer.
		/// </summary>
		[DispId(0x10010006)]
		string DescriptionText
		{
			// DescriptionText and TooltipText are separate properties. Setting one leaves the
			// other unchanged.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[DispId(0x10010006)]
			get;
			// As with Caption, the value crosses as a BSTR.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010006)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		
		/// <summary>
		/// Function: Returns or sets whether the command bar control is unavailable.
		/// </summary>
		[DispId(0x10010007)]
		bool Enabled
		{
			// Despite the summary, a true value from this getter means the control is available.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010007)]
			get;
			// Setting Enabled to false leaves the control shown but unavailable.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010007)]
			[param: In]
			set;
		}
		
		/// <summary>
		/// Function: Returns or sets the ID for the face of a command bar control.
		/// </summary>
		[DispId(0x10010008)]
		int FaceId
		{
			// FaceId is a plain int. Its valid range is set by the application, not checked here.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010008)]
			get;
			// The id is passed by value through a plain int.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010008)]
			[param: In]
			set;
		}
		
		/// <summary>
		/// Function: Returns the height in pixels of the command bar control.
		/// </summary>
		[DispId(0x10010009)]
		int Height
		{
			// Height, Left, Top and Width are read-only pixel values, so they cannot be used to
			// move or resize the control.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010009)]
			get;
		}
		
		/// <summary>
		/// Function: Returns or sets the topic identifier in the Help file for the
		/// command bar control.
		/// </summary>
		[DispId(0x1001000A)]
		int HelpContextId
		{
			// The setter takes the id as an int, with no range check on the managed side.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x1001000A)]
			get;
			// The topic id is passed by value.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x1001000A)]
			[param: In]
			set;
		}
		
		/// <summary>
		/// Function: Returns or sets the path to the Help file for the command bar
		/// control.
		/// </summary>
		[DispId(0x1001000B)]
		string HelpFile
		{
			// HelpFile and HelpContextId work as a pair, the id naming a topic inside that file.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[DispId(0x1001000B)]
			get;
			// The path is passed as a BSTR, and the application decides whether it exists.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x1001000B)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		
		/// <summary>
		/// Function: Returns the ID value for the command bar control.
		/// </summary>
		[DispId(0x1001000C)]
		int Id
		{
			// Id is read-only once the control exists. To choose a different one, pass it to
			// CommandBarControls.Add.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x1001000C)]
			get;
		}
		
		/// <summary>
		/// Function: Returns the index value of the command bar control.
		/// </summary>
		[DispId(0x1001000D)]
		int Index
		{
			// Index is the control's position within its parent bar.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x1001000D)]
			get;
		}
		
		/// <summary>
		/// Function: Returns the distance in pixels from the left edge of the
		/// command bar control to the top left corner of the screen.
		/// </summary>
		[DispId(0x1001000E)]
		int Left
		{
			// Left is measured from the screen edge, in pixels.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x1001000E)]
			get;
		}
		
		/// <summary>
		/// Function: Returns or sets the macro to run when the user selects the
		/// command bar control.
		/// </summary>
		[DispId(0x1001000F)]
		string OnAction
		{
			// OnAction is passed through as a string, and the macro is resolved by the application
			// when the control is chosen.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[DispId(0x1001000F)]
			get;
			// Assigning an empty string passes an empty BSTR to the application.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x1001000F)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		
		/// <summary>
		/// Function: Returns or sets the text to display to the right of the name
		/// of the command in the command bar.
		/// </summary>
		[DispId(0x10010010)]
		string ParameterText
		{
			// ParameterText is shown to the right of the command's name.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[DispId(0x10010010)]
			get;
			// The setter marshals the text as a BSTR.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010010)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		
		/// <summary>
		/// Function: Returns the instance of the command-bar body object that
		/// contains the command bar control.
		/// </summary>
		[DispId(0x10010011)]
		CommandBar Parent
		{
			// Parent is marshalled as an interface pointer, not IDispatch, so the result can be
			// used directly as a CommandBar.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010011)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		/// <summary>
		/// Function: Returns or sets the text that is displayed with the command
		/// bar control in tooltips and in the Customize dialog box.
		/// </summary>
		[DispId(0x10010012)]
		string ShortcutText
		{
			// ShortcutText is shown in tooltips and in the Customize dialog.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[DispId(0x10010012)]
			get;
			// The setter marshals the shortcut text as a BSTR.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010012)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		
		/// <summary>
		/// Function: Returns or sets an identifying string that is stored with the
		/// command bar control.
		/// </summary>
		[DispId(0x10010013)]
		string Tag
		{
			// Tag is stored with the control and is only ever read back by callers. The
			// application does not interpret it.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[DispId(0x10010013)]
			get;
			// The setter marshals the string as a BSTR, like the other text properties.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010013)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		
		/// <summary>
		/// Function: Returns or sets the text for tool tips.
		/// </summary>
		[DispId(0x10010014)]
		string TooltipText
		{
			// The getter returns the text as a managed string, converted from a BSTR.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[DispId(0x10010014)]
			get;
			// The setter marshals the tooltip text as a BSTR.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010014)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}
		
		/// <summary>
		/// Function: Returns the distance in pixels from the top edge of the
		/// command bar control to the left top corner of the screen.
		/// </summary>
		[DispId(0x10010015)]
		int Top
		{
			// Top is measured in screen pixels, not relative to the bar.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010015)]
			get;
		}
		
		/// <summary>
		/// Function: Returns the command bar control type.
		/// </summary>
		[DispId(0x10010016)]
		SeControlType Type
		{
			// Type is read-only. The kind of control is chosen by the Type argument of Add.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010016)]
			get;
		}
		
		/// <summary>
		/// Function: Returns or sets the visible property, which specifies whether
		/// the command bar control is displayed.
		///           True: Command bar control is displayed.
		///           False (default): Command bar control is hidden.
		/// </summary>
		[DispId(0x10010017)]
		bool Visible
		{
			// Per the summary, a new control is hidden by default, so set Visible to true after
			// adding it.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010017)]
			get;
			// Changes to Visible apply to this control only.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010017)]
			[param: In]
			set;
		}
		
		/// <summary>
		/// Function: Returns the width in pixels of the command bar control.
		/// </summary>
		[DispId(0x10010018)]
		int Width
		{
			// Width is in pixels and read-only.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(0x10010018)]
			get;
		}
		
		/// <param name="Temporary">
		/// In: Optional
		/// </param>
		[DispId(0x10010019)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Delete([Optional()] [MarshalAs(UnmanagedType.Struct)] [In()] System.Object Temporary);
		
		/// <summary>
		/// Execute runs the command in the application, as if the user had chosen it.
		/// </summary>
		[DispId(0x1001001A)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Execute();
		
		/// <summary>
		/// Help opens the topic given by HelpFile and HelpContextId.
		/// </summary>
		[DispId(0x1001001B)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Help();
		
		/// <summary>
		/// Face is marshalled as a BSTR. A null string crosses as a null BSTR, and how the
		/// application treats that is decided on its side.
		/// </summary>
		[DispId(0x1001001C)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void LoadFace([MarshalAs(UnmanagedType.BStr)] string Face);
	}
	
	
	/// <summary>
	/// The CommandBarControls collection contains all the current command bar
	/// controls in the active Solid Edge environment.
	/// </summary>
	[Guid("1D3DA503-9BFF-11D1-BA96-080036230602")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[DefaultMember("Item")]
	[ComImport()]
	public interface CommandBarControls : System.Collections.IEnumerable
	{
		
		/// <summary>
		/// Function: Returns the instance of the Solid Edge application in which
		/// the collection operates.
		/// </summary>
		[DispId(1)]
		System.Object Application
		{
			// The collection uses small DispIds starting at 1, while the control uses the
			// 0x1001xxxx range. Each DispId only has to be unique within its own interface.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(1)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			get;
		}
		
		/// <summary>
		/// Function: Returns the number of command bar controls in the collection.
		/// </summary>
		[DispId(2)]
		int Count
		{
			// Count can be zero for an empty bar, and then Item has no valid index.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(2)]
			get;
		}
		
		/// <summary>
		/// Function: Returns the instance of the command-bar body object that
		/// contains the collection of command bar controls.
		/// </summary>
		[DispId(3)]
		CommandBar Parent
		{
			// As with the control's Parent, this property returns the owning CommandBar as an
			// interface.
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
			[DispId(3)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}
		
		/// <param name="Type">
		/// In: Optional
		/// </param>
		/// <param name="Id">
		/// In: Optional
		/// </param>
		/// <param name="Before">
		/// In: Optional
		/// </param>
		/// <param name="Temporary">
		/// In: Optional
		/// </param>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		CommandBarControl Add([Optional()] [MarshalAs(UnmanagedType.Struct)] [In()] System.Object Type, [Optional()] [MarshalAs(UnmanagedType.Struct)] [In()] System.Object Id, [Optional()] [MarshalAs(UnmanagedType.Struct)] [In()] System.Object Before, [Optional()] [MarshalAs(UnmanagedType.Struct)] [In()] System.Object Temporary);
		
		/// <summary>
		/// Function: Returns a command bar control of the collection by its index.
		/// </summary>
		[DispId(0)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		CommandBarControl Item([MarshalAs(UnmanagedType.Struct)] [In()] System.Object Index);
		
		/// <summary>
		/// Function: Returns an enumerator.
		/// </summary>
		[TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		System.Collections.IEnumerator GetEnumerator();
	}
	
	/// <summary>
	/// Button ids on a command bar header dialog. The values must match the ids the application
	/// assigns, so they are given explicitly and are not renumbered.
	/// </summary>
	public enum CommandBarHeaderDialogControlIDs
	{
		
		CommandBarHeaderDoitButton = 0x431,
		
		CommandBarHeaderOptionsButton = 0x432,
	}
}
