// Stand-in for the SDK's native log object (BBLogs.FBLogClass): while Enabled, AddInfo, AddWarning and
// AddError raise LogInfo, LogWarning and LogError on its connection point.
using System;
using System.Runtime.InteropServices.ComTypes;
using Stubs;

namespace BBLogs
{
	public partial class FBLogClass : IConnectionPointContainer
	{
		private readonly ConnectionPoints points = new ConnectionPoints(typeof(IFBLogEvents));
		private IFBLogEvents_EventProvider provider;

		public virtual bool Enabled { get; set; } = true;

		private IFBLogEvents_EventProvider Events
		{
			get { lock (points) return provider ?? (provider = new IFBLogEvents_EventProvider(this)); }
		}

		public virtual partial void AddInfo(string logstr)
		{
			if (Enabled) points.Raise<IFBLogEvents>(s => s.LogInfo(logstr));
		}

		public virtual partial void AddError(string logstr)
		{
			if (Enabled) points.Raise<IFBLogEvents>(s => s.LogError(logstr));
		}

		public virtual partial void AddWarning(string logstr)
		{
			if (Enabled) points.Raise<IFBLogEvents>(s => s.LogWarning(logstr));
		}

		/// <summary>A native pointer cannot be handed out here: 0.</summary>
		public virtual partial void GetObjectPointer(ref int ppointer)
		{
			ppointer = 0;
		}

		public virtual partial event IFBLogEvents_LogErrorEventHandler LogError
		{
			add { Events.LogError += value; }
			remove { Events.LogError -= value; }
		}

		public virtual partial event IFBLogEvents_LogInfoEventHandler LogInfo
		{
			add { Events.LogInfo += value; }
			remove { Events.LogInfo -= value; }
		}

		public virtual partial event IFBLogEvents_LogWarningEventHandler LogWarning
		{
			add { Events.LogWarning += value; }
			remove { Events.LogWarning -= value; }
		}

		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
		{
			points.FindConnectionPoint(ref riid, out ppCP);
		}

		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
		{
			points.EnumConnectionPoints(out ppEnum);
		}
	}
}
