/*
 * Declares the COM interop surface for an ActiveX control reached through IDispatch. _DRenraRix
 * lists the control's methods by DispId, and RenraRixClass binds the same DispIds so calls on it
 * are dispatched by the runtime to the underlying COM object. _DRenraRixEvents_EventProvider wraps
 * that object's connection point container so that event sinks can be attached. It holds three
 * pieces of state: the container, the connection point found by Init, and the list of sink
 * helpers.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
namespace BellaVia
{
	/// <summary>
	/// Sink object handed to the control's connection point, one per attached event handler.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
	public sealed class _DRenraRixEvents_SinkHelper : _DRenraRixEvents
	{
		/// <summary>
		/// Holds the cookie returned when the sink is advised on the connection point; 0 means not
		/// advised yet.
		/// </summary>
		public int m_dwCookie;
		internal _DRenraRixEvents_SinkHelper()
		{
			this.m_dwCookie = 0;
		}
	}
	internal sealed partial class _DRenraRixEvents_EventProvider : _DRenraRixEvents_Event, IDisposable
	{
		/// <summary>
		/// Set once by the constructor from the wrapped runtime callable wrapper; Init queries it
		/// for the event connection point.
		/// </summary>
		private IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Sink helpers currently attached, created empty by Init; null until Init runs.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		private IConnectionPoint m_ConnectionPoint;
		/// <summary>
		/// Must run before m_ConnectionPoint or m_aEventSinkHelpers is used, because the
		/// constructor sets neither.
		/// </summary>
		private void Init()
		{
			Guid iid = new Guid(new byte[] { 203, 92, 127, 76, 240, 228, 113, 68, 128, 70, 18, 140, 9, 138, 61, 113 });
			// Asks the control for the connection point of the event interface identified by iid;
			// a failing HRESULT from this ComTypes call surfaces as an exception.
			this.m_ConnectionPointContainer.FindConnectionPoint(ref iid, out this.m_ConnectionPoint);
			this.m_aEventSinkHelpers = new ArrayList();
		}
		/// <summary>
		/// The cast throws InvalidCastException if the wrapped object does not implement
		/// IConnectionPointContainer.
		/// </summary>
		public _DRenraRixEvents_EventProvider(object RCWToWrap)
		{
			this.m_ConnectionPointContainer = (IConnectionPointContainer)RCWToWrap;
		}
		/// <summary>
		/// Runs the finalizer logic directly, then suppresses finalization so the garbage collector
		/// does not repeat that cleanup.
		/// </summary>
		public void Dispose()
		{
			this.Finalize();
			GC.SuppressFinalize(this);
		}
	}
	/// <summary>
	/// The ComSourceInterfaces string names _DRenraRixEvents as the event source, null-terminated.
	/// The flags mark the class as creatable and as a control.
	/// </summary>
	[Guid("BA9A58A1-F5C0-49A3-8B23-C766FEA08A3D"), ComSourceInterfaces("BellaVia._DRenraRixEvents\0\0"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
	[ComImport]
	public class RenraRixClass : _DRenraRix, RenraRix, _DRenraRixEvents_Event
	{
		/// <summary>
		/// Extern with InternalCall: there is no managed body, and the runtime routes each call to
		/// the COM object through the given DispId.
		/// </summary>
		[DispId(3001), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void Initialize();
		[DispId(3002), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern uint GetCapability();
		/// <summary>
		/// The OLE_HANDLE alias means the handle comes back as a 32-bit int.
		/// </summary>
		[DispId(3003), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: ComAliasName("stdole.OLE_HANDLE")]
		public virtual extern int GetMenuHandle();
		[DispId(3004), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: ComAliasName("stdole.OLE_HANDLE")]
		public virtual extern int GetKbAccelHandle();
		[DispId(3005), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void Start([MarshalAs(UnmanagedType.BStr)] string bstrPartsID, uint lParam);
		[DispId(3006), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void Active(uint wParam, uint lParam);
		[DispId(3007), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void Sleep();
		[DispId(3008), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void End();
		[DispId(3009), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void Destroy();
		[DispId(3010), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void MainWindowActive();
		[DispId(3011), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void MainWindowSleep();
		[DispId(3012), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void DispPropertySheet();
		[DispId(3013), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void Command(uint wParam, uint lParam);
		/// <summary>
		/// Getter of an indexed property sharing DispId 3016 with set_SelectDate, with bstrDate as
		/// the index.
		/// </summary>
		[DispId(3016), SpecialName, MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_SelectDate([MarshalAs(UnmanagedType.BStr)] string bstrDate);
		/// <summary>
		/// Setter of the same indexed property: bstrDate is the index and p1 is the value assigned.
		/// </summary>
		[DispId(3016), SpecialName, MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		public virtual extern void set_SelectDate([MarshalAs(UnmanagedType.BStr)] string bstrDate, [MarshalAs(UnmanagedType.BStr)] string p1);
	}
	/// <summary>
	/// Dispatch-only interface, so every call goes through IDispatch::Invoke with the DispId listed
	/// on each member rather than through a vtable slot.
	/// </summary>
	[Guid("566BCCA9-05F0-48DA-A957-0F6E8040ACE0")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface _DRenraRix
	{
		[DispId(3001), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Initialize();
		[DispId(3002), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		uint GetCapability();
		[DispId(3003), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: ComAliasName("stdole.OLE_HANDLE")]
		int GetMenuHandle();
		[DispId(3004), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: ComAliasName("stdole.OLE_HANDLE")]
		int GetKbAccelHandle();
		[DispId(3005), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Start([MarshalAs(UnmanagedType.BStr)] string bstrPartsID, uint lParam);
		[DispId(3006), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Active(uint wParam, uint lParam);
		[DispId(3007), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Sleep();
		[DispId(3008), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void End();
		[DispId(3009), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Destroy();
		[DispId(3010), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void MainWindowActive();
		[DispId(3011), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void MainWindowSleep();
		[DispId(3012), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void DispPropertySheet();
		[DispId(3013), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Command(uint wParam, uint lParam);
		/// <summary>
		/// Indexed property read: bstrDate selects the entry, and the string is marshaled as a
		/// BSTR.
		/// </summary>
		[DispId(3016), SpecialName, MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_SelectDate([MarshalAs(UnmanagedType.BStr)] string bstrDate);
		[DispId(3016), SpecialName, MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void set_SelectDate([MarshalAs(UnmanagedType.BStr)] string bstrDate, [MarshalAs(UnmanagedType.BStr)] string p1);
	}
}
