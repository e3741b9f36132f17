/*
 * Declares the managed COM interop types for an ActiveX control and its events. Calls on
 * Jvrvw100CtrlClass go straight to the COM object through extern methods that the runtime
 * implements, and each call is matched to the control by its DispId. Events flow the other way:
 * the control calls Change on a sink that implements IJvrvw100CtrlEvents, and the sink passes the
 * call on to a stored delegate. Paired get_ and set_ methods that share a DispId together form one
 * COM property.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.CustomMarshalers;
using System.Runtime.Versioning;
using System.Security;
using System.Security.Permissions;


namespace Jvrvw100Lib
{
	/// <summary>
	/// This interface is dispatch-only, so the control raises Change through IDispatch.Invoke with
	/// DispId 40, not through a vtable slot.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("23CFFCBD-1A4D-4D09-AA8B-E813D6CC9BFB"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport]
	public interface IJvrvw100CtrlEvents
	{
		[DispId(40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		void Change();
	}

	/// <summary>
	/// With no InterfaceType attribute the interface defaults to dual, so the declaration order of
	/// its methods fixes the vtable layout; reordering or inserting members would misroute vtable
	/// calls.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual), Guid("5318175A-A047-408E-9C22-BB8C37F58571")]
	[ComImport]
	public interface IJvrvw100Ctrl
	{
		[DispId(30), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void NextPage();
		
		[DispId(31), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void PageCopy();
		
		[DispId(32), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void PrintDialog();
		
		[DispId(33), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void PrintOut();
		
		[DispId(34), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void PrevPage();
		
		[DispId(35), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void SaveFile();
		
		[DispId(36), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Show();
		
		[DispId(37), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void ShowFileDialog([In] int mode);
		
		/// <summary>
		/// get_FieldData and set_FieldData share DispId 39 and are marked SpecialName, so COM
		/// treats them as one property indexed by FieldName rather than as two methods.
		/// </summary>
		[DispId(39), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_FieldData([MarshalAs(UnmanagedType.BStr)] string FieldName);

		[DispId(39), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		void set_FieldData([MarshalAs(UnmanagedType.BStr)] string FieldName, [In, MarshalAs(UnmanagedType.BStr)] string pVal);

		/// <summary>
		/// DocumentData (DispId 43) passes its value as a VARIANT, because UnmanagedType.Struct on
		/// an object marshals it that way; the setter takes it by reference.
		/// </summary>
		[DispId(43), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		void set_DocumentData([In, MarshalAs(UnmanagedType.Struct)] ref object ByteArray);

		[DispId(43), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		[return: MarshalAs(UnmanagedType.Struct)]
		object get_DocumentData();

		[DispId(45), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void SetParam([In] int lmode, [In, MarshalAs(UnmanagedType.BStr)] string param);
		
		[DispId(46), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void EmbedFont([In, MarshalAs(UnmanagedType.BStr)] string FontName);
	}

	/// <summary>
	/// ComImport with this Guid makes `new Jvrvw100CtrlClass()` create the COM object. The
	/// double-null-terminated ComSourceInterfaces string names the event interface as the event
	/// source, and ClassInterface None means no class interface is generated.
	/// </summary>
	[ComSourceInterfaces("Jvrvw100Lib.IJvrvw100CtrlEvents\0\0"), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl), Guid("174D05BD-24EA-4BE5-BB51-98BC7CDBE5FA"), ClassInterface(ClassInterfaceType.None), ComImport]
	public class Jvrvw100CtrlClass : IJvrvw100Ctrl, Jvrvw100Ctrl, IJvrvw100CtrlEvents_Event
	{
		/// <summary>
		/// Each extern member repeats the DispId of the matching interface member, so a call
		/// resolves to the same COM member whichever route is used.
		/// </summary>
		[DispId(30), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void NextPage();
		
		[DispId(31), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void PageCopy();

		[DispId(32), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void PrintDialog();

		[DispId(33), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void PrintOut();

		[DispId(34), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void PrevPage();
		
		[DispId(35), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SaveFile();
		
		[DispId(36), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Show();
		
		[DispId(37), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ShowFileDialog([In] int mode);

		[DispId(39), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_FieldData([MarshalAs(UnmanagedType.BStr)] string FieldName);

		[DispId(39), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		public virtual extern void set_FieldData([MarshalAs(UnmanagedType.BStr)] string FieldName, [In, MarshalAs(UnmanagedType.BStr)] string pVal);

		[DispId(43), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		public virtual extern void set_DocumentData([In, MarshalAs(UnmanagedType.Struct)] ref object ByteArray);

		[DispId(43), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object get_DocumentData();

		[DispId(45), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetParam([In] int lmode, [In, MarshalAs(UnmanagedType.BStr)] string param);
		
		[DispId(46), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void EmbedFont([In, MarshalAs(UnmanagedType.BStr)] string FontName);
	}

	/// <summary>
	/// ComVisible(false) keeps this delegate out of the COM type information; it is used only by
	/// managed event handlers.
	/// </summary>
	[ComVisible(false)]
	public delegate void IJvrvw100CtrlEvents_ChangeEventHandler();

	/// <summary>
	/// This sink receives Change calls from the control on behalf of managed code and passes them
	/// on to m_ChangeDelegate.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
	public sealed class IJvrvw100CtrlEvents_SinkHelper : IJvrvw100CtrlEvents
	{
		/// <summary>
		/// This is the handler that Change invokes; while it is null, Change notifications are
		/// dropped.
		/// </summary>
		public IJvrvw100CtrlEvents_ChangeEventHandler m_ChangeDelegate;
		public int m_dwCookie;

		/// <summary>
		/// The constructor is internal, so only this assembly can create sinks; a new sink has no
		/// delegate and a cookie of zero.
		/// </summary>
		internal IJvrvw100CtrlEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_ChangeDelegate = null;
		}

		public void Change()
		{
			// The null check means a Change that arrives before a handler is assigned, or after it
			// is cleared, is ignored instead of throwing.
			if (m_ChangeDelegate != null)
				m_ChangeDelegate();
		}
	}

}
