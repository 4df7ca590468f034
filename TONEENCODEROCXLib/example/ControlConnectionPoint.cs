using System;
using System.Collections.Generic;
using System.Runtime.InteropServices.ComTypes;

/// <summary>
/// Plays a control's connection point where there is no COM: it keeps the sinks advised on it, by
/// cookie, so the control's side can call their event methods.
/// </summary>
public class ControlConnectionPoint : IConnectionPointContainer, IConnectionPoint
{
	public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
	public readonly List<int> Unadvised = new List<int>();
	public int Lookups;
	int lastCookie;

	public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) { Lookups++; ppCP = this; }
	public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
	public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = ++lastCookie; Sinks[pdwCookie] = pUnkSink; }
	public void Unadvise(int dwCookie) { Sinks.Remove(dwCookie); Unadvised.Add(dwCookie); }
	public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
	public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = this; }
	public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }

	/// <summary>
	/// Calls every advised sink as the control would when it raises an event.
	/// </summary>
	public void Raise<TSink>(Action<TSink> call)
	{
		foreach (object sink in new List<object>(Sinks.Values)) call((TSink)sink);
	}
}
