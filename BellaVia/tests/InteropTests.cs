/*
 * Checks by reflection that the COM wrapper types refer to one another as COM binding resolves
 * them: coclass, default interface GUID, source interface and event provider. It then runs the
 * provider's Init against a fake container and checks which IID it requests.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using BellaVia;
using Xunit;

public class InteropTests
{
	// Records the IID that the provider asks for, as a control's container would be asked; it has
	// no such connection point.
	private sealed class Container : IConnectionPointContainer
	{
		public Guid Asked;
		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw new NotSupportedException();
		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
		{
			Asked = riid;
			ppCP = null;
		}
	}

	[Fact]
	public void TypesAreJoinedAsComBindsThem()
	{
		Assert.Equal(typeof(RenraRixClass), typeof(RenraRix).GetCustomAttribute<CoClassAttribute>().CoClass);
		Assert.Equal(typeof(_DRenraRix).GUID, typeof(RenraRix).GUID);
		Assert.True(typeof(RenraRix).IsAssignableFrom(typeof(RenraRixClass)));

		// The attribute's value lists type names separated by null characters, and the first is
		// the default source interface.
		string source = typeof(RenraRixClass).GetCustomAttribute<ComSourceInterfacesAttribute>().Value.Split('\0')[0];
		Type events = typeof(RenraRixClass).Assembly.GetType(source, true);
		var tie = typeof(_DRenraRixEvents_Event).GetCustomAttribute<ComEventInterfaceAttribute>();
		Assert.Equal(events, tie.SourceInterface);
		Assert.Equal(typeof(_DRenraRixEvents_EventProvider), tie.EventProvider);

		var container = new Container();
		var provider = new _DRenraRixEvents_EventProvider(container);
		// Init is non-public, so only reflection can call it.
		typeof(_DRenraRixEvents_EventProvider).GetMethod("Init", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(provider, null);
		Assert.Equal(events.GUID, container.Asked);
		// Dispose runs even though the lookup returned no connection point.
		provider.Dispose();
	}
}
