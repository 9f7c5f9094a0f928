// Stand-in for COM connection points: one IConnectionPoint per event interface of a stand-in object,
// holding the advised sinks so the object can raise its events on them.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices.ComTypes;

namespace Stubs
{
	internal sealed class ConnectionPoints : IConnectionPointContainer
	{
		private readonly Dictionary<Guid, Point> points = new Dictionary<Guid, Point>();

		public ConnectionPoints(params Type[] eventInterfaces)
		{
			foreach (Type t in eventInterfaces)
				points[t.GUID] = new Point(this, t.GUID);
		}

		/// <summary>The sinks advised on every connection point that implement T.</summary>
		public List<T> Sinks<T>() where T : class
		{
			lock (points)
				return points.Values.SelectMany(p => p.Sinks.Values).OfType<T>().ToList();
		}

		/// <summary>Calls raise on each sink of T.</summary>
		public void Raise<T>(Action<T> raise) where T : class
		{
			foreach (T sink in Sinks<T>())
				raise(sink);
		}

		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
		{
			Point p;
			if (!points.TryGetValue(riid, out p))
				throw new ArgumentException("No connection point for " + riid.ToString("B"));
			ppCP = p;
		}

		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
		{
			throw new NotSupportedException();
		}

		private sealed class Point : IConnectionPoint
		{
			private readonly ConnectionPoints container;
			private readonly Guid iid;
			private int next;
			public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();

			public Point(ConnectionPoints container, Guid iid)
			{
				this.container = container;
				this.iid = iid;
			}

			public void Advise(object pUnkSink, out int pdwCookie)
			{
				lock (container.points)
				{
					pdwCookie = ++next;
					Sinks[pdwCookie] = pUnkSink;
				}
			}

			public void Unadvise(int dwCookie)
			{
				lock (container.points)
					Sinks.Remove(dwCookie);
			}

			public void GetConnectionInterface(out Guid pIID) { pIID = iid; }

			public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = container; }

			public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }
		}
	}
}
