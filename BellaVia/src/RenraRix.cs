using System;
using System.Runtime.InteropServices;
namespace BellaVia
{
	/// <summary>
	/// The control's source dispatch interface, the events that it raises; its IID is the one that
	/// the event provider's Init looks up.
	/// </summary>
	[Guid("4C7F5CCB-E4F0-4471-8046-128C098A3D71")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
	[ComImport]
	public interface _DRenraRixEvents
	{
	}
	/// <summary>
	/// The events of the control as .NET sees them, handed to the event provider.
	/// </summary>
	[ComEventInterface(typeof(_DRenraRixEvents), typeof(_DRenraRixEvents_EventProvider))]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ComVisible(false)]
	public interface _DRenraRixEvents_Event
	{
	}
	/// <summary>
	/// The coclass interface: a caller creates RenraRixClass through it.
	/// </summary>
	[Guid("566BCCA9-05F0-48DA-A957-0F6E8040ACE0")]
	[CoClass(typeof(RenraRixClass))]
	[ComImport]
	public interface RenraRix : _DRenraRix, _DRenraRixEvents_Event
	{
	}
	internal sealed partial class _DRenraRixEvents_EventProvider
	{
		/// <summary>
		/// Unadvises every sink from the connection point by its cookie and releases the point;
		/// where Init never ran there is nothing to release. Dispose calls it by this name.
		/// </summary>
#pragma warning disable CS0465
		public void Finalize()
		{
			if (this.m_ConnectionPoint == null)
			{
				return;
			}
			foreach (_DRenraRixEvents_SinkHelper sink in this.m_aEventSinkHelpers)
			{
				this.m_ConnectionPoint.Unadvise(sink.m_dwCookie);
			}
			Marshal.ReleaseComObject(this.m_ConnectionPoint);
			this.m_ConnectionPoint = null;
		}
	}
}
